' Looks up StrIn in one of several shared collections of "key=value" strings and, on a hit,
' returns True and passes the mapped value back through StrTo. The second character of StrIn goes
' to GetPY_Word, and its result picks the bucket: a letter from A to Z selects the matching
' Word_2_M collection, and anything else selects Word_2_M_0. The chosen collection is then scanned
' in order. These collections are module state that this function only reads, so it can only find
' entries that have already been added to them.
Partial Module TYCReplace

''' <summary>
''' StrIn and StrTo have no declared type, so they are Object. StrTo is ByRef and is written only on
''' a match, so on a miss the caller keeps whatever value it passed in.
''' </summary>
Public Function CheckWords_2_M(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
' This False is the result whenever no branch finds a match, including when the chosen collection
' is empty.
CheckWords_2_M = False
' Mid counts from 1, so this reads exactly the second character of StrIn.
Select Case GetPY_Word(Mid(StrIn, 2, 1))
Case "A"
' Collection items are numbered from 1, so the loop runs from 1 to Count, and an empty collection
' runs it zero times.
For i As Integer = 1 To Word_2_M_A.Count
' Split at "=" and compare the key, the text before the first "=", exactly with the whole of
' StrIn.
If Split(Word_2_M_A.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
' For an entry "AB=CD" and StrIn "AB", Split gives ("AB","CD"), so StrTo becomes "CD". If the
' value part itself contains "=", only the text up to that next "=" comes back.
StrTo = Split(Word_2_M_A.Item(i), "=")(1)
' Leaving at the first match means that with duplicate keys, the earliest entry in the collection
' wins.
Exit For
End If
Next
Case "B"
For i As Integer = 1 To Word_2_M_B.Count
If Split(Word_2_M_B.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_B.Item(i), "=")(1)
Exit For
End If
Next
Case "C"
For i As Integer = 1 To Word_2_M_C.Count
If Split(Word_2_M_C.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_C.Item(i), "=")(1)
Exit For
End If
Next
Case "D"
For i As Integer = 1 To Word_2_M_D.Count
If Split(Word_2_M_D.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_D.Item(i), "=")(1)
Exit For
End If
Next
Case "E"
For i As Integer = 1 To Word_2_M_E.Count
If Split(Word_2_M_E.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_E.Item(i), "=")(1)
Exit For
End If
Next
Case "F"
For i As Integer = 1 To Word_2_M_F.Count
If Split(Word_2_M_F.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_F.Item(i), "=")(1)
Exit For
End If
Next
Case "G"
For i As Integer = 1 To Word_2_M_G.Count
If Split(Word_2_M_G.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_G.Item(i), "=")(1)
Exit For
End If
Next

Case "H"
For i As Integer = 1 To Word_2_M_H.Count
If Split(Word_2_M_H.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_H.Item(i), "=")(1)
Exit For
End If
Next
Case "I"
For i As Integer = 1 To Word_2_M_I.Count
If Split(Word_2_M_I.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_I.Item(i), "=")(1)
Exit For
End If
Next
Case "J"
For i As Integer = 1 To Word_2_M_J.Count
If Split(Word_2_M_J.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_J.Item(i), "=")(1)
Exit For
End If
Next
Case "K"
For i As Integer = 1 To Word_2_M_K.Count
If Split(Word_2_M_K.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_K.Item(i), "=")(1)
Exit For
End If
Next
Case "L"
For i As Integer = 1 To Word_2_M_L.Count
If Split(Word_2_M_L.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_L.Item(i), "=")(1)
Exit For
End If
Next
Case "M"
For i As Integer = 1 To Word_2_M_M.Count
If Split(Word_2_M_M.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_M.Item(i), "=")(1)
Exit For
End If
Next
Case "N"
For i As Integer = 1 To Word_2_M_N.Count
If Split(Word_2_M_N.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_N.Item(i), "=")(1)
Exit For
End If
Next
Case "O"
For i As Integer = 1 To Word_2_M_O.Count
If Split(Word_2_M_O.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_O.Item(i), "=")(1)
Exit For
End If
Next
Case "P"
For i As Integer = 1 To Word_2_M_P.Count
If Split(Word_2_M_P.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_P.Item(i), "=")(1)
Exit For
End If
Next
Case "Q"
For i As Integer = 1 To Word_2_M_Q.Count
If Split(Word_2_M_Q.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_Q.Item(i), "=")(1)
Exit For
End If
Next
Case "R"
For i As Integer = 1 To Word_2_M_R.Count
If Split(Word_2_M_R.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_R.Item(i), "=")(1)
Exit For
End If
Next
Case "S"
For i As Integer = 1 To Word_2_M_S.Count
If Split(Word_2_M_S.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_S.Item(i), "=")(1)
Exit For
End If
Next
Case "T"
For i As Integer = 1 To Word_2_M_T.Count
If Split(Word_2_M_T.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_T.Item(i), "=")(1)
Exit For
End If
Next
' There are no U or V branches, so those results fall through to Case Else and are looked up in
' Word_2_M_0.
Case "W"
For i As Integer = 1 To Word_2_M_W.Count
If Split(Word_2_M_W.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_W.Item(i), "=")(1)
Exit For
End If
Next

Case "X"
For i As Integer = 1 To Word_2_M_X.Count
If Split(Word_2_M_X.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_X.Item(i), "=")(1)
Exit For
End If
Next
Case "Y"
For i As Integer = 1 To Word_2_M_Y.Count
If Split(Word_2_M_Y.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_Y.Item(i), "=")(1)
Exit For
End If
Next
Case "Z"
For i As Integer = 1 To Word_2_M_Z.Count
If Split(Word_2_M_Z.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_Z.Item(i), "=")(1)
Exit For
End If
Next

' This branch catches every result not listed above: U, V, and anything that is not a letter.
Case Else
' It uses the same first-match scan as the lettered buckets, only on Word_2_M_0.
For i As Integer = 1 To Word_2_M_0.Count
If Split(Word_2_M_0.Item(i), "=")(0) = StrIn Then
CheckWords_2_M = True
StrTo = Split(Word_2_M_0.Item(i), "=")(1)
Exit For
End If
Next
End Select
End Function
End Module
