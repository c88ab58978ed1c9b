' Looks up a text key in one of several bucketed lists of paired strings and, on a hit, hands back
' the paired replacement through a by-reference argument. The list to search is picked by the
' letter that GetPY_Word returns for the key's second character, so each search covers only that
' letter's list. Each list entry stores a key and its replacement joined by the same separator.
' The search is a plain linear scan that stops at the first matching key.
Partial Module TYCReplace

    '检测文中是否含有拼音引用信息 '
    Public Function CheckWords_2_Z(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' FindOK stays False unless a loop finds a matching key. So a key with no entry in its
        ' list returns False and leaves StrTo exactly as the caller passed it, or as the empty
        ' default when the argument is omitted.
        Dim FindOK As Boolean
        FindOK = False
        Dim i As Integer
        Dim PYInitial As String
        ' Only the second character of StrIn decides which list is searched; the first character
        ' and everything after the second play no part in that choice. Keys whose second
        ' characters give the same letter from GetPY_Word search the same list.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
        ' Each branch repeats the same scan on a different list. A new letter list needs both the
        ' list and a branch here, or its keys will fall through to the Word_2_Z_0 search at the
        ' end.
        If PYInitial = "A" Then
            ' The index runs from 1 to Count, matching a one-based collection. An empty list skips
            ' the loop and leaves FindOK False.
            For i = 1 To Word_2_Z_A.Count
                ' Element 0 of the split entry is compared with the whole of StrIn, so only an
                ' exact full-string match counts, never a prefix or substring. For example, an
                ' entry stored as "key㎡@HX*^&㎡value" matches only when StrIn is exactly "key".
                If Split(Word_2_Z_A(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    ' Element 1 of the same split is the replacement written back into StrTo. If
                    ' an entry contained the separator a second time, only the text between the
                    ' first and second separators would be returned.
                    StrTo = Split(Word_2_Z_A(i), "㎡@HX*^&㎡")(1)
                    ' Leaving at the first hit means that when a list holds the same key twice,
                    ' the earlier entry wins and later ones are never reached.
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "B" Then
            For i = 1 To Word_2_Z_B.Count
                If Split(Word_2_Z_B(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_B(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "C" Then
            For i = 1 To Word_2_Z_C.Count
                If Split(Word_2_Z_C(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_C(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "D" Then
            For i = 1 To Word_2_Z_D.Count
                If Split(Word_2_Z_D(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_D(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "E" Then
            For i = 1 To Word_2_Z_E.Count
                If Split(Word_2_Z_E(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_E(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "F" Then
            For i = 1 To Word_2_Z_F.Count
                If Split(Word_2_Z_F(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_F(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "G" Then
            For i = 1 To Word_2_Z_G.Count
                If Split(Word_2_Z_G(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_G(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "H" Then
            For i = 1 To Word_2_Z_H.Count
                If Split(Word_2_Z_H(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_H(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "I" Then
            For i = 1 To Word_2_Z_I.Count
                If Split(Word_2_Z_I(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_I(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "J" Then
            For i = 1 To Word_2_Z_J.Count
                If Split(Word_2_Z_J(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_J(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "K" Then
            For i = 1 To Word_2_Z_K.Count
                If Split(Word_2_Z_K(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_K(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "L" Then
            For i = 1 To Word_2_Z_L.Count
                If Split(Word_2_Z_L(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_L(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "M" Then
            For i = 1 To Word_2_Z_M.Count
                If Split(Word_2_Z_M(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_M(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "N" Then
            For i = 1 To Word_2_Z_N.Count
                If Split(Word_2_Z_N(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_N(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "O" Then
            For i = 1 To Word_2_Z_O.Count
                If Split(Word_2_Z_O(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_O(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "P" Then
            For i = 1 To Word_2_Z_P.Count
                If Split(Word_2_Z_P(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_P(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Q" Then
            For i = 1 To Word_2_Z_Q.Count
                If Split(Word_2_Z_Q(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_Q(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "R" Then
            For i = 1 To Word_2_Z_R.Count
                If Split(Word_2_Z_R(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_R(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "S" Then
            For i = 1 To Word_2_Z_S.Count
                If Split(Word_2_Z_S(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_S(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "T" Then
            For i = 1 To Word_2_Z_T.Count
                If Split(Word_2_Z_T(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_T(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "W" Then
            ' There is no branch for U or V, so keys whose initial comes back as either of those
            ' letters are searched in the Word_2_Z_0 list below.
            For i = 1 To Word_2_Z_W.Count
                If Split(Word_2_Z_W(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_W(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "X" Then
            For i = 1 To Word_2_Z_X.Count
                If Split(Word_2_Z_X(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_X(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Y" Then
            For i = 1 To Word_2_Z_Y.Count
                If Split(Word_2_Z_Y(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_Y(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Z" Then
            For i = 1 To Word_2_Z_Z.Count
                If Split(Word_2_Z_Z(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_Z(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        Else
            ' This is the catch-all list: any result of GetPY_Word that is not equal to one of the
            ' letters tested above lands here, so it must hold every key whose initial has no list
            ' of its own.
            For i = 1 To Word_2_Z_0.Count
                If Split(Word_2_Z_0(i), "㎡@HX*^&㎡")(0) = StrIn Then
                    FindOK = True
                    StrTo = Split(Word_2_Z_0(i), "㎡@HX*^&㎡")(1)
                    Exit For
                End If
            Next i
        End If
        ' The return value is only the found flag. Callers that need the replacement must read
        ' StrTo, which carries a looked-up value only when this returns True.
        CheckWords_2_Z = FindOK
    End Function
End Module
