' Looks up a four-character input string in a table of "key|value" entries and reports whether it
' was found, handing back the mapped value through a ByRef argument. The fourth character is
' passed to GetPY_Word, and the letter it returns picks one of the module-level collections named
' Word_4_B_ plus a letter, or Word_4_B_0 for any other result. Only that one collection is
' scanned, so an entry placed in a different letter's collection is never found. Option Strict Off
' is what lets the Object argument be passed to Mid and compared directly with the string keys.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Module TYCReplace
    ''' <summary>
    ''' Returns True only when an entry's key equals StrIn exactly. StrTo is written only on a
    ''' match, so on a miss the caller's variable keeps whatever it held before the call.
    ''' </summary>
    Public Function CheckWords_4_B(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' Each branch has its own loop counter, but only one branch runs per call, so at most one
        ' of these is ever advanced.
        Dim i, j, K, N, m, l, t, a, b, C, D, E, FF, G, H, ii, j1, K1, L1, M1, N1, O1, P1, Q1, R1 As Integer
        Dim PYInitial As String
        Dim Z1 As Boolean
        Z1 = False
        ' Mid is 1-based, so for an input such as "abcd" the character sent to GetPY_Word is "d".
        ' The first three characters play no part in choosing the collection; they matter only in
        ' the full-key comparison.
        PYInitial = GetPY_Word(Mid(StrIn, 4, 1))

        ' Comparing against literal capitals means that any result that is not one of the listed
        ' letters, including lowercase ones, drops to the Word_4_B_0 collection.
        If PYInitial = "A" Then
            ' VB Collections are indexed from 1, hence 1 To Count. An empty collection runs no
            ' iterations and the function returns False.
            For i = 1 To Word_4_B_A.Count
                ' Each item is split at the bar and only element 0, the key, is compared with the
                ' whole input. For example, the item "abcd|wxyz" matches the input "abcd".
                If Split(Word_4_B_A.Item(i), "|")(0) = StrIn Then
                    Z1 = True
                    ' Element 1 holds only the text between the first and second bars, so
                    ' "abcd|wx|yz" yields "wx". Every item needs at least one bar, because this
                    ' index is read as soon as the key matches.
                    StrTo = Split(Word_4_B_A.Item(i), "|")(1)
                    ' Leaving at once means the earliest item wins when a key is listed more than
                    ' once, so the order of items in a collection decides which value is returned.
                    Exit For
                End If
            Next

        ElseIf PYInitial = "B" Then
            ' Every other letter branch repeats the same scan and differs only in the collection
            ' and counter used. A change to the matching rule has to be made in all of them.
            For j = 1 To Word_4_B_B.Count
                If Split(Word_4_B_B.Item(j), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_B.Item(j), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "C" Then
            For K = 1 To Word_4_B_C.Count
                If Split(Word_4_B_C.Item(K), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_C.Item(K), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "D" Then
            For N = 1 To Word_4_B_D.Count
                If Split(Word_4_B_D.Item(N), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_D.Item(N), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "E" Then
            For m = 1 To Word_4_B_E.Count
                If Split(Word_4_B_E.Item(m), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_E.Item(m), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "F" Then
            For l = 1 To Word_4_B_F.Count
                If Split(Word_4_B_F.Item(l), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_F.Item(l), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "G" Then
            For t = 1 To Word_4_B_G.Count
                If Split(Word_4_B_G.Item(t), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_G.Item(t), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "H" Then
            For a = 1 To Word_4_B_H.Count
                If Split(Word_4_B_H.Item(a), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_H.Item(a), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "I" Then
            For b = 1 To Word_4_B_I.Count
                If Split(Word_4_B_I.Item(b), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_I.Item(b), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "J" Then
            For C = 1 To Word_4_B_J.Count
                If Split(Word_4_B_J.Item(C), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_J.Item(C), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "K" Then
            For D = 1 To Word_4_B_K.Count
                If Split(Word_4_B_K.Item(D), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_K.Item(D), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "L" Then
            For E = 1 To Word_4_B_L.Count
                If Split(Word_4_B_L.Item(E), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_L.Item(E), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "M" Then
            For FF = 1 To Word_4_B_M.Count
                If Split(Word_4_B_M.Item(FF), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_M.Item(FF), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "N" Then
            For G = 1 To Word_4_B_N.Count
                If Split(Word_4_B_N.Item(G), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_N.Item(G), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "O" Then
            For H = 1 To Word_4_B_O.Count
                If Split(Word_4_B_O.Item(H), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_O.Item(H), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "P" Then
            For ii = 1 To Word_4_B_P.Count
                If Split(Word_4_B_P.Item(ii), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_P.Item(ii), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "Q" Then
            For j1 = 1 To Word_4_B_Q.Count
                If Split(Word_4_B_Q.Item(j1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_Q.Item(j1), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "R" Then
            For K1 = 1 To Word_4_B_R.Count
                If Split(Word_4_B_R.Item(K1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_R.Item(K1), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "S" Then
            For L1 = 1 To Word_4_B_S.Count
                If Split(Word_4_B_S.Item(L1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_S.Item(L1), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "T" Then
            For M1 = 1 To Word_4_B_T.Count
                If Split(Word_4_B_T.Item(M1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_T.Item(M1), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "W" Then
            ' There are no branches for U or V, so if GetPY_Word returns either of those letters
            ' the lookup goes to Word_4_B_0.
            For N1 = 1 To Word_4_B_W.Count
                If Split(Word_4_B_W.Item(N1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_W.Item(N1), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "X" Then
            For O1 = 1 To Word_4_B_X.Count
                If Split(Word_4_B_X.Item(O1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_X.Item(O1), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "Y" Then
            For P1 = 1 To Word_4_B_Y.Count
                If Split(Word_4_B_Y.Item(P1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_Y.Item(P1), "|")(1)
                    Exit For
                End If
            Next

        ElseIf PYInitial = "Z" Then
            For Q1 = 1 To Word_4_B_Z.Count
                If Split(Word_4_B_Z.Item(Q1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_Z.Item(Q1), "|")(1)
                    Exit For
                End If
            Next

        Else
            ' This fallback catches every letter without its own branch, as well as any other
            ' value GetPY_Word returns.
            For R1 = 1 To Word_4_B_0.Count
                If Split(Word_4_B_0.Item(R1), "|")(0) = StrIn Then
                    Z1 = True
                    StrTo = Split(Word_4_B_0.Item(R1), "|")(1)
                    Exit For
                End If
            Next
        End If
        ' The flag starts as False and is set only inside a matching branch, so a miss in the
        ' selected collection returns False.
        CheckWords_4_B = Z1
    End Function

End Module
