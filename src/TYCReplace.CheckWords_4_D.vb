' Looks up an input string in one of several module-level word lists and, on a match, hands back
' the replacement text stored with it. The fourth character of the input goes to GetPY_Word, and
' the value it returns picks the list to search: one of Word_4_D_A through Word_4_D_Z, or
' Word_4_D_0 when no case matches. Each list entry holds a key part and a result part split on a
' separator decoded through StringDecoder, and only the key part is compared with the whole input.
' Nothing here adds to the lists, so a lookup can only find entries that were loaded into them
' before the call.
Option Strict Off
Option Explicit On

Imports System
Imports VB = Microsoft.VisualBasic

Partial Module TYCReplace

    ''' <summary>
    ''' StrIn and StrTo have no declared type and Option Strict is Off, so both are Object and the
    ''' Mid, Split and comparison calls bind late. StrTo is ByRef and is written only on a hit, so a
    ''' caller's value survives a miss; when it is omitted, the result is written to a discarded
    ''' default.
    ''' </summary>
    Public Function CheckWords_4_D(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        Dim PYInitial As String
        Dim k As Integer
        Dim S As Integer, C As Integer, B As Integer, A As Integer, Y As Integer
        Dim Z As Integer
        Dim AA As Integer, AB As Integer, AC As Integer, AD As Integer, AE As Integer, AF As Integer, AG As Integer, AH As Integer, AI As Integer
        Dim AJ As Integer, AK As Integer, AL As Integer, AM As Integer, AN As Integer, AO As Integer, AP As Integer, AQ As Integer, AR As Integer

        ' Starts as False so that a miss in the chosen list, or an empty list, returns False
        ' without any other branch having to set it.
        CheckWords_4_D = False
        ' Only the fourth character chooses the list; the first three play no part in the choice
        ' and count only in the full-key comparison below. Two inputs that share a fourth
        ' character are searched in the same list.
        PYInitial = GetPY_Word(Mid(StrIn, 4, 1))
        ' The Case values are decoded at run time and tested top to bottom, so the first decoded
        ' value equal to PYInitial wins and any later equal value is never reached.
        Select Case PYInitial
            Case StringDecoder.Strings.Decode(140004)
                ' The loop runs from 1 to Count, so the lists are read with 1-based indexes. A
                ' Count of zero skips the body and leaves the result False.
                For C = 1 To Word_4_D_A.Count
                    ' The key is the text before the first separator, and it must equal the whole
                    ' input; a key that only shares a prefix with the input does not match.
                    If VB.Split(Word_4_D_A.Item(C), StringDecoder.Strings.Decode(140010))(0) = StrIn Then
                        CheckWords_4_D = True
                        ' The result is element 1 of a second Split on the same entry, so only the
                        ' text between the first and second separator is returned. Anything after
                        ' a further separator is dropped. An entry whose key matches must contain
                        ' the separator, or index 1 does not exist and the call fails.
                        StrTo = VB.Split(Word_4_D_A.Item(C), StringDecoder.Strings.Decode(140016))(1)
                        ' Leaving at the first hit means that when a list holds the same key
                        ' twice, the earlier entry's result is the one returned.
                        Exit For
                    End If
                Next C
            ' Each branch has the same shape as the first one and differs only in the decoded case
            ' value, the list it scans and its own loop counter, so a change to the matching rule
            ' has to be made in every branch.
            Case StringDecoder.Strings.Decode(140022)
                For B = 1 To Word_4_D_B.Count
                    If VB.Split(Word_4_D_B.Item(B), StringDecoder.Strings.Decode(140028))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_B.Item(B), StringDecoder.Strings.Decode(140034))(1)
                        Exit For
                    End If
                Next B
            Case StringDecoder.Strings.Decode(140040)
                For A = 1 To Word_4_D_C.Count
                    If VB.Split(Word_4_D_C.Item(A), StringDecoder.Strings.Decode(140046))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_C.Item(A), StringDecoder.Strings.Decode(140052))(1)
                        Exit For
                    End If
                Next A
            Case StringDecoder.Strings.Decode(140058)
                For Y = 1 To Word_4_D_D.Count
                    If VB.Split(Word_4_D_D.Item(Y), StringDecoder.Strings.Decode(140064))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_D.Item(Y), StringDecoder.Strings.Decode(140070))(1)
                        Exit For
                    End If
                Next Y
            ' This branch counts with k rather than a letter-named variable; the counters are all
            ' separate locals, so no branch's index affects another.
            Case StringDecoder.Strings.Decode(140076)
                For k = 1 To Word_4_D_E.Count
                    If VB.Split(Word_4_D_E.Item(k), StringDecoder.Strings.Decode(140082))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_E.Item(k), StringDecoder.Strings.Decode(140088))(1)
                        Exit For
                    End If
                Next k
            Case StringDecoder.Strings.Decode(140094)
                For S = 1 To Word_4_D_F.Count
                    If VB.Split(Word_4_D_F.Item(S), StringDecoder.Strings.Decode(140100))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_F.Item(S), StringDecoder.Strings.Decode(140106))(1)
                        Exit For
                    End If
                Next S
            Case StringDecoder.Strings.Decode(140112)
                For Z = 1 To Word_4_D_G.Count
                    If VB.Split(Word_4_D_G.Item(Z), StringDecoder.Strings.Decode(140118))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_G.Item(Z), StringDecoder.Strings.Decode(140124))(1)
                        Exit For
                    End If
                Next Z
            Case StringDecoder.Strings.Decode(140130)
                For AA = 1 To Word_4_D_H.Count
                    If VB.Split(Word_4_D_H.Item(AA), StringDecoder.Strings.Decode(140136))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_H.Item(AA), StringDecoder.Strings.Decode(140142))(1)
                        Exit For
                    End If
                Next AA
            Case StringDecoder.Strings.Decode(140148)
                For AB = 1 To Word_4_D_I.Count
                    If VB.Split(Word_4_D_I.Item(AB), StringDecoder.Strings.Decode(140154))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_I.Item(AB), StringDecoder.Strings.Decode(140160))(1)
                        Exit For
                    End If
                Next AB
            Case StringDecoder.Strings.Decode(140166)
                For AC = 1 To Word_4_D_J.Count
                    If VB.Split(Word_4_D_J.Item(AC), StringDecoder.Strings.Decode(140172))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_J.Item(AC), StringDecoder.Strings.Decode(140178))(1)
                        Exit For
                    End If
                Next AC
            Case StringDecoder.Strings.Decode(140184)
                For AD = 1 To Word_4_D_K.Count
                    If VB.Split(Word_4_D_K.Item(AD), StringDecoder.Strings.Decode(140190))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_K.Item(AD), StringDecoder.Strings.Decode(140196))(1)
                        Exit For
                    End If
                Next AD
            Case StringDecoder.Strings.Decode(140202)
                For AE = 1 To Word_4_D_L.Count
                    If VB.Split(Word_4_D_L.Item(AE), StringDecoder.Strings.Decode(140208))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_L.Item(AE), StringDecoder.Strings.Decode(140214))(1)
                        Exit For
                    End If
                Next AE
            ' Word_4_D_M is searched only when PYInitial equals this decoded value; an entry
            ' placed in a different list than its fourth character selects can never be found.
            Case StringDecoder.Strings.Decode(140220)
                For AF = 1 To Word_4_D_M.Count
                    If VB.Split(Word_4_D_M.Item(AF), StringDecoder.Strings.Decode(140226))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_M.Item(AF), StringDecoder.Strings.Decode(140232))(1)
                        Exit For
                    End If
                Next AF
            Case StringDecoder.Strings.Decode(140238)
                For AG = 1 To Word_4_D_N.Count
                    If VB.Split(Word_4_D_N.Item(AG), StringDecoder.Strings.Decode(140244))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_N.Item(AG), StringDecoder.Strings.Decode(140250))(1)
                        Exit For
                    End If
                Next AG
            Case StringDecoder.Strings.Decode(140256)
                For AH = 1 To Word_4_D_O.Count
                    If VB.Split(Word_4_D_O.Item(AH), StringDecoder.Strings.Decode(140262))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_O.Item(AH), StringDecoder.Strings.Decode(140268))(1)
                        Exit For
                    End If
                Next AH
            Case StringDecoder.Strings.Decode(140274)
                For AI = 1 To Word_4_D_P.Count
                    If VB.Split(Word_4_D_P.Item(AI), StringDecoder.Strings.Decode(140280))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_P.Item(AI), StringDecoder.Strings.Decode(140286))(1)
                        Exit For
                    End If
                Next AI
            Case StringDecoder.Strings.Decode(140292)
                For AJ = 1 To Word_4_D_Q.Count
                    If VB.Split(Word_4_D_Q.Item(AJ), StringDecoder.Strings.Decode(140298))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_Q.Item(AJ), StringDecoder.Strings.Decode(140304))(1)
                        Exit For
                    End If
                Next AJ
            Case StringDecoder.Strings.Decode(140310)
                For AK = 1 To Word_4_D_R.Count
                    If VB.Split(Word_4_D_R.Item(AK), StringDecoder.Strings.Decode(140316))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_R.Item(AK), StringDecoder.Strings.Decode(140322))(1)
                        Exit For
                    End If
                Next AK
            Case StringDecoder.Strings.Decode(140328)
                For AL = 1 To Word_4_D_S.Count
                    If VB.Split(Word_4_D_S.Item(AL), StringDecoder.Strings.Decode(140334))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_S.Item(AL), StringDecoder.Strings.Decode(140340))(1)
                        Exit For
                    End If
                Next AL
            Case StringDecoder.Strings.Decode(140346)
                For AM = 1 To Word_4_D_T.Count
                    If VB.Split(Word_4_D_T.Item(AM), StringDecoder.Strings.Decode(140352))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_T.Item(AM), StringDecoder.Strings.Decode(140358))(1)
                        Exit For
                    End If
                Next AM
            ' The list after Word_4_D_T is Word_4_D_W; there are no U or V lists here, so any
            ' PYInitial that matches no case falls through to Case Else.
            Case StringDecoder.Strings.Decode(140364)
                For AN = 1 To Word_4_D_W.Count
                    If VB.Split(Word_4_D_W.Item(AN), StringDecoder.Strings.Decode(140370))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_W.Item(AN), StringDecoder.Strings.Decode(140376))(1)
                        Exit For
                    End If
                Next AN
            Case StringDecoder.Strings.Decode(140382)
                For AO = 1 To Word_4_D_X.Count
                    If VB.Split(Word_4_D_X.Item(AO), StringDecoder.Strings.Decode(140388))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_X.Item(AO), StringDecoder.Strings.Decode(140394))(1)
                        Exit For
                    End If
                Next AO
            Case StringDecoder.Strings.Decode(140400)
                For AP = 1 To Word_4_D_Y.Count
                    If VB.Split(Word_4_D_Y.Item(AP), StringDecoder.Strings.Decode(140406))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_Y.Item(AP), StringDecoder.Strings.Decode(140412))(1)
                        Exit For
                    End If
                Next AP
            Case StringDecoder.Strings.Decode(140418)
                For AQ = 1 To Word_4_D_Z.Count
                    If VB.Split(Word_4_D_Z.Item(AQ), StringDecoder.Strings.Decode(140424))(0) = StrIn Then
                        CheckWords_4_D = True
                        StrTo = VB.Split(Word_4_D_Z.Item(AQ), StringDecoder.Strings.Decode(140430))(1)
                        Exit For
                    End If
                Next AQ
            ' Any PYInitial that matches no decoded case, including whatever GetPY_Word returns
            ' for a character it does not map, lands here and is searched in Word_4_D_0.
            Case Else
                ' The fallback list follows the same entry format and first-hit rule as the
                ' lettered lists, so an input routed here cannot match an entry stored in any of
                ' them.
                For AR = 1 To Word_4_D_0.Count
                    If VB.Split(Word_4_D_0.Item(AR), StringDecoder.Strings.Decode(140436))(0) = StrIn Then
                        CheckWords_4_D = True
                        ' As in the other branches, StrTo takes the second split field, and a True
                        ' return always comes with StrTo freshly set from the matched entry.
                        StrTo = VB.Split(Word_4_D_0.Item(AR), StringDecoder.Strings.Decode(140442))(1)
                        Exit For
                    End If
                Next AR
        End Select
    End Function

End Module
