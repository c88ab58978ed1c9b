' Looks up a phrase in a table of phrase pairs and returns its counterpart. GetPY_Word reduces the
' fourth character of the input to an initial letter. That letter picks which one of the Word_4_H_
' collections is searched. Entries in those collections hold a key and its replacement joined by
' "|*|". The search is linear, scans only that one collection and stops at the first exact key
' match, so the collections must be filled before any call.
Imports System.Threading.Thread
Imports ADODB
Partial Module TYCReplace
    ''' <summary>
    ''' Returns True when a key matches and writes the replacement into StrTo through ByRef. When
    ''' nothing matches, StrTo keeps whatever the caller passed in, so callers should test the
    ''' return value rather than StrTo.
    ''' </summary>
    Public Function CheckWords_4_H(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' Starts as not found; only a matching entry in the chosen branch below sets it True.
        CheckWords_4_H = False
        ' Each branch has its own loop counter, but only one branch runs per call, so these
        ' variables carry no state between branches.
        Dim A, B, C, D, E, F, G, I, J, K, L, M, N, O, Q, R, S, T, U, V, W, X, Y, Z, XX As Integer
        ' Only the fourth character decides the bucket. For an input such as "abcd", the initial
        ' of "d" is computed; if that gives "D", only Word_4_H_D is searched. An entry stored
        ' under a different initial is never found.
        Dim PYInitial As String = GetPY_Word(Mid(StrIn, 4, 1))
        If PYInitial = "A" Then
            ' Collection items are indexed from 1 to Count, so this loop visits every entry. An
            ' empty collection skips the loop and leaves the result False.
            For A = 1 To Word_4_H_A.Count
                ' The text before the first "|*|" is the key, and it is compared with the whole
                ' input string, not just its fourth character.
                If Split(Word_4_H_A.Item(A), "|*|")(0) = StrIn Then
                    ' The text after the first "|*|" is the replacement, so the entry
                    ' "abcd|*|wxyz" matched by "abcd" sets StrTo to "wxyz". Exit For keeps the
                    ' earliest entry when the same key is stored twice.
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_A.Item(A), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "B" Then
            For B = 1 To Word_4_H_B.Count
                If Split(Word_4_H_B.Item(B), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_B.Item(B), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "C" Then
            For C = 1 To Word_4_H_C.Count
                If Split(Word_4_H_C.Item(C), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_C.Item(C), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "D" Then
            For D = 1 To Word_4_H_D.Count
                If Split(Word_4_H_D.Item(D), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_D.Item(D), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "E" Then
            For E = 1 To Word_4_H_E.Count
                If Split(Word_4_H_E.Item(E), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_E.Item(E), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "F" Then
            For F = 1 To Word_4_H_F.Count
                If Split(Word_4_H_F.Item(F), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_F.Item(F), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "G" Then
            For G = 1 To Word_4_H_G.Count
                If Split(Word_4_H_G.Item(G), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_G.Item(G), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "H" Then
            For I = 1 To Word_4_H_H.Count
                If Split(Word_4_H_H.Item(I), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_H.Item(I), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "I" Then
            For J = 1 To Word_4_H_I.Count
                If Split(Word_4_H_I.Item(J), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_I.Item(J), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "J" Then
            For K = 1 To Word_4_H_J.Count
                If Split(Word_4_H_J.Item(K), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_J.Item(K), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "K" Then
            For L = 1 To Word_4_H_K.Count
                If Split(Word_4_H_K.Item(L), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_K.Item(L), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "L" Then
            For M = 1 To Word_4_H_L.Count
                If Split(Word_4_H_L.Item(M), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_L.Item(M), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "M" Then
            For N = 1 To Word_4_H_M.Count
                If Split(Word_4_H_M.Item(N), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_M.Item(N), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "N" Then
            For O = 1 To Word_4_H_N.Count
                If Split(Word_4_H_N.Item(O), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_N.Item(O), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "O" Then
            For Q = 1 To Word_4_H_O.Count
                If Split(Word_4_H_O.Item(Q), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_O.Item(Q), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "P" Then
            For R = 1 To Word_4_H_P.Count
                If Split(Word_4_H_P.Item(R), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_P.Item(R), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "Q" Then
            For S = 1 To Word_4_H_Q.Count
                If Split(Word_4_H_Q.Item(S), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_Q.Item(S), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "R" Then
            For T = 1 To Word_4_H_R.Count
                If Split(Word_4_H_R.Item(T), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_R.Item(T), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "S" Then
            For U = 1 To Word_4_H_S.Count
                If Split(Word_4_H_S.Item(U), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_S.Item(U), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "T" Then
            For V = 1 To Word_4_H_T.Count
                If Split(Word_4_H_T.Item(V), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_T.Item(V), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "W" Then
            ' The W, X, Y and Z buckets follow the same split-and-compare pattern; only the
            ' collection named by the initial changes.
            For W = 1 To Word_4_H_W.Count
                If Split(Word_4_H_W.Item(W), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_W.Item(W), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "X" Then
            For X = 1 To Word_4_H_X.Count
                If Split(Word_4_H_X.Item(X), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_X.Item(X), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "Y" Then
            For Y = 1 To Word_4_H_Y.Count
                If Split(Word_4_H_Y.Item(Y), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_Y.Item(Y), "|*|")(1) : Exit For
                End If
            Next
        ElseIf PYInitial = "Z" Then
            For Z = 1 To Word_4_H_Z.Count
                If Split(Word_4_H_Z.Item(Z), "|*|")(0) = StrIn Then
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_Z.Item(Z), "|*|")(1) : Exit For
                End If
            Next
        Else
            ' Any initial not listed above lands here and searches Word_4_H_0. This includes U, V
            ' and any result that is not one of the listed letters.
            For XX = 1 To Word_4_H_0.Count
                If Split(Word_4_H_0.Item(XX), "|*|")(0) = StrIn Then
                    ' The same first-match rule applies in this fallback bucket. A key whose
                    ' fourth character maps to an unlisted initial is found only if it was stored
                    ' in Word_4_H_0.
                    CheckWords_4_H = True : StrTo = Split(Word_4_H_0.Item(XX), "|*|")(1) : Exit For
                End If
            Next
        End If
    End Function
End Module
