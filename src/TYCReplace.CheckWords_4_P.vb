' Looks up a string in a table of replacements, where each table entry is a "key|replacement"
' string held in one of 25 shared collections chosen by a letter. CheckWords_4_P takes the fourth
' character of the input and passes it to GetPY_Word. It lowercases the result and uses it to pick
' one collection, then scans that collection for an entry whose key part equals the whole input.
' The collections are module-level state that must be created and filled before the function is
' called, because each branch reads .Count on the chosen collection directly.
Partial Module TYCReplace
    ''' <summary>
    ''' One collection per initial letter a to t and w to z, plus Word_4_P_0 for every other result.
    ''' Each item is expected to be a string with the key before the first "|" and the replacement
    ''' after it.
    ''' </summary>
    Public Word_4_P_A, Word_4_P_B, Word_4_P_C, Word_4_P_D, Word_4_P_E, Word_4_P_F, Word_4_P_G, Word_4_P_H, Word_4_P_I, Word_4_P_J, _
    Word_4_P_K, Word_4_P_L, Word_4_P_M, Word_4_P_N, Word_4_P_O, Word_4_P_P, Word_4_P_Q, Word_4_P_R, Word_4_P_S, Word_4_P_T, Word_4_P_W, _
    Word_4_P_X, Word_4_P_Y, Word_4_P_Z, Word_4_P_0 As Collection
    ''' <summary>
    ''' Returns True when a matching key is found, and writes the replacement into StrTo. When
    ''' nothing matches, StrTo keeps whatever the caller passed in, or "" if it was omitted. StrIn
    ''' is untyped, so any value that Mid and string comparison accept can be passed.
    ''' </summary>
    Public Function CheckWords_4_P(StrIn, Optional ByRef StrTo = "") As Boolean
        ' Stays False unless a loop below finds a match, so an empty collection or an unmatched
        ' key yields False.
        Dim A As Boolean = False
        Dim PYInitial As String
        ' Mid is 1-based, so this takes the fourth character. For StrIn = "wxyz" the character
        ' passed on is "z". LCase makes the branch choice independent of the case GetPY_Word
        ' returns, so "B" and "b" both select Word_4_P_B.
        PYInitial = LCase(GetPY_Word(Mid(StrIn, 4, 1)))
        ' The branches differ only in which collection they scan. The whole lowercased result must
        ' equal a single letter, so a longer or empty result falls through to the final Else.
        If PYInitial = "a" Then
            Dim h As Integer
            ' Collection items are indexed from 1, so the loop runs from 1 to Count inclusive.
            ' When Count is 0 the body never runs.
            For h = 1 To Word_4_P_A.Count
                ' Only the text before the first "|" is compared, and it must equal the entire
                ' input, not just its fourth character. For example, the item "abcd|efgh" splits
                ' into "abcd" and "efgh", so it matches only when StrIn is "abcd".
                If Split(Word_4_P_A.Item(h), "|")(0) = StrIn Then
                    A = True
                    ' Takes the second piece of the split, so a matching item needs at least one
                    ' "|" or the index 1 does not exist. Anything after a second "|" is dropped,
                    ' so "abcd|ef|gh" yields "ef".
                    StrTo = Split(Word_4_P_A.Item(h), "|")(1)
                    ' Stops at the first match, so if a key appears more than once, the earliest
                    ' item added to the collection decides StrTo.
                    Exit For
                End If
            Next
        ElseIf PYInitial = "b" Then
            Dim h As Integer
            For h = 1 To Word_4_P_B.Count
                If Split(Word_4_P_B.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_B.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "c" Then
            Dim h As Integer
            For h = 1 To Word_4_P_C.Count
                If Split(Word_4_P_C.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_C.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "d" Then
            Dim h As Integer
            For h = 1 To Word_4_P_D.Count
                If Split(Word_4_P_D.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_D.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "e" Then
            Dim h As Integer
            For h = 1 To Word_4_P_E.Count
                If Split(Word_4_P_E.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_E.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "f" Then
            Dim h As Integer
            For h = 1 To Word_4_P_F.Count
                If Split(Word_4_P_F.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_F.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "g" Then
            Dim h As Integer
            For h = 1 To Word_4_P_G.Count
                If Split(Word_4_P_G.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_G.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "h" Then
            Dim h As Integer
            For h = 1 To Word_4_P_H.Count
                If Split(Word_4_P_H.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_H.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "i" Then
            Dim h As Integer
            For h = 1 To Word_4_P_I.Count
                If Split(Word_4_P_I.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_I.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "j" Then
            Dim h As Integer
            For h = 1 To Word_4_P_J.Count
                If Split(Word_4_P_J.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_J.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "k" Then
            Dim h As Integer
            For h = 1 To Word_4_P_K.Count
                If Split(Word_4_P_K.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_K.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "l" Then
            Dim h As Integer
            For h = 1 To Word_4_P_L.Count
                If Split(Word_4_P_L.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_L.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "m" Then
            Dim h As Integer
            For h = 1 To Word_4_P_M.Count
                If Split(Word_4_P_M.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_M.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "n" Then
            Dim h As Integer
            For h = 1 To Word_4_P_N.Count
                If Split(Word_4_P_N.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_N.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "o" Then
            Dim h As Integer
            For h = 1 To Word_4_P_O.Count
                If Split(Word_4_P_O.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_O.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "p" Then
            Dim h As Integer
            For h = 1 To Word_4_P_P.Count
                If Split(Word_4_P_P.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_P.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "q" Then
            Dim h As Integer
            For h = 1 To Word_4_P_Q.Count
                If Split(Word_4_P_Q.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_Q.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "r" Then
            Dim h As Integer
            For h = 1 To Word_4_P_R.Count
                If Split(Word_4_P_R.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_R.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "s" Then
            Dim h As Integer
            For h = 1 To Word_4_P_S.Count
                If Split(Word_4_P_S.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_S.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "t" Then
            Dim h As Integer
            For h = 1 To Word_4_P_T.Count
                If Split(Word_4_P_T.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_T.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "w" Then
            ' There is no branch for "u" or "v", so those results, like any other non-listed
            ' value, are searched in Word_4_P_0.
            Dim h As Integer
            For h = 1 To Word_4_P_W.Count
                If Split(Word_4_P_W.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_W.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "x" Then
            Dim h As Integer
            For h = 1 To Word_4_P_X.Count
                If Split(Word_4_P_X.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_X.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "y" Then
            Dim h As Integer
            For h = 1 To Word_4_P_Y.Count
                If Split(Word_4_P_Y.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_Y.Item(h), "|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "z" Then
            Dim h As Integer
            For h = 1 To Word_4_P_Z.Count
                If Split(Word_4_P_Z.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_Z.Item(h), "|")(1)
                    Exit For
                End If
            Next
        Else
            ' Catch-all branch for every result not matched above, including an empty string. Its
            ' entries are checked by the same exact comparison on the full input.
            Dim h As Integer
            For h = 1 To Word_4_P_0.Count
                If Split(Word_4_P_0.Item(h), "|")(0) = StrIn Then
                    A = True
                    StrTo = Split(Word_4_P_0.Item(h), "|")(1)
                    Exit For
                End If
            Next
        End If
        ' A single result flag serves all branches, because exactly one branch runs per call.
        Return A
    End Function
End Module
