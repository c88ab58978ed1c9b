' Looks up a replacement for a piece of text by picking a word table from the input's length and
' from the letter GetPY_Word returns for it. Inputs of length 2 or 4 go to the per-letter
' CheckWords_2_* and CheckWords_4_* functions, which get the same ByRef output so they can write
' the replacement straight to the caller. Every other length is searched here in the Word_Other_*
' collections, whose entries hold a source text and a replacement joined by "->". The result is
' True when a match is found, with the replacement in StrTo; a table with no entries gives False.
Partial Module TYCReplace

   ''' <summary>
   ''' StrIn is untyped, so Len and the string comparisons below work on whatever the caller passes.
   ''' StrTo is ByRef, and in the searches done here it is written only on a match, so an unmatched
   ''' call leaves the caller's variable as it was. When the caller omits StrTo, the Optional
   ''' default is used and any replacement is discarded.
   ''' </summary>
   Public Function CheckWords(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' With errors resumed, a failure in a helper call or a Split moves on to the next
        ' statement instead of raising. If a CheckWords_* helper raises, its assignment is skipped
        ' and the following Exit Function returns whatever CheckWords already held, which is
        ' False.
        On Error Resume Next
        ' Default result. It stays False when nothing matches, when the chosen collection is
        ' empty, and when an error skips a helper's assignment.
        CheckWords = False
        ' Len counts characters, so a two-character word takes the first branch and a
        ' four-character word the second. Every other length, including 0, 1, 3 and 5 or more,
        ' falls to Case Else.
        Select Case Len(StrIn)
            Case 2
                ' All three branches use the same letter key. The listed letters leave out U and
                ' V, so a key of "U", "V" or anything else not listed goes to the "0" table of
                ' that branch.
                Select Case GetPY_Word(StrIn) '首拼为A
                         Case "A"
                              ' The input is passed on unchanged, and the helper does both the
                              ' matching and the write to StrTo. Exit Function then returns the
                              ' helper's answer as this function's result.
                              CheckWords = CheckWords_2_A(StrIn, StrTo)
                              Exit Function
                         Case "B"
                              CheckWords = CheckWords_2_B(StrIn, StrTo)
                              Exit Function
                         Case "C"
                              CheckWords = CheckWords_2_C(StrIn, StrTo)
                              Exit Function
                         Case "D"
                              CheckWords = CheckWords_2_D(StrIn, StrTo)
                              Exit Function
                         Case "E"
                              CheckWords = CheckWords_2_E(StrIn, StrTo)
                              Exit Function
                         Case "F"
                              CheckWords = CheckWords_2_F(StrIn, StrTo)
                              Exit Function
                         Case "G"
                              CheckWords = CheckWords_2_G(StrIn, StrTo)
                              Exit Function
                         Case "H"
                              CheckWords = CheckWords_2_H(StrIn, StrTo)
                              Exit Function
                         Case "I"
                              CheckWords = CheckWords_2_I(StrIn, StrTo)
                              Exit Function
                         Case "J"
                              CheckWords = CheckWords_2_J(StrIn, StrTo)
                              Exit Function
                         Case "K"
                              CheckWords = CheckWords_2_K(StrIn, StrTo)
                              Exit Function
                         Case "L"
                              CheckWords = CheckWords_2_L(StrIn, StrTo)
                              Exit Function
                         Case "M"
                              CheckWords = CheckWords_2_M(StrIn, StrTo)
                              Exit Function
                         Case "N"
                              CheckWords = CheckWords_2_N(StrIn, StrTo)
                              Exit Function
                         Case "O"
                              CheckWords = CheckWords_2_O(StrIn, StrTo)
                              Exit Function
                         Case "P"
                              CheckWords = CheckWords_2_P(StrIn, StrTo)
                              Exit Function
                         Case "Q"
                              CheckWords = CheckWords_2_Q(StrIn, StrTo)
                              Exit Function
                         Case "R"
                              CheckWords = CheckWords_2_R(StrIn, StrTo)
                              Exit Function
                         Case "S"
                              CheckWords = CheckWords_2_S(StrIn, StrTo)
                              Exit Function
                         Case "T"
                              CheckWords = CheckWords_2_T(StrIn, StrTo)
                              Exit Function
                         Case "W"
                              CheckWords = CheckWords_2_W(StrIn, StrTo)
                              Exit Function
                         Case "X"
                              CheckWords = CheckWords_2_X(StrIn, StrTo)
                              Exit Function
                         Case "Y"
                              CheckWords = CheckWords_2_Y(StrIn, StrTo)
                              Exit Function
                         Case "Z"
                              CheckWords = CheckWords_2_Z(StrIn, StrTo)
                              Exit Function
                         Case Else
                              ' Fallback for any key without its own case, for example "U" or "V".
                              ' The two-character "0" helper gets the same arguments as the letter
                              ' helpers.
                              CheckWords = CheckWords_2_0(StrIn, StrTo)
                              Exit Function
                End Select
            ' Four-character inputs follow the same letter dispatch as two-character ones, but
            ' into the CheckWords_4_* family. So a two-character word and a four-character word
            ' with the same letter key never share a table.
            Case 4
                Select Case GetPY_Word(StrIn) '首拼为A
                    Case "A"
                        ' Same contract as the two-character helpers: StrTo is passed ByRef, and
                        ' the Boolean returned becomes this function's result.
                        CheckWords = CheckWords_4_A(StrIn, StrTo)
                        Exit Function

                    Case "B"
                        CheckWords = CheckWords_4_B(StrIn, StrTo)
                        Exit Function

                    Case "C"
                        CheckWords = CheckWords_4_C(StrIn, StrTo)
                        Exit Function

                    Case "D"
                        CheckWords = CheckWords_4_D(StrIn, StrTo)
                        Exit Function

                    Case "E"
                        CheckWords = CheckWords_4_E(StrIn, StrTo)
                        Exit Function

                    Case "F"
                        CheckWords = CheckWords_4_F(StrIn, StrTo)
                        Exit Function

                    Case "G"
                        CheckWords = CheckWords_4_G(StrIn, StrTo)
                        Exit Function

                    Case "H"
                        CheckWords = CheckWords_4_H(StrIn, StrTo)
                        Exit Function

                    Case "I"
                        CheckWords = CheckWords_4_I(StrIn, StrTo)
                        Exit Function

                    Case "J"
                        CheckWords = CheckWords_4_J(StrIn, StrTo)
                        Exit Function

                    Case "K"
                        CheckWords = CheckWords_4_K(StrIn, StrTo)
                        Exit Function

                    Case "L"
                        CheckWords = CheckWords_4_L(StrIn, StrTo)
                        Exit Function

                    Case "M"
                        CheckWords = CheckWords_4_M(StrIn, StrTo)
                        Exit Function

                    Case "N"
                        CheckWords = CheckWords_4_N(StrIn, StrTo)
                        Exit Function

                    Case "O"
                        CheckWords = CheckWords_4_O(StrIn, StrTo)
                        Exit Function

                    Case "P"
                        CheckWords = CheckWords_4_P(StrIn, StrTo)
                        Exit Function

                    Case "Q"
                        CheckWords = CheckWords_4_Q(StrIn, StrTo)
                        Exit Function

                    Case "R"
                        CheckWords = CheckWords_4_R(StrIn, StrTo)
                        Exit Function

                    Case "S"
                        CheckWords = CheckWords_4_S(StrIn, StrTo)
                        Exit Function

                    Case "T"
                        CheckWords = CheckWords_4_T(StrIn, StrTo)
                        Exit Function

                    Case "W"
                        CheckWords = CheckWords_4_W(StrIn, StrTo)
                        Exit Function

                    Case "X"
                        CheckWords = CheckWords_4_X(StrIn, StrTo)
                        Exit Function

                    Case "Y"
                        CheckWords = CheckWords_4_Y(StrIn, StrTo)
                        Exit Function

                    Case "Z"
                        CheckWords = CheckWords_4_Z(StrIn, StrTo)
                        Exit Function
                    Case Else
                        ' Catch-all for unlisted keys among four-character inputs, the counterpart
                        ' of CheckWords_2_0 above.
                        CheckWords = CheckWords_4_0(StrIn, StrTo)
                        Exit Function
                End Select
            ' Despite the three-character note, this branch handles every length other than 2 and
            ' 4. A one-character or five-character input is also searched in the Word_Other_*
            ' tables.
            Case Else '3个字
                ' Here the search is written inline rather than in helpers. Each letter has its
                ' own collection, and all of them are scanned with the same loop.
                Select Case GetPY_Word(StrIn) '首拼为A
                    Case "A"
                        ' J is declared again in each Case because each Case block has its own
                        ' scope in VB. It only indexes the collection being scanned.
                        Dim J As Long
                        ' Positions 1 through Count are read. With Count = 0 the body never runs,
                        ' and the function returns False with StrTo untouched.
                        For J = 1 To Word_Other_A.Count
                            ' Each entry is split on "->", and only the text before the first
                            ' separator is compared, as a whole, with StrIn. For example, the
                            ' entry "abc->xyz" matches the input "abc" but not "ab" or "abcd".
                            If Split(Word_Other_A.Item(J), "->")(0) = StrIn Then
                                ' The scan is linear and stops at the first hit. If two entries
                                ' share the same source text, the one at the lower position wins
                                ' and the later one is never reached.
                                CheckWords = True
                                ' Index 1 is the text between the first and second "->". An entry
                                ' "abc->xyz" yields "xyz", and an entry "abc->xyz->q" also yields
                                ' "xyz", because any further pieces are ignored.
                                StrTo = Split(Word_Other_A.Item(J), "->")(1)
                                ' Leaving the loop keeps the first match. The Select then ends and
                                ' the function returns True, with StrTo holding the replacement.
                                Exit For
                            End If
                        Next
                    ' The cases for B through Z and Case Else repeat the A logic, each with its
                    ' own Word_Other_* collection. A change to the matching rule has to be made in
                    ' every one of these cases to keep the lookups consistent.
                    Case "B"
                        Dim J As Long
                        For J = 1 To Word_Other_B.Count
                            If Split(Word_Other_B.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_B.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "C"
                        Dim J As Long
                        For J = 1 To Word_Other_C.Count
                            If Split(Word_Other_C.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_C.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "D"
                        Dim J As Long
                        For J = 1 To Word_Other_D.Count
                            If Split(Word_Other_D.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_D.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "E"
                        Dim J As Long
                        For J = 1 To Word_Other_E.Count
                            If Split(Word_Other_E.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_E.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "F"
                        Dim J As Long
                        For J = 1 To Word_Other_F.Count
                            If Split(Word_Other_F.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_F.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "G"
                        Dim J As Long
                        For J = 1 To Word_Other_G.Count
                            If Split(Word_Other_G.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_G.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    ' An entry is found only in the collection for the letter GetPY_Word returns
                    ' for its source text. An entry filed under a different letter's collection is
                    ' never reached for that input.
                    Case "H"
                        Dim J As Long
                        For J = 1 To Word_Other_H.Count
                            If Split(Word_Other_H.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_H.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "I"
                        Dim J As Long
                        For J = 1 To Word_Other_I.Count
                            If Split(Word_Other_I.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_I.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "J"
                        Dim J As Long
                        For J = 1 To Word_Other_J.Count
                            If Split(Word_Other_J.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_J.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "K"
                        Dim J As Long
                        For J = 1 To Word_Other_K.Count
                            If Split(Word_Other_K.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_K.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "L"
                        Dim J As Long
                        For J = 1 To Word_Other_L.Count
                            If Split(Word_Other_L.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_L.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "M"
                        Dim J As Long
                        For J = 1 To Word_Other_M.Count
                            If Split(Word_Other_M.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_M.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    ' Like every case here, a match stops the loop on the spot, so the time taken
                    ' grows with the position of the entry in Word_Other_N.
                    Case "N"
                        Dim J As Long
                        For J = 1 To Word_Other_N.Count
                            If Split(Word_Other_N.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_N.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "O"
                        Dim J As Long
                        For J = 1 To Word_Other_O.Count
                            If Split(Word_Other_O.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_O.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "P"
                        Dim J As Long
                        For J = 1 To Word_Other_P.Count
                            If Split(Word_Other_P.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_P.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "Q"
                        Dim J As Long
                        For J = 1 To Word_Other_Q.Count
                            If Split(Word_Other_Q.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_Q.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "R"
                        Dim J As Long
                        For J = 1 To Word_Other_R.Count
                            If Split(Word_Other_R.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_R.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "S"
                        Dim J As Long
                        For J = 1 To Word_Other_S.Count
                            If Split(Word_Other_S.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_S.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "T"
                        Dim J As Long
                        For J = 1 To Word_Other_T.Count
                            If Split(Word_Other_T.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_T.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    ' W follows T directly. Inputs keyed "U" or "V" skip every letter case and are
                    ' searched in Word_Other_0.
                    Case "W"
                        Dim J As Long
                        For J = 1 To Word_Other_W.Count
                            If Split(Word_Other_W.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_W.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "X"
                        Dim J As Long
                        For J = 1 To Word_Other_X.Count
                            If Split(Word_Other_X.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_X.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "Y"
                        Dim J As Long
                        For J = 1 To Word_Other_Y.Count
                            If Split(Word_Other_Y.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_Y.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    Case "Z"
                        Dim J As Long
                        For J = 1 To Word_Other_Z.Count
                            If Split(Word_Other_Z.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_Z.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                    ' Catch-all for keys not listed above, searched in Word_Other_0 in the same
                    ' way. If no entry matches there either, the function ends with False and
                    ' StrTo unchanged.
                    Case Else
                        Dim J As Long
                        For J = 1 To Word_Other_0.Count
                            ' Same whole-text comparison on the part before the first "->".
                            ' Entries in this table must therefore use the same
                            ' "source->replacement" layout as the letter tables.
                            If Split(Word_Other_0.Item(J), "->")(0) = StrIn Then
                                CheckWords = True
                                StrTo = Split(Word_Other_0.Item(J), "->")(1)
                                Exit For
                            End If
                        Next
                End Select
        End Select
    End Function


End Module
