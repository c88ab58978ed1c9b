' Loads every row of the replacement database into in-memory lookup structures. CiKuInt runs
' first, then a missing file or an empty table leaves a single message string in TYNewArtical and
' the function exits early. Otherwise each record is routed by the length of its length field: 2
' and 4 go to the dedicated Word_2_A_Word and Word_4_A_Word routines, and every other length goes
' into a list picked by the result of GetPY_Word on the record's pinyin field.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Module TYCReplace

    Public Function ReadTYDataBase() As Boolean
        '功能：读出所有的替换库资料
        On Error Resume Next
        Dim Cn As Connection, Rs As Recordset
        Cn = New Connection
        Rs = New Recordset
        ' CiKuInt is called before the file check, so it runs even when the function exits early.
        CiKuInt()
        ' Dir returns an empty string when no file matches the path, and TYNewArtical is then
        ' reduced to one element holding NoDataFileText before any connection is opened.
        If Dir(Application.StartupPath & DataFileRelPath) = "" Then
            ReDim TYNewArtical(0)
            TYNewArtical(0) = NoDataFileText
            ReadTYDataBase = 2
            Exit Function
        End If
        ' A client-side cursor with a static recordset loads the whole result set into memory, so
        ' the EOF/BOF test and MoveFirst below work on a fixed snapshot.
        Cn.CursorLocation = CursorLocationEnum.adUseClient
        Cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & DataFileName)
        Rs.Open(ReplaceQuery, Cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' DoEvents lets the window process pending messages while the load runs, here and once per
        ' record inside the loop.
        System.Windows.Forms.Application.DoEvents()
        ' EOF and BOF are both true only when the recordset has no rows at all.
        If Rs.EOF = True And Rs.BOF = True Then
            ReDim TYNewArtical(0)
            TYNewArtical(0) = NoRecordText
            ReadTYDataBase = 2
            Rs.Close()
            Cn.Close()
            Exit Function
        End If
        ' MoveFirst ensures the loop starts at the first row, and MoveNext at the bottom advances
        ' it until EOF ends the loop.
        Rs.MoveFirst()
        While Not Rs.EOF
            System.Windows.Forms.Application.DoEvents()
            ' The case is chosen by the character count of the length field's value. For example,
            ' a value of length 3 falls to Case Else and is bucketed through GetPY_Word.
            Select Case Len(Rs.Fields(LengthField).Value)
                Case 2
                    Word_2_A_Word(Rs.Fields(TwoWordField).Value, Rs.Fields(TwoReplaceField).Value)
                Case 4
                    Word_4_A_Word(Rs.Fields(FourWordField).Value, Rs.Fields(FourReplaceField).Value)
                Case Else

                    ' Each branch stores the word and its replacement as one string joined by that
                    ' branch's separator. The Initial constants cover A to Z except U and V, and
                    ' any other result lands in Word_Other_0.
                    Select Case GetPY_Word(Rs.Fields(PinyinField).Value)
                        Case InitialA
                            Word_Other_A.Add(Rs.Fields(WordFieldA).Value & SeparatorA & Rs.Fields(ReplaceFieldA).Value)
                        Case InitialB
                            Word_Other_B.Add(Rs.Fields(WordFieldB).Value & SeparatorB & Rs.Fields(ReplaceFieldB).Value)
                        Case InitialC
                            Word_Other_C.Add(Rs.Fields(WordFieldC).Value & SeparatorC & Rs.Fields(ReplaceFieldC).Value)
                        Case InitialD
                            Word_Other_D.Add(Rs.Fields(WordFieldD).Value & SeparatorD & Rs.Fields(ReplaceFieldD).Value)
                        Case InitialE
                            Word_Other_E.Add(Rs.Fields(WordFieldE).Value & SeparatorE & Rs.Fields(ReplaceFieldE).Value)
                        Case InitialF
                            Word_Other_F.Add(Rs.Fields(WordFieldF).Value & SeparatorF & Rs.Fields(ReplaceFieldF).Value)
                        Case InitialG
                            Word_Other_G.Add(Rs.Fields(WordFieldG).Value & SeparatorG & Rs.Fields(ReplaceFieldG).Value)
                        Case InitialH
                            Word_Other_H.Add(Rs.Fields(WordFieldH).Value & SeparatorH & Rs.Fields(ReplaceFieldH).Value)
                        Case InitialI
                            Word_Other_I.Add(Rs.Fields(WordFieldI).Value & SeparatorI & Rs.Fields(ReplaceFieldI).Value)
                        Case InitialJ
                            Word_Other_J.Add(Rs.Fields(WordFieldJ).Value & SeparatorJ & Rs.Fields(ReplaceFieldJ).Value)
                        Case InitialK
                            Word_Other_K.Add(Rs.Fields(WordFieldK).Value & SeparatorK & Rs.Fields(ReplaceFieldK).Value)
                        Case InitialL
                            Word_Other_L.Add(Rs.Fields(WordFieldL).Value & SeparatorL & Rs.Fields(ReplaceFieldL).Value)
                        Case InitialM
                            Word_Other_M.Add(Rs.Fields(WordFieldM).Value & SeparatorM & Rs.Fields(ReplaceFieldM).Value)
                        Case InitialN
                            Word_Other_N.Add(Rs.Fields(WordFieldN).Value & SeparatorN & Rs.Fields(ReplaceFieldN).Value)
                        Case InitialO
                            Word_Other_O.Add(Rs.Fields(WordFieldO).Value & SeparatorO & Rs.Fields(ReplaceFieldO).Value)
                        Case InitialP
                            Word_Other_P.Add(Rs.Fields(WordFieldP).Value & SeparatorP & Rs.Fields(ReplaceFieldP).Value)
                        Case InitialQ
                            Word_Other_Q.Add(Rs.Fields(WordFieldQ).Value & SeparatorQ & Rs.Fields(ReplaceFieldQ).Value)
                        Case InitialR
                            Word_Other_R.Add(Rs.Fields(WordFieldR).Value & SeparatorR & Rs.Fields(ReplaceFieldR).Value)
                        Case InitialS
                            Word_Other_S.Add(Rs.Fields(WordFieldS).Value & SeparatorS & Rs.Fields(ReplaceFieldS).Value)
                        Case InitialT
                            Word_Other_T.Add(Rs.Fields(WordFieldT).Value & SeparatorT & Rs.Fields(ReplaceFieldT).Value)
                        Case InitialW
                            Word_Other_W.Add(Rs.Fields(WordFieldW).Value & SeparatorW & Rs.Fields(ReplaceFieldW).Value)
                        Case InitialX
                            Word_Other_X.Add(Rs.Fields(WordFieldX).Value & SeparatorX & Rs.Fields(ReplaceFieldX).Value)
                        Case InitialY
                            Word_Other_Y.Add(Rs.Fields(WordFieldY).Value & SeparatorY & Rs.Fields(ReplaceFieldY).Value)
                        Case InitialZ
                            Word_Other_Z.Add(Rs.Fields(WordFieldZ).Value & SeparatorZ & Rs.Fields(ReplaceFieldZ).Value)
                        Case Else
                            Word_Other_0.Add(Rs.Fields(WordField0).Value & Separator0 & Rs.Fields(ReplaceField0).Value)

                    End Select
            End Select
            Rs.MoveNext()
        End While
        ' Reached only after every row has been visited, and both objects are closed before
        ' returning.
        ReadTYDataBase = True
        Rs.Close()
        Cn.Close()
    End Function
End Module
