' Looks up a word in letter-bucketed lists of stored entries and reports whether it is present,
' passing the paired replacement text back through a by-reference argument. The letter that
' GetPY_Word gives for the word's second character picks one Word_2_J_ collection, and only that
' collection is scanned. An entry kept in a bucket other than the one its own second character
' maps to is therefore never found. Each entry is one string holding a key, a line break, an
' equals sign and the replacement, and Option Strict Off lets the untyped parameters and the
' Object items from the collections convert to strings implicitly.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module TYCReplace

    '====================================词语检查======================================

    Public Function CheckWords_2_J(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' Each letter branch has its own loop counter, and N_0 serves the fallback bucket; in
        ' VB.NET the trailing As Integer applies to every name in the list.
        Dim A, B, C, D, E, F, G, H, I, J, K, L, M, N, O, P, Q, R, S, T, W, X, Y, Z As Integer, N_0 As Integer
        ' The result starts False and StrTo is written only on a match, so after a miss a caller
        ' still sees whatever StrTo held before the call.
        CheckWords_2_J = False
        ' Mid takes the single character at position 2, so for "ab" the bucket comes from "b" and
        ' the first character plays no part in choosing it.
        Select Case GetPY_Word(Mid(StrIn, 2, 1))

            ' Every letter branch repeats the same pattern against its own collection: a linear
            ' scan from index 1 up to Count, because Collection items are 1-based. An empty
            ' collection skips the loop, and the function returns False.
            Case "A"
                For A = 1 To Word_2_J_A.Count
                    ' The key is the text before the first CR LF followed by "=". For an entry "k"
                    ' & vbCrLf & "=v" the key is "k", and it is compared with the whole of StrIn,
                    ' not with a prefix.
                    If Split(Word_2_J_A.Item(A), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        ' Splitting on LF plus "=" still cuts at the same separator, because CR LF
                        ' ends in LF. Index 1 is the text after it, so the example entry gives
                        ' "v", and anything after a second LF "=" is cut off.
                        StrTo = Split(Word_2_J_A.Item(A), vbLf & "=")(1)
                        ' The first matching entry wins, so a later duplicate of the same key in
                        ' the bucket is never reached.
                        Exit For
                    End If
                Next
            Case "B"
                For B = 1 To Word_2_J_B.Count
                    If Split(Word_2_J_B.Item(B), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_B.Item(B), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "C"
                For C = 1 To Word_2_J_C.Count
                    If Split(Word_2_J_C.Item(C), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_C.Item(C), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "D"
                For D = 1 To Word_2_J_D.Count
                    If Split(Word_2_J_D.Item(D), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_D.Item(D), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "E"
                For E = 1 To Word_2_J_E.Count
                    If Split(Word_2_J_E.Item(E), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_E.Item(E), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "F"
                For F = 1 To Word_2_J_F.Count
                    If Split(Word_2_J_F.Item(F), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_F.Item(F), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "G"
                For G = 1 To Word_2_J_G.Count
                    If Split(Word_2_J_G.Item(G), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_G.Item(G), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "H"
                For H = 1 To Word_2_J_H.Count
                    If Split(Word_2_J_H.Item(H), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_H.Item(H), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "I"
                For I = 1 To Word_2_J_I.Count
                    If Split(Word_2_J_I.Item(I), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_I.Item(I), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "J"
                For J = 1 To Word_2_J_J.Count
                    If Split(Word_2_J_J.Item(J), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_J.Item(J), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "K"
                For K = 1 To Word_2_J_K.Count
                    If Split(Word_2_J_K.Item(K), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_K.Item(K), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "L"
                For L = 1 To Word_2_J_L.Count
                    If Split(Word_2_J_L.Item(L), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_L.Item(L), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "M"
                For M = 1 To Word_2_J_M.Count
                    If Split(Word_2_J_M.Item(M), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_M.Item(M), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "N"
                For N = 1 To Word_2_J_N.Count
                    If Split(Word_2_J_N.Item(N), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_N.Item(N), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "O"
                For O = 1 To Word_2_J_O.Count
                    If Split(Word_2_J_O.Item(O), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_O.Item(O), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "P"
                For P = 1 To Word_2_J_P.Count
                    If Split(Word_2_J_P.Item(P), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_P.Item(P), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "Q"
                For Q = 1 To Word_2_J_Q.Count
                    If Split(Word_2_J_Q.Item(Q), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_Q.Item(Q), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "R"
                For R = 1 To Word_2_J_R.Count
                    If Split(Word_2_J_R.Item(R), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_R.Item(R), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            ' From here on the branches follow the same scan-and-extract steps as the earlier
            ' letters, differing only in which Word_2_J_ collection they read.
            Case "S"

                For S = 1 To Word_2_J_S.Count
                    If Split(Word_2_J_S.Item(S), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_S.Item(S), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "T"

                For T = 1 To Word_2_J_T.Count
                    If Split(Word_2_J_T.Item(T), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_T.Item(T), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            ' No branch exists for U or V, so those letters fall through to Case Else with every
            ' other unlisted value.
            Case "W"

                For W = 1 To Word_2_J_W.Count
                    If Split(Word_2_J_W.Item(W), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_W.Item(W), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "X"

                For X = 1 To Word_2_J_X.Count
                    If Split(Word_2_J_X.Item(X), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_X.Item(X), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "Y"

                For Y = 1 To Word_2_J_Y.Count
                    If Split(Word_2_J_Y.Item(Y), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_Y.Item(Y), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            Case "Z"

                For Z = 1 To Word_2_J_Z.Count
                    If Split(Word_2_J_Z.Item(Z), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        StrTo = Split(Word_2_J_Z.Item(Z), vbLf & "=")(1)
                        Exit For
                    End If
                Next
            ' Case Else takes any value from GetPY_Word that is not one of the listed letters,
            ' including U and V, and searches the Word_2_J_0 collection in the same way.
            Case Else

                For N_0 = 1 To Word_2_J_0.Count
                    ' The key test here is the same exact comparison of the text before the first
                    ' CR LF "=" against StrIn.
                    If Split(Word_2_J_0.Item(N_0), vbCrLf & "=")(0) = StrIn Then
                        CheckWords_2_J = True
                        ' This is the same extraction as in the letter branches: StrTo receives
                        ' the text after the first LF "=" separator, and Exit For then stops at
                        ' this first match.
                        StrTo = Split(Word_2_J_0.Item(N_0), vbLf & "=")(1)
                        Exit For
                    End If
                Next
        End Select
    End Function

End Module
