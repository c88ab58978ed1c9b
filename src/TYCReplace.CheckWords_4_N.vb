' Looks a string up in a set of pipe-separated replacement lists and reports whether it was found,
' handing back the paired replacement text. The fourth character of the input is passed to
' GetPY_Word, and the letter it returns chooses which one of the module-level collections,
' Word_4_N_A through Word_4_N_Z or Word_4_N_0, is scanned. Each list therefore only needs to hold
' entries whose keys share that routing letter. Within the chosen list the first entry whose left
' part equals the whole input wins, and the search stops there.
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True only when a matching entry exists. StrTo is ByRef, so the caller receives the
    ''' replacement through it. It is left untouched when nothing matches, so a caller that passes a
    ''' variable keeps that variable's prior value on a False result.
    ''' </summary>
    Public Function CheckWords_4_N(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' There is one counter per branch, and only the counter of the branch chosen by the Select
        ' is used in a given call.
        Dim iLoop4_N_A, iLoop4_N_B, iLoop4_N_C, iLoop4_N_D, iLoop4_N_E, iLoop4_N_F, iLoop4_N_G, iLoop4_N_H, iLoop4_N_I, iLoop4_N_J, iLoop4_N_K, iLoop4_N_L, iLoop4_N_M, iLoop4_N_N, iLoop4_N_O, iLoop4_N_P, iLoop4_N_Q, iLoop4_N_R, iLoop4_N_S, iLoop4_N_T, iLoop4_N_W, iLoop4_N_X, iLoop4_N_Y, iLoop4_N_Z, iLoop4_N_0 As Integer

        ' Starts from the not-found result, so every path that finishes its loop without a match
        ' returns False.
        CheckWords_4_N = False
        ' Only the fourth character decides the bucket. For example, if GetPY_Word returns "K" for
        ' it, only Word_4_N_K is searched, and keys stored in any other list can never match that
        ' input.
        Select Case GetPY_Word(Mid(StrIn, 4, 1))
            Case "A"
                ' The loop runs from 1 to Count inclusive, so the collections are indexed from 1.
                ' An empty list skips the loop and leaves the result False.
                For iLoop4_N_A = 1 To Word_4_N_A.Count
                    ' Each entry is "key|replacement", and the key is compared against the entire
                    ' input, not just the fourth character. So entry "ABCD|XYZ" matches only the
                    ' input "ABCD".
                    If Split(Word_4_N_A(iLoop4_N_A), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        ' Element 1 is the text between the first and second "|". An entry
                        ' therefore needs at least one "|" to be read here, and anything after a
                        ' second "|" is dropped. With "ABCD|XYZ", StrTo becomes "XYZ".
                        StrTo = Split(Word_4_N_A(iLoop4_N_A), "|")(1)
                        ' Stopping at the first hit means that when a list holds duplicate keys,
                        ' the earlier entry's replacement is the one returned.
                        Exit For
                    End If
                Next iLoop4_N_A
            Case "B"
                For iLoop4_N_B = 1 To Word_4_N_B.Count
                    If Split(Word_4_N_B(iLoop4_N_B), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_B(iLoop4_N_B), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_B
            Case "C"
                For iLoop4_N_C = 1 To Word_4_N_C.Count
                    If Split(Word_4_N_C(iLoop4_N_C), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_C(iLoop4_N_C), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_C
            Case "D"
                For iLoop4_N_D = 1 To Word_4_N_D.Count
                    If Split(Word_4_N_D(iLoop4_N_D), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_D(iLoop4_N_D), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_D
            Case "E"
                For iLoop4_N_E = 1 To Word_4_N_E.Count
                    If Split(Word_4_N_E(iLoop4_N_E), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_E(iLoop4_N_E), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_E
            Case "F"
                For iLoop4_N_F = 1 To Word_4_N_F.Count
                    If Split(Word_4_N_F(iLoop4_N_F), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_F(iLoop4_N_F), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_F
            Case "G"
                For iLoop4_N_G = 1 To Word_4_N_G.Count
                    If Split(Word_4_N_G(iLoop4_N_G), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_G(iLoop4_N_G), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_G
            Case "H"
                ' Each lettered branch repeats the same scan against its own list. A change to the
                ' matching or splitting rule has to be made in every branch and in Case Else to
                ' keep the lists consistent.
                For iLoop4_N_H = 1 To Word_4_N_H.Count
                    If Split(Word_4_N_H(iLoop4_N_H), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_H(iLoop4_N_H), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_H
            Case "I"
                For iLoop4_N_I = 1 To Word_4_N_I.Count
                    If Split(Word_4_N_I(iLoop4_N_I), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_I(iLoop4_N_I), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_I
            Case "J"
                For iLoop4_N_J = 1 To Word_4_N_J.Count
                    If Split(Word_4_N_J(iLoop4_N_J), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_J(iLoop4_N_J), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_J
            Case "K"
                For iLoop4_N_K = 1 To Word_4_N_K.Count
                    If Split(Word_4_N_K(iLoop4_N_K), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_K(iLoop4_N_K), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_K
            Case "L"
                For iLoop4_N_L = 1 To Word_4_N_L.Count
                    If Split(Word_4_N_L(iLoop4_N_L), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_L(iLoop4_N_L), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_L
            Case "M"
                For iLoop4_N_M = 1 To Word_4_N_M.Count
                    If Split(Word_4_N_M(iLoop4_N_M), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_M(iLoop4_N_M), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_M
            Case "N"
                For iLoop4_N_N = 1 To Word_4_N_N.Count
                    If Split(Word_4_N_N(iLoop4_N_N), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_N(iLoop4_N_N), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_N
            Case "O"
                For iLoop4_N_O = 1 To Word_4_N_O.Count
                    If Split(Word_4_N_O(iLoop4_N_O), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_O(iLoop4_N_O), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_O
            Case "P"
                For iLoop4_N_P = 1 To Word_4_N_P.Count
                    If Split(Word_4_N_P(iLoop4_N_P), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_P(iLoop4_N_P), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_P
            Case "Q"
                For iLoop4_N_Q = 1 To Word_4_N_Q.Count
                    If Split(Word_4_N_Q(iLoop4_N_Q), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_Q(iLoop4_N_Q), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_Q
            Case "R"
                For iLoop4_N_R = 1 To Word_4_N_R.Count
                    If Split(Word_4_N_R(iLoop4_N_R), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_R(iLoop4_N_R), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_R
            Case "S"
                For iLoop4_N_S = 1 To Word_4_N_S.Count
                    If Split(Word_4_N_S(iLoop4_N_S), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_S(iLoop4_N_S), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_S
            Case "T"
                For iLoop4_N_T = 1 To Word_4_N_T.Count
                    If Split(Word_4_N_T(iLoop4_N_T), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_T(iLoop4_N_T), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_T
            ' The cases jump from "T" to "W". A routing letter of "U" or "V" has no branch of its
            ' own and is handled by Case Else.
            Case "W"
                For iLoop4_N_W = 1 To Word_4_N_W.Count
                    If Split(Word_4_N_W(iLoop4_N_W), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_W(iLoop4_N_W), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_W
            Case "X"
                For iLoop4_N_X = 1 To Word_4_N_X.Count
                    If Split(Word_4_N_X(iLoop4_N_X), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_X(iLoop4_N_X), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_X
            Case "Y"
                For iLoop4_N_Y = 1 To Word_4_N_Y.Count
                    If Split(Word_4_N_Y(iLoop4_N_Y), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_Y(iLoop4_N_Y), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_Y
            Case "Z"
                For iLoop4_N_Z = 1 To Word_4_N_Z.Count
                    If Split(Word_4_N_Z(iLoop4_N_Z), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        StrTo = Split(Word_4_N_Z(iLoop4_N_Z), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_Z
            ' Any routing value that does not equal one of the listed letters lands here,
            ' including "U" and "V".
            Case Else
                ' Word_4_N_0 is the catch-all list, so keys routed by any unlisted value must be
                ' stored here to be found.
                For iLoop4_N_0 = 1 To Word_4_N_0.Count
                    If Split(Word_4_N_0(iLoop4_N_0), "|")(0) = StrIn Then
                        CheckWords_4_N = True
                        ' This uses the same "key|replacement" layout as the lettered lists, so
                        ' the same one-"|" requirement and first-match rule apply.
                        StrTo = Split(Word_4_N_0(iLoop4_N_0), "|")(1)
                        Exit For
                    End If
                Next iLoop4_N_0
        End Select
    End Function

End Module
