' Looks up a key string in one of several tables of "key﹌value" entries and returns the value
' through a by-reference argument. The table is picked by the lowercased result of GetPY_Word for
' the second character of the input: letters a through z, except u and v, each have their own
' table, and every other result goes to the Word_2_T_0 table. Inside the chosen table the entries
' are scanned in order from index 1, and the first entry whose key equals the input wins. The
' Boolean result tells the caller whether a match was found.
Option Strict Off
Option Explicit On
Partial Module TYCReplace
    ''' <summary>
    ''' StrTo is written only on a match, so a caller that finds False keeps whatever value it
    ''' passed in. Callers that omit the argument get the "" default and see only the result.
    ''' </summary>
    Function CheckWords_2_T(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' Stays False unless a loop below finds an exact key match, so an empty table or a missing
        ' key both return False.
        Dim flag As Boolean = False
        ' There is one counter per branch, and each is used only in its own loop; only one branch
        ' runs per call.
        Dim Word_2T_A, Word_2T_B, Word_2T_C, Word_2T_D, Word_2T_E, Word_2T_F As Integer
        Dim Word_2T_G, Word_2T_H, Word_2T_I, Word_2T_J, Word_2T_K, Word_2T_L As Integer
        Dim Word_2T_M, Word_2T_N, Word_2T_O, Word_2T_P, Word_2T_Q, Word_2T_R As Integer
        Dim Word_2T_S, Word_2T_T, Word_2T_W, Word_2T_X, Word_2T_Y, Word_2T_Z As Integer
        Dim Word_2T_0 As Integer
        ' Only the second character decides the table. For an input shorter than two characters,
        ' Mid returns an empty string, and the table then depends on what GetPY_Word returns for
        ' it. LCase makes an upper-case result match the lower-case Case labels.
        Dim PYInitial As String = LCase(GetPY_Word(Mid(StrIn, 2, 1)))
        Select Case PYInitial
            Case Is = "a"
                ' The loop runs from 1 to Count, so the table's Item is addressed with indexes
                ' starting at 1. A table with Count 0 skips the loop.
                For Word_2T_A = 1 To Word_2_T_A.Count
                    ' Element 0 of the split is the entry's key; it must equal the whole input for
                    ' a match. For example, the entry "KEY﹌VAL" matches the input "KEY" but not
                    ' "KE".
                    If Split(Word_2_T_A.Item(Word_2T_A), "﹌")(0) = StrIn Then
                        ' Element 1 is the text after the first separator. In the example, the
                        ' value is "VAL". Any matching entry must contain the separator, or this
                        ' index is out of range.
                        flag = True : StrTo = Split(Word_2_T_A.Item(Word_2T_A), "﹌")(1)
                        ' Leaving the loop at the first match means that when a key appears twice,
                        ' the earlier entry's value is returned.
                        Exit For
                    End If
                Next

            ' Each branch from here on repeats the same scan as the "a" branch, each against its
            ' own letter's table.
            Case Is = "b"
                For Word_2T_B = 1 To Word_2_T_B.Count
                    If Split(Word_2_T_B.Item(Word_2T_B), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_B.Item(Word_2T_B), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "c"
                For Word_2T_C = 1 To Word_2_T_C.Count
                    If Split(Word_2_T_C.Item(Word_2T_C), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_C.Item(Word_2T_C), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "d"
                For Word_2T_D = 1 To Word_2_T_D.Count
                    If Split(Word_2_T_D.Item(Word_2T_D), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_D.Item(Word_2T_D), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "e"
                For Word_2T_E = 1 To Word_2_T_E.Count
                    If Split(Word_2_T_E.Item(Word_2T_E), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_E.Item(Word_2T_E), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "f"
                For Word_2T_F = 1 To Word_2_T_F.Count
                    If Split(Word_2_T_F.Item(Word_2T_F), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_F.Item(Word_2T_F), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "g"
                For Word_2T_G = 1 To Word_2_T_G.Count
                    If Split(Word_2_T_G.Item(Word_2T_G), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_G.Item(Word_2T_G), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "h"
                For Word_2T_H = 1 To Word_2_T_H.Count
                    If Split(Word_2_T_H.Item(Word_2T_H), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_H.Item(Word_2T_H), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "i"
                For Word_2T_I = 1 To Word_2_T_I.Count
                    If Split(Word_2_T_I.Item(Word_2T_I), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_I.Item(Word_2T_I), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "j"
                For Word_2T_J = 1 To Word_2_T_J.Count
                    If Split(Word_2_T_J.Item(Word_2T_J), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_J.Item(Word_2T_J), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "k"
                For Word_2T_K = 1 To Word_2_T_K.Count
                    If Split(Word_2_T_K.Item(Word_2T_K), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_K.Item(Word_2T_K), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "l"
                For Word_2T_L = 1 To Word_2_T_L.Count
                    If Split(Word_2_T_L.Item(Word_2T_L), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_L.Item(Word_2T_L), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "m"
                For Word_2T_M = 1 To Word_2_T_M.Count
                    If Split(Word_2_T_M.Item(Word_2T_M), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_M.Item(Word_2T_M), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "n"
                For Word_2T_N = 1 To Word_2_T_N.Count
                    If Split(Word_2_T_N.Item(Word_2T_N), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_N.Item(Word_2T_N), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "o"
                For Word_2T_O = 1 To Word_2_T_O.Count
                    If Split(Word_2_T_O.Item(Word_2T_O), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_O.Item(Word_2T_O), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "p"
                For Word_2T_P = 1 To Word_2_T_P.Count
                    If Split(Word_2_T_P.Item(Word_2T_P), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_P.Item(Word_2T_P), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "q"
                For Word_2T_Q = 1 To Word_2_T_Q.Count
                    If Split(Word_2_T_Q.Item(Word_2T_Q), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_Q.Item(Word_2T_Q), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "r"
                For Word_2T_R = 1 To Word_2_T_R.Count
                    If Split(Word_2_T_R.Item(Word_2T_R), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_R.Item(Word_2T_R), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "s"
                For Word_2T_S = 1 To Word_2_T_S.Count
                    If Split(Word_2_T_S.Item(Word_2T_S), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_S.Item(Word_2T_S), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "t"
                For Word_2T_T = 1 To Word_2_T_T.Count
                    If Split(Word_2_T_T.Item(Word_2T_T), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_T.Item(Word_2T_T), "﹌")(1)
                        Exit For
                    End If
                Next

            ' There is no label for "u" or "v". Those initials fall through to Case Else and are
            ' searched in Word_2_T_0.
            Case Is = "w"
                For Word_2T_W = 1 To Word_2_T_W.Count
                    If Split(Word_2_T_W.Item(Word_2T_W), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_W.Item(Word_2T_W), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "x"
                For Word_2T_X = 1 To Word_2_T_X.Count
                    If Split(Word_2_T_X.Item(Word_2T_X), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_X.Item(Word_2T_X), "﹌")(1)
                        Exit For
                    End If
                Next

            Case Is = "y"
                For Word_2T_Y = 1 To Word_2_T_Y.Count
                    If Split(Word_2_T_Y.Item(Word_2T_Y), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_Y.Item(Word_2T_Y), "﹌")(1)
                        Exit For
                    End If
                Next

            ' This is the last lettered table; any result not listed above, including longer or
            ' empty strings, goes to the next branch.
            Case Is = "z"
                For Word_2T_Z = 1 To Word_2_T_Z.Count
                    If Split(Word_2_T_Z.Item(Word_2T_Z), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_Z.Item(Word_2T_Z), "﹌")(1)
                        Exit For
                    End If
                Next

            ' This is the catch-all branch for initials without their own table. It uses the same
            ' key match and the same first-match rule.
            Case Else
                For Word_2T_0 = 1 To Word_2_T_0.Count
                    ' The key comparison here is the same exact comparison of the whole entry key
                    ' as in the lettered branches.
                    If Split(Word_2_T_0.Item(Word_2T_0), "﹌")(0) = StrIn Then
                        flag = True : StrTo = Split(Word_2_T_0.Item(Word_2T_0), "﹌")(1)
                        Exit For
                    End If
                Next
        End Select
        ' Returns True only when one of the loops above found a match and set StrTo; otherwise,
        ' False.
        Return flag
    End Function
End Module
