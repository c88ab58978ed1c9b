' Looks up a replacement for an input string by first choosing one of several lists of entries and
' then scanning only that list. The list is chosen from the value GetPY_Word returns for the
' second character of the input. Any value not named in the Select Case goes to the Word_2_X_0
' list. Each entry holds a source part and a target part joined by a separator. A match on the
' source part returns True and passes the target back through the by-reference StrTo. The lists
' must already be filled before this function is called, since it only reads them.
Option Strict Off
Option Explicit On

Partial Module TYCReplace


    '检测替换
    Public Function CheckWords_2_X(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' One loop counter serves every list scan. Collection indexes start at 1, so each loop
        ' runs from 1 to Count, and an empty list skips its loop entirely.
        Dim M As Integer
        Dim PYInitial As String
        ' Every path that finds no match returns False, including an empty list. In that case
        ' StrTo keeps whatever value the caller passed in.
        CheckWords_2_X = False
        ' Only the second character chooses the list. Mid with start 2 and length 1 gives one
        ' character, or an empty string when the input is shorter than two characters. Because of
        ' this, an entry is found only if it sits in the list that matches what GetPY_Word gives
        ' for its own second character.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
        ' Case values are compared in order and the first equal one wins. The branches differ only
        ' in which list they scan, so adding a new key needs both a new case and a list for it.
        Select Case PYInitial
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136896)
                ' Entries are scanned in stored order and the first source that equals the input
                ' wins. A later entry with the same source is never reached.
                For M = 1 To Word_2_X_A.Count
                    ' Element 0 of the split entry is the source part. It is compared with the
                    ' whole input, so a prefix or partial match does not count.
                    If Split(Word_2_X_A(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136902))(0) = StrIn Then
                        CheckWords_2_X = True
                        ' Element 1 is the target. A matching entry with no separator has only
                        ' element 0, and indexing 1 then raises an error. If an entry holds the
                        ' separator twice, as in source, separator, target, separator, extra, only
                        ' the target is returned and the extra text is dropped.
                        StrTo = Split(Word_2_X_A(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136908))(1)
                        ' Leaving the loop keeps the first match and avoids splitting the
                        ' remaining entries.
                        Exit For
                    End If
                Next M
            ' Every remaining branch repeats the same scan, split and return steps over its own
            ' list. A change to the matching rule must be made in every branch, including Case
            ' Else, or lookups will behave differently depending on which list is chosen.
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136914)
                For M = 1 To Word_2_X_B.Count
                    ' The separator used to test the source and the one used to pull out the
                    ' target come from separate calls. Both must give the same separator, or a
                    ' matching entry could return the wrong part.
                    If Split(Word_2_X_B(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136920))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_B(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136926))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136932)
                For M = 1 To Word_2_X_C.Count
                    If Split(Word_2_X_C(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136938))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_C(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136944))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136950)
                For M = 1 To Word_2_X_D.Count
                    If Split(Word_2_X_D(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136956))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_D(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136962))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136968)
                For M = 1 To Word_2_X_E.Count
                    If Split(Word_2_X_E(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136974))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_E(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136980))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136986)
                For M = 1 To Word_2_X_F.Count
                    If Split(Word_2_X_F(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136992))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_F(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(136998))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137004)
                For M = 1 To Word_2_X_G.Count
                    If Split(Word_2_X_G(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137010))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_G(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137016))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137022)
                For M = 1 To Word_2_X_H.Count
                    If Split(Word_2_X_H(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137028))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_H(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137034))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137040)
                For M = 1 To Word_2_X_I.Count
                    If Split(Word_2_X_I(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137046))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_I(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137052))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137058)
                For M = 1 To Word_2_X_J.Count
                    If Split(Word_2_X_J(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137064))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_J(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137070))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137076)
                For M = 1 To Word_2_X_K.Count
                    If Split(Word_2_X_K(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137082))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_K(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137088))(1)
                        Exit For
                    End If
                Next M
            ' Branches are independent, so the length of one list only affects lookups whose key
            ' picks that list. A key that picks a short list is fast even when other lists are
            ' large.
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137094)
                For M = 1 To Word_2_X_L.Count
                    If Split(Word_2_X_L(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137100))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_L(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137106))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137112)
                For M = 1 To Word_2_X_M.Count
                    If Split(Word_2_X_M(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137118))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_M(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137124))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137130)
                For M = 1 To Word_2_X_N.Count
                    If Split(Word_2_X_N(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137136))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_N(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137142))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137148)
                For M = 1 To Word_2_X_O.Count
                    If Split(Word_2_X_O(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137154))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_O(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137160))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137166)
                For M = 1 To Word_2_X_P.Count
                    If Split(Word_2_X_P(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137172))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_P(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137178))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137184)
                For M = 1 To Word_2_X_Q.Count
                    If Split(Word_2_X_Q(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137190))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_Q(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137196))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137202)
                For M = 1 To Word_2_X_R.Count
                    If Split(Word_2_X_R(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137208))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_R(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137214))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137220)
                For M = 1 To Word_2_X_S.Count
                    If Split(Word_2_X_S(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137226))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_S(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137232))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137238)
                For M = 1 To Word_2_X_T.Count
                    If Split(Word_2_X_T(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137244))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_T(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137250))(1)
                        Exit For
                    End If
                Next M
            ' A list is searched only when its case key equals GetPY_Word's result exactly. An
            ' entry placed in any other list stays unreachable for that input.
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137256)
                For M = 1 To Word_2_X_W.Count
                    If Split(Word_2_X_W(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137262))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_W(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137268))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137274)
                For M = 1 To Word_2_X_X.Count
                    If Split(Word_2_X_X(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137280))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_X(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137286))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137292)
                For M = 1 To Word_2_X_Y.Count
                    If Split(Word_2_X_Y(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137298))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_Y(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137304))(1)
                        Exit For
                    End If
                Next M
            Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137310)
                For M = 1 To Word_2_X_Z.Count
                    If Split(Word_2_X_Z(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137316))(0) = StrIn Then
                        CheckWords_2_X = True
                        StrTo = Split(Word_2_X_Z(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137322))(1)
                        Exit For
                    End If
                Next M
            ' This catch-all handles every key not matched above, including whatever GetPY_Word
            ' returns for the shorter-than-two-character case. Entries whose key lands here must
            ' be stored in Word_2_X_0.
            Case Else
                For M = 1 To Word_2_X_0.Count
                    ' The same first-match rule applies here: an exact comparison against the
                    ' whole input, stopping at the first equal source.
                    If Split(Word_2_X_0(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137328))(0) = StrIn Then
                        CheckWords_2_X = True
                        ' As in the other branches, this entry must contain the separator, or
                        ' indexing element 1 fails instead of returning a target.
                        StrTo = Split(Word_2_X_0(M), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137334))(1)
                        Exit For
                    End If
                Next M
        End Select

    End Function
End Module
