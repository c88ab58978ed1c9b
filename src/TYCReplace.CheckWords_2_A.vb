' Looks up the input text in one of several word-list collections, chosen by the letter GetPY_Word
' returns for the input's second character, and reports whether a matching entry exists. Each
' entry is a single string. The part before the first separator is the key compared with the
' input, and the part after a second separator is passed back through StrTo as the replacement.
' The collections Word_2_A_A to Word_2_A_Z, Word_2_A_0 and the separators Short_Line1 to
' Short_Line50 are module-level state shared with the rest of TYCReplace, and they must be filled
' before this function is called.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Module TYCReplace
	
    '设置“流氓字库”集合
	
	'---------------------检查字库,如果找到则返回TRUE
	'StrIn:输入字符  StrTo:替换字符
	Public Function CheckWords_2_A(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
		' The result stays False unless a loop finds a key equal to StrIn. When nothing matches,
		' StrTo is left as the caller passed it, so callers should read StrTo only after a True
		' result.
		CheckWords_2_A = False
        ' In VB.NET the trailing As Integer applies to every name in this list. Each letter branch
        ' has its own counter, and no counter value carries from one branch to another.
        Dim I, J, K, L, M, N, O, P, Q, R, S, T, U, V, W, X, Y, TempVar As Integer
        ' Mid is 1-based, so this passes only the second character of StrIn to GetPY_Word. The
        ' returned letter picks the bucket, so only entries filed under that letter are ever
        ' scanned.
        Dim PYInitial As String = GetPY_Word(Mid(StrIn, 2, 1))
        ' String cases are matched exactly. There are no cases for U or V, so those letters, like
        ' any other result not listed, fall through to Case Else.
        Select Case PYInitial
            Case "A"
                ' The collection is read from index 1 to Count, so its items are 1-based. An empty
                ' collection gives a Count of zero, the body never runs, and the function returns
                ' False.
                For I = 1 To Word_2_A_A.Count
                    ' Split with limit -1 keeps every piece, and CompareMethod.Binary matches the
                    ' separator case-sensitively. Element 0 is the text before the first
                    ' separator, or the whole entry if the separator is absent. Because of Option
                    ' Strict Off, the comparison with the Object StrIn is late-bound.
                    If Split(Word_2_A_A.Item(I), Short_Line1, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        ' Element 1 only exists if the entry contains this second separator. It
                        ' holds the text between the first and second occurrence. For example,
                        ' with separator s, an entry "ab" s "cd" gives the key "ab" and the
                        ' replacement "cd".
                        StrTo = Split(Word_2_A_A.Item(I), Short_Line2, -1, CompareMethod.Binary)(1)
                        ' Leaving at the first hit means that, when a key appears more than once
                        ' in a bucket, the earliest entry in the collection decides StrTo.
                        Exit For
                    End If
                Next I
            ' Every branch repeats the same scan against its own collection. It also uses its own
            ' separator pair: the odd-numbered Short_Line for the key and the next even-numbered
            ' one for the replacement.
            Case "B"
                For J = 1 To Word_2_A_B.Count
                    ' The key separator for this bucket is Short_Line3, so entries added to
                    ' Word_2_A_B must use it for the key to be recognised.
                    If Split(Word_2_A_B.Item(J), Short_Line3, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        ' Short_Line4 must occur in a matching B entry, or reading element 1
                        ' raises an index error instead of returning.
                        StrTo = Split(Word_2_A_B.Item(J), Short_Line4, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next J
            Case "C"
                For K = 1 To Word_2_A_C.Count
                    If Split(Word_2_A_C.Item(K), Short_Line5, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_C.Item(K), Short_Line6, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next K
            Case "D"
                For L = 1 To Word_2_A_D.Count
                    If Split(Word_2_A_D.Item(L), Short_Line7, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_D.Item(L), Short_Line8, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next L
            Case "E"
                For M = 1 To Word_2_A_E.Count
                    If Split(Word_2_A_E.Item(M), Short_Line9, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_E.Item(M), Short_Line10, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next M
            Case "F"
                For N = 1 To Word_2_A_F.Count
                    If Split(Word_2_A_F.Item(N), Short_Line11, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_F.Item(N), Short_Line12, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next N
            Case "G"
                For O = 1 To Word_2_A_G.Count
                    If Split(Word_2_A_G.Item(O), Short_Line13, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_G.Item(O), Short_Line14, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next O
            Case "H"
                For P = 1 To Word_2_A_H.Count
                    If Split(Word_2_A_H.Item(P), Short_Line15, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_H.Item(P), Short_Line16, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next P
            Case "I"
                For Q = 1 To Word_2_A_I.Count
                    If Split(Word_2_A_I.Item(Q), Short_Line17, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_I.Item(Q), Short_Line18, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Q
            Case "J"
                For R = 1 To Word_2_A_J.Count
                    If Split(Word_2_A_J.Item(R), Short_Line19, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_J.Item(R), Short_Line20, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next R
            Case "K"
                For S = 1 To Word_2_A_K.Count
                    If Split(Word_2_A_K.Item(S), Short_Line21, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_K.Item(S), Short_Line22, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next S
            Case "L"
                ' Bucket L uses the pair Short_Line23 and Short_Line24. Changing either value
                ' changes which stored L entries match or what they return.
                For T = 1 To Word_2_A_L.Count
                    If Split(Word_2_A_L.Item(T), Short_Line23, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_L.Item(T), Short_Line24, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next T
            Case "M"
                For U = 1 To Word_2_A_M.Count
                    If Split(Word_2_A_M.Item(U), Short_Line25, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_M.Item(U), Short_Line26, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next U
            Case "N"
                For V = 1 To Word_2_A_N.Count
                    If Split(Word_2_A_N.Item(V), Short_Line27, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_N.Item(V), Short_Line28, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next V
            Case "O"
                For W = 1 To Word_2_A_O.Count
                    If Split(Word_2_A_O.Item(W), Short_Line29, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_O.Item(W), Short_Line30, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next W
            Case "P"
                For X = 1 To Word_2_A_P.Count
                    If Split(Word_2_A_P.Item(X), Short_Line31, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_P.Item(X), Short_Line32, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next X
            Case "Q"
                For Y = 1 To Word_2_A_Q.Count
                    If Split(Word_2_A_Q.Item(Y), Short_Line33, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_Q.Item(Y), Short_Line34, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Y
            ' From here on, the counters are TempVar and block-level tempVarN variables, but the
            ' scan logic is identical to the earlier branches.
            Case "R"
                For TempVar = 1 To Word_2_A_R.Count
                    If Split(Word_2_A_R.Item(TempVar), Short_Line35, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_R.Item(TempVar), Short_Line36, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next
            Case "S"
                ' This counter is declared inside the Case block, so it is visible only within
                ' that branch.
                Dim tempVar2 As Integer
                For tempVar2 = 1 To Word_2_A_S.Count
                    If Split(Word_2_A_S.Item(tempVar2), Short_Line37, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_S.Item(tempVar2), Short_Line38, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next
            Case "T"
                Dim tempVar3 As Integer
                For tempVar3 = 1 To Word_2_A_T.Count
                    If Split(Word_2_A_T.Item(tempVar3), Short_Line39, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_T.Item(tempVar3), Short_Line40, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next
            ' After T the next case is W. Inputs whose letter is U or V are searched in
            ' Word_2_A_0, not in a bucket of their own.
            Case "W"
                Dim tempVar4 As Integer
                For tempVar4 = 1 To Word_2_A_W.Count
                    If Split(Word_2_A_W.Item(tempVar4), Short_Line41, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_W.Item(tempVar4), Short_Line42, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next
            Case "X"
                Dim tempVar5 As Integer
                For tempVar5 = 1 To Word_2_A_X.Count
                    If Split(Word_2_A_X.Item(tempVar5), Short_Line43, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_X.Item(tempVar5), Short_Line44, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next
            Case "Y"
                Dim tempVar6 As Integer
                For tempVar6 = 1 To Word_2_A_Y.Count
                    If Split(Word_2_A_Y.Item(tempVar6), Short_Line45, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_Y.Item(tempVar6), Short_Line46, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next
            ' Z is the last lettered bucket, and it uses the pair Short_Line47 and Short_Line48.
            Case "Z"
                Dim tempVar7 As Integer
                For tempVar7 = 1 To Word_2_A_Z.Count
                    If Split(Word_2_A_Z.Item(tempVar7), Short_Line47, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        StrTo = Split(Word_2_A_Z.Item(tempVar7), Short_Line48, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next
            ' The catch-all bucket Word_2_A_0 receives every letter result not listed above,
            ' including U, V and any non-letter value from GetPY_Word. Entries meant for those
            ' inputs must therefore be stored here.
            Case Else
                Dim tempVar8 As Integer
                For tempVar8 = 1 To Word_2_A_0.Count
                    ' The key for catch-all entries is split on Short_Line49. As in the other
                    ' branches, the whole entry is the key if that separator is absent.
                    If Split(Word_2_A_0.Item(tempVar8), Short_Line49, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_2_A = True
                        ' The replacement is read after Short_Line50, and the first matching
                        ' catch-all entry decides the value returned through StrTo.
                        StrTo = Split(Word_2_A_0.Item(tempVar8), Short_Line50, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next
        End Select
	End Function
End Module
