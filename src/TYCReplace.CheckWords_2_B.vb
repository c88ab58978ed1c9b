Partial Module TYCReplace


    ''' <summary>
    ''' Looks up StrIn in one word list and returns True on a match, with the replacement in StrTo.
    ''' On no match StrTo is not assigned, so the caller's value (or "" if omitted) stays. StrIn is
    ''' untyped and is compared as given, not trimmed or case-folded.
    ''' </summary>
    Function CheckWords_2_B(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' False is set first because every branch only sets True on a match.
        CheckWords_2_B = False


        ' Only the second character picks the list; the first is ignored. For "AB" the key comes
        ' from "B". Input shorter than two characters gives Mid an empty string, so GetPY_Word
        ' receives "".
        Select Case GetPY_Word(Mid(CStr(StrIn), 2, 1))
            ' Each case value comes from ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm with its own argument.
            ' Select Case evaluates these case expressions in order and stops at the first one
            ' equal to the key. A key for a list further down therefore makes every earlier call
            ' first, and if two calls gave equal values the earlier case would always take the
            ' key.
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128016)
                ' Collection indexes start at 1, so the loop runs 1 to Count. An empty list skips
                ' the loop and leaves the result False.
                For i = 1 To Word_2_B_A.Count
                    ' Index 0 is the text before the first separator. An entry that holds no
                    ' separator splits to a one-element array whose index 0 is the whole entry, so
                    ' it can still match. An entry that begins with the separator has an empty
                    ' index 0 and can match only an empty StrIn. Every entry tested costs a full
                    ' Split, even when it does not match.
                    If Split(Word_2_B_A(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128022))(0) = StrIn Then
                        ' True is set before StrTo is read from the entry, so if the next Split
                        ' throws, the exception leaves the function and the caller never receives
                        ' this True.
                        CheckWords_2_B = True
                        ' The second field is returned. Any text after a further separator is
                        ' dropped, and a matching entry with no separator throws here instead of
                        ' returning.
                        StrTo = Split(Word_2_B_A(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128028))(1)
                        ' The first match wins, so a later duplicate source word is never used.
                        ' The search is linear in the list length.
                        Exit For
                    End If
                Next i
            ' Each list has its own copied branch, so any change to how entries are matched or
            ' read must be made in every case and in Case Else as well, or the lists will behave
            ' differently.
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128034)
                ' Word_2_B_B is searched only when the key equals this case value. An entry stored
                ' in another list is never found here, even when its first field equals StrIn
                ' exactly.
                For i = 1 To Word_2_B_B.Count
                    If Split(Word_2_B_B(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128040))(0) = StrIn Then
                        CheckWords_2_B = True
                        ' The comparison and this extraction fetch their separator with different
                        ' arguments. The field returned is the one beside the matched key only
                        ' when both calls yield the same separator.
                        StrTo = Split(Word_2_B_B(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128046))(1)
                        ' Exit For leaves just the loop, and control goes on to End Select and the
                        ' function returns, so one call searches at most one list.
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128052)
                ' For reads Count once when the loop starts. Trace: for StrIn "XY", Mid gives "Y".
                ' If GetPY_Word("Y") equals this case value, only Word_2_B_C is searched, and an
                ' entry whose first field is "XY" supplies its second field as StrTo.
                For i = 1 To Word_2_B_C.Count
                    If Split(Word_2_B_C(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128058))(0) = StrIn Then
                        CheckWords_2_B = True
                        ' An entry that ends with the separator splits into a key and an empty
                        ' string, so a match returns True with StrTo set to "". A True result does
                        ' not mean the replacement is non-empty.
                        StrTo = Split(Word_2_B_C(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128064))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128070)
                For i = 1 To Word_2_B_D.Count
                    If Split(Word_2_B_D(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128076))(0) = StrIn Then
                        CheckWords_2_B = True
                        ' StrTo is an optional ByRef parameter, so a caller that omits it still
                        ' has this assignment run. The value goes somewhere the caller cannot see,
                        ' and only the Boolean result is observed.
                        StrTo = Split(Word_2_B_D(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128082))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128088)
                For i = 1 To Word_2_B_E.Count
                    ' The same source word stored in two lists is reachable only through the list
                    ' its second character selects. The other copy is never consulted by this
                    ' function.
                    If Split(Word_2_B_E(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128094))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_E(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128100))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128106)
                For i = 1 To Word_2_B_F.Count
                    If Split(Word_2_B_F(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128112))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_F(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128118))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128124)
                For i = 1 To Word_2_B_G.Count
                    If Split(Word_2_B_G(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128130))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_G(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128136))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128142)
                For i = 1 To Word_2_B_H.Count
                    If Split(Word_2_B_H(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128148))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_H(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128154))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128160)
                For i = 1 To Word_2_B_I.Count
                    If Split(Word_2_B_I(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128166))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_I(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128172))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128178)
                For i = 1 To Word_2_B_J.Count
                    ' Comparing with = checks the whole first field, not a prefix, so StrIn must
                    ' equal the key exactly. A longer or shorter word in the same list does not
                    ' match.
                    If Split(Word_2_B_J(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128184))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_J(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128190))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128196)
                For i = 1 To Word_2_B_K.Count
                    If Split(Word_2_B_K(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128202))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_K(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128208))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128214)
                For i = 1 To Word_2_B_L.Count
                    If Split(Word_2_B_L(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128220))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_L(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128226))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128232)
                For i = 1 To Word_2_B_M.Count
                    If Split(Word_2_B_M(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128238))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_M(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128244))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128250)
                For i = 1 To Word_2_B_N.Count
                    If Split(Word_2_B_N(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128256))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_N(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128262))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128268)
                For i = 1 To Word_2_B_O.Count
                    If Split(Word_2_B_O(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128274))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_O(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128280))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128286)
                For i = 1 To Word_2_B_P.Count
                    If Split(Word_2_B_P(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128292))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_P(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128298))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128304)
                For i = 1 To Word_2_B_Q.Count
                    If Split(Word_2_B_Q(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128310))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_Q(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128316))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128322)
                For i = 1 To Word_2_B_R.Count
                    If Split(Word_2_B_R(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128328))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_R(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128334))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128340)
                For i = 1 To Word_2_B_S.Count
                    If Split(Word_2_B_S(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128346))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_S(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128352))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128358)
                For i = 1 To Word_2_B_T.Count
                    If Split(Word_2_B_T(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128364))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_T(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128370))(1)
                        Exit For
                    End If
                Next i
            ' The named lists run from Word_2_B_A to Word_2_B_T and then from Word_2_B_W to
            ' Word_2_B_Z. A key equal to none of these case values is looked up in Word_2_B_0.
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128376)
                For i = 1 To Word_2_B_W.Count
                    If Split(Word_2_B_W(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128382))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_W(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128388))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128394)
                For i = 1 To Word_2_B_X.Count
                    If Split(Word_2_B_X(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128400))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_X(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128406))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128412)
                For i = 1 To Word_2_B_Y.Count
                    If Split(Word_2_B_Y(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128418))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_Y(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128424))(1)
                        Exit For
                    End If
                Next i
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128430)
                For i = 1 To Word_2_B_Z.Count
                    If Split(Word_2_B_Z(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128436))(0) = StrIn Then
                        CheckWords_2_B = True
                        StrTo = Split(Word_2_B_Z(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128442))(1)
                        Exit For
                    End If
                Next i
            ' Every key not matched above, including whatever GetPY_Word returns for short input,
            ' falls through to Word_2_B_0.
            Case Else
                ' Word_2_B_0 is searched only after every case expression above has been evaluated
                ' without a match, so its lookups pay for all of those calls. Entries here are
                ' never found for a key that one of the named cases takes.
                For i = 1 To Word_2_B_0.Count
                    If Split(Word_2_B_0(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128448))(0) = StrIn Then
                        CheckWords_2_B = True
                        ' Index 1 is read only after a match. In Word_2_B_0, as in every other
                        ' list, an entry with no separator fails only when its key is actually
                        ' looked up, and such entries go unnoticed until then.
                        StrTo = Split(Word_2_B_0(i), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(128454))(1)
                        Exit For
                    End If
                Next i
        End Select

    End Function


End Module
