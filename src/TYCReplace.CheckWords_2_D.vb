' Finds a replacement for a word by searching lists that are split up by letter. The second
' character of the input goes to GetPY_Word, and the letter it returns selects one Word_2_D_*
' list. Any other result, including U and V, selects Word_2_D_0. Each list entry holds a source
' and a target separated by a slash. The first entry whose source equals the input supplies the
' target through the ByRef argument. The lists are only read here, so they must exist before the
' first call. Option Strict Off lets the Object input be passed to Mid and compared with String
' values through late binding.
Option Strict Off
Option Explicit On
#Region "替换 "
Partial Module TYCReplace
    ''' <summary>
    ''' Returns True only when a matching entry is found. On a miss, StrTo is not assigned, so the
    ''' caller keeps whatever it passed in, or the default "" when the argument is omitted. Callers
    ''' should therefore test the return value rather than StrTo.
    ''' </summary>
    Function CheckWords_2_D(StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        Dim PYInitial As String
        Dim i As Integer
        ' Set explicitly so that a miss, or a selected list with no entries, returns False.
        CheckWords_2_D = False
        ' The list is chosen by the second character, not the first. For input "ab", Mid gives
        ' "b", and only the list named by GetPY_Word("b") is searched. An entry stored under any
        ' other letter is never found for that input. Input shorter than two characters makes Mid
        ' return an empty string.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
        ' Every letter branch below repeats the same scan, and only the list it reads differs. A
        ' change to the matching rule has to be made in all of them, including the Else branch.
        If PYInitial = "A" Then
            ' The lists are indexed from 1 to Count. A list with Count 0 skips the loop, and the
            ' function returns False.
            For i = 1 To Word_2_D_A.Count
                ' The whole input must equal the text before the first slash. A partial or prefix
                ' match does not count.
                If Split(Word_2_D_A(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    ' Only the part between the first and second slash becomes the result. For an
                    ' entry "ab/cd/ef", StrTo receives "cd" and "ef" is dropped.
                    StrTo = Split(Word_2_D_A(i), "/")(1)
                    ' Stops at the first match. If a source appears twice in one list, the earlier
                    ' entry wins and the later one is never used.
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "B" Then
            For i = 1 To Word_2_D_B.Count
                If Split(Word_2_D_B(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_B(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "C" Then
            For i = 1 To Word_2_D_C.Count
                If Split(Word_2_D_C(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_C(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "D" Then
            For i = 1 To Word_2_D_D.Count
                If Split(Word_2_D_D(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_D(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "E" Then
            For i = 1 To Word_2_D_E.Count
                If Split(Word_2_D_E(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_E(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "F" Then
            For i = 1 To Word_2_D_F.Count
                If Split(Word_2_D_F(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_F(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "G" Then
            For i = 1 To Word_2_D_G.Count
                If Split(Word_2_D_G(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_G(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "H" Then
            For i = 1 To Word_2_D_H.Count
                If Split(Word_2_D_H(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_H(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "I" Then
            For i = 1 To Word_2_D_I.Count
                If Split(Word_2_D_I(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_I(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "J" Then
            For i = 1 To Word_2_D_J.Count
                If Split(Word_2_D_J(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_J(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "K" Then
            For i = 1 To Word_2_D_K.Count
                If Split(Word_2_D_K(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_K(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "L" Then
            ' Each lookup is a linear scan, so the time grows with the size of the one selected
            ' list, not with the total of all lists.
            For i = 1 To Word_2_D_L.Count
                If Split(Word_2_D_L(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_L(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "M" Then
            For i = 1 To Word_2_D_M.Count
                If Split(Word_2_D_M(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_M(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "N" Then
            For i = 1 To Word_2_D_N.Count
                If Split(Word_2_D_N(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_N(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "O" Then
            For i = 1 To Word_2_D_O.Count
                If Split(Word_2_D_O(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_O(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "P" Then
            For i = 1 To Word_2_D_P.Count
                If Split(Word_2_D_P(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_P(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Q" Then
            For i = 1 To Word_2_D_Q.Count
                If Split(Word_2_D_Q(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_Q(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "R" Then
            For i = 1 To Word_2_D_R.Count
                If Split(Word_2_D_R(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_R(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "S" Then
            For i = 1 To Word_2_D_S.Count
                If Split(Word_2_D_S(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_S(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "T" Then
            For i = 1 To Word_2_D_T.Count
                If Split(Word_2_D_T(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_T(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "W" Then
            ' No branch exists for U or V, so W follows T directly. A result of U or V reaches the
            ' Else branch and searches Word_2_D_0.
            For i = 1 To Word_2_D_W.Count
                If Split(Word_2_D_W(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_W(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "X" Then
            For i = 1 To Word_2_D_X.Count
                If Split(Word_2_D_X(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_X(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Y" Then
            For i = 1 To Word_2_D_Y.Count
                If Split(Word_2_D_Y(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_Y(i), "/")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Z" Then
            For i = 1 To Word_2_D_Z.Count
                If Split(Word_2_D_Z(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_Z(i), "/")(1)
                    Exit For
                End If
            Next i
        Else
            ' Fallback list for any result that is not one of the handled letters. Words whose
            ' second character does not map to a handled letter must be stored here to be found.
            For i = 1 To Word_2_D_0.Count
                If Split(Word_2_D_0(i), "/")(0) = StrIn Then
                    CheckWords_2_D = True
                    StrTo = Split(Word_2_D_0(i), "/")(1)
                    Exit For
                End If
            Next i
        End If
    End Function
End Module
#End Region
