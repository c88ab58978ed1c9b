' Looks up a string in one of several letter-keyed word lists and, on a hit, returns the
' replacement text stored beside it. The second character of the input goes to GetPY_Word, and the
' letter it returns picks which list to search. Any other result falls to the Word_2_I_0 list.
' Each entry is a "key|replacement" string, and entries are scanned in order until a key equals
' the input exactly.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True and sets StrTo only when a match is found. On a miss StrTo keeps whatever the
    ''' caller passed in, so callers should test the return value rather than StrTo. With Option
    ''' Strict Off, the untyped StrIn and StrTo are Object and are handled by late binding.
    ''' </summary>
    Public Function CheckWords_2_I(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
Dim k As Integer
Dim i As Integer
Dim j As Integer
Dim l As Integer
Dim o As Integer
Dim s As Integer
Dim m As Integer
Dim z As Integer
Dim aa As Integer
Dim ab As Integer
Dim ac As Integer
Dim ad As Integer
Dim ae As Integer
Dim af As Integer
Dim ag As Integer
Dim ah As Integer
Dim ai As Integer
Dim aj As Integer
Dim ak As Integer
Dim al As Integer
Dim am As Integer
Dim an As Integer
Dim ao As Integer
Dim ap As Integer
Dim aq As Integer
' PYInitial holds the letter that selects the list, and each loop counter above serves a single
' Case branch.
Dim PYInitial As String

' Starts as a miss, so any path that finds nothing, including an empty list, returns False.
CheckWords_2_I = False
' Only the second character decides which list is searched, so inputs that share it use the same
' list even if their first characters differ.
PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
Select Case PYInitial
'------------------------
Case "A"
' The lists are walked from 1 up to Count, as with a Visual Basic Collection. A list whose Count
' is 0 skips the loop.
For k = 1 To Word_2_I_A.Count
' Field 0 is the text before the first "|". For entry "ab|cd" and StrIn "ab", field 0 is "ab", the
' test passes, and StrTo becomes "cd". An input that itself contains "|" can never equal field 0.
If Split(Word_2_I_A(k), "|")(0) = StrIn Then
CheckWords_2_I = True
' Field 1 is read only after a key match, so every entry that can match must contain a "|". For
' "ab|cd|ef", field 1 is "cd" and the rest is dropped.
StrTo = Split(Word_2_I_A(k), "|")(1)
' Leaving at the first match means that if a key appears twice in one list, only the earlier
' entry's replacement is returned.
Exit For
End If
Next
'------------------------
Case "B"
' Each remaining letter branch repeats this scan against its own list, changing only the
' collection and the counter.
For i = 1 To Word_2_I_B.Count
If Split(Word_2_I_B(i), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_B(i), "|")(1)
Exit For
End If
Next
'------------------------
Case "C"
For j = 1 To Word_2_I_C.Count
If Split(Word_2_I_C(j), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_C(j), "|")(1)
Exit For
End If
Next
'------------------------
Case "D"
For l = 1 To Word_2_I_D.Count
If Split(Word_2_I_D(l), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_D(l), "|")(1)
Exit For
End If
Next
'------------------------
Case "E"
For o = 1 To Word_2_I_E.Count
If Split(Word_2_I_E(o), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_E(o), "|")(1)
Exit For
End If
Next
'------------------------
Case "F"
For s = 1 To Word_2_I_F.Count
If Split(Word_2_I_F(s), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_F(s), "|")(1)
Exit For
End If
Next
'------------------------
Case "G"
For m = 1 To Word_2_I_G.Count
If Split(Word_2_I_G(m), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_G(m), "|")(1)
Exit For
End If
Next
'------------------------
Case "H"
For z = 1 To Word_2_I_H.Count
If Split(Word_2_I_H(z), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_H(z), "|")(1)
Exit For
End If
Next
'------------------------
Case "I"
For aa = 1 To Word_2_I_I.Count
If Split(Word_2_I_I(aa), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_I(aa), "|")(1)
Exit For
End If
Next
'--------------------------
Case "J"
For ab = 1 To Word_2_I_J.Count
If Split(Word_2_I_J(ab), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_J(ab), "|")(1)
Exit For
End If
Next
'--------------------------
Case "K"
For ac = 1 To Word_2_I_K.Count
If Split(Word_2_I_K(ac), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_K(ac), "|")(1)
Exit For
End If
Next
'-------------------------------
Case "L"
For ad = 1 To Word_2_I_L.Count
If Split(Word_2_I_L(ad), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_L(ad), "|")(1)
Exit For
End If
Next
'----------------------------
Case "M"
For ae = 1 To Word_2_I_M.Count
If Split(Word_2_I_M(ae), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_M(ae), "|")(1)
Exit For
End If
Next
'--------------------------------
Case "N"
For af = 1 To Word_2_I_N.Count
If Split(Word_2_I_N(af), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_N(af), "|")(1)
Exit For
End If
Next
'--------------------------------
Case "O"
For ag = 1 To Word_2_I_O.Count
If Split(Word_2_I_O(ag), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_O(ag), "|")(1)
Exit For
End If
Next
'--------------------------------
Case "P"
For ah = 1 To Word_2_I_P.Count
If Split(Word_2_I_P(ah), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_P(ah), "|")(1)
Exit For
End If
Next
'--------------------------------
Case "Q"
For ai = 1 To Word_2_I_Q.Count
If Split(Word_2_I_Q(ai), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_Q(ai), "|")(1)
Exit For
End If
Next
'-------------------------------
Case "R"
For aj = 1 To Word_2_I_R.Count
If Split(Word_2_I_R(aj), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_R(aj), "|")(1)
Exit For
End If
Next
'-------------------------
Case "S"
For ak = 1 To Word_2_I_S.Count
If Split(Word_2_I_S(ak), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_S(ak), "|")(1)
Exit For
End If
Next
'--------------------------
Case "T"
For al = 1 To Word_2_I_T.Count
If Split(Word_2_I_T(al), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_T(al), "|")(1)
Exit For
End If
Next
'--------------------------
Case "W"
' No branch exists for "U" or "V", so those letters go to Case Else.
For am = 1 To Word_2_I_W.Count
If Split(Word_2_I_W(am), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_W(am), "|")(1)
Exit For
End If
Next
'--------------------------
Case "X"
For an = 1 To Word_2_I_X.Count
If Split(Word_2_I_X(an), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_X(an), "|")(1)
Exit For
End If
Next
'-------------------------------------
Case "Y"
For ao = 1 To Word_2_I_Y.Count
If Split(Word_2_I_Y(ao), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_Y(ao), "|")(1)
Exit For
End If
Next
'--------------------------------------
Case "Z"
For ap = 1 To Word_2_I_Z.Count
If Split(Word_2_I_Z(ap), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_Z(ap), "|")(1)
Exit For
End If
Next
'-------------------------
Case Else
' Word_2_I_0 is searched for every initial without its own Case, including any result that is not
' one of the capital letters listed above.
For aq = 1 To Word_2_I_0.Count
If Split(Word_2_I_0(aq), "|")(0) = StrIn Then
CheckWords_2_I = True
StrTo = Split(Word_2_I_0(aq), "|")(1)
Exit For
End If
Next
End Select

End Function
    End Module
