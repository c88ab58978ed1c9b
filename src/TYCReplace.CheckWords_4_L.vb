' Reports whether a four-level word-list entry matches the input and, if it does, hands back the
' text paired with it. CheckWords_4_L turns the input's fourth character into a key with
' GetPY_Word, picks one of the module-level Word_4_L_* lists by that key, and scans only that
' list. Each list entry holds two fields joined by CHECK_CSV_DOUHAO. Field 0 is compared with the
' input and field 1 is the result. The lists are shared module state, so they must be filled
' before this function is called, or every lookup finds nothing.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Module TYCReplace

#Region "鉴定四级词库"
    ''' <summary>
    ''' Returns True and sets StrTo to field 1 of the first entry whose field 0 equals StrIn. When
    ''' nothing matches it returns False and leaves StrTo as it was. Because StrTo is ByRef, a
    ''' caller's variable keeps its earlier value on a miss.
    ''' </summary>
    Public Function CheckWords_4_L(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' Each branch below has its own loop counter. The counters are not kept in alphabetical
        ' order: iU serves the "Y" branch, iV serves "Z", and iO serves both "O" and the Else
        ' branch.
        Dim iA As Integer
        Dim iB As Integer
        Dim iC As Integer

        Dim iD As Integer
        Dim iE As Integer
        ' The brackets are needed because If, In and Is are reserved words in Visual Basic.
        ' Without them these names would not compile.
        Dim [iF] As Integer
        Dim iG As Integer
        Dim iH As Integer
        Dim iI As Integer
        Dim iJ As Integer

        Dim iK As Integer
        Dim iL As Integer
        Dim iM As Integer
        Dim [iN] As Integer
        Dim iO As Integer
        Dim iP As Integer
        Dim IQ As Integer
        Dim IR As Integer
        Dim [IS] As Integer
        Dim iT As Integer
        Dim iU As Integer
        Dim iV As Integer
        Dim iW As Integer
        Dim iX As Integer

        ' False is set first so that every path that finds no entry, including an empty list,
        ' returns False.
        CheckWords_4_L = False

        ' Only the fourth character of StrIn picks the list. An entry is found only if it was
        ' stored in the list whose letter matches that character's key, whatever its other
        ' characters are.
        Select Case GetPY_Word(Mid(StrIn, 4, 1))
            Case "A"
                ' The loop runs from 1 to Count because the lists are read through 1-based Item
                ' and Count. An empty list skips the loop, and the function returns False.
                For iA = 1 To Word_4_L_A.Count
                    ' Split is applied to each entry in turn. Every entry must contain the
                    ' separator, or index 1 on the next line is out of range and raises an error.
                    If Split(Word_4_L_A.Item(iA), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        ' The entry is split a second time here to get field 1. Any text after a
                        ' second separator is dropped, because only element 1 is returned.
                        StrTo = Split(Word_4_L_A.Item(iA), CHECK_CSV_DOUHAO)(1)
                        ' Exit For stops the scan at the first match. If several entries share a
                        ' key in one list, the earliest one wins and the later ones are never
                        ' reached.
                        Exit For
                    End If
                Next
            Case "B"
                For iB = 1 To Word_4_L_B.Count
                    If Split(Word_4_L_B.Item(iB), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_B.Item(iB), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "C"
                For iC = 1 To Word_4_L_C.Count
                    If Split(Word_4_L_C.Item(iC), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_C.Item(iC), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "D"
                For iD = 1 To Word_4_L_D.Count
                    If Split(Word_4_L_D.Item(iD), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_D.Item(iD), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "E"
                For iE = 1 To Word_4_L_E.Count
                    If Split(Word_4_L_E.Item(iE), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_E.Item(iE), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "F"
                For [iF] = 1 To Word_4_L_F.Count
                    If Split(Word_4_L_F.Item([iF]), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_F.Item([iF]), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "G"
                For iG = 1 To Word_4_L_G.Count
                    If Split(Word_4_L_G.Item(iG), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_G.Item(iG), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "H"
                For iH = 1 To Word_4_L_H.Count
                    If Split(Word_4_L_H.Item(iH), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_H.Item(iH), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "I"
                For iI = 1 To Word_4_L_I.Count
                    If Split(Word_4_L_I.Item(iI), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_I.Item(iI), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "J"
                For iJ = 1 To Word_4_L_J.Count
                    If Split(Word_4_L_J.Item(iJ), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_J.Item(iJ), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "K"
                For iK = 1 To Word_4_L_K.Count
                    If Split(Word_4_L_K.Item(iK), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_K.Item(iK), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "L"
                For iL = 1 To Word_4_L_L.Count
                    If Split(Word_4_L_L.Item(iL), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_L.Item(iL), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "M"
                For iM = 1 To Word_4_L_M.Count
                    If Split(Word_4_L_M.Item(iM), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_M.Item(iM), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "N"
                For [iN] = 1 To Word_4_L_N.Count
                    If Split(Word_4_L_N.Item([iN]), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_N.Item([iN]), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "O"
                For iO = 1 To Word_4_L_O.Count
                    If Split(Word_4_L_O.Item(iO), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_O.Item(iO), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "P"
                For iP = 1 To Word_4_L_P.Count
                    If Split(Word_4_L_P.Item(iP), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_P.Item(iP), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "Q"
                For IQ = 1 To Word_4_L_Q.Count
                    If Split(Word_4_L_Q.Item(IQ), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_Q.Item(IQ), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "R"
                For IR = 1 To Word_4_L_R.Count
                    If Split(Word_4_L_R.Item(IR), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_R.Item(IR), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "S"
                For [IS] = 1 To Word_4_L_S.Count
                    If Split(Word_4_L_S.Item([IS]), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_S.Item([IS]), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "T"
                For iT = 1 To Word_4_L_T.Count
                    If Split(Word_4_L_T.Item(iT), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_T.Item(iT), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            ' No branch exists for "U" or "V". Keys with those letters fall through to Case Else
            ' and are searched in Word_4_L_0.
            Case "W"
                For iW = 1 To Word_4_L_W.Count
                    If Split(Word_4_L_W.Item(iW), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_W.Item(iW), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            Case "X"
                For iX = 1 To Word_4_L_X.Count
                    If Split(Word_4_L_X.Item(iX), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_X.Item(iX), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            ' The "Y" branch uses iU as its counter. The search works the same as in every other
            ' letter branch.
            Case "Y"
                For iU = 1 To Word_4_L_Y.Count
                    If Split(Word_4_L_Y.Item(iU), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_Y.Item(iU), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            ' The "Z" branch uses iV as its counter. It follows the same first-match rule as the
            ' other letter branches.
            Case "Z"
                For iV = 1 To Word_4_L_Z.Count
                    If Split(Word_4_L_Z.Item(iV), CHECK_CSV_DOUHAO)(0) = StrIn Then
                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_Z.Item(iV), CHECK_CSV_DOUHAO)(1)
                        Exit For
                    End If
                Next
            ' Case Else catches every key that is not one of the listed letters, whatever
            ' GetPY_Word returned for the fourth character.
            Case Else
                ' iO is reused here. It is reset to 1 when this loop starts, so its use in the "O"
                ' branch has no effect, since only one branch runs per call.
                For iO = 1 To Word_4_L_0.Count
                    ' The match rule is the same as in the letter branches: exact equality of
                    ' field 0 with StrIn. For example, if an entry splits into key K and text T
                    ' and K equals StrIn, the function returns True and StrTo becomes T.
                    If Split(Word_4_L_0.Item(iO), CHECK_CSV_DOUHAO)(0) = StrIn Then

                        CheckWords_4_L = True
                        StrTo = Split(Word_4_L_0.Item(iO), CHECK_CSV_DOUHAO)(1)

                        Exit For
                    End If
                Next
        End Select

    End Function
#End Region

End Module
