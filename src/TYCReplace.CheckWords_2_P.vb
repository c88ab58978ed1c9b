' Looks up a string in one of several lists of "key=value" entries and reports the value mapped to
' it. The function picks the list from the letter GetPY_Word returns for the string's second
' character. It then scans that list from its first item and stops at the first entry whose key
' equals the input. The Word_2_P_ lists are module-level state that this function only reads.
' Option Strict Off lets both parameters stay untyped and still be compared and assigned as
' strings.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True and writes the matching value into StrTo when an entry's key equals StrIn.
    ''' Otherwise it returns False and leaves StrTo as the caller passed it, so callers should check
    ''' the result before using StrTo. The search is linear in the size of the chosen list.
    ''' </summary>
    Public Function CheckWords_2_P(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' Each branch has its own loop counter, but only one branch runs per call, so the counters
        ' carry no state between branches; j and K are reused by the Z and fallback branches.
        Dim I As Integer
        Dim j As Integer
        Dim K As Integer
        Dim L As Integer
        Dim A As Integer
        Dim B As Integer
        Dim C As Integer
        Dim d As Integer
        Dim e As Integer
        Dim f As Integer
        Dim G As Integer
        Dim h As Integer
        Dim ii As Integer
        Dim kk As Integer
        Dim m As Integer
        Dim o As Integer
        Dim n As Integer
        Dim p As Integer
        Dim q As Integer
        Dim r As Integer
        Dim s As Integer
        Dim t As Integer
        Dim v As Integer

        Dim PYInitial As String

        ' Default result; only a match in the chosen list changes it.
        CheckWords_2_P = False
        ' Mid is 1-based, so this takes the second character. For a one-character or empty StrIn,
        ' Mid yields an empty string, and the list chosen then depends on what GetPY_Word returns
        ' for it.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
        If PYInitial = "A" Then
            ' Items are read from index 1 through Count, so the lists are indexed from 1; an empty
            ' list skips the loop and the function returns False.
            For j = 1 To Word_2_P_A.Count
                ' Split(...)(0) is the text before the first "=". For StrIn "ab" and entry "ab=cd"
                ' it is "ab", which matches. Only the key side is compared, so an entry whose
                ' value equals StrIn does not match.
                If Split(Word_2_P_A.Item(j), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    ' Split(...)(1) is the text between the first and second "=", so for "ab=cd"
                    ' StrTo becomes "cd", while an entry "ab=c=d" would give only "c".
                    StrTo = Split(Word_2_P_A.Item(j), "=")(1)
                    ' Exit For keeps the first matching entry, so when a list holds two entries
                    ' with the same key, the earlier one wins.
                    Exit For
                End If
            Next
        ElseIf PYInitial = "B" Then
            ' The B branch and every later one repeat the A branch and differ only in which list
            ' they scan; a change to the matching rule has to be made in each branch to keep them
            ' consistent.
            For K = 1 To Word_2_P_B.Count
                If Split(Word_2_P_B.Item(K), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_B.Item(K), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "C" Then
            For L = 1 To Word_2_P_C.Count
                If Split(Word_2_P_C.Item(L), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_C.Item(L), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "D" Then
            For A = 1 To Word_2_P_D.Count
                If Split(Word_2_P_D.Item(A), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_D.Item(A), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "E" Then
            For B = 1 To Word_2_P_E.Count
                If Split(Word_2_P_E.Item(B), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_E.Item(B), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "F" Then
            For C = 1 To Word_2_P_F.Count
                If Split(Word_2_P_F.Item(C), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_F.Item(C), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "G" Then
            For d = 1 To Word_2_P_G.Count
                If Split(Word_2_P_G.Item(d), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_G.Item(d), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "H" Then
            For e = 1 To Word_2_P_H.Count
                If Split(Word_2_P_H.Item(e), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_H.Item(e), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "I" Then
            For f = 1 To Word_2_P_I.Count
                If Split(Word_2_P_I.Item(f), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_I.Item(f), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "J" Then
            For G = 1 To Word_2_P_J.Count
                If Split(Word_2_P_J.Item(G), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_J.Item(G), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "K" Then
            For h = 1 To Word_2_P_K.Count
                If Split(Word_2_P_K.Item(h), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_K.Item(h), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "L" Then
            For ii = 1 To Word_2_P_L.Count
                If Split(Word_2_P_L.Item(ii), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_L.Item(ii), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "M" Then
            For kk = 1 To Word_2_P_M.Count
                If Split(Word_2_P_M.Item(kk), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_M.Item(kk), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "N" Then
            For m = 1 To Word_2_P_N.Count
                If Split(Word_2_P_N.Item(m), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_N.Item(m), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "O" Then
            For o = 1 To Word_2_P_O.Count
                If Split(Word_2_P_O.Item(o), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_O.Item(o), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "P" Then
            For n = 1 To Word_2_P_P.Count
                If Split(Word_2_P_P.Item(n), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_P.Item(n), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Q" Then
            For p = 1 To Word_2_P_Q.Count
                If Split(Word_2_P_Q.Item(p), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_Q.Item(p), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "R" Then
            For q = 1 To Word_2_P_R.Count
                If Split(Word_2_P_R.Item(q), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_R.Item(q), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "S" Then
            For r = 1 To Word_2_P_S.Count
                If Split(Word_2_P_S.Item(r), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_S.Item(r), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "T" Then
            For s = 1 To Word_2_P_T.Count
                If Split(Word_2_P_T.Item(s), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_T.Item(s), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "W" Then
            ' Letters U and V have no branch of their own, so a second character mapped to either
            ' of them falls through to the Word_2_P_0 list below.
            For t = 1 To Word_2_P_W.Count
                If Split(Word_2_P_W.Item(t), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_W.Item(t), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "X" Then
            For v = 1 To Word_2_P_X.Count
                If Split(Word_2_P_X.Item(v), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_X.Item(v), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Y" Then
            For I = 1 To Word_2_P_Y.Count
                If Split(Word_2_P_Y.Item(I), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_Y.Item(I), "=")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Z" Then
            For j = 1 To Word_2_P_Z.Count
                If Split(Word_2_P_Z.Item(j), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_Z.Item(j), "=")(1)
                    Exit For
                End If
            Next
        Else
            ' Any result not listed above, including U, V and any non-letter value from
            ' GetPY_Word, is searched in Word_2_P_0, so entries for those cases are found only in
            ' that list.
            For K = 1 To Word_2_P_0.Count
                If Split(Word_2_P_0.Item(K), "=")(0) = StrIn Then
                    CheckWords_2_P = True
                    StrTo = Split(Word_2_P_0.Item(K), "=")(1)
                    Exit For
                End If
            Next
        End If
    End Function
End Module
