Partial Module TYCReplace

    ''' <summary>
    ''' Searches only the bucket for the initial of StrIn's fourth character, so a phrase filed in
    ''' the wrong bucket is never found. Returns True on a hit and puts the replacement in StrTo. On
    ''' a miss, StrTo keeps whatever the caller passed in.
    ''' </summary>
    Public Function CheckWords_4_O(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' The result is held in a and copied to the function name only after the Select ends; it
        ' starts False, so every path that finds no match returns False.
        Dim a As Boolean = False
        ' One counter i serves every branch, which works because exactly one Case runs per call;
        ' PYInitial holds the lowercased initial that picks that branch.
        Dim i As Integer, PYInitial As String
        '读取拼音第一个字母
        PYInitial = LCase(GetPY_Word(Mid(StrIn, 4, 1)))
        ' Cases are lowercase letters, and any other value from GetPY_Word falls to Case Else. Mid
        ' yields an empty string when StrIn has fewer than four characters.
        Select Case PYInitial
            ' Every Case below repeats the same scan against its own lettered collection, so any
            ' change to the matching rule has to be made in each branch and in Case Else alike.
            Case "a"
                ' Collection indexes start at 1, so the loop runs from 1 to Count. An empty bucket
                ' skips the loop and the function returns False.
                For i = 1 To Word_4_O_A.Count
                    ' Entries take the form "phrase★replacement". Part 0 must equal StrIn exactly,
                    ' and part 1 is the output. For the entry "ABCD★WXYZ" and StrIn "ABCD", StrTo
                    ' becomes "WXYZ". A matching entry with no ★ raises on index 1.
                    If Split(Word_4_O_A(i), "★")(0) = StrIn Then
                        ' a is set before the replacement is read, so if that read raises, the
                        ' final assignment is never reached, the exception goes to the caller, and
                        ' StrTo stays as it was.
                        a = True
                        ' Split runs a second time on the same entry and only part 1 is kept, so
                        ' for the entry "ABCD★WXYZ★Q" StrTo becomes "WXYZ" and the text after the
                        ' second ★ is dropped.
                        StrTo = Split(Word_4_O_A(i), "★")(1)
                        ' The first match wins, so a duplicate phrase later in the same bucket is
                        ' never used.
                        Exit For
                    End If
                Next
            ' Because LCase was applied first, an initial of "B" from GetPY_Word lands here just
            ' as "b" does; the same holds for every lettered Case.
            Case "b"
                ' The For limit is read once when the loop starts, so entries added to Word_4_O_B
                ' while it runs are not visited.
                For i = 1 To Word_4_O_B.Count
                    If Split(Word_4_O_B(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_B(i), "★")(1)
                        ' Exit For leaves only this loop, and control then drops past End Select
                        ' to the assignment of a.
                        Exit For
                    End If
                Next
            Case "c"
                For i = 1 To Word_4_O_C.Count
                    If Split(Word_4_O_C(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_C(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "d"
                For i = 1 To Word_4_O_D.Count
                    If Split(Word_4_O_D(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_D(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "e"
                For i = 1 To Word_4_O_E.Count
                    If Split(Word_4_O_E(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_E(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "f"
                For i = 1 To Word_4_O_F.Count
                    If Split(Word_4_O_F(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_F(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "g"
                For i = 1 To Word_4_O_G.Count
                    If Split(Word_4_O_G(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_G(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "h"
                For i = 1 To Word_4_O_H.Count
                    If Split(Word_4_O_H(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_H(i), "★")(1)
                        Exit For
                    End If
                Next
            ' Here "i" is a string compared against PYInitial and has nothing to do with the loop
            ' counter i of the same name.
            Case "i"
                For i = 1 To Word_4_O_I.Count
                    If Split(Word_4_O_I(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_I(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "j"
                For i = 1 To Word_4_O_J.Count
                    If Split(Word_4_O_J(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_J(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "k"
                For i = 1 To Word_4_O_K.Count
                    If Split(Word_4_O_K(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_K(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "l"
                For i = 1 To Word_4_O_L.Count
                    If Split(Word_4_O_L(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_L(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "m"
                For i = 1 To Word_4_O_M.Count
                    If Split(Word_4_O_M(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_M(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "n"
                For i = 1 To Word_4_O_N.Count
                    If Split(Word_4_O_N(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_N(i), "★")(1)
                        Exit For
                    End If
                Next
            ' Lookup cost is a linear scan of one bucket, so a large bucket such as this one slows
            ' each call that maps to it, while other buckets are untouched.
            Case "o"
                For i = 1 To Word_4_O_O.Count
                    If Split(Word_4_O_O(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_O(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "p"
                For i = 1 To Word_4_O_P.Count
                    If Split(Word_4_O_P(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_P(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "q"
                For i = 1 To Word_4_O_Q.Count
                    If Split(Word_4_O_Q(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_Q(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "r"
                For i = 1 To Word_4_O_R.Count
                    If Split(Word_4_O_R(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_R(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "s"
                For i = 1 To Word_4_O_S.Count
                    If Split(Word_4_O_S(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_S(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "t"
                For i = 1 To Word_4_O_T.Count
                    If Split(Word_4_O_T(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_T(i), "★")(1)
                        Exit For
                    End If
                Next
            ' No Case exists for "u" or "v", so after "t" the lettered buckets resume at "w", and
            ' phrases whose fourth character has those initials must live in Word_4_O_0.
            Case "w"
                For i = 1 To Word_4_O_W.Count
                    If Split(Word_4_O_W(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_W(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "x"
                For i = 1 To Word_4_O_X.Count
                    If Split(Word_4_O_X(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_X(i), "★")(1)
                        Exit For
                    End If
                Next
            Case "y"
                For i = 1 To Word_4_O_Y.Count
                    If Split(Word_4_O_Y(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_Y(i), "★")(1)
                        Exit For
                    End If
                Next
            ' "z" is the last lettered bucket; any value from GetPY_Word that is not a single
            ' listed letter, including an empty string, reaches Case Else below.
            Case "z"
                For i = 1 To Word_4_O_Z.Count
                    If Split(Word_4_O_Z(i), "★")(0) = StrIn Then
                        a = True
                        StrTo = Split(Word_4_O_Z(i), "★")(1)
                        Exit For
                    End If
                Next
            ' Covers u, v and any value not listed above, and searches Word_4_O_0.
            Case Else
                ' The catch-all bucket is scanned with the same rules as the lettered ones: exact
                ' match on part 0, first hit wins, and a ★ is required in a matched entry.
                For i = 1 To Word_4_O_0.Count
                    If Split(Word_4_O_0(i), "★")(0) = StrIn Then
                        ' A hit here returns True just as a lettered hit does, so callers cannot
                        ' tell from the result which bucket supplied StrTo.
                        a = True
                        ' When the caller omits StrTo, the replacement is written only to the
                        ' optional parameter's local value and the caller sees just the Boolean.
                        StrTo = Split(Word_4_O_0(i), "★")(1)
                        Exit For
                    End If
                Next
        End Select
        ' Stays False unless a match in the selected bucket set it.
        CheckWords_4_O = a
    End Function

End Module
