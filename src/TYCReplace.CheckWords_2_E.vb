' Looks up an input string in lettered buckets of "key|||value" entries and hands back the value
' paired with it. CheckWords_2_E takes the second character of the input and passes it to
' GetPY_Word, which returns the letter that picks a Word_2_E_* bucket. It then scans that bucket
' in order until an entry's key equals the whole input. On a match it returns True and passes the
' value out through the ByRef StrTo argument. The buckets are module-level state that this code
' only reads, so they must be filled before any call.
Partial Module TYCReplace

    ''' <summary>
    ''' Returns True only when an entry's key equals StrIn exactly. StrTo is written only on a
    ''' match, so after a miss it still holds whatever the caller passed in. When the caller omits
    ''' StrTo, the found value is not visible to it.
    ''' </summary>
    Public Function CheckWords_2_E(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        Dim i As Integer
        Dim TF As Boolean
        ' TF holds the result until the end, so every path reaches the single return assignment at
        ' the bottom: a hit, a miss, or an empty bucket.
        TF = False
        ' Buckets are chosen by the second character, not the first: for an input of "AB",
        ' Mid(StrIn, 2, 1) yields "B", and GetPY_Word's result for that character picks the Case.
        ' If StrIn has fewer than two characters, Mid returns an empty string, and that is what
        ' GetPY_Word receives.
        Select Case GetPY_Word(Mid(StrIn, 2, 1))
            Case "A"
                ' The scan runs from 1 To Count, so buckets are indexed from 1. An empty bucket
                ' gives a Count of 0, the body never runs, and TF stays False.
                For i = 1 To Word_2_E_A.Count
                    ' Each item is split on the three-character separator "|||", and field 0 must
                    ' equal the whole input. For an item "AB|||xy" and an input of "AB", the test
                    ' passes and StrTo becomes "xy". An item that can match needs the separator,
                    ' because field 1 is read on a match; any text after a second separator is
                    ' dropped.
                    If Split(Word_2_E_A.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_A.Item(i), "|||")(1)
                        ' Exit For makes the first matching entry win, so a duplicate key later in
                        ' the same bucket is never returned.
                        Exit For
                    End If
                Next
            ' Each lettered branch repeats the same scan against its own bucket. A key is found
            ' only if it was stored in the bucket chosen for its second character, so an entry
            ' placed in any other bucket is never reached.
            Case "B"
                For i = 1 To Word_2_E_B.Count
                    If Split(Word_2_E_B.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_B.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "C"
                For i = 1 To Word_2_E_C.Count
                    If Split(Word_2_E_C.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_C.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "D"
                For i = 1 To Word_2_E_D.Count
                    If Split(Word_2_E_D.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_D.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "E"
                For i = 1 To Word_2_E_E.Count
                    If Split(Word_2_E_E.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_E.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "F"
                For i = 1 To Word_2_E_F.Count
                    If Split(Word_2_E_F.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_F.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "G"
                For i = 1 To Word_2_E_G.Count
                    If Split(Word_2_E_G.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_G.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "H"
                For i = 1 To Word_2_E_H.Count
                    If Split(Word_2_E_H.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_H.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "I"
                For i = 1 To Word_2_E_I.Count
                    If Split(Word_2_E_I.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_I.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "J"
                For i = 1 To Word_2_E_J.Count
                    If Split(Word_2_E_J.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_J.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "K"
                For i = 1 To Word_2_E_K.Count
                    If Split(Word_2_E_K.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_K.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "L"
                For i = 1 To Word_2_E_L.Count
                    If Split(Word_2_E_L.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_L.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "M"
                For i = 1 To Word_2_E_M.Count
                    If Split(Word_2_E_M.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_M.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "N"
                For i = 1 To Word_2_E_N.Count
                    If Split(Word_2_E_N.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_N.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "O"
                For i = 1 To Word_2_E_O.Count
                    If Split(Word_2_E_O.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_O.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "P"
                For i = 1 To Word_2_E_P.Count
                    If Split(Word_2_E_P.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_P.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "Q"
                For i = 1 To Word_2_E_Q.Count
                    If Split(Word_2_E_Q.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_Q.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "R"
                For i = 1 To Word_2_E_R.Count
                    If Split(Word_2_E_R.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_R.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "S"
                For i = 1 To Word_2_E_S.Count
                    If Split(Word_2_E_S.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_S.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "T"
                For i = 1 To Word_2_E_T.Count
                    If Split(Word_2_E_T.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_T.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            ' There is no branch for "U" or "V", so either letter falls through to Case Else and
            ' is searched in Word_2_E_0.
            Case "W"
                For i = 1 To Word_2_E_W.Count
                    If Split(Word_2_E_W.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_W.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "X"
                For i = 1 To Word_2_E_X.Count
                    If Split(Word_2_E_X.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_X.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "Y"
                For i = 1 To Word_2_E_Y.Count
                    If Split(Word_2_E_Y.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_Y.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            Case "Z"
                For i = 1 To Word_2_E_Z.Count
                    If Split(Word_2_E_Z.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_Z.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
            ' Case Else is the catch-all: any value from GetPY_Word that is not one of the listed
            ' letters is looked up in Word_2_E_0. Entries whose second character maps outside
            ' those letters must be stored there to be found.
            Case Else
                For i = 1 To Word_2_E_0.Count
                    If Split(Word_2_E_0.Item(i), "|||")(0) = StrIn Then
                        TF = True
                        StrTo = Split(Word_2_E_0.Item(i), "|||")(1)
                        Exit For
                    End If
                Next
        End Select
        ' Assigning to the function name sets the return value. Because this runs after End
        ' Select, a miss in any bucket returns False.
        CheckWords_2_E = TF
    End Function

End Module
