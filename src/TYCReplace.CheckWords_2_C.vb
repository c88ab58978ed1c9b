' Looks up a word in one of several bucketed replacement lists and reports whether a replacement
' was found. The second character of the input goes to GetPY_Word, and its result is compared
' against a chain of constants to pick exactly one Word_2_C_* collection. Anything that matches
' none of those constants falls through to Word_2_C_0. Each collection holds strings of the form
' key|~replacement, which are scanned in order until a key equals the whole input. On a hit the
' function returns True and writes the replacement into the ByRef argument; the collections are
' only read here, never changed.
Partial Module TYCReplace
    ''' <summary>
    ''' The result stays at its default False unless a match sets it. StrTo is ByRef, so the caller
    ''' receives the replacement text, and it keeps the value it was passed when no entry matches.
    ''' StrIn is compared as a whole against each key, so it must equal a stored key exactly, not
    ''' just begin with it.
    ''' </summary>
    Public Function CheckWords_2_C(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        '首字母包含: A-Z 0-9
        Dim i_A As Integer
        ' Each branch has its own counter, and only the counter of the branch that is taken is
        ' used in a call.
        Dim i_B As Integer
        Dim i_C As Integer
        Dim i_D As Integer
        Dim i_E As Integer
        Dim i_F As Integer
        Dim i_G As Integer
        Dim i_H As Integer
        Dim i_I As Integer
        Dim i_J As Integer
        Dim i_K As Integer
        Dim i_L As Integer
        Dim i_M As Integer
        Dim i_N As Integer
        Dim i_O As Integer
        Dim i_P As Integer
        Dim i_Q As Integer
        Dim i_R As Integer
        Dim i_S As Integer
        Dim i_T As Integer
        Dim i_W As Integer
        Dim i_X As Integer
        Dim i_Y As Integer
        Dim i_Z As Integer
        Dim i_0 As Integer

        Dim PYInitial As String
        ' Mid is 1-based, so this takes the second character rather than the first: for "ab" it
        ' passes "b". An input shorter than two characters makes Mid yield an empty string, and
        ' the branch taken then depends on what GetPY_Word returns for that.
        PYInitial = GetPY_Word(Mid(CStr(StrIn), 2, 1))
        ' The constants map to collections in order: c_Word selects the A list, c_Word_2 selects
        ' B, and so on up to c_Word_20 for T. Only the first constant equal to PYInitial is acted
        ' on, so if two constants share a value, the later branch is never reached.
        If PYInitial = c_Word Then
            ' The collections are walked from 1 to Count. An empty collection skips the loop, and
            ' the function returns False.
            For i_A = 1 To Word_2_C_A.Count
                ' The split is on the two-character separator "|~": for the entry "ab|~cd",
                ' element 0 is "ab" and element 1 is "cd". Every entry needs the separator,
                ' because element 1 is read as soon as element 0 matches.
                If Split(CStr(Word_2_C_A(i_A)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    ' Only the text between the first "|~" and any second one is returned. For
                    ' "ab|~cd|~ef", StrTo becomes "cd".
                    StrTo = Split(CStr(Word_2_C_A(i_A)), "|~")(1)
                    ' Leaving the loop here makes the first matching entry win, so a duplicate key
                    ' further down the same list is never used.
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_2 Then
            ' This and the following branches repeat the same scan as the A branch, differing only
            ' in which collection and counter they use.
            For i_B = 1 To Word_2_C_B.Count
                If Split(CStr(Word_2_C_B(i_B)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_B(i_B)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_3 Then
            For i_C = 1 To Word_2_C_C.Count
                If Split(CStr(Word_2_C_C(i_C)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_C(i_C)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_4 Then
            For i_D = 1 To Word_2_C_D.Count
                If Split(CStr(Word_2_C_D(i_D)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_D(i_D)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_5 Then
            For i_E = 1 To Word_2_C_E.Count
                If Split(CStr(Word_2_C_E(i_E)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_E(i_E)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_6 Then
            For i_F = 1 To Word_2_C_F.Count
                If Split(CStr(Word_2_C_F(i_F)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_F(i_F)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_7 Then
            For i_G = 1 To Word_2_C_G.Count
                If Split(CStr(Word_2_C_G(i_G)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_G(i_G)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_8 Then
            For i_H = 1 To Word_2_C_H.Count
                If Split(CStr(Word_2_C_H(i_H)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_H(i_H)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_9 Then
            For i_I = 1 To Word_2_C_I.Count
                If Split(CStr(Word_2_C_I(i_I)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_I(i_I)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_10 Then
            For i_J = 1 To Word_2_C_J.Count
                If Split(CStr(Word_2_C_J(i_J)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_J(i_J)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_11 Then
            For i_K = 1 To Word_2_C_K.Count
                If Split(CStr(Word_2_C_K(i_K)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_K(i_K)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_12 Then
            For i_L = 1 To Word_2_C_L.Count
                If Split(CStr(Word_2_C_L(i_L)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_L(i_L)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_13 Then
            For i_M = 1 To Word_2_C_M.Count
                If Split(CStr(Word_2_C_M(i_M)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_M(i_M)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_14 Then
            For i_N = 1 To Word_2_C_N.Count
                If Split(CStr(Word_2_C_N(i_N)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_N(i_N)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_15 Then
            For i_O = 1 To Word_2_C_O.Count
                If Split(CStr(Word_2_C_O(i_O)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_O(i_O)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_16 Then
            For i_P = 1 To Word_2_C_P.Count
                If Split(CStr(Word_2_C_P(i_P)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_P(i_P)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_17 Then
            For i_Q = 1 To Word_2_C_Q.Count
                If Split(CStr(Word_2_C_Q(i_Q)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_Q(i_Q)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_18 Then
            For i_R = 1 To Word_2_C_R.Count
                If Split(CStr(Word_2_C_R(i_R)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_R(i_R)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_19 Then
            For i_S = 1 To Word_2_C_S.Count
                If Split(CStr(Word_2_C_S(i_S)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_S(i_S)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_20 Then
            For i_T = 1 To Word_2_C_T.Count
                If Split(CStr(Word_2_C_T(i_T)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_T(i_T)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_21 Then
            ' After T the lettering skips U and V: c_Word_21 selects the W list, c_Word_22 selects
            ' X and c_Word_23 selects Y.
            For i_W = 1 To Word_2_C_W.Count
                If Split(CStr(Word_2_C_W(i_W)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_W(i_W)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_22 Then
            For i_X = 1 To Word_2_C_X.Count
                If Split(CStr(Word_2_C_X(i_X)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_X(i_X)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_23 Then
            For i_Y = 1 To Word_2_C_Y.Count
                If Split(CStr(Word_2_C_Y(i_Y)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_Y(i_Y)), "|~")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = c_Word_0 Then
            ' c_Word_0 selects the Z list, not Word_2_C_0. Word_2_C_0 is reached only through the
            ' Else below.
            For i_Z = 1 To Word_2_C_Z.Count
                If Split(CStr(Word_2_C_Z(i_Z)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    StrTo = Split(CStr(Word_2_C_Z(i_Z)), "|~")(1)
                    Exit For
                End If
            Next
        Else
            ' Word_2_C_0 receives every initial that equals none of the constants above, so any
            ' key whose second character falls outside the lettered buckets must be stored here to
            ' be found.
            For i_0 = 1 To Word_2_C_0.Count
                If Split(CStr(Word_2_C_0(i_0)), "|~")(0) = StrIn Then
                    CheckWords_2_C = True
                    ' As in the other branches, the string left in StrTo is the replacement from
                    ' the first entry whose key matches, and the function returns True.
                    StrTo = Split(CStr(Word_2_C_0(i_0)), "|~")(1)
                    Exit For
                End If
            Next
        End If

    End Function
End Module
