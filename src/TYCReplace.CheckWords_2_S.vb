' Looks up a word in one of several in-memory dictionaries and, when it is found, passes back its
' replacement text through the ByRef argument. The dictionary is chosen by the letter GetPY_Word
' returns for the word's second character, so each Word_2_S_ collection must already hold the
' entries filed under that same letter. Every branch runs the same linear scan over a different
' collection. The Boolean result tells the caller whether StrTo was set.
Imports ADODB
Partial Module TYCReplace
    '--------------------------------------------------------------------------------------------------------------------------------------------
    Public Function CheckWords_2_S(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        Dim PYInitial As String, i As Integer
        Dim FindIt As Boolean
        ' FindIt stays False unless a scan matches. An empty bucket also returns False, because a
        ' For from 1 to 0 runs no passes.
        FindIt = False
        ' Only the second character decides the bucket. For input shorter than two characters Mid
        ' gives an empty string, and the bucket then depends on what GetPY_Word returns for it.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
        If PYInitial = "A" Then
            ' The collection is read from index 1 to Count, so the first matching entry wins and
            ' later entries with the same key are never reached.
            For i = 1 To Word_2_S_A.Count
                ' The key is the text before the first "||" in the entry, or the whole entry if it
                ' has no "||". The key must equal StrIn exactly.
                If Split(Word_2_S_A(i), "||")(0) = StrIn Then
                    FindIt = True
                    ' The replacement is the piece between the first and second "|@|". For
                    ' "ab||x|@|cd" the key tested above is "ab" and StrTo becomes "cd". An entry
                    ' whose key matches must contain a "|@|", or index 1 is out of range and
                    ' raises an error.
                    StrTo = Split(Word_2_S_A(i), "|@|")(1)
                    ' Leaving at once keeps StrTo from the first match and skips the rest of the
                    ' collection.
                    Exit For
                End If
            Next
        ElseIf PYInitial = "B" Then
            ' Each later branch repeats the A scan against its own collection. A change to the
            ' entry format or the match rule must therefore be made in every branch, the Else
            ' branch included.
            For i = 1 To Word_2_S_B.Count
                If Split(Word_2_S_B(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_B(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "C" Then
            For i = 1 To Word_2_S_C.Count
                If Split(Word_2_S_C(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_C(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "D" Then
            For i = 1 To Word_2_S_D.Count
                If Split(Word_2_S_D(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_D(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "E" Then
            For i = 1 To Word_2_S_E.Count
                If Split(Word_2_S_E(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_E(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "F" Then
            For i = 1 To Word_2_S_F.Count
                If Split(Word_2_S_F(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_F(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "G" Then
            For i = 1 To Word_2_S_G.Count
                If Split(Word_2_S_G(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_G(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "H" Then
            For i = 1 To Word_2_S_H.Count
                If Split(Word_2_S_H(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_H(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "I" Then
            For i = 1 To Word_2_S_I.Count
                If Split(Word_2_S_I(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_I(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "J" Then
            For i = 1 To Word_2_S_J.Count
                If Split(Word_2_S_J(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_J(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "K" Then
            For i = 1 To Word_2_S_K.Count
                If Split(Word_2_S_K(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_K(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "L" Then
            For i = 1 To Word_2_S_L.Count
                If Split(Word_2_S_L(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_L(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "M" Then
            For i = 1 To Word_2_S_M.Count
                If Split(Word_2_S_M(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_M(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "N" Then
            For i = 1 To Word_2_S_N.Count
                If Split(Word_2_S_N(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_N(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "O" Then
            For i = 1 To Word_2_S_O.Count
                If Split(Word_2_S_O(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_O(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "P" Then
            For i = 1 To Word_2_S_P.Count
                If Split(Word_2_S_P(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_P(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Q" Then
            For i = 1 To Word_2_S_Q.Count
                If Split(Word_2_S_Q(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_Q(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "R" Then
            For i = 1 To Word_2_S_R.Count
                If Split(Word_2_S_R(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_R(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "S" Then
            For i = 1 To Word_2_S_S.Count
                If Split(Word_2_S_S(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_S(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "T" Then
            For i = 1 To Word_2_S_T.Count
                If Split(Word_2_S_T(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_T(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "W" Then
            ' W follows T directly. The initials U and V have no branch of their own, so words
            ' filed under them fall to the Else bucket.
            For i = 1 To Word_2_S_W.Count
                If Split(Word_2_S_W(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_W(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "X" Then
            For i = 1 To Word_2_S_X.Count
                If Split(Word_2_S_X(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_X(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Y" Then
            For i = 1 To Word_2_S_Y.Count
                If Split(Word_2_S_Y(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_Y(i), "|@|")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Z" Then
            For i = 1 To Word_2_S_Z.Count
                If Split(Word_2_S_Z(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_Z(i), "|@|")(1)
                    Exit For
                End If
            Next
        Else
            ' Word_2_S_0 receives every value of PYInitial not listed above, including U, V and
            ' whatever GetPY_Word returns for an empty or unrecognised character.
            For i = 1 To Word_2_S_0.Count
                If Split(Word_2_S_0(i), "||")(0) = StrIn Then
                    FindIt = True
                    StrTo = Split(Word_2_S_0(i), "|@|")(1)
                    Exit For
                End If
            Next
        End If
        ' When nothing matched, StrTo keeps whatever the caller passed in, which is "" if it was
        ' omitted. Callers should check the return value before using StrTo.
        CheckWords_2_S = FindIt

    End Function

End Module
