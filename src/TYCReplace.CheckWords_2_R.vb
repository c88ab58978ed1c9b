' Looks up a key in a replacement table that is split into one list per letter, and reports
' whether the key is present along with its paired replacement text. The second character of the
' input goes to GetPY_Word, and the letter it returns picks one of the Word_2_R_ lists. Any other
' result falls to Word_2_R_0. Each list entry holds a key and its replacement joined by ☆. The
' chosen list is scanned in order until the first entry whose key equals the whole input. The
' lists are shared module state, so they must already be filled; an empty list just yields False.
Partial Module TYCReplace
    '检查关键词是否已存在

    Public Function CheckWords_2_R(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' The result starts False and only a match sets it True. So an empty list or an unmatched
        ' key returns False and leaves StrTo as the caller passed it, which is an empty string
        ' when the argument is omitted.
        CheckWords_2_R = False
        Dim N As Integer
        ' Only the second character chooses the list, so entries must be filed by the same rule.
        ' An entry stored under any letter other than the one its key's second character maps to
        ' is never found. For example, a key whose second character maps to "B" is searched only
        ' in Word_2_R_B. A one-character input passes an empty string here, because Mid starting
        ' past the end returns "".
        Select Case GetPY_Word(Mid(StrIn, 2, 1))
            Case "A"
                ' The loop runs from 1 to Count, so the list is read as one-based; a list with
                ' Count 0 skips the loop entirely.
                For N = 1 To Word_2_R_A.Count
                    ' Field 0 of the ☆ split is the key. It is compared with the whole input, not
                    ' just the character used to pick the list.
                    If Split(Word_2_R_A(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        ' Field 1 is the replacement text. It comes from a second split of the
                        ' same entry rather than the one in the test above. Text after a second ☆
                        ' in an entry is not returned.
                        StrTo = Split(Word_2_R_A(N), "☆")(1)
                        ' Stopping at the first match means that if a key appears twice in a list,
                        ' the earlier entry's replacement wins.
                        Exit For
                    End If
                Next
            ' Each letter case repeats the pattern of case A with its own list. Any change to how
            ' entries are parsed or matched has to be made in every branch, Case Else included.
            Case "B"
                For N = 1 To Word_2_R_B.Count
                    If Split(Word_2_R_B(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_B(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "C"
                For N = 1 To Word_2_R_C.Count
                    If Split(Word_2_R_C(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_C(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "D"
                For N = 1 To Word_2_R_D.Count
                    If Split(Word_2_R_D(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_D(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "E"
                For N = 1 To Word_2_R_E.Count
                    If Split(Word_2_R_E(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_E(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "F"
                For N = 1 To Word_2_R_F.Count
                    If Split(Word_2_R_F(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_F(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "G"
                For N = 1 To Word_2_R_G.Count
                    If Split(Word_2_R_G(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_G(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "H"
                For N = 1 To Word_2_R_H.Count
                    If Split(Word_2_R_H(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_H(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "I"
                For N = 1 To Word_2_R_I.Count
                    If Split(Word_2_R_I(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_I(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "J"
                For N = 1 To Word_2_R_J.Count
                    If Split(Word_2_R_J(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_J(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "K"
                For N = 1 To Word_2_R_K.Count
                    If Split(Word_2_R_K(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_K(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "L"
                For N = 1 To Word_2_R_L.Count
                    If Split(Word_2_R_L(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_L(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "M"
                For N = 1 To Word_2_R_M.Count
                    If Split(Word_2_R_M(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_M(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "N"
                For N = 1 To Word_2_R_N.Count
                    If Split(Word_2_R_N(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_N(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "O"
                For N = 1 To Word_2_R_O.Count
                    If Split(Word_2_R_O(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_O(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "P"
                For N = 1 To Word_2_R_P.Count
                    If Split(Word_2_R_P(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_P(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "Q"
                For N = 1 To Word_2_R_Q.Count
                    If Split(Word_2_R_Q(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_Q(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "R"
                For N = 1 To Word_2_R_R.Count
                    If Split(Word_2_R_R(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_R(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "S"
                For N = 1 To Word_2_R_S.Count
                    If Split(Word_2_R_S(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_S(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "T"
                For N = 1 To Word_2_R_T.Count
                    If Split(Word_2_R_T(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_T(N), "☆")(1)
                        Exit For
                    End If
                Next
            ' The cases jump from T to W, so a lookup letter of U or V is handled by Case Else and
            ' searched in Word_2_R_0.
            Case "W"
                For N = 1 To Word_2_R_W.Count
                    If Split(Word_2_R_W(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_W(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "X"
                For N = 1 To Word_2_R_X.Count
                    If Split(Word_2_R_X(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_X(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "Y"
                For N = 1 To Word_2_R_Y.Count
                    If Split(Word_2_R_Y(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_Y(N), "☆")(1)
                        Exit For
                    End If
                Next
            Case "Z"
                For N = 1 To Word_2_R_Z.Count
                    If Split(Word_2_R_Z(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        StrTo = Split(Word_2_R_Z(N), "☆")(1)
                        Exit For
                    End If
                Next
            ' Any result not listed above lands here, including U, V, lowercase, empty or
            ' non-letter values. Word_2_R_0 therefore has to hold every key whose second character
            ' does not map to one of the listed letters.
            Case Else
                For N = 1 To Word_2_R_0.Count
                    If Split(Word_2_R_0(N), "☆")(0) = StrIn Then
                        CheckWords_2_R = True
                        ' As in the letter cases, StrTo is written only on a match, so the
                        ' caller's variable keeps its earlier value when nothing is found.
                        StrTo = Split(Word_2_R_0(N), "☆")(1)
                        Exit For
                    End If
                Next N

        End Select
    End Function
End Module
