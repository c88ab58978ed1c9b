' Looks up a whole string in one of a family of "#"-separated lookup lists and hands back the text
' paired with it. The fourth character of the input is passed to GetPY_Word, and the letter it
' returns picks which Word_4_Z_ list is scanned. Any value without its own case is searched in
' Word_4_Z_0 instead. Each entry holds a key before the first "#" and a replacement after it. The
' Boolean result says whether the key was found, and the replacement is passed out through the
' ByRef argument. The lists are collections declared outside this function, so they must exist
' before it is called.
Imports JRO
Partial Module TYCReplace

    ''' <summary>
    ''' StrIn is untyped, so the comparison below is done on whatever value is passed. StrTo is
    ''' written only on a match; when nothing matches, the caller's variable keeps its old value, so
    ''' callers should test the Boolean result rather than StrTo.
    ''' </summary>
    Public Function CheckWords_4_Z(ByVal StrIn, Optional ByRef StrTo = "") As Boolean

        ' Starts as not found, and only a matching entry switches it to True, so an empty list or
        ' an input with no match returns False.
        CheckWords_4_Z = False
        ' Only the fourth character of StrIn decides which list is searched. For example, if
        ' GetPY_Word returns "C" for that character, only Word_4_Z_C is scanned, and a matching
        ' key stored in any other list is never seen. Keys therefore have to sit in the list
        ' chosen by their own fourth character.
        Select Case GetPY_Word(Mid(StrIn, 4, 1))
            Case "A"
                ' Lists are walked from index 1 to Count, matching the one-based indexing of a VB
                ' Collection. Every case below repeats this same scan against its own list.
                For i = 1 To Word_4_Z_A.Count
                    ' The whole key before the first "#" must equal StrIn, so a partial or prefix
                    ' match does not count. For an entry "abcd#wxyz" the key is "abcd", and only
                    ' StrIn "abcd" matches it.
                    If Split(Word_4_Z_A(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        ' Index 1 of the split is the text after the first "#", so "abcd#wxyz"
                        ' gives StrTo = "wxyz". If the entry has a second "#", only the text up to
                        ' it is returned.
                        StrTo = Split(Word_4_Z_A(i), "#")(1)
                        ' Stops at the first match, so if a key appears twice in a list, the
                        ' earlier entry wins and later ones are ignored.
                        Exit For
                    End If
                Next
            Case "B"
                For i = 1 To Word_4_Z_B.Count
                    If Split(Word_4_Z_B(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_B(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "C"
                For i = 1 To Word_4_Z_C.Count
                    If Split(Word_4_Z_C(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_C(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "D"
                For i = 1 To Word_4_Z_D.Count
                    If Split(Word_4_Z_D(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_D(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "E"
                For i = 1 To Word_4_Z_E.Count
                    If Split(Word_4_Z_E(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_E(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "F"
                For i = 1 To Word_4_Z_F.Count
                    If Split(Word_4_Z_F(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_F(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "G"
                For i = 1 To Word_4_Z_G.Count
                    If Split(Word_4_Z_G(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_G(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "H"
                For i = 1 To Word_4_Z_H.Count
                    If Split(Word_4_Z_H(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_H(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "I"
                For i = 1 To Word_4_Z_I.Count
                    If Split(Word_4_Z_I(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_I(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "J"
                For i = 1 To Word_4_Z_J.Count
                    If Split(Word_4_Z_J(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_J(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "K"
                For i = 1 To Word_4_Z_K.Count
                    If Split(Word_4_Z_K(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_K(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "L"
                For i = 1 To Word_4_Z_L.Count
                    If Split(Word_4_Z_L(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_L(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "M"
                For i = 1 To Word_4_Z_M.Count
                    If Split(Word_4_Z_M(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_M(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "N"
                For i = 1 To Word_4_Z_N.Count
                    If Split(Word_4_Z_N(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_N(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "O"
                For i = 1 To Word_4_Z_O.Count
                    If Split(Word_4_Z_O(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_O(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "P"
                For i = 1 To Word_4_Z_P.Count
                    If Split(Word_4_Z_P(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_P(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "Q"
                For i = 1 To Word_4_Z_Q.Count
                    If Split(Word_4_Z_Q(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_Q(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "R"
                For i = 1 To Word_4_Z_R.Count
                    If Split(Word_4_Z_R(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_R(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "S"
                For i = 1 To Word_4_Z_S.Count
                    If Split(Word_4_Z_S(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_S(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "T"
                For i = 1 To Word_4_Z_T.Count
                    If Split(Word_4_Z_T(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_T(i), "#")(1)
                        Exit For
                    End If
                Next
            ' There are no cases for "U" or "V", so those letters fall through to Case Else and
            ' are searched in Word_4_Z_0.
            Case "W"
                For i = 1 To Word_4_Z_W.Count
                    If Split(Word_4_Z_W(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_W(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "X"
                For i = 1 To Word_4_Z_X.Count
                    If Split(Word_4_Z_X(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_X(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "Y"
                For i = 1 To Word_4_Z_Y.Count
                    If Split(Word_4_Z_Y(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_Y(i), "#")(1)
                        Exit For
                    End If
                Next
            Case "Z"
                For i = 1 To Word_4_Z_Z.Count
                    If Split(Word_4_Z_Z(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        StrTo = Split(Word_4_Z_Z(i), "#")(1)
                        Exit For
                    End If
                Next
            ' Catches every value from GetPY_Word not named above, including non-letters and an
            ' empty result, so Word_4_Z_0 is the list that has to hold those keys.
            Case Else
                For i = 1 To Word_4_Z_0.Count
                    If Split(Word_4_Z_0(i), "#")(0) = StrIn Then
                        CheckWords_4_Z = True
                        ' The fallback list uses the same key#replacement format and first-match
                        ' rule as the letter lists, so entries move between lists without changing
                        ' their layout.
                        StrTo = Split(Word_4_Z_0(i), "#")(1)
                        Exit For
                    End If
                Next

        End Select

    End Function

End Module
