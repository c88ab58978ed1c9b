' Looks up a four-character word in a set of lookup lists and reports its replacement. The fourth
' character of the input is passed to GetPY_Word, and the letter it returns picks one of the
' Word_4_R_ lists, so only that one list is scanned. Each list entry is a string of the form
' key|replacement. The first entry whose key equals the whole input wins: its replacement is
' written back through StrTo and the function returns True. With Option Strict Off, StrIn and
' StrTo are late-bound Objects, so Mid, Split and the equality test work on whatever value the
' caller passes.
Option Strict Off
Option Explicit On

Partial Module TYCReplace
    ''' <summary>
    ''' StrIn is the word to look up. StrTo is ByRef, so the caller receives the replacement in its
    ''' own variable. Because StrTo is Optional, a caller that only needs to know whether the word
    ''' is listed can leave it out. On a miss, StrTo keeps whatever value it had when it was passed
    ''' in.
    ''' </summary>
    Function CheckWords_4_R(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        Dim PYInitial As String, I As Integer
        ' The result starts as False and only a key match sets it to True, so an empty list or an
        ' unmatched word ends the function with False.
        CheckWords_4_R = False
        ' Only the fourth character chooses the list, and the first three play no part in picking
        ' it. The whole word must still match a key exactly.
        PYInitial = GetPY_Word(Mid(StrIn, 4, 1))
        ' The Case branches differ only in which list they scan, and the loop body is the same in
        ' every one of them. A change to the matching rule must therefore be repeated in all
        ' branches, including Case Else.
        Select Case PYInitial
            Case "A"
                ' The index runs from 1 to Count, matching the one-based Item indexing used here.
                ' When Count is 0 the loop body never runs.
                For I = 1 To Word_4_R_A.Count
                    ' Split on "|" gives the key at index 0 and the replacement at index 1. An
                    ' entry "abcd|wxyz" matches only when StrIn equals "abcd" in full.
                    If Split(Word_4_R_A.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        ' The entry is split a second time to read index 1, the text after the
                        ' first "|" up to any second one. For the entry "abcd|wxyz", StrTo becomes
                        ' "wxyz".
                        StrTo = Split(Word_4_R_A.Item(I), "|")(1)
                        ' The scan stops at the first match, so if a key appears twice in one
                        ' list, only the earlier entry's replacement is ever returned.
                        Exit For
                    End If
                Next
            ' Same scan as Case "A", applied to Word_4_R_B.
            Case "B"
                For I = 1 To Word_4_R_B.Count
                    If Split(Word_4_R_B.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_B.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "C"
                For I = 1 To Word_4_R_C.Count
                    If Split(Word_4_R_C.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_C.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "D"
                For I = 1 To Word_4_R_D.Count
                    If Split(Word_4_R_D.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_D.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "E"
                For I = 1 To Word_4_R_E.Count
                    If Split(Word_4_R_E.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_E.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "F"
                For I = 1 To Word_4_R_F.Count
                    If Split(Word_4_R_F.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_F.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "G"
                For I = 1 To Word_4_R_G.Count
                    If Split(Word_4_R_G.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_G.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "H"
                For I = 1 To Word_4_R_H.Count
                    If Split(Word_4_R_H.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_H.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "I"
                For I = 1 To Word_4_R_I.Count
                    If Split(Word_4_R_I.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_I.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "J"
                For I = 1 To Word_4_R_J.Count
                    If Split(Word_4_R_J.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_J.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "K"
                For I = 1 To Word_4_R_K.Count
                    If Split(Word_4_R_K.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_K.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "L"
                For I = 1 To Word_4_R_L.Count
                    If Split(Word_4_R_L.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_L.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "M"
                For I = 1 To Word_4_R_M.Count
                    If Split(Word_4_R_M.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_M.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "N"
                For I = 1 To Word_4_R_N.Count
                    If Split(Word_4_R_N.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_N.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "O"
                For I = 1 To Word_4_R_O.Count
                    If Split(Word_4_R_O.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_O.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "P"
                For I = 1 To Word_4_R_P.Count
                    If Split(Word_4_R_P.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_P.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "Q"
                For I = 1 To Word_4_R_Q.Count
                    If Split(Word_4_R_Q.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_Q.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "R"
                For I = 1 To Word_4_R_R.Count
                    If Split(Word_4_R_R.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_R.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "S"
                For I = 1 To Word_4_R_S.Count
                    If Split(Word_4_R_S.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_S.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "T"
                For I = 1 To Word_4_R_T.Count
                    If Split(Word_4_R_T.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_T.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            ' W comes straight after T here, so a return value of U or V has no Case of its own
            ' and is handled by Case Else.
            Case "W"
                For I = 1 To Word_4_R_W.Count
                    If Split(Word_4_R_W.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_W.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "X"
                For I = 1 To Word_4_R_X.Count
                    If Split(Word_4_R_X.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_X.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "Y"
                For I = 1 To Word_4_R_Y.Count
                    If Split(Word_4_R_Y.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_Y.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            Case "Z"
                For I = 1 To Word_4_R_Z.Count
                    If Split(Word_4_R_Z.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        StrTo = Split(Word_4_R_Z.Item(I), "|")(1)
                        Exit For
                    End If
                Next
            ' Any value from GetPY_Word other than the listed letters, including U, V or a
            ' non-letter result, falls here and is searched in Word_4_R_0.
            Case Else
                For I = 1 To Word_4_R_0.Count
                    If Split(Word_4_R_0.Item(I), "|")(0) = StrIn Then
                        CheckWords_4_R = True
                        ' As in the lettered branches, a hit here sets both StrTo and the True
                        ' result, and Exit For then ends the scan.
                        StrTo = Split(Word_4_R_0.Item(I), "|")(1)
                        Exit For
                    End If
                Next
        End Select
    End Function
End Module
