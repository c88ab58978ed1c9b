' Looks up a string in a set of pair lists, reports whether it was found, and returns the paired
' text through a ByRef argument. The second character of the input is passed to GetPY_Word, and
' the string that comes back picks one of the Word_2_O_* lists, so each list only needs to hold
' entries whose key maps to that letter. Every entry is a single string of the form key@@value,
' and the first entry whose key equals the whole input ends the scan. The lists are module-level
' state that this function only reads and never changes.
Partial Module TYCReplace

    ''' <summary>
    ''' StrIn is untyped, so it arrives as Object and Mid and = work on it through late binding.
    ''' StrTo is written only on a match. On a miss the caller's variable keeps whatever it held, so
    ''' callers should test the Boolean result rather than StrTo.
    ''' </summary>
    Function CheckWords_2_O(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        Dim Checked As Boolean
        Checked = False
        ' There is one counter per branch, and only the counter in the taken branch is used on a
        ' given call.
        Dim x1, x2, x3, x4, x5, x6, x7, x8, x9, x10, x11, x12, x13, x14, x15, x16, x17, x18, x19, x20, x21, x22, x23, x24, x25 As Integer
        Dim PYInitial As String
        ' Only the second character decides which list is searched. For an input shorter than two
        ' characters, Mid returns an empty string, and whatever GetPY_Word gives back for it is
        ' routed like any other key.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
        ' There are no cases for U or V. Those, and any result other than A through T, W, X, Y or
        ' Z, fall to Case Else and the Word_2_O_0 list.
        Select Case PYInitial
            Case "A"
                ' The scan runs from 1 through Count, so an empty list skips the loop and Checked
                ' stays False. The search is linear and the first match wins, so a later entry
                ' with a repeated key is never reached.
                For x1 = 1 To Word_2_O_A.Count
                    ' The key is the text before the first @@, compared to the whole input with =,
                    ' so case handling follows the Option Compare setting in effect. Since a key
                    ' can never contain @@, an input containing @@ never matches. For example,
                    ' entry ab@@cd matches input ab but not a or abc.
                    If Split(Word_2_O_A(x1), "@@")(0) = StrIn Then
                        Checked = True
                        ' Only element 1 is taken as the value, so entry ab@@cd@@ef yields cd. A
                        ' matching entry with no @@ has no element 1, and indexing it raises an
                        ' error instead of returning.
                        StrTo = Split(Word_2_O_A(x1), "@@")(1)
                        ' Leaving the loop here keeps StrTo at the first match rather than letting
                        ' a later duplicate overwrite it.
                        Exit For
                    End If
                Next x1
            ' Each remaining letter branch repeats the A logic against its own list, with the same
            ' first-match and empty-list behaviour.
            Case "B"
                For x2 = 1 To Word_2_O_B.Count
                    If Split(Word_2_O_B(x2), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_B(x2), "@@")(1)
                        Exit For
                    End If
                Next x2
            Case "C"
                For x3 = 1 To Word_2_O_C.Count
                    If Split(Word_2_O_C(x3), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_C(x3), "@@")(1)
                        Exit For
                    End If
                Next x3
            Case "D"
                For x4 = 1 To Word_2_O_D.Count
                    If Split(Word_2_O_D(x4), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_D(x4), "@@")(1)
                        Exit For
                    End If
                Next x4
            Case "E"
                For x5 = 1 To Word_2_O_E.Count
                    If Split(Word_2_O_E(x5), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_E(x5), "@@")(1)
                        Exit For
                    End If
                Next x5
            Case "F"
                For x6 = 1 To Word_2_O_F.Count
                    If Split(Word_2_O_F(x6), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_F(x6), "@@")(1)
                        Exit For
                    End If
                Next x6
            Case "G"
                For x7 = 1 To Word_2_O_G.Count
                    If Split(Word_2_O_G(x7), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_G(x7), "@@")(1)
                        Exit For
                    End If
                Next x7
            Case "H"
                For x8 = 1 To Word_2_O_H.Count
                    If Split(Word_2_O_H(x8), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_H(x8), "@@")(1)
                        Exit For
                    End If
                Next x8
            Case "I"
                For x9 = 1 To Word_2_O_I.Count
                    If Split(Word_2_O_I(x9), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_I(x9), "@@")(1)
                        Exit For
                    End If
                Next x9
            Case "J"
                For x10 = 1 To Word_2_O_J.Count
                    If Split(Word_2_O_J(x10), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_J(x10), "@@")(1)
                        Exit For
                    End If
                Next x10
            Case "K"
                For x11 = 1 To Word_2_O_K.Count
                    If Split(Word_2_O_K(x11), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_K(x11), "@@")(1)
                        Exit For
                    End If
                Next x11
            Case "L"
                For x12 = 1 To Word_2_O_L.Count
                    If Split(Word_2_O_L(x12), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_L(x12), "@@")(1)
                        Exit For
                    End If
                Next x12
            Case "M"
                For x13 = 1 To Word_2_O_M.Count
                    If Split(Word_2_O_M(x13), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_M(x13), "@@")(1)
                        Exit For
                    End If
                Next x13
            Case "N"
                For x14 = 1 To Word_2_O_N.Count
                    If Split(Word_2_O_N(x14), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_N(x14), "@@")(1)
                        Exit For
                    End If
                Next x14
            Case "O"
                For x15 = 1 To Word_2_O_O.Count
                    If Split(Word_2_O_O(x15), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_O(x15), "@@")(1)
                        Exit For
                    End If
                Next x15
            Case "P"
                For x16 = 1 To Word_2_O_P.Count
                    If Split(Word_2_O_P(x16), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_P(x16), "@@")(1)
                        Exit For
                    End If
                Next x16
            Case "Q"
                For x17 = 1 To Word_2_O_Q.Count
                    If Split(Word_2_O_Q(x17), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_Q(x17), "@@")(1)
                        Exit For
                    End If
                Next x17
            Case "R"
                For x18 = 1 To Word_2_O_R.Count
                    If Split(Word_2_O_R(x18), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_R(x18), "@@")(1)
                        Exit For
                    End If
                Next x18
            Case "S"
                For x19 = 1 To Word_2_O_S.Count
                    If Split(Word_2_O_S(x19), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_S(x19), "@@")(1)
                        Exit For
                    End If
                Next x19
            Case "T"
                For x20 = 1 To Word_2_O_T.Count
                    If Split(Word_2_O_T(x20), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_T(x20), "@@")(1)
                        Exit For
                    End If
                Next x20
            Case "W"
                For x21 = 1 To Word_2_O_W.Count
                    If Split(Word_2_O_W(x21), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_W(x21), "@@")(1)
                        Exit For
                    End If
                Next x21
            Case "X"
                For x22 = 1 To Word_2_O_X.Count
                    If Split(Word_2_O_X(x22), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_X(x22), "@@")(1)
                        Exit For
                    End If
                Next x22
            Case "Y"
                For x23 = 1 To Word_2_O_Y.Count
                    If Split(Word_2_O_Y(x23), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_Y(x23), "@@")(1)
                        Exit For
                    End If
                Next x23
            Case "Z"
                For x24 = 1 To Word_2_O_Z.Count
                    If Split(Word_2_O_Z(x24), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_Z(x24), "@@")(1)
                        Exit For
                    End If
                Next x24
            Case Else
                '"0-9"
                For x25 = 1 To Word_2_O_0.Count
                    ' This is the same scan as the letter lists, run on the Word_2_O_0 list that
                    ' receives every unmatched routing result.
                    If Split(Word_2_O_0(x25), "@@")(0) = StrIn Then
                        Checked = True
                        StrTo = Split(Word_2_O_0(x25), "@@")(1)
                        Exit For
                    End If
                Next x25
        End Select

        ' The result is True only when some entry's key equalled StrIn. False means StrTo was left
        ' exactly as the caller passed it.
        Return Checked
    End Function
End Module
