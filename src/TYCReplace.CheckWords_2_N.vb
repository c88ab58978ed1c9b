Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Web
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Partial Module TYCReplace


    ''' <summary>
    ''' Returns True and sets StrTo when StrIn equals the left side of an entry. Only the list
    ''' chosen by StrIn's second character is searched. On a miss it returns False and leaves StrTo
    ''' as the caller passed it, so a caller that relies on StrTo must check the result first.
    ''' </summary>
    Function CheckWords_2_N(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' Each branch up to "x" has its own loop counter, but the "y", "z" and fallback branches
        ' all reuse R. Only one Case runs per call, so the counters never interfere with each
        ' other.
        Dim i As Integer
        Dim ii As Integer
        Dim iii As Integer
        Dim iiii As Integer
        Dim v As Integer
        Dim a As Integer
        Dim b As Integer
        Dim C As Integer
        Dim D As Integer
        Dim E As Integer
        Dim F As Integer
        Dim G As Integer
        Dim H As Integer
        Dim J As Integer
        Dim K As Integer
        Dim L As Integer
        Dim M As Integer
        Dim N As Integer
        Dim O As Integer
        Dim P As Integer
        Dim Q As Integer
        Dim R As Integer
        ' This flag stays False unless a loop finds an exact match.
        Dim t_a As Boolean = False

        ' The list is chosen only by the pinyin key of the second character. An entry filed under
        ' a different key is never found, even if its left side equals StrIn.
        Select Case LCase(GetPY_Word(Mid(StrIn, 2, 1)))
            ' GetPY_Word's result is lowercased before matching, so a key such as "A" also lands
            ' in this branch rather than in Case Else.
            Case "a"
                ' Collection items are numbered from 1, so the loop runs from 1 to Count. An empty
                ' list skips the loop and leaves t_a False, and a list left as Nothing makes
                ' reading Count throw.
                For i = 1 To Word_2_N_A.Count
                    ' The whole text before the first "->" must equal StrIn; a partial or prefix
                    ' match does not count. For example, the entry "AB->CD" matches only StrIn
                    ' "AB" and sets StrTo to "CD".
                    If Split(Word_2_N_A.Item(i), "->")(0) = StrIn Then
                        ' t_a is set before StrTo is read. If the split below throws, the
                        ' exception leaves the function and no result is returned at all.
                        t_a = True
                        ' Index 1 is the text between the first and second "->". Any later "->"
                        ' and the text after it are dropped. An entry that matches but has no "->"
                        ' makes this index throw.
                        StrTo = Split(Word_2_N_A.Item(i), "->")(1)
                        ' The first matching entry wins, so a later duplicate with the same left
                        ' side is never used.
                        Exit For
                    End If
                Next
            Case "b"
                For ii = 1 To Word_2_N_B.Count
                    ' Split keeps spaces. An entry stored as "AB -> CD" has the left side "AB ",
                    ' so it matches only StrIn "AB " with its trailing space, and it gives StrTo "
                    ' CD" with a leading space.
                    If Split(Word_2_N_B.Item(ii), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_B.Item(ii), "->")(1)
                        ' Exit For leaves only this loop. Control then passes End Select and
                        ' reaches the Return, since no code follows the Select.
                        Exit For
                    End If
                Next
            Case "c"
                For iii = 1 To Word_2_N_C.Count
                    If Split(Word_2_N_C.Item(iii), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_C.Item(iii), "->")(1)
                        Exit For
                    End If
                Next
            Case "d"
                For iiii = 1 To Word_2_N_D.Count
                    If Split(Word_2_N_D.Item(iiii), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_D.Item(iiii), "->")(1)
                        Exit For
                    End If
                Next
            ' On a match the entry is split twice, once for the test and once for StrTo. Both
            ' splits use "->", so they agree on where the left side ends.
            Case "e"
                For v = 1 To Word_2_N_E.Count
                    If Split(Word_2_N_E.Item(v), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_E.Item(v), "->")(1)
                        Exit For
                    End If
                Next
            Case "f"
                For a = 1 To Word_2_N_F.Count
                    If Split(Word_2_N_F.Item(a), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_F.Item(a), "->")(1)
                        Exit For
                    End If
                Next
            Case "g"
                ' Each lookup scans the chosen list from its start. The cost grows with the list's
                ' length, and a word near the end of a long list, or a miss, costs a full pass.
                For b = 1 To Word_2_N_G.Count
                    If Split(Word_2_N_G.Item(b), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_G.Item(b), "->")(1)
                        Exit For
                    End If
                Next
            Case "h"
                For C = 1 To Word_2_N_H.Count
                    If Split(Word_2_N_H.Item(C), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_H.Item(C), "->")(1)
                        Exit For
                    End If
                Next
            Case "i"
                For D = 1 To Word_2_N_I.Count
                    If Split(Word_2_N_I.Item(D), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_I.Item(D), "->")(1)
                        Exit For
                    End If
                Next
            Case "j"
                For E = 1 To Word_2_N_J.Count
                    If Split(Word_2_N_J.Item(E), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_J.Item(E), "->")(1)
                        Exit For
                    End If
                Next
            Case "k"
                For F = 1 To Word_2_N_K.Count
                    If Split(Word_2_N_K.Item(F), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_K.Item(F), "->")(1)
                        Exit For
                    End If
                Next
            Case "l"
                For G = 1 To Word_2_N_L.Count
                    If Split(Word_2_N_L.Item(G), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_L.Item(G), "->")(1)
                        Exit For
                    End If
                Next
            Case "m"
                For H = 1 To Word_2_N_M.Count
                    If Split(Word_2_N_M.Item(H), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_M.Item(H), "->")(1)
                        Exit For
                    End If
                Next
            ' Entries are compared in the order they were added. A new mapping for a word that is
            ' already present has no effect until the older entry is removed.
            Case "n"
                For J = 1 To Word_2_N_N.Count
                    If Split(Word_2_N_N.Item(J), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_N.Item(J), "->")(1)
                        Exit For
                    End If
                Next
            Case "o"
                For K = 1 To Word_2_N_O.Count
                    If Split(Word_2_N_O.Item(K), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_O.Item(K), "->")(1)
                        Exit For
                    End If
                Next
            Case "p"
                For L = 1 To Word_2_N_P.Count
                    If Split(Word_2_N_P.Item(L), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_P.Item(L), "->")(1)
                        Exit For
                    End If
                Next
            Case "q"
                For M = 1 To Word_2_N_Q.Count
                    If Split(Word_2_N_Q.Item(M), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_Q.Item(M), "->")(1)
                        Exit For
                    End If
                Next
            Case "r"
                For N = 1 To Word_2_N_R.Count
                    If Split(Word_2_N_R.Item(N), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_R.Item(N), "->")(1)
                        Exit For
                    End If
                Next
            Case "s"
                For O = 1 To Word_2_N_S.Count
                    If Split(Word_2_N_S.Item(O), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_S.Item(O), "->")(1)
                        Exit For
                    End If
                Next
            Case "t"
                For P = 1 To Word_2_N_T.Count
                    If Split(Word_2_N_T.Item(P), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_T.Item(P), "->")(1)
                        Exit For
                    End If
                Next
            ' No Case tests "u" or "v", so a key of either falls through to Case Else and searches
            ' Word_2_N_0.
            Case "w"
                For Q = 1 To Word_2_N_W.Count
                    If Split(Word_2_N_W.Item(Q), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_W.Item(Q), "->")(1)
                        Exit For
                    End If
                Next
            Case "x"
                For R = 1 To Word_2_N_X.Count
                    If Split(Word_2_N_X.Item(R), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_X.Item(R), "->")(1)
                        Exit For
                    End If
                Next
            Case "y"
                ' R may still hold the value left by an earlier loop, but this For sets it back to
                ' 1. No old value carries into the scan.
                For R = 1 To Word_2_N_Y.Count
                    If Split(Word_2_N_Y.Item(R), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_Y.Item(R), "->")(1)
                        Exit For
                    End If
                Next
            ' The order of the Case clauses does not change the outcome, because each Case value
            ' is a distinct single letter and at most one can equal the key.
            Case "z"
                For R = 1 To Word_2_N_Z.Count
                    If Split(Word_2_N_Z.Item(R), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_Z.Item(R), "->")(1)
                        Exit For
                    End If
                Next
            ' Cases compare the initial in lowercase. An empty key or a non-letter result also
            ' searches Word_2_N_0.
            Case Else
                ' The fallback list uses the same "->" layout, so the same rules apply here. The
                ' left side must match exactly and the first hit wins. A matching entry that lacks
                ' "->" throws when index 1 is read.
                For R = 1 To Word_2_N_0.Count
                    If Split(Word_2_N_0.Item(R), "->")(0) = StrIn Then
                        t_a = True
                        StrTo = Split(Word_2_N_0.Item(R), "->")(1)
                        Exit For
                    End If
                Next
        End Select
        ' t_a reflects only the one list that was searched. False therefore does not show that the
        ' word is absent from the other lists.
        Return t_a
    End Function


End Module
