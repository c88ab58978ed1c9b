Partial Module TYCReplace

    ''' <summary>
    ''' Returns True and sets StrTo to the replacement when StrIn equals an entry's key. On a miss
    ''' it returns False and leaves StrTo as the caller passed it.
    ''' </summary>
    Public Function CheckWords_4_K(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' StrIn and StrTo have no As clause, so both are Object and the comparisons and
        ' assignments below are bound at run time. RetBool is the only result flag. It turns True
        ' only inside a matching branch and is returned unchanged otherwise.
        Dim RetBool As Boolean = False

        ' Each lettered bucket has its own counter, and each counter is used only inside its own
        ' Case.
        Dim idxA As Integer
        Dim idxB As Integer
        Dim idxC As Integer
        Dim idxD As Integer
        Dim idxE As Integer
        Dim idxF As Integer
        Dim idxG As Integer
        Dim idxH As Integer
        Dim idxI As Integer
        Dim idxJ As Integer
        Dim idxK As Integer
        Dim idxL As Integer
        Dim idxM As Integer
        Dim idxN As Integer
        Dim idxO As Integer
        Dim idxP As Integer
        Dim idxQ As Integer
        Dim idxR As Integer
        Dim idxS As Integer
        Dim idxT As Integer
        Dim idxW As Integer
        Dim idxX As Integer
        Dim idxY As Integer
        Dim idxZ As Integer

        ' Only the fourth character chooses the bucket. Mid returns an empty string when StrIn has
        ' fewer than four characters, so such input is routed by whatever GetPY_Word gives for
        ' that.
        Select Case GetPY_Word(Mid(StrIn, 4, 1))
            ' Select Case runs only the first Case equal to the bucket letter, so each call
            ' searches exactly one collection. A key stored in any bucket other than the one its
            ' fourth character selects is never found.
            Case "A"
                ' Collection indices start at 1, so the loop runs from 1 to Count. An empty bucket
                ' skips the loop and the function returns False.
                For idxA = 1 To Word_4_K_A.Count
                    ' Example: the entry "ABCD|WXYZ" splits into ("ABCD", "WXYZ"). Index 0 is the
                    ' key, compared with the whole of StrIn, and index 1 is the replacement.
                    If Split(Word_4_K_A(idxA), "|")(0) = StrIn Then
                        ' RetBool is a local set before StrTo is read. If the next line throws,
                        ' the caller gets the exception, not a True result, and StrTo is left as
                        ' it was.
                        RetBool = True
                        ' If the matched entry has no "|", Split yields one element and index 1
                        ' throws IndexOutOfRangeException. Any text after a second "|" is dropped.
                        StrTo = Split(Word_4_K_A(idxA), "|")(1)
                        ' The scan stops at the first match, so with duplicate keys the entry
                        ' added earliest wins.
                        Exit For
                    End If
                Next idxA
            Case "B"
                ' Count is read once when the For begins. A zero Count makes the range 1 To 0,
                ' which runs no iterations.
                For idxB = 1 To Word_4_K_B.Count
                    ' Every entry before the match is split and compared, so the cost of a lookup
                    ' grows with the bucket's length and with where the key sits in it.
                    If Split(Word_4_K_B(idxB), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_B(idxB), "|")(1)
                        ' Exit For leaves only this loop, and control then passes the End Select
                        ' straight to the Return.
                        Exit For
                    End If
                Next idxB
            ' This Case and each later lettered Case repeat the B pattern, changing only the
            ' collection and its counter.
            Case "C"
                For idxC = 1 To Word_4_K_C.Count
                    If Split(Word_4_K_C(idxC), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_C(idxC), "|")(1)
                        Exit For
                    End If
                Next idxC
            Case "D"
                For idxD = 1 To Word_4_K_D.Count
                    If Split(Word_4_K_D(idxD), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_D(idxD), "|")(1)
                        Exit For
                    End If
                Next idxD
            Case "E"
                For idxE = 1 To Word_4_K_E.Count
                    If Split(Word_4_K_E(idxE), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_E(idxE), "|")(1)
                        Exit For
                    End If
                Next idxE
            Case "F"
                For idxF = 1 To Word_4_K_F.Count
                    If Split(Word_4_K_F(idxF), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_F(idxF), "|")(1)
                        Exit For
                    End If
                Next idxF
            Case "G"
                For idxG = 1 To Word_4_K_G.Count
                    If Split(Word_4_K_G(idxG), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_G(idxG), "|")(1)
                        Exit For
                    End If
                Next idxG
            Case "H"
                For idxH = 1 To Word_4_K_H.Count
                    If Split(Word_4_K_H(idxH), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_H(idxH), "|")(1)
                        Exit For
                    End If
                Next idxH
            Case "I"
                For idxI = 1 To Word_4_K_I.Count
                    If Split(Word_4_K_I(idxI), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_I(idxI), "|")(1)
                        Exit For
                    End If
                Next idxI
            Case "J"
                For idxJ = 1 To Word_4_K_J.Count
                    ' A key must equal StrIn as a whole, so an entry whose key only begins with
                    ' StrIn, or carries extra spaces, does not match.
                    If Split(Word_4_K_J(idxJ), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_J(idxJ), "|")(1)
                        Exit For
                    End If
                Next idxJ
            Case "K"
                For idxK = 1 To Word_4_K_K.Count
                    If Split(Word_4_K_K(idxK), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_K(idxK), "|")(1)
                        Exit For
                    End If
                Next idxK
            Case "L"
                For idxL = 1 To Word_4_K_L.Count
                    If Split(Word_4_K_L(idxL), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_L(idxL), "|")(1)
                        Exit For
                    End If
                Next idxL
            Case "M"
                For idxM = 1 To Word_4_K_M.Count
                    If Split(Word_4_K_M(idxM), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_M(idxM), "|")(1)
                        Exit For
                    End If
                Next idxM
            Case "N"
                For idxN = 1 To Word_4_K_N.Count
                    If Split(Word_4_K_N(idxN), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_N(idxN), "|")(1)
                        Exit For
                    End If
                Next idxN
            Case "O"
                For idxO = 1 To Word_4_K_O.Count
                    If Split(Word_4_K_O(idxO), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_O(idxO), "|")(1)
                        Exit For
                    End If
                Next idxO
            Case "P"
                For idxP = 1 To Word_4_K_P.Count
                    If Split(Word_4_K_P(idxP), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_P(idxP), "|")(1)
                        Exit For
                    End If
                Next idxP
            Case "Q"
                For idxQ = 1 To Word_4_K_Q.Count
                    If Split(Word_4_K_Q(idxQ), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_Q(idxQ), "|")(1)
                        Exit For
                    End If
                Next idxQ
            Case "R"
                For idxR = 1 To Word_4_K_R.Count
                    If Split(Word_4_K_R(idxR), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_R(idxR), "|")(1)
                        Exit For
                    End If
                Next idxR
            Case "S"
                For idxS = 1 To Word_4_K_S.Count
                    If Split(Word_4_K_S(idxS), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_S(idxS), "|")(1)
                        Exit For
                    End If
                Next idxS
            Case "T"
                For idxT = 1 To Word_4_K_T.Count
                    If Split(Word_4_K_T(idxT), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_T(idxT), "|")(1)
                        Exit For
                    End If
                Next idxT
            ' No Case tests "U" or "V", so when GetPY_Word returns either of them the Select skips
            ' every lettered branch and searches Word_4_K_0 instead.
            Case "W"
                For idxW = 1 To Word_4_K_W.Count
                    If Split(Word_4_K_W(idxW), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_W(idxW), "|")(1)
                        Exit For
                    End If
                Next idxW
            Case "X"
                For idxX = 1 To Word_4_K_X.Count
                    If Split(Word_4_K_X(idxX), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_X(idxX), "|")(1)
                        Exit For
                    End If
                Next idxX
            Case "Y"
                For idxY = 1 To Word_4_K_Y.Count
                    If Split(Word_4_K_Y(idxY), "|")(0) = StrIn Then
                        RetBool = True
                        StrTo = Split(Word_4_K_Y(idxY), "|")(1)
                        Exit For
                    End If
                Next idxY
            ' Z is the last lettered test. Any other result, such as "U", "V" or a string longer
            ' than one character, reaches Case Else.
            Case "Z"
                For idxZ = 1 To Word_4_K_Z.Count
                    If Split(Word_4_K_Z(idxZ), "|")(0) = StrIn Then
                        RetBool = True
                        ' Assigning StrTo writes through ByRef to the caller's variable. When the
                        ' caller omits that argument, Optional supplies a temporary, so the text
                        ' is discarded and only the Boolean is seen.
                        StrTo = Split(Word_4_K_Z(idxZ), "|")(1)
                        Exit For
                    End If
                Next idxZ
            ' This is the same scan as in the lettered cases, run over Word_4_K_0 for every
            ' initial not listed above.
            Case Else
                ' Unlike the lettered counters, idx0 is declared inside Case Else, so its scope is
                ' limited to this branch.
                Dim idx0 As Integer
                ' Word_4_K_0 is the catch-all bucket, so an entry meant for an initial with no
                ' Case must be stored here to be found.
                For idx0 = 1 To Word_4_K_0.Count
                    If Split(Word_4_K_0(idx0), "|")(0) = StrIn Then
                        RetBool = True
                        ' Example: if GetPY_Word returns "V" for the fourth character of "ABCV"
                        ' and Word_4_K_0 holds "ABCV|PQRS", the key "ABCV" equals StrIn, so StrTo
                        ' becomes "PQRS" and True is returned.
                        StrTo = Split(Word_4_K_0(idx0), "|")(1)
                        Exit For
                    End If
                Next idx0
        End Select

        ' RetBool stays False unless a key matched, including when the chosen bucket is empty.
        Return RetBool
    End Function
End Module
