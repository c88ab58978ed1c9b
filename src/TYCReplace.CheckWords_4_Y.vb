' Looks up a replacement for an input string by choosing one word table from the value GetPY_Word
' returns for the input's fourth character, then scanning that table for an entry whose key equals
' the whole input. Each Word_4_Y_* table is a module-level collection shared with the rest of
' TYCReplace, and every branch runs the same loop over a different table. Each entry holds a key
' and a replacement joined by a separator literal. The caller gets a Boolean for success and the
' replacement through the ByRef StrTo.
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True only when an entry's key equals StrIn, and then StrTo receives that entry's
    ''' replacement. When nothing matches, the result is False and StrTo keeps whatever the caller
    ''' passed in. StrIn is an Object, so it is converted with CStr before the character is taken.
    ''' </summary>
    Public Function CheckWords_4_Y(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        Dim Found As Boolean = False
        ' Mid is 1-based, so for "ABCD" this passes "D" to GetPY_Word. For input shorter than four
        ' characters, Mid returns an empty string, and that is what GetPY_Word receives.
        Dim PYInitial As String = GetPY_Word(Mid(CStr(StrIn), 4, 1))
        ' The chain tests PYInitial against each literal in order. The first branch whose literal
        ' equals it selects the table, and later conditions are not evaluated. Any value that no
        ' branch lists falls through to the Else table.
        If PYInitial = "" Then
            ' The collection is read from index 1 to Count inclusive, as a 1-based collection. If
            ' the table is empty, Count is 0 and the loop body never runs, so Found stays False.
            For i As Integer = 1 To Word_4_Y_A.Count
                ' Splitting the entry on the separator gives the key as piece 0. The key is
                ' compared with the entire input, not only the fourth character, so the table
                ' choice narrows the search but does not decide the match. Because StrIn is an
                ' Object, this comparison is late-bound.
                If Split(CStr(Word_4_Y_A(i)), "")(0) = StrIn Then
                    Found = True
                    ' Piece 1 of the same split entry becomes the replacement. Any pieces after it
                    ' are ignored.
                    StrTo = Split(CStr(Word_4_Y_A(i)), "")(1)
                    ' Stopping at the first hit means the earliest entry wins when a key appears
                    ' more than once. For example, in a three-entry table whose second entry
                    ' matches, i=1 fails, i=2 sets Found and StrTo, and entry 3 is never read.
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            ' This branch runs the same search as above, but over Word_4_Y_B instead of
            ' Word_4_Y_A. Each following ElseIf differs only in the table it scans.
            For i As Integer = 1 To Word_4_Y_B.Count
                If Split(CStr(Word_4_Y_B(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_B(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_C.Count
                If Split(CStr(Word_4_Y_C(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_C(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_D.Count
                If Split(CStr(Word_4_Y_D(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_D(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_E.Count
                If Split(CStr(Word_4_Y_E(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_E(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_F.Count
                If Split(CStr(Word_4_Y_F(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_F(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_G.Count
                If Split(CStr(Word_4_Y_G(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_G(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_H.Count
                If Split(CStr(Word_4_Y_H(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_H(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_I.Count
                If Split(CStr(Word_4_Y_I(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_I(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_J.Count
                If Split(CStr(Word_4_Y_J(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_J(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_K.Count
                If Split(CStr(Word_4_Y_K(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_K(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_L.Count
                If Split(CStr(Word_4_Y_L(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_L(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_M.Count
                If Split(CStr(Word_4_Y_M(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_M(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_N.Count
                If Split(CStr(Word_4_Y_N(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_N(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_O.Count
                If Split(CStr(Word_4_Y_O(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_O(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_P.Count
                If Split(CStr(Word_4_Y_P(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_P(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_Q.Count
                If Split(CStr(Word_4_Y_Q(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_Q(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_R.Count
                If Split(CStr(Word_4_Y_R(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_R(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_S.Count
                If Split(CStr(Word_4_Y_S(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_S(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_T.Count
                If Split(CStr(Word_4_Y_T(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_T(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_W.Count
                If Split(CStr(Word_4_Y_W(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_W(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_X.Count
                If Split(CStr(Word_4_Y_X(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_X(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_Y.Count
                If Split(CStr(Word_4_Y_Y(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_Y(i)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For i As Integer = 1 To Word_4_Y_Z.Count
                If Split(CStr(Word_4_Y_Z(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_Z(i)), "")(1)
                    Exit For
                End If
            Next
        Else
            ' This is the fallback table, searched when PYInitial equals none of the listed
            ' literals. The match rule and the first-hit-wins rule are the same as in every other
            ' branch.
            For i As Integer = 1 To Word_4_Y_0.Count
                If Split(CStr(Word_4_Y_0(i)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_Y_0(i)), "")(1)
                    Exit For
                End If
            Next
        End If
        ' Found is set only inside a matching iteration. A False result therefore means the one
        ' selected table had no equal key, because no other table is searched.
        Return Found
    End Function
End Module
