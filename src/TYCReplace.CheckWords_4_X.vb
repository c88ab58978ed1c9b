' Looks up a word in one of many bucketed lookup lists and reports the replacement text paired
' with it. GetPY_Word maps the fourth character of the input to a bucket constant. The Select Case
' then picks the matching Word_4_X_ collection, and a linear scan compares the left part of each
' entry, split on PYObjectCodeSplit, with the input. The first hit makes the function return True
' and copies the entry's right part into StrTo. The collections and constants belong to the
' TYCReplace module and must hold entries before a lookup can succeed. Option Strict Off lets the
' Object parameters be compared and assigned through late binding.
Option Strict Off
Option Explicit On
Partial Module TYCReplace

	''' <summary>
	''' Returns True only when an entry whose left part equals StrIn is found. StrTo is written only
	''' in that case, so on a miss the caller's variable keeps its prior value. Because StrTo is
	''' ByRef and optional, a caller that omits it gets a pure existence test.
	''' </summary>
	Public Function CheckWords_4_X(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
		Dim I As Integer
		' Each branch up to PYNM has its own loop counter.
		Dim J, A, B, D, S, T, U, V, W, X, Y, Z, a0, A1 As Integer

		' Starting from False means every path that finds no match returns False, including an
		' empty collection whose loop runs zero times.
		CheckWords_4_X = False

		' Only the fourth character decides the bucket, and keys that share it land in the same
		' collection. Each entry must therefore be stored in the collection that GetPY_Word
		' selects for its own fourth character, or it can never be found. If StrIn has fewer than
		' four characters, Mid returns an empty string and GetPY_Word receives that.
		Select Case GetPY_Word(Mid(CStr(StrIn), 4, 1))
			Case PYAM
				' The loop runs from 1 to Count, so the lists are read as 1-based.
				For I = 1 To Word_4_X_A.Count
					' Example: for an entry built as StrIn & PYObjectCodeSplit & "xyz", Split puts
					' the key in element 0 and "xyz" in element 1, so this comparison succeeds.
					' The entry is split again on the next line rather than reused.
					If Split(Word_4_X_A(I), PYObjectCodeSplit)(0) = StrIn Then
						CheckWords_4_X = True
						' Only element 1 is taken, so any text after a second separator is
						' dropped. A matching entry must contain the separator, because otherwise
						' element 1 does not exist.
						StrTo = Split(Word_4_X_A(I), PYObjectCodeSplit)(1)
						' Leaving at the first hit means that when a key appears twice in one
						' collection, the earlier entry's replacement wins.
						Exit For
					End If
				Next 
			Case PYBM
				For J = 1 To Word_4_X_B.Count
					If Split(Word_4_X_B(J), PYObjectCodeSplit)(0) = StrIn Then
						CheckWords_4_X = True
						StrTo = Split(Word_4_X_B(J), PYObjectCodeSplit)(1)
						Exit For
					End If
				Next 
			Case PYCM
				For A = 1 To Word_4_X_C.Count
					If Split(Word_4_X_C(A), PYObjectCodeSplit)(0) = StrIn Then
						CheckWords_4_X = True
						StrTo = Split(Word_4_X_C(A), PYObjectCodeSplit)(1)
						Exit For
					End If
				Next 
			Case PYDM
				For B = 1 To Word_4_X_D.Count
					If Split(Word_4_X_D(B), PYObjectCodeSplit)(0) = StrIn Then
						CheckWords_4_X = True
						StrTo = Split(Word_4_X_D(B), PYObjectCodeSplit)(1)
						Exit For
					End If
				Next 
			Case PYEM
                For D = 1 To Word_4_X_E.Count
                    If Split(Word_4_X_E(D), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_E(D), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYFM
                For S = 1 To Word_4_X_F.Count
                    If Split(Word_4_X_F(S), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_F(S), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYGM
                For T = 1 To Word_4_X_G.Count
                    If Split(Word_4_X_G(T), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_G(T), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYHM
                For U = 1 To Word_4_X_H.Count
                    If Split(Word_4_X_H(U), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_H(U), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYIM
                For V = 1 To Word_4_X_I.Count
                    If Split(Word_4_X_I(V), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_I(V), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYJM
                For W = 1 To Word_4_X_J.Count
                    If Split(Word_4_X_J(W), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_J(W), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYKM
                For X = 1 To Word_4_X_K.Count
                    If Split(Word_4_X_K(X), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_K(X), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYLM
                For Y = 1 To Word_4_X_L.Count
                    If Split(Word_4_X_L(Y), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_L(Y), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYMM
                For Z = 1 To Word_4_X_M.Count
                    If Split(Word_4_X_M(Z), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_M(Z), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYNM
                For a0 = 1 To Word_4_X_N.Count
                    If Split(Word_4_X_N(a0), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_N(a0), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYOM
                For A1 = 1 To Word_4_X_O.Count
                    If Split(Word_4_X_O(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_O(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            ' From here on every branch reuses A1. This is harmless because Select Case runs
            ' exactly one branch per call.
            Case PYPM
                For A1 = 1 To Word_4_X_P.Count
                    If Split(Word_4_X_P(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_P(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYQM
                For A1 = 1 To Word_4_X_Q.Count
                    If Split(Word_4_X_Q(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_Q(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYRM
                For A1 = 1 To Word_4_X_R.Count
                    If Split(Word_4_X_R(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_R(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYSM
                For A1 = 1 To Word_4_X_S.Count
                    If Split(Word_4_X_S(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_S(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYTM
                For A1 = 1 To Word_4_X_T.Count
                    If Split(Word_4_X_T(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_T(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYWM
                For A1 = 1 To Word_4_X_W.Count
                    If Split(Word_4_X_W(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_W(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYXM
                For A1 = 1 To Word_4_X_X.Count
                    If Split(Word_4_X_X(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_X(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYYM
                For A1 = 1 To Word_4_X_Y.Count
                    If Split(Word_4_X_Y(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_Y(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            Case PYZM
                For A1 = 1 To Word_4_X_Z.Count
                    If Split(Word_4_X_Z(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_Z(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
            ' Any GetPY_Word result equal to none of the listed constants is searched in the
            ' fallback collection Word_4_X_0. That includes whatever GetPY_Word returns for an
            ' empty or unmapped character.
            Case Else
                For A1 = 1 To Word_4_X_0.Count
                    If Split(Word_4_X_0(A1), PYObjectCodeSplit)(0) = StrIn Then
                        CheckWords_4_X = True
                        StrTo = Split(Word_4_X_0(A1), PYObjectCodeSplit)(1)
                        Exit For
                    End If
                Next
        End Select
	End Function

End Module
