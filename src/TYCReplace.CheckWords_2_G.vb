' Looks up a two-character word in one of several letter-keyed word lists and reports whether it
' is listed, returning the paired text through a by-reference argument. The list is chosen by the
' letter GetPY_Word returns for the word's second character, so the first character plays no part
' in picking it. Each list entry holds the lookup word and its paired text joined by the literal
' delimiter "[|||d0t]". The function only reads the module-level Word_2_G_* collections, so they
' must be filled before it is called.
Imports System.text.regularexpressions
Imports ADODB

Partial Module TYCReplace
    ''' <summary>
    ''' Returns True when StrIn exactly equals the left half of some entry in the selected list;
    ''' StrTo then holds that entry's right half, and on no match StrTo keeps whatever the caller
    ''' passed in.
    ''' </summary>
    Public Function CheckWords_2_G(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        Dim flag_out As Boolean
        ' Starts as False so every path that finds nothing, including an empty list whose loop
        ' never runs, returns False.
        flag_out = False

        Dim PYInitial As String
        ' Only the second character is mapped, so words sharing a second character share a list
        ' regardless of their first character.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))

        ' Each branch repeats the same scan against a different collection; a change to the
        ' matching or splitting rule must be made in every branch alike.
        If PYInitial = "A" Then '首字母等于元字查找字符
            Dim i As Integer
            ' The collections are indexed from 1 to Count, as VB Collection objects are.
            For i = 1 To Word_2_G_A.Count
                ' Split on the whole delimiter string: an entry "XY[|||d0t]Z" yields ("XY", "Z"),
                ' so StrIn "XY" matches and "Z" is returned. Parts after index 1 are ignored.
                If (Split(Word_2_G_A(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    ' An entry that equals StrIn but has no delimiter yields only index 0, so
                    ' reading index 1 would throw; every entry must carry the delimiter.
                    StrTo = Split(Word_2_G_A(i), "[|||d0t]")(1)
                    ' Leaving at the first match means that if a word appears twice in a list, the
                    ' lower-indexed entry wins.
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "B" Then '首字母等于元字查找字符
            ' Each If block has its own scope, so redeclaring i in every branch is legal and the
            ' counters do not interact.
            Dim i As Integer
            For i = 1 To Word_2_G_B.Count
                If (Split(Word_2_G_B(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_B(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "C" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_C.Count
                If (Split(Word_2_G_C(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_C(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "D" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_D.Count
                If (Split(Word_2_G_D(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_D(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "E" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_E.Count
                If (Split(Word_2_G_E(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_E(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "F" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_F.Count
                If (Split(Word_2_G_F(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_F(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "G" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_G.Count
                If (Split(Word_2_G_G(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_G(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "H" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_H.Count
                If (Split(Word_2_G_H(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_H(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "I" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_I.Count
                If (Split(Word_2_G_I(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_I(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "J" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_J.Count
                If (Split(Word_2_G_J(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_J(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "K" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_K.Count
                If (Split(Word_2_G_K(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_K(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "L" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_L.Count
                If (Split(Word_2_G_L(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_L(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "M" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_M.Count
                If (Split(Word_2_G_M(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_M(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "N" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_N.Count
                If (Split(Word_2_G_N(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_N(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "O" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_O.Count
                If (Split(Word_2_G_O(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_O(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "P" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_P.Count
                If (Split(Word_2_G_P(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_P(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Q" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_Q.Count
                If (Split(Word_2_G_Q(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_Q(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "R" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_R.Count
                If (Split(Word_2_G_R(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_R(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "S" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_S.Count
                If (Split(Word_2_G_S(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_S(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "T" Then '首字母等于元字查找字符
            ' T is followed directly by W: no U or V branch exists, so those letters reach the
            ' final Else list.
            Dim i As Integer
            For i = 1 To Word_2_G_T.Count
                If (Split(Word_2_G_T(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_T(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "W" Then '首字母等于元字查找字符
            ' W, X, Y and Z each use their own collection with the same entry format as the
            ' earlier letters.
            Dim i As Integer
            For i = 1 To Word_2_G_W.Count
                If (Split(Word_2_G_W(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_W(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "X" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_X.Count
                If (Split(Word_2_G_X(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_X(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Y" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_Y.Count
                If (Split(Word_2_G_Y(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_Y(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        ElseIf PYInitial = "Z" Then '首字母等于元字查找字符
            Dim i As Integer
            For i = 1 To Word_2_G_Z.Count
                If (Split(Word_2_G_Z(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_Z(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        Else
            ' Catches every value not matched above, including U, V and anything that is not a
            ' single capital letter, and searches Word_2_G_0.
            Dim i As Integer
            ' Words whose second character maps to none of the listed letters must therefore be
            ' stored in Word_2_G_0 to be found.
            For i = 1 To Word_2_G_0.Count
                If (Split(Word_2_G_0(i), "[|||d0t]")(0) = StrIn) Then
                    flag_out = True
                    StrTo = Split(Word_2_G_0(i), "[|||d0t]")(1)
                    Exit For
                End If
            Next i
        End If

        ' Assigning to the function name sets the return value; flag_out is True only if one of
        ' the branch loops found a match.
        CheckWords_2_G = flag_out
    End Function
End Module
