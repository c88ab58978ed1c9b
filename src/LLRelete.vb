' Builds a pool of link URLs and splices them into text. RefeshLLUrl loads a random subset of rows
' from a local Jet database into PublicData.LLAddUrl, which must be filled before the other two
' functions draw from it. GetLLUrlByNum picks distinct, non-blacklisted entries at random under a
' time cap. LLContentDeal_M wraps those picks in table markup and inserts them after random
' characters. On Error Resume Next lets every routine skip failing steps and continue.
Imports ADODB
Module LLRelete
    ''' <summary>
    ''' Num is clamped to the pool size. BlackList holds "|"-separated fragments, and an entry
    ''' containing any non-empty fragment is rejected. Slots not filled within about six seconds
    ''' stay Nothing.
    ''' </summary>
    Public Function GetLLUrlByNum(ByVal Num As Integer, ByVal BlackList As String) As String()
        On Error Resume Next
        Dim rndNum As Integer
        Dim strResult() As String
        Dim i As Integer
        Dim strChoice As String
        Dim BlackLists() As String
        Dim TimeStart As Integer
        Dim FoundBlackList As Boolean

            If Num < 1 Then Return Nothing
            If PublicData.LLAddUrl.Items.Count < Num Then Num = PublicData.LLAddUrl.Items.Count
            ReDim strResult(0 To Num - 1)
            strChoice = ""
            i = 0
            TimeStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While i <= Num - 1
                ' Timer counts seconds since midnight; this caps the whole selection at about six
                ' seconds.
                If Microsoft.VisualBasic.DateAndTime.Timer - TimeStart > 6 Then Exit Do
                FoundBlackList = True
                BlackLists = Split(BlackList, "|")
                Dim TStart As Integer
                TStart = Microsoft.VisualBasic.DateAndTime.Timer
                ' Each slot gets roughly two seconds of random draws.
                Do While Microsoft.VisualBasic.DateAndTime.Timer - TStart <= 2
                    Randomize()
                    rndNum = CInt(Int(Rnd() * PublicData.LLAddUrl.Items.Count))
                    ' Chosen entries are joined into strChoice with "||", so this substring test
                    ' also treats an entry contained in a chosen one as used.
                    If InStr(strChoice, PublicData.LLAddUrl.Items(rndNum)) = 0 Then
                        ' Each unused pick is judged afresh against the blacklist.
                        FoundBlackList = True
                        ' A blacklist made only of separators accepts the first unused pick.
                        If BlackList.Replace("|", "") = "" Then Exit Do
                        Dim j As Integer
                        For j = 0 To UBound(BlackLists)
                            If Not BlackLists(j) = "" And Not InStr(PublicData.LLAddUrl.Items(rndNum), BlackLists(j)) = 0 Then
                                FoundBlackList = False
                                Exit For
                            End If
                        Next
                        If FoundBlackList Then Exit Do
                    End If
                Loop
                If FoundBlackList Then
                    strChoice = strChoice & PublicData.LLAddUrl.Items(rndNum) & "||"
                    strResult(i) = PublicData.LLAddUrl.Items(rndNum)
                    i = i + 1
                End If
            Loop
            GetLLUrlByNum = strResult
    End Function
    Public Function LLContentDeal_M(ByVal StrIn As String, ByVal KWIn As String, ByVal Num1 As Integer, ByVal Num2 As Integer, ByVal BlackList As String) As String
        On Error Resume Next
        Dim Ss, i As Integer
        Dim StrResult As String

        Dim LongIn As Long
        Dim StrIn_Temp() As String
        Dim StrIn_ToBase As String
        Dim StrIn_Extra As String

        Dim BaseLinesNum As Integer
        Dim ExtraLinesNum As Integer
        Randomize()
        ' ExtraLinesNum falls in the inclusive range between Num1 and Num2 in either order; for
        ' example, Num1=2 and Num2=5 give Int(4*Rnd()+2), which is 2 to 5.
        If Num1 < Num2 Then
            ExtraLinesNum = Int((Num2 - Num1 + 1) * Rnd() + Num1)
        Else
            ExtraLinesNum = Int((Num1 - Num2 + 1) * Rnd() + Num2)
        End If

        Dim ExtraUrls As String() = GetLLUrlByNum(ExtraLinesNum, BlackList)
        '插入关键字
        For i = 0 To UBound(ExtraUrls)
            ExtraUrls(i) = ExtraUrls(i).Replace(">link", ">" & InsertKeyWord.GetKeyWord(KWIn, "", "", False, 0))
        Next
        '--------处理第一步插入关键字-----------
        LongIn = Len(StrIn) - 1
        If LongIn = -1 Then LongIn = 0
        If LongIn > 2000 Then
            LongIn = 2000
            StrIn_Extra = Mid(StrIn, 2002)
        Else
            StrIn_Extra = ""
        End If
        ReDim StrIn_Temp(0 To LongIn)
        Dim RndNum As Long

        BaseLinesNum = 0
        For i = 0 To LongIn
            StrIn_Temp(i) = Mid(StrIn, i + 1, 1)
            If Not InsertKeyWord.CheckNumCode(StrIn_Temp(i)) Then
                BaseLinesNum = BaseLinesNum + 1
            End If
        Next

        Dim ExtraLinesSign As Integer
        Ss = Microsoft.VisualBasic.DateAndTime.Timer
        ' Random positions are tried for up to ten seconds. Only characters that CheckNumCode
        ' rejects take a link, and the same position can take more than one. DoEvents and the 30
        ' ms sleep keep the UI responsive.
        Do While Microsoft.VisualBasic.DateAndTime.Timer - Ss <= 10
            Application.DoEvents()
            Randomize()
            RndNum = Int((LongIn + 1) * Rnd())
            Application.DoEvents()
            If Not InsertKeyWord.CheckNumCode(StrIn_Temp(RndNum)) Then
                Application.DoEvents()
                If ExtraLinesSign >= ExtraLinesNum Then Exit Do
                ' Closes the current cell, adds a link cell and opens a new row, so the text is
                ' expected to sit inside a two-column table.
                StrIn_Temp(RndNum) = StrIn_Temp(RndNum) & "</td><td width=" & Chr(34) & "50%" & Chr(34) & " valign=" & Chr(34) & "bottom" & Chr(34) & ">" & ExtraUrls(ExtraLinesSign) & "</td></tr><tr><td width=" & Chr(34) & "50%" & Chr(34) & " valign=" & Chr(34) & "bottom" & Chr(34) & ">"
                ExtraLinesSign = ExtraLinesSign + 1
            End If
            Application.DoEvents()
            PublicData.Sleep(30)
            Application.DoEvents()
        Loop

        StrIn_ToBase = ""
        For i = 0 To LongIn
            StrIn_ToBase = StrIn_ToBase & StrIn_Temp(i)
        Next
        StrIn_ToBase = StrIn_ToBase & StrIn_Extra
        StrIn_ToBase = Replace(StrIn_ToBase, "§", "")
        StrResult = StrIn_ToBase
        LLContentDeal_M = StrResult
    End Function

    Public Sub RefeshLLUrl()
        On Error Resume Next
        Dim TempLLAddUrl As ListBox    '流量站自己添加的网址库
        Dim cn As Connection
        Dim rs As Recordset
        cn = New Connection
        rs = New Recordset
        ' A client-side cursor makes RecordCount report the real row count tested below.
        cn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\Database\ProductsDb.mdb", "", "", -1)
        Randomize()
        ' Rows whose Rnd column is at most a fresh random number are kept, so the subset size
        ' varies per call. With no rows, the existing list is kept.
        rs.Open("SELECT * FROM LLUrlTable WHERE Rnd<=" & CStr(Rnd()), cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
        If rs.RecordCount = 0 Then
            rs.Close()
            cn.Close()
            rs = Nothing
            cn = Nothing
            Exit Sub
        End If
        TempLLAddUrl = New ListBox

        rs.MoveFirst()
        Do
            ' A nonzero LastTiming admits the row only when the days left until DeadTimeLimit are
            ' at most LastTiming. Zero admits it always.
            If Not rs("LastTiming").Value = 0 Then
                If DateDiff(DateInterval.Day, Now(), (rs("DeadTimeLimit").Value)) <= rs("LastTiming").Value Then TempLLAddUrl.Items.Add(rs("Web").Value)
            Else
                TempLLAddUrl.Items.Add(rs("Web").Value)
            End If
            rs.MoveNext()
            If rs.EOF Then Exit Do
        Loop
        PublicData.LLAddUrl = New ListBox
        PublicData.LLAddUrl = TempLLAddUrl
    End Sub
End Module
