' Runs repeated rounds of link harvesting and stores one formatted entry per usable link in a Jet
' database. Each round fetches every configured source page, pulls links by a start/end marker
' rule, and queues the ones not yet queued and not blacklisted. Each queued link carries its
' source's title rule, output format and day count in four index-aligned ListBoxes. If the queue
' is not empty, ten GetLLDetail workers share the PublicedPos cursor and the Cdb/Crs/Crs2 objects,
' and the engine then pauses three hours. LLStop is checked throughout so the loop can end between
' steps.
Imports System.Threading
Imports System.Web
Imports ADODB
Public Class LianLunEngine
    ''' <summary>
    ''' Item n of this list and item n of the three lists below describe the same link. This list
    ''' also serves as the lookup that skips links already queued.
    ''' </summary>
    Dim LLToTal_Url As New ListBox
    Dim LLToTal_TitleRules As New ListBox
    Dim LLToTal_UrlFormat As New ListBox
    Dim LLToTal_Days As New ListBox
    Dim Cdb As New Connection
    ''' <summary>
    ''' Opened on an empty result (where 1=2) only to add rows. It is also the lock object for the
    ''' insert section, so it is replaced only after every worker has finished.
    ''' </summary>
    Dim Crs As New Recordset
    Dim Crs2 As New Recordset
    ''' <summary>
    ''' Counts links claimed so far. It is reset to 0 before the workers start and is then advanced
    ''' only through Interlocked.Increment.
    ''' </summary>
    Dim PublicedPos As Integer
    Friend ObjList As ListBox

    ''' <summary>
    ''' With On Error Resume Next, a failing statement is skipped and the loop goes on. When there
    ''' are no sources, or no links are queued, the method only sleeps 300 ms and reads the settings
    ''' again, with no three-hour pause.
    ''' </summary>
    Public Sub TdLLMain()
        On Error Resume Next
        While True

            If LLStop Then Exit Sub
            ReadLianLunSet()
            If LLUrl.Count > 0 Then
                ListBox2Show(CStr(Now()) & "启动..", ObjList)

                Dim i, j, c As Integer, NewUrlArr() As String, Url As String
                Dim MyArr() As String
                Dim DealLink As Boolean
                For i = 1 To LLUrl.Count
                    If LLStop Then Exit Sub
                    Dim CharSet As String = GetCharSetAuto(LLUrl(i))
                    Url = WebGetHttp(LLUrl(i), CharSet, "GET", True, "", Nothing, "")
                    ' The rule is a start marker and an end marker split at 〖关键〗. All per-source
                    ' lists are read with the same index i, starting from 1.
                    NewUrlArr = GetHrefByRules(Split(LLHerfRules(i), "〖关键〗")(0), Split(LLHerfRules(i), "〖关键〗")(1), Url, LLUrl(i), True)
                    ' A page without links (or not answering) adds nothing to any of the four lists.
                    If NewUrlArr Is Nothing Then Continue For
                    For j = 0 To UBound(NewUrlArr)
                        If LLStop Then Exit Sub
                        ' FindStringExact ignores case, so links that differ only in letter case
                        ' count as one link.
                        If LLToTal_Url.FindStringExact(NewUrlArr(j)) = -1 Then
                            DealLink = True
                            ' The blacklist is a '-'-separated list of substrings, and a link
                            ' containing any non-empty piece is dropped. For example, 'login-ad'
                            ' drops 'a/login/2'.
                            MyArr = Split(LLBlackList(i), "-")
                            If LLBlackList(i).ToString.Replace(" ", "") = "" Then

                                LLToTal_Url.Items.Add(NewUrlArr(j))
                                LLToTal_TitleRules.Items.Add(LLTitleRules(i))
                                LLToTal_UrlFormat.Items.Add(LLUrlFormat(i))
                                LLToTal_Days.Items.Add(LLDays(i))

                            Else

                                For c = 0 To UBound(MyArr)
                                    If MyArr(c) <> "" And InStr(NewUrlArr(j), MyArr(c)) <> 0 Then
                                        DealLink = False
                                        Exit For
                                    End If
                                Next
                                If DealLink Then
                                    LLToTal_Url.Items.Add(NewUrlArr(j))
                                    LLToTal_TitleRules.Items.Add(LLTitleRules(i))
                                    LLToTal_UrlFormat.Items.Add(LLUrlFormat(i))
                                    LLToTal_Days.Items.Add(LLDays(i))
                                End If
                            End If
                        End If
                    Next

                Next
                ' The number shown is the size of the whole queue.
                ListBox2Show(CStr(Now()) & "采集完毕，共获取新链接 " & LLToTal_Url.Items.Count & " 条链接 ..", ObjList)

                If LLToTal_Url.Items.Count > 0 Then
                    PublicedPos = 0
                    Dim TdLLSon(9) As Thread
                    Cdb.CursorLocation = CursorLocationEnum.adUseClient
                    Err.Clear()
                    Cdb.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\database\" & DataBaseName, "", "")
                    If Err.Number = 0 Then Crs.Open("select * from " & DBTabConKey & " where 1=2", Cdb, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' A database that can't be opened could store no link: the engine says why in the
                    ' log and ends.
                    If Err.Number <> 0 Then ListBox2Show(CStr(Now()) & "打开数据库失败：" & Err.Description, ObjList) : Cdb.Close() : Exit Sub

                    ' Each start follows a random pause of 0 to 699 ms, so the workers begin their
                    ' first fetches at different times.
                    For i = 0 To UBound(TdLLSon)
                        Dim TdRn As Integer
                        Randomize()
                        TdRn = Int(Rnd() * 700)
                        System.Threading.Thread.Sleep(TdRn)
                        TdLLSon(i) = New Thread(AddressOf GetLLDetail)
                        TdLLSon(i).Start()
                    Next
                    For i = 0 To UBound(TdLLSon)
                        TdLLSon(i).Join()
                    Next
                    ' Every Join has returned by here, so the check finds no live worker and goes
                    ' straight to the cleanup.
                    Dim Alive As Boolean = False
LoopThreadAlive:
                    For i = 0 To UBound(TdLLSon)
                        If TdLLSon(i).IsAlive Then
                            Alive = True
                            Exit For
                        End If
                    Next
                    If Alive = False Then
                        For i = 0 To UBound(TdLLSon)
                            TdLLSon(i).Abort()
                        Next
                        GoTo ThreadAliveFinish
                    End If
                    GoTo LoopThreadAlive
ThreadAliveFinish:
                    Crs.Close()
                    Cdb.Close()
                    Crs = New Recordset
                    Cdb = New Connection
                    ListBox2Show(CStr(Now()) & "本次入库完毕 ..", ObjList)
                    RefeshLLUrl()
                    System.Windows.Forms.Application.DoEvents()
                    ' Waits three hours (3 * 3600 s) before the next round, checking LLStop every
                    ' 300 ms and pumping messages so the form stays responsive. The wait is counted
                    ' on the date and time, so it also ends when it crosses midnight.
                    Dim T As Date = Now
                    While (DateDiff(DateInterval.Second, T, Now) <= (3600 * 3))
                        If LLStop Then Exit While
                        System.Windows.Forms.Application.DoEvents()
                        Sleep(300)
                        System.Windows.Forms.Application.DoEvents()
                    End While

                    System.Windows.Forms.Application.DoEvents()

                End If

            End If
            If LLStop Then Exit Sub
            System.Windows.Forms.Application.DoEvents()
            Sleep(300)
            System.Windows.Forms.Application.DoEvents()
            If LLStop Then Exit Sub

        End While


    End Sub
    ''' <summary>
    ''' Claims queued links one by one until the queue is used up or LLStop is set. Because of On
    ''' Error Resume Next, a failed Open or Update is skipped and still reaches Monitor.Exit.
    ''' </summary>
    Private Sub GetLLDetail()
        On Error Resume Next
        While (PublicedPos < LLToTal_Url.Items.Count)

            If LLStop Then Exit Sub
            ' Each worker claims its own position in one step, so no two workers take the same
            ' link. Another worker may move the cursor after the loop test, so the claimed
            ' position is checked again.
            Dim k As Integer = Interlocked.Increment(PublicedPos)
            If k > LLToTal_Url.Items.Count Then Exit Sub

            Dim CharSet As String = GetCharSetAuto(LLToTal_Url.Items(k - 1))
            Dim Surl As String = WebGetHttp(LLToTal_Url.Items(k - 1), CharSet, "GET", True, "", Nothing, "")
            Dim start, over As Integer, ReceiveName As String = ""
            Dim NowUrl As String


            ' The title is the text between the rule's two markers. For '<title>〖关键〗</title>' and
            ' a page beginning '<title>abc</title>', start = 1 and over = 11, so Mid takes 11 - 1
            ' - 7 = 3 characters from position 8, giving 'abc'.
            start = InStr(Surl, Split(LLToTal_TitleRules.Items(k - 1), "〖关键〗")(0))
            over = InStr(start + 1, Surl, Split(LLToTal_TitleRules.Items(k - 1), "〖关键〗")(1))

            If start <> 0 Then ReceiveName = Mid(Surl, start + Split(LLToTal_TitleRules.Items(k - 1), "〖关键〗")(0).Length, over - start - Split(LLToTal_TitleRules.Items(k - 1), "〖关键〗")(0).Length)

            NowUrl = ""
            ' A title that is empty, contains about:blank or has 25 or more characters leaves
            ' NowUrl empty, and nothing is stored.
            If ReceiveName <> "" And InStr(ReceiveName.ToLower, "about:blank") = 0 And ReceiveName.Length < 25 Then
                NowUrl = LLToTal_UrlFormat.Items(k - 1)
                ' For example, the format '{标题内容} {自身地址}' becomes 'abc' followed by a space and
                ' the link.
                NowUrl = NowUrl.Replace("{自身地址}", LLToTal_Url.Items(k - 1))
                NowUrl = NowUrl.Replace("{标题内容}", ReceiveName)
                ' Single quotes are doubled so the entry can sit in the SQL literal; an entry already
                ' in the table (the formatted NowUrl it stores) is not inserted again. The check and
                ' the new row are made by one worker at a time, as all share Crs, Crs2 and Cdb.
                Monitor.Enter(Crs)
                Crs2.Open("Select * From 关键词列表 where " & DBTabConKey_Url & "='" & NowUrl.Replace("'", "''") & "'", Cdb, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                If Crs2.RecordCount = 0 Then

                    Crs.AddNew()
                    Crs.Fields("来路关键词").Value = NowUrl
                    Crs.Fields("添加时间").Value = Now()
                    Crs.Fields("删除天数").Value = LLToTal_Days.Items(k - 1)
                    Crs.Update()
                    ' RecordCount counts only the rows added through Crs in this round, since Crs
                    ' was opened empty.
                    ListBox2Show(CStr(Now()) & "获得链接 " & ReceiveName & "，共 " & Crs.RecordCount & " 条", ObjList)
                End If
                Crs2.Close()
                Monitor.Exit(Crs)
            End If
        End While


    End Sub

End Class
