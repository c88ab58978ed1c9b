' Looks up a short input text in one of several collections of delimited entries and, on a match,
' hands the paired text back to the caller. The second character of the input goes to GetPY_Word,
' and the text it returns is compared with strings from ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm to pick
' which Word_2_L_ collection is scanned. Anything that equals none of those tests is scanned in
' Word_2_L_0. Each entry is split, its first part is compared with the whole input, and the second
' part of the first equal entry goes into the ByRef StrTo. The collections are only read here, so
' they must exist and hold their entries before the function is called.
Partial Module TYCReplace
	
	''' <summary>
	''' Returns True only when some entry's first part equals StrIn. StrTo is assigned only on a
	''' match, so on False it keeps whatever the caller passed in, or the empty default when the
	''' argument is left out.
	''' </summary>
	Function CheckWords_2_L(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
		' Starts False, and stays False when the chosen collection is empty or holds no equal key.
		Dim IsChecked As Boolean
		Dim i As Integer
		Dim PYInitial As String
		
		' Only the second character picks the collection. Mid is 1-based, so for the input "AB" it
		' takes "B", and the first character plays no part in the choice.
		PYInitial = GetPY_Word(Mid(CStr(StrIn), 2, 1))
		' The ElseIf tests run top to bottom and the first equal string ends the chain, so each
		' call scans at most one collection.
		If PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132456) Then '按字典顺序排序，分类进行判断
			' Collection items are indexed from 1 to Count. With Count = 0 the body never runs,
			' and the function returns False.
			For i = 1 To Word_2_L_A.Count
				' The whole StrIn must equal the text before the first split string, so a key that
				' only begins with the input does not match.
				If Split(CStr(Word_2_L_A.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132462))(0) = StrIn Then 
					IsChecked = True
					' Index 1 is the text between the first and any second split string, so an
					' entry "key<sep>value<sep>more" yields "value". This Split fetches its split
					' string with a separate Ygi2Fh0hm call from the key test above. An entry
					' whose key matches must contain that string, or reading index 1 raises an
					' error.
					StrTo = Split(CStr(Word_2_L_A.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132468))(1)
					' Leaving the loop makes the first equal entry win. With three entries where
					' both 2 and 3 match, the loop stops at i = 2 and entry 3 is never read.
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132474) Then 
			For i = 1 To Word_2_L_B.Count
				If Split(CStr(Word_2_L_B.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132480))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_B.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132486))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132492) Then 
			For i = 1 To Word_2_L_C.Count
				If Split(CStr(Word_2_L_C.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132498))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_C.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132504))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132510) Then 
			For i = 1 To Word_2_L_D.Count
				If Split(CStr(Word_2_L_D.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132516))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_D.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132522))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132528) Then 
			For i = 1 To Word_2_L_E.Count
				If Split(CStr(Word_2_L_E.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132534))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_E.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132540))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132546) Then 
			For i = 1 To Word_2_L_F.Count
				If Split(CStr(Word_2_L_F.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132552))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_F.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132558))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132564) Then 
			For i = 1 To Word_2_L_G.Count
				If Split(CStr(Word_2_L_G.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132570))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_G.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132576))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132582) Then 
			For i = 1 To Word_2_L_H.Count
				If Split(CStr(Word_2_L_H.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132588))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_H.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132594))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132600) Then 
			For i = 1 To Word_2_L_I.Count
				If Split(CStr(Word_2_L_I.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132606))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_I.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132612))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132618) Then 
			For i = 1 To Word_2_L_J.Count
				If Split(CStr(Word_2_L_J.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132624))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_J.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132630))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132636) Then 
			For i = 1 To Word_2_L_K.Count
				If Split(CStr(Word_2_L_K.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132642))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_K.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132648))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132654) Then 
			For i = 1 To Word_2_L_L.Count
				If Split(CStr(Word_2_L_L.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132660))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_L.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132666))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132672) Then 
			For i = 1 To Word_2_L_M.Count
				If Split(CStr(Word_2_L_M.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132678))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_M.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132684))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132690) Then 
			For i = 1 To Word_2_L_N.Count
				If Split(CStr(Word_2_L_N.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132696))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_N.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132702))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132708) Then 
			For i = 1 To Word_2_L_O.Count
				If Split(CStr(Word_2_L_O.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132714))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_O.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132720))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132726) Then 
			For i = 1 To Word_2_L_P.Count
				If Split(CStr(Word_2_L_P.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132732))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_P.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132738))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132744) Then 
			For i = 1 To Word_2_L_Q.Count
				If Split(CStr(Word_2_L_Q.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132750))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_Q.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132756))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132762) Then 
			For i = 1 To Word_2_L_R.Count
				If Split(CStr(Word_2_L_R.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132768))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_R.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132774))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132780) Then 
			For i = 1 To Word_2_L_S.Count
				If Split(CStr(Word_2_L_S.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132786))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_S.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132792))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132798) Then 
			For i = 1 To Word_2_L_T.Count
				If Split(CStr(Word_2_L_T.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132804))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_T.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132810))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132816) Then 
			' Every branch repeats the same scan and differs only in the comparison string and the
			' collection it reads. A change to how entries are split or matched has to be made in
			' each branch and in the final Else alike.
			For i = 1 To Word_2_L_W.Count
				If Split(CStr(Word_2_L_W.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132822))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_W.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132828))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132834) Then 
			For i = 1 To Word_2_L_X.Count
				If Split(CStr(Word_2_L_X.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132840))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_X.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132846))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132852) Then 
			For i = 1 To Word_2_L_Y.Count
				If Split(CStr(Word_2_L_Y.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132858))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_Y.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132864))(1)
					Exit For
				End If
			Next 
		ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132870) Then 
			For i = 1 To Word_2_L_Z.Count
				If Split(CStr(Word_2_L_Z.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132876))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_Z.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132882))(1)
					Exit For
				End If
			Next 
		Else
			' Catch-all scan for an initial that equals none of the strings tested above. Because
			' of it, every call searches exactly one collection, even when no test matched.
			For i = 1 To Word_2_L_0.Count
				If Split(CStr(Word_2_L_0.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132888))(0) = StrIn Then 
					IsChecked = True
					StrTo = Split(CStr(Word_2_L_0.Item(i)), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(132894))(1)
					Exit For
				End If
			Next 
		End If
		
		' Assigning to the function name sets the return value. When this is True, StrTo already
		' holds the matched entry's second part.
		CheckWords_2_L = IsChecked
	End Function
	
End Module
