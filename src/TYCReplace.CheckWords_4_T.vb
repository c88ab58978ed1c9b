Imports System
Imports VB = Microsoft.VisualBasic
Imports ADODB


Partial Module TYCReplace

    ''' <summary>
    ''' Returns True and sets StrTo to the stored replacement when StrIn equals the left part of an
    ''' entry in the chosen list. On no match StrTo keeps whatever the caller passed in and is not
    ''' cleared.
    ''' </summary>
    Public Function CheckWords_4_T(ByVal StrIn, Optional ByRef StrTo = "") As Boolean 'Byval 传值 Optional 可选  Byref 变量
        ' Stays False when the chosen list is empty or holds no equal entry.
        CheckWords_4_T = False
        ' Only the fourth character chooses the list, so a phrase filed under any other key is
        ' never found. Mid counts from 1.
        Select Case GetPY_Word(Mid(StrIn, 4, 1))
            ' The key is compared as a whole string against single letters, so a result that is
            ' empty or longer than one character matches none of the lettered cases and falls
            ' through to Case Else. When StrIn has fewer than four characters, Mid returns an
            ' empty string rather than raising an error, and whatever GetPY_Word gives back for
            ' that empty string decides the list.
            Case "A"
                ' Collection items are numbered from 1, hence 1 To Count. This is a linear scan,
                ' so lookup time grows with the length of the list.
                For i = 1 To Word_4_T_A.Count
                    ' The left part must equal the whole of StrIn, with no trimming. For example,
                    ' the entry "甲乙丙丁=戊己庚辛" matches only the input "甲乙丙丁".
                    If Split(Word_4_T_A.Item(i), "=")(0) = StrIn Then
                        ' When the caller leaves StrTo out, the optional ByRef argument takes its
                        ' default and the replacement written just below is thrown away, so only
                        ' the Boolean result reaches such a caller.
                        CheckWords_4_T = True
                        ' Only the text between the first and second "=" is returned, so "a=b=c"
                        ' gives "b". Every entry must contain "=", otherwise index 1 does not
                        ' exist.
                        StrTo = Split(Word_4_T_A.Item(i), "=")(1)
                        ' Stops at the first hit, so when a phrase is listed twice the earlier
                        ' entry wins.
                        Exit For
                    End If
                Next
            ' The lists are kept apart by key, so an entry filed in Word_4_T_B is reached only
            ' when the fourth character yields "B"; the same phrase placed in another list is
            ' never seen from this branch.
            Case "B"
                For i = 1 To Word_4_T_B.Count
                    ' Each entry is split again on every pass, once for this comparison and, on a
                    ' hit, once more for the replacement, so the cost of a probe depends on the
                    ' length of the entries as well as their count.
                    If Split(Word_4_T_B.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_B.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "C"
                For i = 1 To Word_4_T_C.Count
                    If Split(Word_4_T_C.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_C.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            ' Worked case: if GetPY_Word returned "D" for the fourth character of "甲乙丙丁", only
            ' Word_4_T_D would be walked, from item 1 up to its Count. The entry "甲乙丙丁=戊己庚辛" found
            ' there would set the result to True and StrTo to "戊己庚辛", and no other list would be
            ' touched.
            Case "D"
                For i = 1 To Word_4_T_D.Count
                    If Split(Word_4_T_D.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_D.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "E"
                For i = 1 To Word_4_T_E.Count
                    ' The split is made at the first "=", so a phrase that itself contains "=" can
                    ' never be matched: for the entry "x=y=z" only "x" is compared with StrIn.
                    If Split(Word_4_T_E.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_E.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "F"
                For i = 1 To Word_4_T_F.Count
                    If Split(Word_4_T_F.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        ' The text after "=" is handed back as stored, with no trimming, so a
                        ' space written after the "=" in an entry becomes part of StrTo.
                        StrTo = Split(Word_4_T_F.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "G"
                For i = 1 To Word_4_T_G.Count
                    If Split(Word_4_T_G.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_G.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "H"
                For i = 1 To Word_4_T_H.Count
                    If Split(Word_4_T_H.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_H.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "I"
                For i = 1 To Word_4_T_I.Count
                    If Split(Word_4_T_I.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_I.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "J"
                For i = 1 To Word_4_T_J.Count
                    If Split(Word_4_T_J.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_J.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "K"
                For i = 1 To Word_4_T_K.Count
                    ' The search only reads the lists and adds, removes or reorders nothing, so
                    ' the order in which a list was filled decides which of two equal phrases is
                    ' found first.
                    If Split(Word_4_T_K.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_K.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "L"
                For i = 1 To Word_4_T_L.Count
                    If Split(Word_4_T_L.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_L.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "M"
                For i = 1 To Word_4_T_M.Count
                    If Split(Word_4_T_M.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_M.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "N"
                For i = 1 To Word_4_T_N.Count
                    If Split(Word_4_T_N.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_N.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "O"
                For i = 1 To Word_4_T_O.Count
                    If Split(Word_4_T_O.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_O.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "P"
                For i = 1 To Word_4_T_P.Count
                    If Split(Word_4_T_P.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_P.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "Q"
                For i = 1 To Word_4_T_Q.Count
                    If Split(Word_4_T_Q.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_Q.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "R"
                For i = 1 To Word_4_T_R.Count
                    If Split(Word_4_T_R.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_R.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "S"
                For i = 1 To Word_4_T_S.Count
                    If Split(Word_4_T_S.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_S.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "T"
                For i = 1 To Word_4_T_T.Count
                    If Split(Word_4_T_T.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_T.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            ' Lists A to T are followed directly by W, so a key of "U" or "V" matches no lettered
            ' case here and its phrases are looked up in the catch-all list Word_4_T_0 under Case
            ' Else.
            Case "W"
                For i = 1 To Word_4_T_W.Count
                    If Split(Word_4_T_W.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_W.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "X"
                For i = 1 To Word_4_T_X.Count
                    If Split(Word_4_T_X.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_X.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "Y"
                For i = 1 To Word_4_T_Y.Count
                    If Split(Word_4_T_Y.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_Y.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            Case "Z"
                For i = 1 To Word_4_T_Z.Count
                    If Split(Word_4_T_Z.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        StrTo = Split(Word_4_T_Z.Item(i), "=")(1)
                        Exit For
                    End If
                Next
            ' Same search as in the lettered cases, run against the catch-all list.
            Case Else
                ' This list serves every key that is not one of the lettered cases, so it collects
                ' phrases from several keys, and a phrase is found here only if the fourth
                ' character maps to such a key.
                For i = 1 To Word_4_T_0.Count
                    If Split(Word_4_T_0.Item(i), "=")(0) = StrIn Then
                        CheckWords_4_T = True
                        ' An entry ending in "=", such as "甲乙丙丁=", still counts as a hit and sets
                        ' StrTo to an empty string. A caller therefore has to test the returned
                        ' Boolean, not StrTo, to tell a hit from a miss.
                        StrTo = Split(Word_4_T_0.Item(i), "=")(1)
                        Exit For
                    End If
                Next
        End Select
    End Function

End Module
