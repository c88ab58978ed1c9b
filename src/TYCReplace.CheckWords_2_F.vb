' Looks up a two-character-keyed replacement in one of several prebuilt lists and reports whether
' a match was found. The second character of the input is passed to GetPY_Word, and the letter it
' returns picks which Word_2_F_ list to scan. Each list entry holds a key and a replacement joined
' by "|". The first entry whose key equals the whole input supplies the replacement through the
' ByRef StrTo, and the function returns True. The lists must already be filled before any call,
' since the function only reads them.
Option Strict Off
Option Explicit On

Partial Module TYCReplace
    ''' <summary>
    ''' StrIn is late-bound under Option Strict Off, so it is compared directly against the string
    ''' keys. StrTo is written only on a match, so on a miss the caller's variable keeps whatever it
    ''' held before the call.
    ''' </summary>
    Public Function CheckWords_2_F(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' Every branch has its own loop counter, but only one branch runs per call, so at most one
        ' of these counters is ever used.
        Dim i, j, k, l, m, n, o, p, q As Integer
        Dim r, s, t, u, v, w, x, y, z, aa, ab, ac, ad, ae, af As Integer
        Dim ag As Integer

        Dim Result As Boolean
        ' False is the result unless a loop finds a key; no branch ever sets it back to False.
        Result = False


        ' Only the second character of the input chooses the list. The comparison inside each
        ' branch still uses the full input, so the first character must also match an entry's key.
        Select Case GetPY_Word(Mid(CStr(StrIn), 2, 1))
        Case “A”
            ' The loop runs from 1 to Count inclusive, which matches one-based indexing. An empty
            ' list gives zero passes and leaves Result False.
            For i = 1 To Word_2_F_A.Count
                ' Index 0 of the split is the text before the first "|". For the entry "ab|cd",
                ' the key is "ab", so only an input of exactly "ab" matches.
                If Split(Word_2_F_A(i), "|")(0) = StrIn Then
                    Result = True
                    ' Index 1 is the text between the first and second "|". For "ab|cd" it gives
                    ' "cd", and for "ab|cd|ef" it still gives "cd". Every entry therefore needs at
                    ' least one "|", or this index falls outside the split result.
                    StrTo = Split(Word_2_F_A(i), "|")(1)
                    ' Leaving at the first match means that if the same key appears twice in a
                    ' list, the earlier entry's replacement wins.
                    Exit For
                End If
            Next i
        Case “B”
            For j = 1 To Word_2_F_B.Count
                If Split(Word_2_F_B(j), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_B(j), "|")(1)
                    Exit For
                End If
            Next j

        Case “C”
            For k = 1 To Word_2_F_C.Count
                If Split(Word_2_F_C(k), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_C(k), "|")(1)
                    Exit For
                End If
            Next k

        Case “D”
            For l = 1 To Word_2_F_D.Count
                If Split(Word_2_F_D(l), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_D(l), "|")(1)
                    Exit For
                End If
            Next l

        Case “E”
            For m = 1 To Word_2_F_E.Count
                If Split(Word_2_F_E(m), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_E(m), "|")(1)
                    Exit For
                End If
            Next m

        Case “F”
            For n = 1 To Word_2_F_F.Count
                If Split(Word_2_F_F(n), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_F(n), "|")(1)
                    Exit For
                End If
            Next n

        Case “G”
            For o = 1 To Word_2_F_G.Count
                If Split(Word_2_F_G(o), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_G(o), "|")(1)
                    Exit For
                End If
            Next o

        Case “H”
            For p = 1 To Word_2_F_H.Count
                If Split(Word_2_F_H(p), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_H(p), "|")(1)
                    Exit For
                End If
            Next p

        Case “I”
            For q = 1 To Word_2_F_I.Count
                If Split(Word_2_F_I(q), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_I(q), "|")(1)
                    Exit For
                End If
            Next q

        Case “J”
            For r = 1 To Word_2_F_J.Count
                If Split(Word_2_F_J(r), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_J(r), "|")(1)
                    Exit For
                End If
            Next r

        Case “K”
            For s = 1 To Word_2_F_K.Count
                If Split(Word_2_F_K(s), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_K(s), "|")(1)
                    Exit For
                End If
            Next s

        Case “L”
            For t = 1 To Word_2_F_L.Count
                If Split(Word_2_F_L(t), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_L(t), "|")(1)
                    Exit For
                End If
            Next t

        Case “M”
            For u = 1 To Word_2_F_M.Count
                If Split(Word_2_F_M(u), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_M(u), "|")(1)
                    Exit For
                End If
            Next u

        Case “N”
            For v = 1 To Word_2_F_N.Count
                If Split(Word_2_F_N(v), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_N(v), "|")(1)
                    Exit For
                End If
            Next v

        Case “O”
            For w = 1 To Word_2_F_O.Count
                If Split(Word_2_F_O(w), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_O(w), "|")(1)
                    Exit For
                End If
            Next w

        Case “P”
            For x = 1 To Word_2_F_P.Count
                If Split(Word_2_F_P(x), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_P(x), "|")(1)
                    Exit For
                End If
            Next x

        Case “Q”
            For y = 1 To Word_2_F_Q.Count
                If Split(Word_2_F_Q(y), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_Q(y), "|")(1)
                    Exit For
                End If
            Next y

        Case “R”
            For z = 1 To Word_2_F_R.Count
                If Split(Word_2_F_R(z), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_R(z), "|")(1)
                    Exit For
                End If
            Next z

        Case “S”
            For aa = 1 To Word_2_F_S.Count
                If Split(Word_2_F_S(aa), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_S(aa), "|")(1)
                    Exit For
                End If
            Next aa

        Case “T”
            For ab = 1 To Word_2_F_T.Count
                If Split(Word_2_F_T(ab), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_T(ab), "|")(1)
                    Exit For
                End If
            Next ab

        ' No branch exists for U or V, so if GetPY_Word returns either letter, the lookup falls
        ' through to Case Else and searches Word_2_F_0.
        Case “W”
            For ac = 1 To Word_2_F_W.Count
                If Split(Word_2_F_W(ac), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_W(ac), "|")(1)
                    Exit For
                End If
            Next ac

        Case “X”
            For ad = 1 To Word_2_F_X.Count
                If Split(Word_2_F_X(ad), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_X(ad), "|")(1)
                    Exit For
                End If
            Next ad

        Case “Y”
            For ae = 1 To Word_2_F_Y.Count
                If Split(Word_2_F_Y(ae), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_Y(ae), "|")(1)
                    Exit For
                End If
            Next ae

        Case “Z”
            For af = 1 To Word_2_F_Z.Count
                If Split(Word_2_F_Z(af), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_Z(af), "|")(1)
                    Exit For
                End If
            Next af

        ' Case Else catches every value not listed above, including anything GetPY_Word returns
        ' that is not one of these letters. The scan, the first-match rule and the "|" format are
        ' the same as in the lettered branches.
        Case Else
            For ag = 1 To Word_2_F_0.Count
                If Split(Word_2_F_0(ag), "|")(0) = StrIn Then
                    Result = True
                    StrTo = Split(Word_2_F_0(ag), "|")(1)
                    Exit For
                End If
            Next ag
        End Select
        ' This returns True only when some loop matched, and in that case StrTo has already been
        ' set.
        CheckWords_2_F = Result
    End Function
End Module
