' Rewrites the text from its end backwards, testing windows of up to four characters (longest
' suffix first) with CheckWords and splicing in any replacement.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module TYCReplace
	
	'全文替换
	'对于符合条件的文字按一定的规则进行替换
	
	Public Function RePlaceWordsMain(ByVal WordsIn As Object) As Object
		On Error Resume Next
		Dim a As String
		Dim b, c, d, e As Long
		Dim o As String
		Dim z As Long = 0
		Dim aa As Long = 0
		' z counts characters passed from the end; adding the replacement's length makes the next
		' window end just before the spliced text.
		Do While Len(WordsIn) >= z
			If Len(WordsIn) < 4 + z Then
				System.Windows.Forms.Application.DoEvents()
				a = Left(WordsIn, Len(WordsIn) - z)
				e = 1
				d = Len(WordsIn) - z
			Else
				' For "abcdef" with z=0, the window is "cdef" at 3, trying "cdef", "def", then
				' "ef".
				a = Mid(WordsIn, Len(WordsIn) - 4 + 1 - z, 4)
				e = Len(WordsIn) - 4 + 1 - z
				d = 4
			End If
			System.Windows.Forms.Application.DoEvents()
			c = 0
			b = 0
			Do
				System.Windows.Forms.Application.DoEvents()
				If Len(a) < 2 Then
					z = z + 1
					Exit Do
				End If
				a = Right(a, Len(a) - c)
				System.Windows.Forms.Application.DoEvents()
				o = ""
				If CheckWords(a, o) Then
					' Replace with a start drops earlier text, so Left restores it.
					WordsIn = Left(WordsIn, e + b - 1) & Replace(WordsIn, a, o, e + b, 1, CompareMethod.Binary)
					System.Windows.Forms.Application.DoEvents()
					If Len(o) > 0 Then
						aa = Len(o)
					Else
						aa = 0
					End If
					z = z + aa
					Exit Do
				End If
				c = 1
				b = b + 1
				If Len(a) = 2 Then
					z = z + 1
					Exit Do
				End If
			Loop
		Loop
		RePlaceWordsMain = WordsIn
	End Function
End Module
