' Looks up StrIn in one of several key=value tables, choosing the table from the pinyin initial of
' StrIn's second character. GetPY_Word supplies the initial, and the Word_2_0_* tables, filled
' elsewhere in the module, supply the entries; this code only reads them. The Boolean result says
' whether a key matched, and the ByRef StrTo receives the replacement text. Option Strict Off lets
' StrIn and StrTo stay untyped and be compared and assigned late-bound.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module TYCReplace
    ''' <summary>
    ''' Returns True and sets StrTo from the first entry whose text before the first "=" equals
    ''' StrIn, and returns False otherwise. On a miss StrTo is never assigned, so a caller that
    ''' reuses a variable gets back its old value and should rely on the Boolean rather than on
    ''' StrTo being cleared.
    ''' </summary>
    Public Function CheckWords_2_0(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        Dim i, addI, j, x, k, m, n, y, z, v, A, b, c, _MorePhonetic, BB, BC, iQ, iR, [iS], iT, iW, iX, iY, iZ, i0 As Integer
        Dim PYInitial As String
        ' Set before any branch so that an empty table (Count of 0, loop body never runs) or a
        ' scan with no match ends in False.
        CheckWords_2_0 = False
        ' Only the second character of StrIn picks the table: for a key "XY" the initial of "Y" is
        ' used. Any value that is not one of the letters tested below goes to the final Else.
        PYInitial = LCase(GetPY_Word(Mid(StrIn, 2, 1)))
        ' The PYInitial tests compare the initial in lowercase.
        If PYInitial = "a" Then
            ' Every branch scans its table in order, one entry at a time, so lookup cost grows
            ' with the size of the chosen table and the earliest matching entry decides the
            ' result.
            For i = 1 To Word_2_0_A.Count
                ' The whole text before the first "=" must equal StrIn, so "ab" matches neither
                ' "abc=..." nor "a=..."; an entry with no "=" is compared as its full text.
                If Split(Word_2_0_A.Item(i), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    ' Index 1 is the piece between the first and second "=": entry "ab=cd" gives
                    ' StrTo "cd", and "ab=cd=ef" still gives only "cd". A matching entry must
                    ' contain an "=", since index 1 is read.
                    StrTo = Split(Word_2_0_A.Item(i), "=")(1)
                    ' Stopping at the first hit means that if a key appears twice in a table,
                    ' later duplicates are never returned.
                    Exit For
                End If
            Next
        ElseIf PYInitial = "b" Then
            ' The remaining letter branches repeat the "a" scan unchanged except for the table and
            ' loop counter. Each counter only indexes its own branch's table, so another letter
            ' table can be added as another ElseIf with the same body.
            For addI = 1 To Word_2_0_B.Count
                If Split(Word_2_0_B.Item(addI), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_B.Item(addI), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "c" Then
            For j = 1 To Word_2_0_C.Count
                If Split(Word_2_0_C.Item(j), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_C.Item(j), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "d" Then
            For k = 1 To Word_2_0_D.Count
                If Split(Word_2_0_D.Item(k), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_D.Item(k), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "e" Then
            For x = 1 To Word_2_0_E.Count
                If Split(Word_2_0_E.Item(x), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_E.Item(x), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "f" Then
            For z = 1 To Word_2_0_F.Count
                If Split(Word_2_0_F.Item(z), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_F.Item(z), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "g" Then
            For m = 1 To Word_2_0_G.Count
                If Split(Word_2_0_G.Item(m), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_G.Item(m), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "h" Then
            For n = 1 To Word_2_0_H.Count
                If Split(Word_2_0_H.Item(n), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_H.Item(n), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "i" Then
            For y = 1 To Word_2_0_I.Count
                If Split(Word_2_0_I.Item(y), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_I.Item(y), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "j" Then
            For v = 1 To Word_2_0_J.Count
                If Split(Word_2_0_J.Item(v), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_J.Item(v), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "k" Then
            For A = 1 To Word_2_0_K.Count
                If Split(Word_2_0_K.Item(A), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_K.Item(A), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "l" Then
            For b = 1 To Word_2_0_L.Count
                If Split(Word_2_0_L.Item(b), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_L.Item(b), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "m" Then
            For c = 1 To Word_2_0_M.Count
                If Split(Word_2_0_M.Item(c), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_M.Item(c), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "n" Then
            For _MorePhonetic = 1 To Word_2_0_N.Count
                If Split(Word_2_0_N.Item(_MorePhonetic), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_N.Item(_MorePhonetic), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "o" Then
            For BB = 1 To Word_2_0_O.Count
                If Split(Word_2_0_O.Item(BB), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_O.Item(BB), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "p" Then
            For BC = 1 To Word_2_0_P.Count
                If Split(Word_2_0_P.Item(BC), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_P.Item(BC), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "q" Then
            For iQ = 1 To Word_2_0_Q.Count
                If Split(Word_2_0_Q.Item(iQ), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_Q.Item(iQ), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "r" Then
            For iR = 1 To Word_2_0_R.Count
                If Split(Word_2_0_R.Item(iR), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_R.Item(iR), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "s" Then
            ' The counter is bracketed because Is is a Visual Basic keyword.
            For [iS] = 1 To Word_2_0_S.Count
                If Split(Word_2_0_S.Item([iS]), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_S.Item([iS]), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "t" Then
            For iT = 1 To Word_2_0_T.Count
                If Split(Word_2_0_T.Item(iT), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_T.Item(iT), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "w" Then
            For iW = 1 To Word_2_0_W.Count
                If Split(Word_2_0_W.Item(iW), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_W.Item(iW), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "x" Then
            For iX = 1 To Word_2_0_X.Count
                If Split(Word_2_0_X.Item(iX), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_X.Item(iX), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "y" Then
            For iY = 1 To Word_2_0_Y.Count
                If Split(Word_2_0_Y.Item(iY), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_Y.Item(iY), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "z" Then
            For iZ = 1 To Word_2_0_Z.Count
                If Split(Word_2_0_Z.Item(iZ), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_Z.Item(iZ), "=")(1)
                    Exit For
                End If
            Next
        Else
            ' There is no table for "u" or "v". Those letters and any other value of PYInitial all
            ' fall through to Word_2_0_0.
            For i0 = 1 To Word_2_0_0.Count
                ' The fallback table is searched by the same rules. A key whose initial is not one
                ' of the lettered branches is found only if its entry sits here, never in a
                ' lettered table.
                If Split(Word_2_0_0.Item(i0), "=")(0) = StrIn Then
                    CheckWords_2_0 = True
                    StrTo = Split(Word_2_0_0.Item(i0), "=")(1)
                    Exit For
                End If
            Next
        End If
    End Function
End Module
