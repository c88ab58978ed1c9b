' Looks up a phrase in one of several word lists and, on a hit, returns the replacement text
' paired with it. CheckWords_4_Q passes the fourth character of the input to GetPY_Word and uses
' the returned letter to pick a list. It then scans that list's "key|value" entries in order for a
' key equal to the whole input. The lists are module-level members named Word_4_Q_ plus a letter,
' and Word_4_Q_0 catches every letter that has no branch of its own. They are only read here, so
' whatever code fills them has to run before any lookup can succeed. The caller gets the outcome
' through the Boolean result and the ByRef StrTo argument.
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True only when an entry's key matches StrIn exactly, and StrTo then receives the
    ''' value part. On a miss, StrTo keeps whatever the caller passed in (the empty string when it
    ''' is omitted), so callers should test the result before reading StrTo.
    ''' </summary>
    Public Function CheckWords_4_Q(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        Dim PYInitial As String
        ' Each counter is used only inside its own Case branch.
        Dim Word_1_A, Word_1_B, Word_1_C, Word_1_D, Word_1_E, Word_1_F, Word_1_G, Word_1_H, Word_1_I, Word_1_J, Word_1_K As Integer
        Dim Word_1_L, Word_1_M, Word_1_N, Word_1_O, Word_1_P, Word_1_Q, Word_1_R, Word_1_S, Word_1_T, Word_1_W, Word_1_X As Integer
        Dim Word_1_Y, Word_1_Z, Word_1_E1 As Integer
        ' This is the default result. It stays False when the chosen list is empty or no key
        ' matches.
        CheckWords_4_Q = False
        ' Mid is 1-based, so this takes the fourth character of StrIn. Only that character decides
        ' which list is searched, so two inputs that differ elsewhere still share a list.
        PYInitial = GetPY_Word(Mid(StrIn, 4, 1))

        ' The Case letter must equal GetPY_Word's output exactly. Every branch runs the same scan
        ' over a different list.
        Select Case PYInitial
            Case "A"
                ' Lists are read by index from 1 through Count. When Count is 0 the loop body
                ' never runs and the function returns False.
                For Word_1_A = 1 To Word_4_Q_A.Count
                    ' Each entry is split on "|" and field 0 is compared with the whole input. For
                    ' an entry such as "key|val", only an input equal to "key" matches. The search
                    ' is linear and costs one Split per entry examined.
                    If Split(Word_4_Q_A(Word_1_A), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        ' Field 1 is the text between the first and second "|", so for "key|val|x"
                        ' StrTo becomes "val". A matching entry needs at least one "|" for field 1
                        ' to exist.
                        StrTo = Split(Word_4_Q_A(Word_1_A), "|")(1)
                        ' The loop stops at the first hit, so when a key appears twice the earlier
                        ' entry wins.
                        Exit For
                    End If
                Next
            Case "B"
                For Word_1_B = 1 To Word_4_Q_B.Count
                    If Split(Word_4_Q_B(Word_1_B), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_B(Word_1_B), "|")(1)
                        Exit For
                    End If
                Next
            Case "C"
                For Word_1_C = 1 To Word_4_Q_C.Count
                    If Split(Word_4_Q_C(Word_1_C), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_C(Word_1_C), "|")(1)
                        Exit For
                    End If
                Next
            Case "D"
                For Word_1_D = 1 To Word_4_Q_D.Count
                    If Split(Word_4_Q_D(Word_1_D), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_D(Word_1_D), "|")(1)
                        Exit For
                    End If
                Next
            Case "E"
                For Word_1_E = 1 To Word_4_Q_E.Count
                    If Split(Word_4_Q_E(Word_1_E), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_E(Word_1_E), "|")(1)
                        Exit For
                    End If
                Next
            Case "F"
                For Word_1_F = 1 To Word_4_Q_F.Count
                    If Split(Word_4_Q_F(Word_1_F), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_F(Word_1_F), "|")(1)
                        Exit For
                    End If
                Next
            Case "G"
                For Word_1_G = 1 To Word_4_Q_G.Count
                    If Split(Word_4_Q_G(Word_1_G), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_G(Word_1_G), "|")(1)
                        Exit For
                    End If
                Next
            Case "H"
                For Word_1_H = 1 To Word_4_Q_H.Count
                    If Split(Word_4_Q_H(Word_1_H), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_H(Word_1_H), "|")(1)
                        Exit For
                    End If
                Next
            Case "I"
                For Word_1_I = 1 To Word_4_Q_I.Count
                    If Split(Word_4_Q_I(Word_1_I), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_I(Word_1_I), "|")(1)
                        Exit For
                    End If
                Next
            Case "J"
                For Word_1_J = 1 To Word_4_Q_J.Count
                    If Split(Word_4_Q_J(Word_1_J), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_J(Word_1_J), "|")(1)
                        Exit For
                    End If
                Next
            Case "K"
                For Word_1_K = 1 To Word_4_Q_K.Count
                    If Split(Word_4_Q_K(Word_1_K), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_K(Word_1_K), "|")(1)
                        Exit For
                    End If
                Next
            Case "L"
                For Word_1_L = 1 To Word_4_Q_L.Count
                    If Split(Word_4_Q_L(Word_1_L), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_L(Word_1_L), "|")(1)
                        Exit For
                    End If
                Next
            Case "M"
                For Word_1_M = 1 To Word_4_Q_M.Count
                    If Split(Word_4_Q_M(Word_1_M), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_M(Word_1_M), "|")(1)
                        Exit For
                    End If
                Next
            Case "N"
                For Word_1_N = 1 To Word_4_Q_N.Count
                    If Split(Word_4_Q_N(Word_1_N), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_N(Word_1_N), "|")(1)
                        Exit For
                    End If
                Next
            Case "O"
                For Word_1_O = 1 To Word_4_Q_O.Count
                    If Split(Word_4_Q_O(Word_1_O), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_O(Word_1_O), "|")(1)
                        Exit For
                    End If
                Next
            Case "P"
                For Word_1_P = 1 To Word_4_Q_P.Count
                    If Split(Word_4_Q_P(Word_1_P), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_P(Word_1_P), "|")(1)
                        Exit For
                    End If
                Next
            Case "Q"
                For Word_1_Q = 1 To Word_4_Q_Q.Count
                    If Split(Word_4_Q_Q(Word_1_Q), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_Q(Word_1_Q), "|")(1)
                        Exit For
                    End If
                Next
            Case "R"
                For Word_1_R = 1 To Word_4_Q_R.Count
                    If Split(Word_4_Q_R(Word_1_R), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_R(Word_1_R), "|")(1)
                        Exit For
                    End If
                Next
            Case "S"
                For Word_1_S = 1 To Word_4_Q_S.Count
                    If Split(Word_4_Q_S(Word_1_S), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_S(Word_1_S), "|")(1)
                        Exit For
                    End If
                Next
            Case "T"
                For Word_1_T = 1 To Word_4_Q_T.Count
                    If Split(Word_4_Q_T(Word_1_T), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_T(Word_1_T), "|")(1)
                        Exit For
                    End If
                Next
            ' No branch exists for U or V, so those letters fall through to Case Else and the
            ' Word_4_Q_0 list.
            Case "W"
                For Word_1_W = 1 To Word_4_Q_W.Count
                    If Split(Word_4_Q_W(Word_1_W), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_W(Word_1_W), "|")(1)
                        Exit For
                    End If
                Next
            Case "X"
                For Word_1_X = 1 To Word_4_Q_X.Count
                    If Split(Word_4_Q_X(Word_1_X), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_X(Word_1_X), "|")(1)
                        Exit For
                    End If
                Next
            Case "Y"
                For Word_1_Y = 1 To Word_4_Q_Y.Count
                    If Split(Word_4_Q_Y(Word_1_Y), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_Y(Word_1_Y), "|")(1)
                        Exit For
                    End If
                Next
            Case "Z"
                For Word_1_Z = 1 To Word_4_Q_Z.Count
                    If Split(Word_4_Q_Z(Word_1_Z), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        StrTo = Split(Word_4_Q_Z(Word_1_Z), "|")(1)
                        Exit For
                    End If
                Next
            ' This catches any GetPY_Word result not listed above, including U, V and non-letter
            ' results. It searches the shared Word_4_Q_0 list with the same key rule.
            Case Else
                For Word_1_E1 = 1 To Word_4_Q_0.Count
                    If Split(Word_4_Q_0(Word_1_E1), "|")(0) = StrIn Then
                        CheckWords_4_Q = True
                        ' The output rule matches the lettered branches: the result turns True and
                        ' StrTo takes field 1.
                        StrTo = Split(Word_4_Q_0(Word_1_E1), "|")(1)
                        ' Exit For leaves only this loop, and nothing follows End Select. The
                        ' function therefore returns right after the first match in any branch.
                        Exit For
                    End If
                Next
        End Select
    End Function

End Module
