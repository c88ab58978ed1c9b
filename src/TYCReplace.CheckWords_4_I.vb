' Looks up a phrase in tab-separated replacement lists and reports whether a replacement exists.
' The lists are split into buckets keyed by a letter, and GetPY_Word applied to the phrase's
' fourth character picks the bucket, so only one bucket is scanned per call. Each entry has the
' form "phrase<TAB>replacement". The first entry whose first field equals the input supplies the
' replacement through the ByRef argument. The function only reads the bucket lists, so they must
' be filled before it is called.
Imports 商务营销王.CommonClass
Imports 商务营销王.NTCharReplace
Partial Module TYCReplace
    ''' <summary>
    ''' Returns True and writes field 1 of the first matching entry into StrTo, or returns False and
    ''' leaves StrTo as the caller passed it. StrIn is used both as the key and as the source of the
    ''' bucket letter.
    ''' </summary>
    Public Function CheckWords_4_I(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' False is the result for every path that finds no match, including a bucket that is empty
        ' (Count = 0, so its loop never runs).
        CheckWords_4_I = False
        Dim PYInitial As String
        ' Only the fourth character decides the bucket, so the lists must be grouped by that same
        ' character's GetPY_Word result. A phrase filed under any other letter is never found. If
        ' StrIn has fewer than four characters, Mid returns an empty string and the bucket depends
        ' on what GetPY_Word returns for it.
        PYInitial = GetPY_Word(Mid(StrIn, 4, 1))
        ' Each branch below repeats the same scan over a different list. For example, if
        ' GetPY_Word gives "H" for the fourth character, only Word_4_I_H is searched, and the
        ' other lists are never touched.
        If PYInitial = "A" Then
            Dim TempA As Integer
            ' Loops from 1 to Count, so the lists are indexed starting at 1. Starting at 0 or
            ' ending at Count - 1 would skip or overrun an entry.
            For TempA = 1 To Word_4_I_A.Count
                ' Compares the text before the first tab with the whole input. An entry with no
                ' tab compares its entire text, and a match on such an entry would then fail on
                ' field 1 in the next step.
                If Split(Word_4_I_A(TempA), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    ' Split runs a second time to take field 1, the replacement. Text after a
                    ' second tab is dropped, because only index 1 is read.
                    StrTo = Split(Word_4_I_A(TempA), "	")(1)
                    ' Stopping at the first hit means that when a list holds duplicate keys, the
                    ' earliest entry wins and later ones are ignored.
                    Exit For
                End If
            Next
        ElseIf PYInitial = "B" Then
            Dim TempB As Integer
            For TempB = 1 To Word_4_I_B.Count
                If Split(Word_4_I_B(TempB), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_B(TempB), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "C" Then
            ' Same scan over the C list. Entries must be unique per key within a bucket if the
            ' later ones are meant to matter.
            Dim TempC As Integer
            For TempC = 1 To Word_4_I_C.Count
                If Split(Word_4_I_C(TempC), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_C(TempC), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "D" Then
            Dim TempD As Integer
            For TempD = 1 To Word_4_I_D.Count
                If Split(Word_4_I_D(TempD), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_D(TempD), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "E" Then
            Dim TempE As Integer
            For TempE = 1 To Word_4_I_E.Count
                If Split(Word_4_I_E(TempE), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_E(TempE), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "F" Then
            Dim TempF As Integer
            For TempF = 1 To Word_4_I_F.Count
                If Split(Word_4_I_F(TempF), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_F(TempF), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "G" Then
            Dim TempG As Integer
            For TempG = 1 To Word_4_I_G.Count
                If Split(Word_4_I_G(TempG), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_G(TempG), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "H" Then
            Dim TempH As Integer
            For TempH = 1 To Word_4_I_H.Count
                If Split(Word_4_I_H(TempH), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_H(TempH), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "I" Then
            Dim TempI As Integer
            For TempI = 1 To Word_4_I_I.Count
                If Split(Word_4_I_I(TempI), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_I(TempI), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "J" Then
            Dim TempJ As Integer
            For TempJ = 1 To Word_4_I_J.Count
                If Split(Word_4_I_J(TempJ), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_J(TempJ), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "K" Then
            ' Same scan over the K list. Every branch differs only in the list it reads, so a
            ' change to the matching rule has to be repeated in all of them.
            Dim TempK As Integer
            For TempK = 1 To Word_4_I_K.Count
                If Split(Word_4_I_K(TempK), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_K(TempK), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "L" Then
            Dim TempL As Integer
            For TempL = 1 To Word_4_I_L.Count
                If Split(Word_4_I_L(TempL), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_L(TempL), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "M" Then
            Dim TempM As Integer
            For TempM = 1 To Word_4_I_M.Count
                If Split(Word_4_I_M(TempM), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_M(TempM), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "N" Then
            Dim TempN As Integer
            For TempN = 1 To Word_4_I_N.Count
                If Split(Word_4_I_N(TempN), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_N(TempN), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "O" Then
            Dim TempO As Integer
            For TempO = 1 To Word_4_I_O.Count
                If Split(Word_4_I_O(TempO), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_O(TempO), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "P" Then
            Dim TempP As Integer
            For TempP = 1 To Word_4_I_P.Count
                If Split(Word_4_I_P(TempP), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_P(TempP), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Q" Then
            Dim TempQ As Integer
            For TempQ = 1 To Word_4_I_Q.Count
                If Split(Word_4_I_Q(TempQ), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_Q(TempQ), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "R" Then
            Dim TempR As Integer
            For TempR = 1 To Word_4_I_R.Count
                If Split(Word_4_I_R(TempR), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_R(TempR), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "S" Then
            Dim TempS As Integer
            For TempS = 1 To Word_4_I_S.Count
                If Split(Word_4_I_S(TempS), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_S(TempS), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "T" Then
            Dim TempT As Integer
            For TempT = 1 To Word_4_I_T.Count
                If Split(Word_4_I_T(TempT), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_T(TempT), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "W" Then
            ' The chain goes from T straight to W, so a "U" or "V" result from GetPY_Word reaches
            ' the Else branch and is searched in Word_4_I_0.
            Dim TempW As Integer
            For TempW = 1 To Word_4_I_W.Count
                If Split(Word_4_I_W(TempW), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_W(TempW), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "X" Then
            Dim TempX As Integer
            For TempX = 1 To Word_4_I_X.Count
                If Split(Word_4_I_X(TempX), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_X(TempX), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Y" Then
            Dim TempY As Integer
            For TempY = 1 To Word_4_I_Y.Count
                If Split(Word_4_I_Y(TempY), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_Y(TempY), "	")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "Z" Then
            ' Z is the last letter tested before the catch-all. Any value not listed in the chain
            ' falls through to the Else branch.
            Dim TempZ As Integer
            For TempZ = 1 To Word_4_I_Z.Count
                If Split(Word_4_I_Z(TempZ), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    StrTo = Split(Word_4_I_Z(TempZ), "	")(1)
                    Exit For
                End If
            Next
        Else
            ' Word_4_I_0 holds every phrase whose fourth-character value is none of the letters
            ' tested above. That covers results that are not letters at all, as well as U and V.
            Dim Temp0 As Integer
            For Temp0 = 1 To Word_4_I_0.Count
                ' Matching here is the same exact comparison of field 0 against StrIn, so a phrase
                ' stored in this list under a different key form will not match.
                If Split(Word_4_I_0(Temp0), "	")(0) = StrIn Then
                    CheckWords_4_I = True
                    ' On a hit, StrTo receives field 1 and the function result is True. On a miss
                    ' in this or any other bucket, the False set at the start is returned
                    ' unchanged.
                    StrTo = Split(Word_4_I_0(Temp0), "	")(1)
                    Exit For
                End If
            Next
        End If
    End Function

End Module
