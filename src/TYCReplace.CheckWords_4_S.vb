' Looks up a word in one of several bucketed word lists and reports whether it was found,
' returning its paired text through a by-reference argument. The fourth character of the input
' goes through GetPY_Word and is lowercased to pick a bucket: one list per letter, plus a
' catch-all list. Only the chosen list is scanned, entry by entry. Each entry is one string that
' is split with one separator to get its key and with another to get the text it hands back.
' Option Strict Off lets the untyped parameters and list items be passed straight to Split and
' compared without casts.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module TYCReplace


    ''' <summary>
    ''' StrIn has no declared type, so it arrives as Object. StrTo is written only when a match is
    ''' found, so a caller's value (or the default "") survives a miss.
    ''' </summary>
    Public Function CheckWords_4_S(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        Dim I As Integer
        Dim K As Integer
        Dim L As Integer
        Dim M As Integer
        Dim N As Integer
        Dim O As Integer
        Dim P As Integer
        Dim Q As Integer
        Dim R As Integer
        Dim S As Integer
        Dim T As Integer
        Dim U As Integer
        Dim V As Integer
        Dim W As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim Z0 As Integer

        ' Flag is set only inside a matching branch, so it stays False for an empty list or when
        ' no key equals StrIn.
        Dim Flag As Boolean
        Flag = False
        ' Only the fourth character picks the bucket. For example, if GetPY_Word maps that
        ' character to "B", LCase turns it into "b", and only Word_4_S_B is searched. LCase makes
        ' upper- and lower-case results share one bucket.
        Select Case LCase(GetPY_Word(Mid(StrIn, 4, 1)))
            Case "a"
                ' The lists are indexed from 1 to Count. A list with Count 0 skips the loop
                ' entirely and the function returns False.
                For I = 1 To Word_4_S_A.Count
                    ' The key is the text before the first occurrence of this separator, compared
                    ' whole against StrIn. If the separator is absent, Split returns the whole
                    ' entry as element 0, so that entry matches only if it equals StrIn exactly.
                    If Split(Word_4_S_A.Item(I), "๕๑")(0) = StrIn Then
                        Flag = True
                        ' The returned text is element 1 of a split on a different separator than
                        ' the key split. If that separator does not occur in the entry, Split
                        ' yields one element and indexing (1) raises an error instead of returning
                        ' False.
                        StrTo = Split(Word_4_S_A.Item(I), "๕๒")(1)
                        ' The scan stops at the first matching key, so a later entry with the same
                        ' key is never returned.
                        Exit For
                    End If
                Next
            Case "b"
                For K = 1 To Word_4_S_B.Count
                    If Split(Word_4_S_B.Item(K), "๕๓")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_B.Item(K), "๕๔")(1)
                        Exit For
                    End If
                Next
            Case "c"
                For L = 1 To Word_4_S_C.Count
                    If Split(Word_4_S_C.Item(L), "๕๕")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_C.Item(L), "๕๖")(1)
                        Exit For
                    End If
                Next
            Case "d"
                For M = 1 To Word_4_S_D.Count
                    If Split(Word_4_S_D.Item(M), "๕๗")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_D.Item(M), "๕๘")(1)
                        Exit For
                    End If
                Next
            Case "e"
                For N = 1 To Word_4_S_E.Count
                    If Split(Word_4_S_E.Item(N), "๕๙")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_E.Item(N), "๕๑๐")(1)
                        Exit For
                    End If
                Next
            Case "f"
                For O = 1 To Word_4_S_F.Count
                    If Split(Word_4_S_F.Item(O), "๕๑๑")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_F.Item(O), "๕๑๒")(1)
                        Exit For
                    End If
                Next
            Case "g"
                For P = 1 To Word_4_S_G.Count
                    If Split(Word_4_S_G.Item(P), "๕๑๓")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_G.Item(P), "๕๑๔")(1)
                        Exit For
                    End If
                Next
            Case "h"
                ' Every branch below follows the same pattern: a list for the letter, one
                ' separator for the key and a second for the returned text. Each branch uses its
                ' own separator pair.
                For Q = 1 To Word_4_S_H.Count
                    If Split(Word_4_S_H.Item(Q), "๕๑๕")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_H.Item(Q), "๕๑๖")(1)
                        Exit For
                    End If
                Next
            Case "i"
                For R = 1 To Word_4_S_I.Count
                    If Split(Word_4_S_I.Item(R), "๕๑๗")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_I.Item(R), "๕๑๘")(1)
                        Exit For
                    End If
                Next
            Case "j"
                For S = 1 To Word_4_S_J.Count
                    If Split(Word_4_S_J.Item(S), "๕๑๙")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_J.Item(S), "๕๒๐")(1)
                        Exit For
                    End If
                Next
            Case "k"
                For T = 1 To Word_4_S_K.Count
                    If Split(Word_4_S_K.Item(T), "๕๒๑")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_K.Item(T), "๕๒๒")(1)
                        Exit For
                    End If
                Next
            Case "l"
                For U = 1 To Word_4_S_L.Count
                    If Split(Word_4_S_L.Item(U), "๕๒๓")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_L.Item(U), "๕๒๔")(1)
                        Exit For
                    End If
                Next
            Case "m"
                For V = 1 To Word_4_S_M.Count
                    If Split(Word_4_S_M.Item(V), "๕๒๕")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_M.Item(V), "๕๒๖")(1)
                        Exit For
                    End If
                Next
            Case "n"
                For W = 1 To Word_4_S_N.Count
                    If Split(Word_4_S_N.Item(W), "๕๒๗")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_N.Item(W), "๕๒๘")(1)
                        Exit For
                    End If
                Next
            Case "o"
                For X = 1 To Word_4_S_O.Count
                    If Split(Word_4_S_O.Item(X), "๕๒๙")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_O.Item(X), "๕๓๐")(1)
                        Exit For
                    End If
                Next
            Case "p"
                For Y = 1 To Word_4_S_P.Count
                    If Split(Word_4_S_P.Item(Y), "๕๓๑")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_P.Item(Y), "๕๓๒")(1)
                        Exit For
                    End If
                Next
            Case "q"
                ' Z0 is used here because Z is not among the counters. Each letter branch simply
                ' takes the next declared integer.
                For Z0 = 1 To Word_4_S_Q.Count
                    If Split(Word_4_S_Q.Item(Z0), "๕๓๓")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_Q.Item(Z0), "๕๓๔")(1)
                        Exit For
                    End If
                Next
            Case "r"
                ' The counters start again from I. Only one Case runs per call, so reusing a
                ' counter from an earlier branch cannot disturb it.
                For I = 1 To Word_4_S_R.Count
                    If Split(Word_4_S_R.Item(I), "๕๓๕")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_R.Item(I), "๕๓๖")(1)
                        Exit For
                    End If
                Next

            Case "s"
                For K = 1 To Word_4_S_S.Count
                    If Split(Word_4_S_S.Item(K), "๕๓๗")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_S.Item(K), "๕๓๘")(1)
                        Exit For
                    End If
                Next
            Case "t"
                For L = 1 To Word_4_S_T.Count
                    If Split(Word_4_S_T.Item(L), "๕๓๙")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_T.Item(L), "๕๔๐")(1)
                        Exit For
                    End If
                Next
            ' There are no branches for "u" or "v". A bucket letter of "u" or "v" falls through to
            ' Case Else, as does any other value not listed, including an empty string.
            Case "w"
                For M = 1 To Word_4_S_W.Count
                    If Split(Word_4_S_W.Item(M), "๕๔๑")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_W.Item(M), "๕๔๒")(1)
                        Exit For
                    End If
                Next
            Case "x"
                For N = 1 To Word_4_S_X.Count
                    If Split(Word_4_S_X.Item(N), "๕๔๓")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_X.Item(N), "๕๔๔")(1)
                        Exit For
                    End If
                Next
            Case "y"
                For O = 1 To Word_4_S_Y.Count
                    If Split(Word_4_S_Y.Item(O), "๕๔๕")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_Y.Item(O), "๕๔๖")(1)
                        Exit For
                    End If
                Next
            Case "z"
                For P = 1 To Word_4_S_Z.Count
                    If Split(Word_4_S_Z.Item(P), "๕๔๗")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_Z.Item(P), "๕๔๘")(1)
                        Exit For
                    End If
                Next
            ' Word_4_S_0 is the catch-all list for every selector value without its own Case. An
            ' entry whose key is meant for a lettered bucket is never found if it sits only in
            ' this list, and the reverse also holds.
            Case Else
                For Q = 1 To Word_4_S_0.Count
                    If Split(Word_4_S_0.Item(Q), "๕๔๙")(0) = StrIn Then
                        Flag = True
                        StrTo = Split(Word_4_S_0.Item(Q), "๕๕๐")(1)
                        Exit For
                    End If
                Next
        End Select
        ' The result is True exactly when a branch found a matching key. StrTo then holds that
        ' entry's returned text, or stays untouched on False.
        CheckWords_4_S = Flag
    End Function
End Module
