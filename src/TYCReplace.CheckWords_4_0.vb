' Looks up a phrase in one of several replacement lists and reports whether it was found. The list
' is chosen by comparing the value GetPY_Word returns for the phrase's fourth character against a
' fixed key per branch. Each list entry is split into a key part and a replacement part. The key
' part is compared with StrIn, and on the first hit the replacement part is written to StrTo. The
' lists Word_4_0_A through Word_4_0_Z and Word_4_0_0 are not declared here, and every branch
' searches its list the same way.
Option Strict Off
Option Explicit On
Partial Module TYCReplace
	
	''' <summary>
	''' StrIn is an Object, so with Option Strict Off both Mid and the = comparisons convert it
	''' late-bound. StrTo is written only on a match, so on a miss the caller's earlier value
	''' survives. If StrTo is omitted, the replacement is dropped and only the Boolean result is
	''' useful.
	''' </summary>
	Public Function CheckWords_4_0(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
		' Set up front so that every path without a match, including an empty list, returns False.
		CheckWords_4_0 = False
		
		'依次数组测试，看该句子是不是在集合中。
		'先判断是什么首拼字母的数组
		
		Dim PYInitial As String
		' Each branch has its own loop counter, and none is read after its loop ends.
		Dim I1, I2, I3, I4, I14, I19, I26, I27, I28, I29, I30, I31, I32, I33, I34, I35, I36, I37, I38 As Integer
		Dim I39, I40, I41, I42, I43, I49 As Integer
		' Mid counts from 1, so position 4 is the fourth character; for a four-character StrIn it
		' is the last one.
		PYInitial = GetPY_Word(Mid(StrIn, 4, 1))
		' Select Case runs only the first Case whose value equals PYInitial, so just one list is searched
		' per call.
		Select Case PYInitial
			' Each Case key comes from ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm with a different argument
			' and is compared with PYInitial by equality. Each branch pairs one key with one
			' Word_4_0_ list.
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149328)
				' The loop runs from 1 to Count, so a list with zero entries skips the body and
				' leaves the result False.
				For I1 = 1 To Word_4_0_A.Count
					' Element 0 is the text before the first separator, and it must equal StrIn as
					' a whole string; a key that only starts with StrIn does not match.
					If (Split(Word_4_0_A.Item(I1), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149334))(0) = StrIn) Then
						CheckWords_4_0 = True
						' Element 1 is the text between the first and second separators of this
						' Split, so anything after a second separator is not returned. A matching
						' entry must contain this separator, because element 1 is read without a
						' check.
						StrTo = Split(Word_4_0_A.Item(I1), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149340))(1)
						' The loop stops at the first match. For example, if a list of 6 entries
						' has StrIn as the key at positions 2 and 5, the loop ends at 2, StrTo
						' takes entry 2's replacement, and entry 5 is never read.
						Exit For
					End If
				Next 
			' Same lookup as the first branch, but on Word_4_0_B with its own Case key and
			' separators.
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149346)
				For I2 = 1 To Word_4_0_B.Count
					If (Split(Word_4_0_B.Item(I2), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149352))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_B.Item(I2), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149358))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149364)
				For I3 = 1 To Word_4_0_C.Count
					If (Split(Word_4_0_C.Item(I3), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149370))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_C.Item(I3), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149376))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149382)
				For I4 = 1 To Word_4_0_D.Count
					If (Split(Word_4_0_D.Item(I4), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149388))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_D.Item(I4), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149394))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149400)
				For I14 = 1 To Word_4_0_E.Count
					If (Split(Word_4_0_E.Item(I14), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149406))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_E.Item(I14), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149412))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149418)
				For I19 = 1 To Word_4_0_F.Count
					If (Split(Word_4_0_F.Item(I19), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149424))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_F.Item(I19), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149430))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149436)
				For I26 = 1 To Word_4_0_G.Count
					If (Split(Word_4_0_G.Item(I26), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149442))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_G.Item(I26), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149448))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149454)
				For I27 = 1 To Word_4_0_H.Count
					If (Split(Word_4_0_H.Item(I27), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149460))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_H.Item(I27), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149466))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149472)
				For I28 = 1 To Word_4_0_I.Count
					If (Split(Word_4_0_I.Item(I28), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149478))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_I.Item(I28), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149484))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149490)
				For I29 = 1 To Word_4_0_J.Count
					If (Split(Word_4_0_J.Item(I29), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149496))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_J.Item(I29), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149502))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149508)
				For I30 = 1 To Word_4_0_K.Count
					If (Split(Word_4_0_K.Item(I30), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149514))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_K.Item(I30), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149520))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149526)
				For I31 = 1 To Word_4_0_L.Count
					If (Split(Word_4_0_L.Item(I31), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149532))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_L.Item(I31), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149538))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149544)
				For I32 = 1 To Word_4_0_M.Count
					If (Split(Word_4_0_M.Item(I32), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149550))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_M.Item(I32), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149556))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149562)
				For I33 = 1 To Word_4_0_N.Count
					If (Split(Word_4_0_N.Item(I33), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149568))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_N.Item(I33), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149574))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149580)
				For I34 = 1 To Word_4_0_O.Count
					If (Split(Word_4_0_O.Item(I34), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149586))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_O.Item(I34), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149592))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149598)
				For I35 = 1 To Word_4_0_P.Count
					If (Split(Word_4_0_P.Item(I35), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149604))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_P.Item(I35), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149610))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149616)
				For I36 = 1 To Word_4_0_Q.Count
					If (Split(Word_4_0_Q.Item(I36), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149622))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_Q.Item(I36), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149628))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149634)
				For I37 = 1 To Word_4_0_R.Count
					If (Split(Word_4_0_R.Item(I37), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149640))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_R.Item(I37), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149646))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149652)
				For I38 = 1 To Word_4_0_S.Count
					If (Split(Word_4_0_S.Item(I38), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149658))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_S.Item(I38), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149664))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149670)
				For I39 = 1 To Word_4_0_T.Count
					If (Split(Word_4_0_T.Item(I39), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149676))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_T.Item(I39), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149682))(1)
						Exit For
					End If
				Next 
			' No branch in this Select refers to a Word_4_0_U or Word_4_0_V list; the lettered
			' branches go straight from T to W.
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149688)
				For I40 = 1 To Word_4_0_W.Count
					If (Split(Word_4_0_W.Item(I40), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149694))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_W.Item(I40), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149700))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149706)
				For I41 = 1 To Word_4_0_X.Count
					If (Split(Word_4_0_X.Item(I41), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149712))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_X.Item(I41), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149718))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149724)
				For I42 = 1 To Word_4_0_Y.Count
					If (Split(Word_4_0_Y.Item(I42), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149730))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_Y.Item(I42), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149736))(1)
						Exit For
					End If
				Next 
			Case ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149742)
				For I43 = 1 To Word_4_0_Z.Count
					If (Split(Word_4_0_Z.Item(I43), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149748))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_Z.Item(I43), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149754))(1)
						Exit For
					End If
				Next 
			' Any PYInitial value not matched by a Case above is searched in Word_4_0_0, so phrases whose
			' fourth character gets no listed key must be stored there.
			Case Else
				' Searches Word_4_0_0 in the same way as the lettered lists, with the same
				' first-match rule and the same need for a second element in a matching entry.
				For I49 = 1 To Word_4_0_0.Count
					If (Split(Word_4_0_0.Item(I49), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149760))(0) = StrIn) Then
						CheckWords_4_0 = True
						StrTo = Split(Word_4_0_0.Item(I49), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(149766))(1)
						Exit For
					End If
				Next 
		End Select
		
	End Function
End Module
