' Looks up a string in one of 25 shared collections and returns its paired replacement. The
' collection is chosen from what GetPY_Word gives for the input's second character. Each stored
' entry holds a key and a replacement split by a separator from EncodedText.Decode. When the first
' key equal to the whole input is found, its replacement goes back through StrTo. The collections
' are module-level state that other code must create and fill before CheckWords_2_K runs, since
' the function only reads them.
Imports ADODB

Partial Module TYCReplace
    ''' <summary>
    ''' Buckets for the lookup below. In VB.NET every name in the list gets the Collection type, and
    ''' each stays Nothing until assigned elsewhere. They are read with indices 1 to Count.
    ''' </summary>
    Public Word_2_K_A, Word_2_K_B, Word_2_K_C, Word_2_K_D, Word_2_K_E As Collection
    Public Word_2_K_F, Word_2_K_G, Word_2_K_H, Word_2_K_I, Word_2_K_J As Collection
    Public Word_2_K_K, Word_2_K_L, Word_2_K_M, Word_2_K_N, Word_2_K_O As Collection
    Public Word_2_K_P, Word_2_K_Q, Word_2_K_R, Word_2_K_S, Word_2_K_T As Collection
    ''' <summary>
    ''' Word_2_K_0 is the fallback bucket, searched when the computed initial equals none of the 24
    ''' values tested in CheckWords_2_K.
    ''' </summary>
    Public Word_2_K_W, Word_2_K_X, Word_2_K_Y, Word_2_K_Z, Word_2_K_0 As Collection

    ''' <summary>
    ''' StrIn and StrTo have no declared type, so they are Object and compared late-bound. On a
    ''' match the function returns True and writes the replacement into the caller's StrTo variable.
    ''' Otherwise it returns False and leaves StrTo as passed, which is an empty string when the
    ''' argument is omitted.
    ''' </summary>
    Public Function CheckWords_2_K(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' Each branch has its own loop counter, and a call uses only the counter of the branch it
        ' enters.
        Dim iA, iB, iC, iD, iE, iO, [iS], iZ As Integer
        Dim [iF], iG, iH, iI, iJ As Integer
        Dim iK, iL, iM, [iN], iP As Integer
        Dim iQ, iR, iT, iW, iX, iY, I0 As Integer
        Dim PYInitial As String
        ' Default result. The only True path sets the result immediately before Exit Function.
        CheckWords_2_K = False
        ' Mid reads one character at position 2, so for "ab" the bucket is chosen from "b", not
        ' "a". If StrIn has fewer than two characters, Mid returns an empty string and that is
        ' passed on to GetPY_Word.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
        ' The branches compare PYInitial with 24 decoded values in order, and the first equal one
        ' picks the bucket. An entry stored in a bucket that its second character does not select
        ' is never found.
        If PYInitial = EncodedText.Decode(132012) Then
            ' Collection indices start at 1, hence 1 To Count. An empty collection skips the loop,
            ' and the function ends returning False. A collection still Nothing fails at .Count.
            For iA = 1 To Word_2_K_A.Count
                ' The text before the first separator is the key, and it must equal all of StrIn.
                ' For example, an entry whose parts are "ab" and "cd" matches StrIn "ab" but not
                ' "a" or "abc".
                If Split(Word_2_K_A(iA), EncodedText.Decode(132018))(0) = StrIn Then
                    CheckWords_2_K = True
                    ' Index 1 is only the second part. If an entry split into key, value and a
                    ' third part, StrTo would get the value alone. An entry without this separator
                    ' yields a one-element array, so index 1 requires every stored entry to
                    ' contain it.
                    StrTo = Split(Word_2_K_A(iA), EncodedText.Decode(132024))(1)
                    ' Leaving on the first match means a later entry with the same key is never
                    ' reached, so the order in which entries were added decides which replacement
                    ' wins.
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132030) Then
            ' Every later branch repeats the scan above for its own collection and Decode ids. A
            ' change to the matching or splitting rule has to be made in all 25 loops to keep the
            ' buckets consistent.
            For iB = 1 To Word_2_K_B.Count
                If Split(Word_2_K_B(iB), EncodedText.Decode(132036))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_B(iB), EncodedText.Decode(132042))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132048) Then
            For iC = 1 To Word_2_K_C.Count
                If Split(Word_2_K_C(iC), EncodedText.Decode(132054))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_C(iC), EncodedText.Decode(132060))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132066) Then
            For iD = 1 To Word_2_K_D.Count
                If Split(Word_2_K_D(iD), EncodedText.Decode(132072))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_D(iD), EncodedText.Decode(132078))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132084) Then
            For iE = 1 To Word_2_K_E.Count
                If Split(Word_2_K_E(iE), EncodedText.Decode(132090))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_E(iE), EncodedText.Decode(132096))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132102) Then
            For [iF] = 1 To Word_2_K_F.Count
                If Split(Word_2_K_F([iF]), EncodedText.Decode(132108))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_F([iF]), EncodedText.Decode(132114))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132120) Then
            For iG = 1 To Word_2_K_G.Count
                If Split(Word_2_K_G(iG), EncodedText.Decode(132126))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_G(iG), EncodedText.Decode(132132))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132138) Then
            For iH = 1 To Word_2_K_H.Count
                If Split(Word_2_K_H(iH), EncodedText.Decode(132144))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_H(iH), EncodedText.Decode(132150))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132156) Then
            For iI = 1 To Word_2_K_I.Count
                If Split(Word_2_K_I(iI), EncodedText.Decode(132162))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_I(iI), EncodedText.Decode(132168))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132174) Then
            For iJ = 1 To Word_2_K_J.Count
                If Split(Word_2_K_J(iJ), EncodedText.Decode(132180))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_J(iJ), EncodedText.Decode(132186))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132192) Then
            For iK = 1 To Word_2_K_K.Count
                If Split(Word_2_K_K(iK), EncodedText.Decode(132198))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_K(iK), EncodedText.Decode(132204))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132210) Then
            For iL = 1 To Word_2_K_L.Count
                If Split(Word_2_K_L(iL), EncodedText.Decode(132216))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_L(iL), EncodedText.Decode(132222))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132228) Then
            For iM = 1 To Word_2_K_M.Count
                If Split(Word_2_K_M(iM), EncodedText.Decode(132234))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_M(iM), EncodedText.Decode(132240))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132246) Then
            ' Same first-match scan over Word_2_K_N. It uses [iN] only because the bracketed name
            ' is needed here as an identifier.
            For [iN] = 1 To Word_2_K_N.Count
                If Split(Word_2_K_N([iN]), EncodedText.Decode(132252))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_N([iN]), EncodedText.Decode(132258))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132264) Then
            For iO = 1 To Word_2_K_O.Count
                If Split(Word_2_K_O(iO), EncodedText.Decode(132270))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_O(iO), EncodedText.Decode(132276))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132282) Then
            For iP = 1 To Word_2_K_P.Count
                If Split(Word_2_K_P(iP), EncodedText.Decode(132288))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_P(iP), EncodedText.Decode(132294))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132300) Then
            For iQ = 1 To Word_2_K_Q.Count
                If Split(Word_2_K_Q(iQ), EncodedText.Decode(132306))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_Q(iQ), EncodedText.Decode(132312))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132318) Then
            For iR = 1 To Word_2_K_R.Count
                If Split(Word_2_K_R(iR), EncodedText.Decode(132324))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_R(iR), EncodedText.Decode(132330))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132336) Then
            ' Same scan over Word_2_K_S, with the bracketed counter [iS].
            For [iS] = 1 To Word_2_K_S.Count
                If Split(Word_2_K_S([iS]), EncodedText.Decode(132342))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_S([iS]), EncodedText.Decode(132348))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132354) Then
            For iT = 1 To Word_2_K_T.Count
                If Split(Word_2_K_T(iT), EncodedText.Decode(132360))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_T(iT), EncodedText.Decode(132366))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132372) Then
            ' No Word_2_K_U or Word_2_K_V collection is declared. A PYInitial not among the tested
            ' values is searched in Word_2_K_0 instead.
            For iW = 1 To Word_2_K_W.Count
                If Split(Word_2_K_W(iW), EncodedText.Decode(132378))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_W(iW), EncodedText.Decode(132384))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132390) Then
            For iX = 1 To Word_2_K_X.Count
                If Split(Word_2_K_X(iX), EncodedText.Decode(132396))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_X(iX), EncodedText.Decode(132402))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132408) Then
            For iY = 1 To Word_2_K_Y.Count
                If Split(Word_2_K_Y(iY), EncodedText.Decode(132414))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_Y(iY), EncodedText.Decode(132420))(1)
                    Exit Function
                End If
            Next
        ElseIf PYInitial = EncodedText.Decode(132426) Then
            ' Last tested bucket. Only the Else path below remains after this comparison.
            For iZ = 1 To Word_2_K_Z.Count
                If Split(Word_2_K_Z(iZ), EncodedText.Decode(132432))(0) = StrIn Then
                    CheckWords_2_K = True
                    StrTo = Split(Word_2_K_Z(iZ), EncodedText.Decode(132438))(1)
                    Exit Function
                End If
            Next
        Else
            ' Reached for every PYInitial that matched none of the 24 tested values, including the
            ' value GetPY_Word returns for an empty string. Word_2_K_0 must therefore hold the
            ' entries whose second character leads to such a value.
            For I0 = 1 To Word_2_K_0.Count
                ' Same key rule as the other buckets: the first part of the entry must equal the
                ' whole StrIn.
                If Split(Word_2_K_0(I0), EncodedText.Decode(132444))(0) = StrIn Then
                    CheckWords_2_K = True
                    ' The replacement is the second part, so entries in the fallback bucket need
                    ' the separator too.
                    StrTo = Split(Word_2_K_0(I0), EncodedText.Decode(132450))(1)
                    ' First match wins here as well. With no match, the loop ends and False is
                    ' returned with StrTo untouched.
                    Exit Function
                End If
            Next
        End If
    End Function
End Module
