' Looks up a replacement for a string by picking one word list from the letter that GetPY_Word
' returns for the input's fourth character, then scanning that list for an entry whose key equals
' the whole input. Entries are strings of the form key/replacement, and the first matching entry
' supplies the replacement through the ByRef argument. The lists Word_4_J_A through Word_4_J_Z and
' Word_4_J_0 are shared module state that is only read here, so a lookup finds nothing until the
' relevant list has been filled.
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True when StrIn equals the key of an entry in the chosen list, and writes that
    ''' entry's replacement into StrTo. On no match it returns False and leaves StrTo exactly as the
    ''' caller passed it, so callers should test the result before using StrTo. StrIn and StrTo are
    ''' declared without a type, so they are Object.
    ''' </summary>
    Public Function CheckWords_4_J(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' Stays False unless a loop finds a match, and it alone becomes the return value.
        Dim Temp As Boolean = False
        ' Each letter branch has its own counter, though only one branch runs per call.
        Dim I, II, III, IIII, V, VI, VII, VIII, IX, X, XI, XII, XIII, XIV As Integer
        Dim XV, XVI, XVII, XVIII, XIX, XX, XXI, XXII, XXIII, XXIV As Integer
        ' Mid is 1-based, so this takes the fourth character of StrIn. When StrIn is shorter than
        ' four characters, Mid yields an empty string, and whatever GetPY_Word returns for that
        ' decides the branch. Only this one character chooses the list, so an entry stored in a
        ' list other than the one its own fourth character selects is never found.
        Select Case GetPY_Word(Mid(StrIn, 4, 1))
            ' Every letter branch below has this same shape and differs only in which list it
            ' scans.
            Case "A"
                ' Indices run from 1 to Count, so the list is read one-based. An empty list skips
                ' the loop, and the call returns False.
                For I = 1 To Word_4_J_A.Count
                    ' Split on "/" makes element 0 the text before the first slash, and that whole
                    ' key must equal StrIn, so a prefix or partial match does not count. For the
                    ' entry "abcd/wxyz" the key is "abcd".
                    If CStr(Split(Word_4_J_A(I), "/")(0)) = StrIn Then
                        Temp = True
                        ' Element 1 is the text between the first and second slash, so "abcd/wxyz"
                        ' gives "wxyz" while "abcd/w/x" gives only "w". A matching entry must
                        ' contain at least one slash for element 1 to exist.
                        StrTo = CStr(Split(Word_4_J_A(I), "/")(1))
                        ' Stops at the first match, so when a list holds two entries with the same
                        ' key, the earlier one wins and later ones are never reached.
                        Exit For
                    End If
                Next
            Case "B"
                For II = 1 To Word_4_J_B.Count
                    If CStr(Split(Word_4_J_B(II), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_B(II), "/")(1))
                        Exit For
                    End If
                Next
            Case "C"
                For III = 1 To Word_4_J_C.Count
                    If CStr(Split(Word_4_J_C(III), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_C(III), "/")(1))
                        Exit For
                    End If
                Next
            Case "D"
                For IIII = 1 To Word_4_J_D.Count
                    If CStr(Split(Word_4_J_D(IIII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_D(IIII), "/")(1))
                        Exit For
                    End If
                Next
            Case "E"
                For V = 1 To Word_4_J_E.Count
                    If CStr(Split(Word_4_J_E(V), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_E(V), "/")(1))
                        Exit For
                    End If
                Next
            Case "F"
                For VI = 1 To Word_4_J_F.Count
                    If CStr(Split(Word_4_J_F(VI), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_F(VI), "/")(1))
                        Exit For
                    End If
                Next
            Case "G"
                For VII = 1 To Word_4_J_G.Count
                    If CStr(Split(Word_4_J_G(VII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_G(VII), "/")(1))
                        Exit For
                    End If
                Next
            Case "H"
                For VIII = 1 To Word_4_J_H.Count
                    If CStr(Split(Word_4_J_H(VIII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_H(VIII), "/")(1))
                        Exit For
                    End If
                Next
            Case "I"
                For IX = 1 To Word_4_J_I.Count
                    If CStr(Split(Word_4_J_I(IX), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_I(IX), "/")(1))
                        Exit For
                    End If
                Next
            Case "J"
                For X = 1 To Word_4_J_J.Count
                    If CStr(Split(Word_4_J_J(X), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_J(X), "/")(1))
                        Exit For
                    End If
                Next
            Case "K"
                For XI = 1 To Word_4_J_K.Count
                    If CStr(Split(Word_4_J_K(XI), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_K(XI), "/")(1))
                        Exit For
                    End If
                Next
            Case "L"
                For XII = 1 To Word_4_J_L.Count
                    If CStr(Split(Word_4_J_L(XII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_L(XII), "/")(1))
                        Exit For
                    End If
                Next
            Case "M"
                For XIII = 1 To Word_4_J_M.Count
                    If CStr(Split(Word_4_J_M(XIII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_M(XIII), "/")(1))
                        Exit For
                    End If
                Next
            Case "N"
                For XIV = 1 To Word_4_J_N.Count
                    If CStr(Split(Word_4_J_N(XIV), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_N(XIV), "/")(1))
                        Exit For
                    End If
                Next
            Case "O"
                For XV = 1 To Word_4_J_O.Count
                    If CStr(Split(Word_4_J_O(XV), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_O(XV), "/")(1))
                        Exit For
                    End If
                Next
            Case "P"
                For XVI = 1 To Word_4_J_P.Count
                    If CStr(Split(Word_4_J_P(XVI), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_P(XVI), "/")(1))
                        Exit For
                    End If
                Next
            Case "Q"
                For XVII = 1 To Word_4_J_Q.Count
                    If CStr(Split(Word_4_J_Q(XVII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_Q(XVII), "/")(1))
                        Exit For
                    End If
                Next
            Case "R"
                For XVIII = 1 To Word_4_J_R.Count
                    If CStr(Split(Word_4_J_R(XVIII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_R(XVIII), "/")(1))
                        Exit For
                    End If
                Next
            Case "S"
                For XIX = 1 To Word_4_J_S.Count
                    If CStr(Split(Word_4_J_S(XIX), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_S(XIX), "/")(1))
                        Exit For
                    End If
                Next
            Case "T"
                For XX = 1 To Word_4_J_T.Count
                    If CStr(Split(Word_4_J_T(XX), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_T(XX), "/")(1))
                        Exit For
                    End If
                Next
            ' No Case exists for U or V, so those letters, like any other value GetPY_Word returns
            ' that is not listed here, fall through to Case Else below.
            Case "W"
                For XXI = 1 To Word_4_J_W.Count
                    If CStr(Split(Word_4_J_W(XXI), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_W(XXI), "/")(1))
                        Exit For
                    End If
                Next
            Case "X"
                For XXII = 1 To Word_4_J_X.Count
                    If CStr(Split(Word_4_J_X(XXII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_X(XXII), "/")(1))
                        Exit For
                    End If
                Next
            Case "Y"
                For XXIII = 1 To Word_4_J_Y.Count
                    If CStr(Split(Word_4_J_Y(XXIII), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_Y(XXIII), "/")(1))
                        Exit For
                    End If
                Next
            Case "Z"
                For XXIV = 1 To Word_4_J_Z.Count
                    If CStr(Split(Word_4_J_Z(XXIV), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_Z(XXIV), "/")(1))
                        Exit For
                    End If
                Next
            ' The fallback list Word_4_J_0 is searched the same way. It reuses the counter I,
            ' which causes no clash because the A branch never runs in the same call.
            Case Else
                For I = 1 To Word_4_J_0.Count
                    If CStr(Split(Word_4_J_0(I), "/")(0)) = StrIn Then
                        Temp = True
                        StrTo = CStr(Split(Word_4_J_0(I), "/")(1))
                        Exit For
                    End If
                Next
        End Select
        ' Assigning to the function name sets the return value. Any path that found no match
        ' reaches here with the initial False, and StrTo is then untouched.
        CheckWords_4_J = Temp
    End Function

End Module
