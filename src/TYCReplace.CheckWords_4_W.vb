' Looks up a phrase in a table of "key|value" entries, choosing the table by a bucket letter taken
' from the phrase's fourth character, and reports the paired value on a hit. The function maps
' that character through GetPY_Word and selects the matching Word_4_W_ collection, or the _0
' collection for any other result. It scans that collection from its first entry and stops at the
' first entry whose part before the bar equals the whole input. The collections must hold their
' entries before this is called; this function only reads them.
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True only when an entry matches. StrTo is ByRef, so on a hit the caller's variable
    ''' receives the text after the entry's first bar; on a miss it keeps whatever the caller
    ''' passed. For example, if the selected collection holds "ABCD|WXYZ" and StrIn is "ABCD", the
    ''' result is True and StrTo becomes "WXYZ".
    ''' </summary>
    Public Function CheckWords_4_W(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' Stays False unless a loop finds a match, so an empty or unmatched collection yields
        ' False.
        Dim fun As Boolean = False
        ' Each branch has its own counter, but Select Case runs a single branch, so only one
        ' counter is used per call.
        Dim i_A, i_B, i_C, i_D, i_E, i_F, i_G, i_H, i_I, i_J, i_K, i_L, i_M, i_N, i_O, i_P, i_Q, i_R, i_S, i_T, i_W, i_X, i_Y, i_Z, i_0 As Integer
        ' Only the fourth character picks the bucket. The other characters play no part in
        ' choosing the collection; they matter only in the full-string comparison below.
        Select Case GetPY_Word(Mid(StrIn, 4, 1))
            Case "A"
                ' The loop runs from 1 to Count, so the collection is read with 1-based indexing.
                ' An empty collection skips the loop entirely.
                For i_A = 1 To Word_4_W_A.Count
                    ' Split puts everything up to the first "|" at index 0, and the whole input
                    ' must equal that text. An entry without a bar is therefore compared as a
                    ' whole.
                    If Split(Word_4_W_A(i_A), "|")(0) = StrIn Then
                        ' Index 1 is only the text between the first and second bar, so anything
                        ' after a second bar is dropped. Matching entries must contain a bar,
                        ' because a bar-less split has no index 1 and reading it raises
                        ' IndexOutOfRangeException. Exit For keeps the first match when keys
                        ' repeat.
                        fun = True : StrTo = Split(Word_4_W_A(i_A), "|")(1) : Exit For
                    End If
                Next
            Case "B"
                For i_B = 1 To Word_4_W_B.Count
                    If Split(Word_4_W_B(i_B), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_B(i_B), "|")(1) : Exit For
                    End If
                Next
            Case "C"
                For i_C = 1 To Word_4_W_C.Count
                    If Split(Word_4_W_C(i_C), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_C(i_C), "|")(1) : Exit For
                    End If
                Next
            Case "D"
                For i_D = 1 To Word_4_W_D.Count
                    If Split(Word_4_W_D(i_D), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_D(i_D), "|")(1) : Exit For
                    End If
                Next
            Case "E"
                For i_E = 1 To Word_4_W_E.Count
                    If Split(Word_4_W_E(i_E), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_E(i_E), "|")(1) : Exit For
                    End If
                Next
            Case "F"
                For i_F = 1 To Word_4_W_F.Count
                    If Split(Word_4_W_F(i_F), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_F(i_F), "|")(1) : Exit For
                    End If
                Next
            Case "G"
                For i_G = 1 To Word_4_W_G.Count
                    If Split(Word_4_W_G(i_G), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_G(i_G), "|")(1) : Exit For
                    End If
                Next
            Case "H"
                For i_H = 1 To Word_4_W_H.Count
                    If Split(Word_4_W_H(i_H), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_H(i_H), "|")(1) : Exit For
                    End If
                Next
            Case "I"
                For i_I = 1 To Word_4_W_I.Count
                    If Split(Word_4_W_I(i_I), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_I(i_I), "|")(1) : Exit For
                    End If
                Next
            Case "J"
                For i_J = 1 To Word_4_W_J.Count
                    If Split(Word_4_W_J(i_J), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_J(i_J), "|")(1) : Exit For
                    End If
                Next
            Case "K"
                For i_K = 1 To Word_4_W_K.Count
                    If Split(Word_4_W_K(i_K), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_K(i_K), "|")(1) : Exit For
                    End If
                Next
            Case "L"
                For i_L = 1 To Word_4_W_L.Count
                    If Split(Word_4_W_L(i_L), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_L(i_L), "|")(1) : Exit For
                    End If
                Next
            Case "M"
                For i_M = 1 To Word_4_W_M.Count
                    If Split(Word_4_W_M(i_M), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_M(i_M), "|")(1) : Exit For
                    End If
                Next
            Case "N"
                For i_N = 1 To Word_4_W_N.Count
                    If Split(Word_4_W_N(i_N), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_N(i_N), "|")(1) : Exit For
                    End If
                Next
            Case "O"
                For i_O = 1 To Word_4_W_O.Count
                    If Split(Word_4_W_O(i_O), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_O(i_O), "|")(1) : Exit For
                    End If
                Next
            Case "P"
                For i_P = 1 To Word_4_W_P.Count
                    If Split(Word_4_W_P(i_P), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_P(i_P), "|")(1) : Exit For
                    End If
                Next
            Case "Q"
                For i_Q = 1 To Word_4_W_Q.Count
                    If Split(Word_4_W_Q(i_Q), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_Q(i_Q), "|")(1) : Exit For
                    End If
                Next
            Case "R"
                For i_R = 1 To Word_4_W_R.Count
                    If Split(Word_4_W_R(i_R), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_R(i_R), "|")(1) : Exit For
                    End If
                Next
            Case "S"
                For i_S = 1 To Word_4_W_S.Count
                    If Split(Word_4_W_S(i_S), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_S(i_S), "|")(1) : Exit For
                    End If
                Next
            Case "T"
                For i_T = 1 To Word_4_W_T.Count
                    If Split(Word_4_W_T(i_T), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_T(i_T), "|")(1) : Exit For
                    End If
                Next
            ' No branches exist for U or V. Those results fall through to Case Else.
            Case "W"
                For i_W = 1 To Word_4_W_W.Count
                    If Split(Word_4_W_W(i_W), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_W(i_W), "|")(1) : Exit For
                    End If
                Next
            Case "X"
                For i_X = 1 To Word_4_W_X.Count
                    If Split(Word_4_W_X(i_X), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_X(i_X), "|")(1) : Exit For
                    End If
                Next
            Case "Y"
                For i_Y = 1 To Word_4_W_Y.Count
                    If Split(Word_4_W_Y(i_Y), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_Y(i_Y), "|")(1) : Exit For
                    End If
                Next
            Case "Z"
                For i_Z = 1 To Word_4_W_Z.Count
                    If Split(Word_4_W_Z(i_Z), "|")(0) = StrIn Then
                        fun = True : StrTo = Split(Word_4_W_Z(i_Z), "|")(1) : Exit For
                    End If
                Next
            ' Case Else catches every GetPY_Word result outside the listed letters, including U, V
            ' and anything that is not a letter. Word_4_W_0 is searched the same way as the
            ' lettered collections.
            Case Else
                For i_0 = 1 To Word_4_W_0.Count
                    If Split(Word_4_W_0(i_0), "|")(0) = StrIn Then
                        ' The same first-match rule and bar requirement apply here as in the
                        ' lettered branches.
                        fun = True : StrTo = Split(Word_4_W_0(i_0), "|")(1) : Exit For
                    End If
                Next
        End Select
        ' Returned after the Select, so a hit or a miss in whichever branch ran reaches the caller
        ' only through this flag and StrTo.
        Return fun
    End Function

End Module
