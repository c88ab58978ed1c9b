' Looks up StrIn in one of the shared Word_2_H_* collections and, on a hit, returns that item's
' replacement part through StrTo. The second character of StrIn goes to GetPY_Word, and that
' result picks the collection by being compared, in order, against a run of keys returned by
' EncryptedStrings.Decrypt; a result that matches no key goes to Word_2_H_0. The chosen collection
' is scanned from item 1 to Count, and each item is split into a lookup part and a replacement
' part. The collections are shared module state, so an empty one makes its branch return False
' without any comparison.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports ADODB
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True only when an item in the selected collection has a first part equal to StrIn,
    ''' and then sets StrTo to that item's second part. StrTo is ByRef and is not assigned on a
    ''' miss, so the caller keeps whatever value it passed in. Both parameters are Object, and with
    ''' Option Strict Off the Mid call and the comparisons are late-bound, converting StrIn to
    ''' String at run time.
    ''' </summary>
    Public Function CheckWords_2_H(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        Dim i As Integer
        ' The result starts False and changes only inside a match, so a scan that finds nothing,
        ' or a collection with Count 0, yields False.
        CheckWords_2_H = False
        ' Mid is 1-based, so this takes exactly the second character: for "ab" the argument is
        ' "b". For an empty or one-character StrIn, Mid returns an empty string, which is still
        ' passed to GetPY_Word.
        Dim PYInitial As String = GetPY_Word(Mid(StrIn, 2, 1))
        ' The branches are tested top to bottom and the first equal key wins, so each call
        ' searches one collection. An item stored in any collection other than the one selected
        ' here is never found.
        If PYInitial = EncryptedStrings.Decrypt(130680) Then
            ' The loop runs from 1 to Count, matching the 1-based Item index; with Count 0 the
            ' body does not run.
            For i = 1 To Word_2_H_A.Count
                ' Each item is split on the delimiter from Decrypt, and only part (0) is compared
                ' with the whole of StrIn. The match is therefore exact, not a prefix or substring
                ' test, and it follows the Option Compare setting in effect. An item without the
                ' delimiter gives a one-element array whose (0) is the whole item.
                If Split(CStr(Word_2_H_A.Item(i)), EncryptedStrings.Decrypt(130686))(0) = StrIn Then
                    CheckWords_2_H = True
                    ' The item is split again on the delimiter from its own Decrypt key, and part
                    ' (1) is taken. If that split gives fewer than two parts, indexing (1) raises
                    ' IndexOutOfRangeException. If it gives three parts, only the middle one is
                    ' returned.
                    StrTo = Split(CStr(Word_2_H_A.Item(i)), EncryptedStrings.Decrypt(130692))(1)
                    ' Exit For stops at the first match. When a collection holds two items with
                    ' the same first part, the one with the lower index supplies StrTo.
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130698) Then
            ' Each later branch repeats the same scan on its own collection, with its own pair of
            ' Decrypt keys: one for the comparison split and one for the value split.
            For i = 1 To Word_2_H_B.Count
                If Split(CStr(Word_2_H_B.Item(i)), EncryptedStrings.Decrypt(130704))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_B.Item(i)), EncryptedStrings.Decrypt(130710))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130716) Then
            For i = 1 To Word_2_H_C.Count
                If Split(CStr(Word_2_H_C.Item(i)), EncryptedStrings.Decrypt(130722))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_C.Item(i)), EncryptedStrings.Decrypt(130728))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130734) Then
            For i = 1 To Word_2_H_D.Count
                If Split(CStr(Word_2_H_D.Item(i)), EncryptedStrings.Decrypt(130740))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_D.Item(i)), EncryptedStrings.Decrypt(130746))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130752) Then
            For i = 1 To Word_2_H_E.Count
                If Split(CStr(Word_2_H_E.Item(i)), EncryptedStrings.Decrypt(130758))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_E.Item(i)), EncryptedStrings.Decrypt(130764))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130770) Then
            For i = 1 To Word_2_H_F.Count
                If Split(CStr(Word_2_H_F.Item(i)), EncryptedStrings.Decrypt(130776))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_F.Item(i)), EncryptedStrings.Decrypt(130782))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130788) Then
            For i = 1 To Word_2_H_G.Count
                If Split(CStr(Word_2_H_G.Item(i)), EncryptedStrings.Decrypt(130794))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_G.Item(i)), EncryptedStrings.Decrypt(130800))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130806) Then
            For i = 1 To Word_2_H_H.Count
                If Split(CStr(Word_2_H_H.Item(i)), EncryptedStrings.Decrypt(130812))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_H.Item(i)), EncryptedStrings.Decrypt(130818))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130824) Then
            For i = 1 To Word_2_H_I.Count
                If Split(CStr(Word_2_H_I.Item(i)), EncryptedStrings.Decrypt(130830))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_I.Item(i)), EncryptedStrings.Decrypt(130836))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130842) Then
            For i = 1 To Word_2_H_J.Count
                If Split(CStr(Word_2_H_J.Item(i)), EncryptedStrings.Decrypt(130848))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_J.Item(i)), EncryptedStrings.Decrypt(130854))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130860) Then
            For i = 1 To Word_2_H_K.Count
                If Split(CStr(Word_2_H_K.Item(i)), EncryptedStrings.Decrypt(130866))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_K.Item(i)), EncryptedStrings.Decrypt(130872))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130878) Then
            For i = 1 To Word_2_H_L.Count
                If Split(CStr(Word_2_H_L.Item(i)), EncryptedStrings.Decrypt(130884))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_L.Item(i)), EncryptedStrings.Decrypt(130890))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130896) Then
            For i = 1 To Word_2_H_M.Count
                If Split(CStr(Word_2_H_M.Item(i)), EncryptedStrings.Decrypt(130902))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_M.Item(i)), EncryptedStrings.Decrypt(130908))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130914) Then
            For i = 1 To Word_2_H_N.Count
                If Split(CStr(Word_2_H_N.Item(i)), EncryptedStrings.Decrypt(130920))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_N.Item(i)), EncryptedStrings.Decrypt(130926))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130932) Then
            For i = 1 To Word_2_H_O.Count
                If Split(CStr(Word_2_H_O.Item(i)), EncryptedStrings.Decrypt(130938))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_O.Item(i)), EncryptedStrings.Decrypt(130944))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130950) Then
            For i = 1 To Word_2_H_P.Count
                If Split(CStr(Word_2_H_P.Item(i)), EncryptedStrings.Decrypt(130956))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_P.Item(i)), EncryptedStrings.Decrypt(130962))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130968) Then
            For i = 1 To Word_2_H_Q.Count
                If Split(CStr(Word_2_H_Q.Item(i)), EncryptedStrings.Decrypt(130974))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_Q.Item(i)), EncryptedStrings.Decrypt(130980))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(130986) Then
            For i = 1 To Word_2_H_R.Count
                If Split(CStr(Word_2_H_R.Item(i)), EncryptedStrings.Decrypt(130992))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_R.Item(i)), EncryptedStrings.Decrypt(130998))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(131004) Then
            For i = 1 To Word_2_H_S.Count
                If Split(CStr(Word_2_H_S.Item(i)), EncryptedStrings.Decrypt(131010))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_S.Item(i)), EncryptedStrings.Decrypt(131016))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(131022) Then
            For i = 1 To Word_2_H_T.Count
                If Split(CStr(Word_2_H_T.Item(i)), EncryptedStrings.Decrypt(131028))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_T.Item(i)), EncryptedStrings.Decrypt(131034))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(131040) Then
            ' The sequence of collections goes straight from Word_2_H_T to Word_2_H_W; no
            ' Word_2_H_U or Word_2_H_V collection is read anywhere in this chain.
            For i = 1 To Word_2_H_W.Count
                If Split(CStr(Word_2_H_W.Item(i)), EncryptedStrings.Decrypt(131046))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_W.Item(i)), EncryptedStrings.Decrypt(131052))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(131058) Then
            For i = 1 To Word_2_H_X.Count
                If Split(CStr(Word_2_H_X.Item(i)), EncryptedStrings.Decrypt(131064))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_X.Item(i)), EncryptedStrings.Decrypt(131070))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(131076) Then
            For i = 1 To Word_2_H_Y.Count
                If Split(CStr(Word_2_H_Y.Item(i)), EncryptedStrings.Decrypt(131082))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_Y.Item(i)), EncryptedStrings.Decrypt(131088))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = EncryptedStrings.Decrypt(131094) Then
            ' This is the last keyed branch. If the GetPY_Word result equals none of the keys up
            ' to here, control goes to the Else branch below.
            For i = 1 To Word_2_H_Z.Count
                If Split(CStr(Word_2_H_Z.Item(i)), EncryptedStrings.Decrypt(131100))(0) = StrIn Then
                    CheckWords_2_H = True
                    StrTo = Split(CStr(Word_2_H_Z.Item(i)), EncryptedStrings.Decrypt(131106))(1)
                    Exit For
                End If
            Next
        Else
            ' Every value of PYInitial that none of the branches above matches falls through to this
            ' list. An entry is only found if it is stored in the list its second character leads
            ' to.
            For i = 1 To Word_2_H_0.Count
                ' The fallback collection uses the same exact whole-string comparison, so an
                ' unmatched second character still gets searched rather than returning False at
                ' once.
                If Split(CStr(Word_2_H_0.Item(i)), EncryptedStrings.Decrypt(131112))(0) = StrIn Then
                    CheckWords_2_H = True
                    ' StrTo is assigned just before Exit For, so a successful call sets it exactly
                    ' once, here or in whichever keyed branch matched.
                    StrTo = Split(CStr(Word_2_H_0.Item(i)), EncryptedStrings.Decrypt(131118))(1)
                    Exit For
                End If
            Next
        End If
    End Function
End Module
