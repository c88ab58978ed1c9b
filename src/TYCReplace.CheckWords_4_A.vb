' Looks up a four-character phrase in an in-memory word list and, on a hit, hands back the
' replacement text stored beside it. The list is split into buckets, one collection per listed
' letter plus a catch-all, and the function picks a bucket from the GetPY_Word result for the
' phrase's fourth character, then scans only that bucket. Each entry is a "key|replacement" string
' whose key is compared whole against the input. The bucket collections are declared outside this
' function, which only reads them. A phrase is found only if it was stored in the bucket that its
' fourth character leads to.
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Module TYCReplace
    '********************************************************************************************************************
    '********************************************************************************************************************
    '4字开头库(四字高频词)
    '4_4
    ''' <summary>
    ''' Returns True at the first entry whose text before the first "|" equals StrIn, and sets StrTo
    ''' to the text between the first and second "|". With no match, StrTo keeps whatever the caller
    ''' passed in. Every collection must already be created, because reading Count on an unset one
    ''' throws.
    ''' </summary>
    Function CheckWords_4_A(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' Starts False so that an empty bucket, or one with no matching key, makes the function
        ' return False. It turns True only on the same match that writes StrTo, so the result and
        ' the out value stay in step.
        Dim DidReplace As Boolean
        DidReplace = False
        '查遍4字词库
        Select Case GetPY_Word(Mid(StrIn, 4, 1))
            ' The bucket key is whatever GetPY_Word returns for Mid(StrIn, 4, 1), the fourth
            ' character counted from 1. Each case below names the one collection searched for that
            ' key.
            Case "A"
                ' The loop reads items 1 through Count, following 1-based collection indexing.
                ' When Count is 0 the body never runs and this bucket yields no match.
                For iR As Integer = 1 To Word_4_A_A.Count
                    ' Only the part before the first "|" is compared, and it must equal StrIn as a
                    ' whole string. For example, entry "ABCD|WXYZ" matches StrIn "ABCD" but not
                    ' "ABC" or "ABCDE".
                    If Split(Word_4_A_A(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        ' The entry is split a second time to take index 1. Every entry is
                        ' therefore expected to hold at least one "|", since index 1 is read from
                        ' the split result once the key matches.
                        StrTo = Split(Word_4_A_A(iR), "|")(1)
                        ' Leaving at the first hit means that when a bucket holds the same key
                        ' twice, only the earlier entry's replacement is used. The order of items
                        ' within the collection decides which one that is.
                        Exit For
                    End If
                Next iR
            ' Each following case repeats the same scan with only the collection changed. A change
            ' to the matching rule has to be made in every branch to keep all buckets behaving
            ' alike.
            Case "B"
                For iR As Integer = 1 To Word_4_A_B.Count
                    If Split(Word_4_A_B(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_B(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "C"
                For iR As Integer = 1 To Word_4_A_C.Count
                    If Split(Word_4_A_C(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_C(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "D"
                For iR As Integer = 1 To Word_4_A_D.Count
                    If Split(Word_4_A_D(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_D(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "E"
                For iR As Integer = 1 To Word_4_A_E.Count
                    If Split(Word_4_A_E(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_E(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "F"
                For iR As Integer = 1 To Word_4_A_F.Count
                    If Split(Word_4_A_F(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_F(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "G"
                For iR As Integer = 1 To Word_4_A_G.Count
                    If Split(Word_4_A_G(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_G(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "H"
                For iR As Integer = 1 To Word_4_A_H.Count
                    If Split(Word_4_A_H(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_H(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "I"
                For iR As Integer = 1 To Word_4_A_I.Count
                    If Split(Word_4_A_I(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_I(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "J"
                For iR As Integer = 1 To Word_4_A_J.Count
                    If Split(Word_4_A_J(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_J(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "K"
                For iR As Integer = 1 To Word_4_A_K.Count
                    If Split(Word_4_A_K(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_K(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "L"
                For iR As Integer = 1 To Word_4_A_L.Count
                    If Split(Word_4_A_L(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_L(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "M"
                For iR As Integer = 1 To Word_4_A_M.Count
                    If Split(Word_4_A_M(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_M(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "N"
                For iR As Integer = 1 To Word_4_A_N.Count
                    If Split(Word_4_A_N(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_N(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "O"
                For iR As Integer = 1 To Word_4_A_O.Count
                    If Split(Word_4_A_O(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_O(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "P"
                For iR As Integer = 1 To Word_4_A_P.Count
                    If Split(Word_4_A_P(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_P(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "Q"
                For iR As Integer = 1 To Word_4_A_Q.Count
                    If Split(Word_4_A_Q(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_Q(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "R"
                For iR As Integer = 1 To Word_4_A_R.Count
                    If Split(Word_4_A_R(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_R(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "S"
                For iR As Integer = 1 To Word_4_A_S.Count
                    If Split(Word_4_A_S(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_S(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "T"
                For iR As Integer = 1 To Word_4_A_T.Count
                    If Split(Word_4_A_T(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_T(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            ' No case exists for "U" or "V"; the list goes from "T" straight to "W". Those results
            ' are therefore handled by Case Else below.
            Case "W"
                For iR As Integer = 1 To Word_4_A_W.Count
                    If Split(Word_4_A_W(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_W(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "X"
                For iR As Integer = 1 To Word_4_A_X.Count
                    If Split(Word_4_A_X(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_X(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            Case "Y"
                For iR As Integer = 1 To Word_4_A_Y.Count
                    If Split(Word_4_A_Y(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_Y(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            ' Last lettered bucket. A new letter needs its own case before Case Else, or its
            ' phrases are searched in Word_4_A_0.
            Case "Z"
                For iR As Integer = 1 To Word_4_A_Z.Count
                    If Split(Word_4_A_Z(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        StrTo = Split(Word_4_A_Z(iR), "|")(1)
                        Exit For
                    End If
                Next iR
            ' Catches every GetPY_Word result not listed above, including an empty one, and
            ' searches Word_4_A_0. Phrases whose fourth character yields no listed letter must be
            ' stored there to be found.
            Case Else
                For iR As Integer = 1 To Word_4_A_0.Count
                    If Split(Word_4_A_0(iR), "|")(0) = StrIn Then
                        DidReplace = True
                        ' Same extraction as in the lettered buckets: the text after the first "|"
                        ' is taken as the replacement, and the loop stops at this first match.
                        StrTo = Split(Word_4_A_0(iR), "|")(1)
                        Exit For
                    End If
                Next iR
        End Select
        ' Assigning to the function name sets the return value. DidReplace carries the result out
        ' of whichever branch ran, since Exit For leaves only the loop and not the Select.
        CheckWords_4_A = DidReplace
    End Function

End Module
