' Runs one named task from start to finish. It loads the task's settings, can wait on a schedule,
' and gathers article URLs from list pages or keyword searches. A pool of collector threads then
' fetches those URLs into the task's Access database, and a pool of publisher threads posts the
' unpublished rows. TdTaskMain is the entry point: it fills the private fields once through
' ReadTaskDetail and then calls StartTask once or repeatedly. StartTask passes its settings to one
' shared MultiCollectTask and one shared MultiPublicTask, whose thread methods all run on those
' same instances, and most loops poll TdStopFor(TaskIndexC) so a stop request ends waits, URL
' gathering and the run.
Imports System.Threading
Imports System.IO

''' <summary>
''' Callers set TaskName, TaskIndexC, ObjList and SoftClass_1 before TdTaskMain. TaskName picks both
''' the saved settings and the Data\TaskName folder, TaskIndexC is the slot checked by TdStopFor,
''' and ObjList receives every log line through ListBox2Show.
''' </summary>
Public Class MultiTdTask

    Friend TaskName As String
    Friend TaskIndexC As Integer
    Friend ObjList As ListBox
    Friend SoftClass_1 As Integer
    ''' <summary>
    ''' TaskAr holds the task's settings as strings in fixed positions; ReadTaskDetail copies them
    ''' into the typed fields below, so it must be filled before any of those fields is read.
    ''' </summary>
    Dim TaskAr() As String

    ''' <summary>
    ''' Each field ending in _T is loaded once per TdTaskMain call and reused by every scheduled
    ''' StartTask run. The only change at run time is the forced publish limit for unregistered use,
    ''' which therefore also stays in force for later runs of the same call.
    ''' </summary>
    Dim DoCollect_T As Boolean
    Dim DoDataInfo_T As Boolean
    Dim SpiderName_T As String
    Dim SeedKeyWord_T As String

    Dim KeyWordType_T As Integer
    Dim KeyWordDepth_T As Integer
    Dim TitleDealType_T As Integer
    Dim NumOfKeyWord_T As Integer
    Dim PosOfKeyWord_T As Integer
    Dim AddCustomWords1_T As Boolean
    Dim CustomWords1_T As String
    Dim FixWords_T As String
    Dim AddCustomWords2_T As Boolean
    Dim CustomWords2_T As String
    Dim BrokenSentence_T As Boolean
    Dim ReplaceWords_T As Boolean
    Dim DelRndSentence_T As Boolean

    Dim RndTranslate_T As Boolean
    Dim RndArticle_T As Boolean
    Dim NumOfSeedArticle_T As Integer
    Dim NumOfNewArticle_T As Integer
    Dim TitleInContent_T As Boolean
    Dim TitleInContentType_T As Integer
    Dim TitleInContentDensity_T As Integer
    Dim TitleInContentNum_T As Integer
    Dim SeedKeyInContent_T As Boolean
    Dim SeedKeyInContentType_T As Integer
    Dim SeedKeyInContentDensity_T As Integer
    Dim SeedKeyInContentNum_T As Integer
    Dim ReKeyInContent_T As Boolean
    Dim ReKeyInContentType_T As Integer
    Dim ReKeyInContentDensity_T As Integer
    Dim ReKeyInContentNum_T As Integer

    Dim InsertType_T As Integer
    Dim FontChange_T As Integer
    Dim DataInfoName_T As String
    Dim SiteRootFloder_T As String
    Dim ClassId_T As String
    Dim Cookie_T As String
    Dim SiteCharsetIndex_T As Integer
    Dim UBB_T As Integer
    Dim PublicType_T As Integer
    Dim RndTimeStart_T As Integer
    Dim RndTimeEnd_T As Integer
    Dim RndPublicOrder_T As Boolean
    Dim PublicRangeIndex_T As Integer
    Dim RndNumOfPulic_T As Integer

    ''' <summary>
    ''' These two are used twice: StartTask skips collecting while the unpublished backlog has
    ''' reached the maximum, and the publisher receives both values.
    ''' </summary>
    Dim LimitNumOfPulic_T As Boolean
    Dim MaxNumOfPublic_T As Integer

    ''' <summary>
    ''' TdOfSpider_T and TdOfDataInfo_T are thread counts that size arrays declared as count - 1, so
    ''' 3 gives threads 0 to 2, and 0 gives an empty array with no thread started and completion
    ''' logged at once.
    ''' </summary>
    Dim TdOfSpider_T As Integer
    Dim SpiderTime_T As Integer
    Dim LimitMinOfAr_T As Boolean
    Dim MinNumOfAr_T As Integer


    Dim TdOfDataInfo_T As Integer
    Dim DataInfoTime_T As Integer

    Dim KeyWordBefore_T, KeyWordBack_T As String
    Dim DealWithEncode_T As Boolean
    Dim DealWithEncodeIndex_T As Integer

    ''' <summary>
    ''' Schedule settings used by TdTaskMain: plan type 1 runs daily at
    ''' TaskPlanFixHour_T:TaskPlanFixMinute_T, and plan type 2 repeats after waiting
    ''' TaskPlanRndMinute_T minutes.
    ''' </summary>
    Dim DoTaskPlan_T As Boolean
    Dim TaskPlanType_T As Integer
    Dim TaskPlanFixHour_T As Integer
    Dim TaskPlanFixMinute_T As Integer
    Dim TaskPlanRndMinute_T As Integer
    Dim TaskNotes_T As String

    Dim OpenSprocket_T As Boolean
    Dim HrefUpNum_T As Integer
    Dim HrefDownNum_T As Integer
    Dim HrefBlacklist_T As String
    Dim ArcFrontNum_T As Integer
    Dim ArcBackNum_T As Integer

    Dim TitleRndPY_T As Boolean
    Dim ContentRndPY_T As Boolean

    ''' <summary>
    ''' Loads the settings and decides how often StartTask runs, returning at once when no settings
    ''' exist under TaskName. StartTask runs synchronously on this thread, so a scheduled loop does
    ''' not poll again until the current run ends.
    ''' </summary>
    Sub TdTaskMain()
        On Error Resume Next

        ' ReadTaskSet_AR fills TaskAr through its ByRef argument; if it leaves it Nothing there is
        ' no saved task and nothing runs.
        ReadSet.ReadTaskSet_AR(TaskName, TaskAr)

        If TaskAr Is Nothing Then
            Exit Sub
        End If


        ReadTaskDetail(TaskAr)

        If DoTaskPlan_T Then
            ' When SoftClass_1 is 2 or less the schedule is ignored and the task runs once
            ' immediately, as if planning were off.
            If SoftClass_1 <= 2 Then
                StartTask()
                Exit Sub
            End If

            Select Case TaskPlanType_T
                Case 1
                    ' LastStartDay starts at the default Date, which is never Today, so the first
                    ' matching minute triggers a run.
                    Dim LastStartDay As Date
                    Do
                        If TdStopFor(TaskIndexC) Then
                            Exit Sub
                        End If
                        ' This polls every 100 ms and starts the task when the clock's hour and
                        ' minute equal the configured ones, once a day: a run that ends within
                        ' that minute does not start again.
                        If TaskPlanFixHour_T = Hour(Now) And TaskPlanFixMinute_T = Minute(Now) And LastStartDay <> Today Then
                            LastStartDay = Today
                            StartTask()
                        End If
                        ' DoEvents around the 100 ms sleep keeps this thread pumping messages
                        ' while it waits.
                        Application.DoEvents()
                        Sleep(100)
                        Application.DoEvents()
                    Loop

                Case 2
                    Do
                        ' The wait is counted on the date and time, so it also ends when it
                        ' crosses midnight. Its length is TaskPlanRndMinute_T * 60 seconds, so 15
                        ' minutes means 900 seconds.
                        Dim timeri As Date = Now

                        Do
                            If TdStopFor(TaskIndexC) Then
                                Exit Do
                            End If

                            ' The first run also waits a full interval, because StartTask is
                            ' reached only after this inner loop ends.
                            If DateDiff(DateInterval.Second, timeri, Now) > 60 * TaskPlanRndMinute_T Then
                                Exit Do
                            End If
                            Application.DoEvents()
                            Sleep(100)
                            Application.DoEvents()
                        Loop
                        ' A stop seen inside the wait ends only the inner loop; this check turns
                        ' it into leaving TdTaskMain without another run.
                        If TdStopFor(TaskIndexC) Then
                            Exit Sub
                        End If
                        StartTask()
                        Application.DoEvents()
                        Sleep(100)
                        Application.DoEvents()
                    Loop

                ' Any other plan type, with planning on, returns without running the task at all.
                Case Else
                    Exit Sub
            End Select

        End If

        ' Reached only when DoTaskPlan_T is off; the scheduled cases either loop until stopped or
        ' exit above.
        StartTask()

    End Sub

    ''' <summary>
    ''' Performs one run: it checks the backlog, collects new articles unless that is skipped, then
    ''' publishes. Each phase starts a thread pool and waits for it, so StartTask returns only after
    ''' both phases end or the task is stopped.
    ''' </summary>
    Sub StartTask()
        On Error Resume Next

        Dim Urlid_1 As Integer
        Dim DoNext As Boolean = True
        Dim UrlAr_2 As Integer
        Dim Urlid_2 As Integer
        Dim Urlid_3 As Integer

        ' This first connection only counts PubData rows whose pstate is False, which is the
        ' backlog the publish limit is compared with. Data.mdb is created only further down, so on
        ' a task's first run the open can fail, and On Error Resume Next carries on past it.
        Dim cc1 As New ADODB.Connection
        Dim rs1 As New ADODB.Recordset
        ' A client-side cursor makes RecordCount return the real number of matching rows.
        cc1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        cc1.Open("Data Source=" & My.Application.Info.DirectoryPath & "\Data\" & TaskName & "\Data.mdb" & ";provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=" & DBPassword)
        ' Concatenating False puts the word False into the SQL, which Jet reads as its boolean
        ' literal.
        rs1.Open("Select *  from [PubData] where [pstate]=" & False, cc1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Dim CountOfHave As Integer = rs1.RecordCount
        rs1.Close()
        cc1.Close()
        cc1 = Nothing
        rs1 = Nothing

        ' Example: with a limit of 50, a backlog of 50 skips collection while 49 lets it go ahead;
        ' with the limit off, DoNext keeps its initial True.
        If LimitNumOfPulic_T Then
            If CountOfHave >= MaxNumOfPublic_T Then
                DoNext = False
            Else
                DoNext = True
            End If
        End If

        ' With DoCollect_T off, collection is always skipped whatever the backlog, and publishing
        ' below can still run.
        If DoCollect_T = False Then
            DoNext = False
        End If

        If DoNext Then
            '*****************************************************************
            ''采集module

            Dim SpiderURL_T As String
            Dim AllUrlStart_T As Integer
            Dim AllUrlEnd_T As Integer
            Dim AllUrlNum_T As Integer
            Dim ListCharSetIndex_T As Integer
            Dim DisSeedUrl_T As Boolean
            Dim Webcode_T As Integer
            Dim HrefStart_T As String
            Dim HrefEnd_T As String
            Dim HttpHeader_T As String
            Dim ListCookie_T As String
            Dim DefaultImageStart_T As String
            Dim DefaultImageEnd_T As String
            Dim ListCodeIndex_T As Integer
            Dim ListReferer_T As String
            Dim HttpCookie_T As String
            Dim DealExist_T As Boolean
            Dim ContentTagsAr_T() As String
            Dim PagingStart_T As String
            Dim PagingEnd_T As String
            Dim LinkStart_T As String
            Dim LinkEnd_T As String
            Dim AllContent_T As String
            Dim PagingConnect_T As String


            ' ReadSpiderRulesSet fills all these locals ByRef from the rule set named
            ' SpiderName_T.
            ReadSet.ReadSpiderRulesSet(SpiderName_T, SpiderURL_T, AllUrlStart_T, AllUrlEnd_T, AllUrlNum_T, ListCharSetIndex_T, DisSeedUrl_T, Webcode_T, HrefStart_T, HrefEnd_T, HttpHeader_T, ListCookie_T, DefaultImageStart_T, DefaultImageEnd_T, ListCodeIndex_T, ListReferer_T, HttpCookie_T, DealExist_T, ContentTagsAr_T, PagingStart_T, PagingEnd_T, LinkStart_T, LinkEnd_T, AllContent_T, PagingConnect_T)
            ' allurl, seedkeyword_c and relatekeyword_c each grow by one entry per accepted URL.
            ' The same 1-based index therefore gives a URL together with the seed and related
            ' keyword it was found with, and the collectors receive all three.
            Dim allurl As New Microsoft.VisualBasic.Collection
            ' SeedUrlAr1 serves only as a duplicate filter: a URL is added only when
            ' FindStringExact returns -1 for it.
            Dim SeedUrlAr1 As New ListBox
            Dim seedkeyword_c As New Microsoft.VisualBasic.Collection
            Dim relatekeyword_c As New Microsoft.VisualBasic.Collection

            Dim SiteCharSet As String
            SiteCharSet = GetSiteCharset(ListCharSetIndex_T)

            ' Because "|" and spaces are removed first, a keyword setting made only of those
            ' characters counts as empty, and the page-number mode runs.
            If SeedKeyWord_T.Replace("|", "").Replace(" ", "") = "" Then
                If DisSeedUrl_T = False Then
                    ' Page numbers are Urlid_1 * AllUrlNum_T; with start 1, end 3 and step 20,
                    ' [!page] becomes 20, 40 and 60.
                    For Urlid_1 = AllUrlStart_T To AllUrlEnd_T
                        If TdStopFor(TaskIndexC) Then
                            Exit For
                        End If

                        Dim url_1 As String
                        url_1 = SpiderURL_T.Replace("[!page]", Urlid_1 * AllUrlNum_T)

                        ListBox2Show(Now & " 任务(" & TaskName & ")已采集列表页:" & url_1, ObjList)

                        Dim BaseUrl_Hrefs_1() As String
                        ' GetListUrl fetches the list page and returns the links found with the
                        ' rule's settings; a Nothing result simply adds nothing for that page.
                        BaseUrl_Hrefs_1 = GetListUrl(url_1, ListCharSetIndex_T, DisSeedUrl_T, Webcode_T, HrefStart_T, HrefEnd_T, HttpHeader_T, ListCookie_T, DefaultImageStart_T, DefaultImageEnd_T, ListCodeIndex_T, ListReferer_T, HttpCookie_T, DealExist_T)
                        If BaseUrl_Hrefs_1 IsNot Nothing Then
                            For UrlAr_2 = 0 To UBound(BaseUrl_Hrefs_1)
                                If TdStopFor(TaskIndexC) Then
                                    Exit For
                                End If

                                ' Links found in this mode get empty seed and related keywords so
                                ' the three collections stay aligned.
                                If CheckTrueUrl(BaseUrl_Hrefs_1(UrlAr_2)) And SeedUrlAr1.FindStringExact(BaseUrl_Hrefs_1(UrlAr_2)) = -1 Then
                                    allurl.Add(BaseUrl_Hrefs_1(UrlAr_2))
                                    SeedUrlAr1.Items.Add(BaseUrl_Hrefs_1(UrlAr_2))
                                    seedkeyword_c.Add("")
                                    relatekeyword_c.Add("")
                                    ListBox2Show(Now & " 任务(" & TaskName & ")已采集到网址" & allurl.Count & ":", ObjList)
                                End If

                            Next
                        End If

                    Next

                Else
                    ListBox2Show(Now & " 任务(SeedKey)【" & TaskName & "】已经读取种子关键词，准备关联采集目标关键词\标签关键词 ", ObjList)

                    ' With DisSeedUrl_T set, the generated page URLs are themselves the article
                    ' URLs, and no list page is fetched.
                    For Urlid_1 = AllUrlStart_T To AllUrlEnd_T
                        If TdStopFor(TaskIndexC) Then
                            Exit For
                        End If
                        If Basic.CheckTrueUrl(SpiderURL_T.Replace("[!page]", Urlid_1 * AllUrlNum_T)) And SeedUrlAr1.FindStringExact(SpiderURL_T.Replace("[!page]", Urlid_1 * AllUrlNum_T)) = -1 Then
                            allurl.Add(SpiderURL_T.Replace("[!page]", Urlid_1 * AllUrlNum_T))
                            SeedUrlAr1.Items.Add(SpiderURL_T.Replace("[!page]", Urlid_1 * AllUrlNum_T))
                            seedkeyword_c.Add("")
                            relatekeyword_c.Add("")

                            ListBox2Show(Now & " 任务(" & TaskName & ")已采集到网址" & allurl.Count & ":", ObjList)

                        End If
                    Next
                End If
            Else
                Dim seedkeyWordAr() As String
                ' Seed keywords are one per line, and each line is expanded separately.
                seedkeyWordAr = Split(SeedKeyWord_T, vbCrLf)

                For Urlid_2 = 0 To UBound(seedkeyWordAr)
                    If TdStopFor(TaskIndexC) Then
                        Exit For
                    End If

                    ListBox2Show(Now & " 任务(SeedKey)(" & TaskName & ")已经读取种子关键词:" & seedkeyWordAr(Urlid_2) & "," & "准备关联采集目标关键词\标签关键词 ", ObjList)

                    Dim KeyAr As String()
                    ' GetLongKeyWord turns one seed into related keywords according to
                    ' KeyWordType_T and KeyWordDepth_T; the count logged next is UBound + 1.
                    KeyAr = GetLongKeyWord(seedkeyWordAr(Urlid_2), KeyWordType_T, KeyWordDepth_T)

                    ListBox2Show(Now & " 任务(SeedKey)(" & TaskName & ")正在基于关键词:" & seedkeyWordAr(Urlid_2) & "  关联采集到目标关键词\标签关键词" & UBound(KeyAr) + 1 & "个", ObjList)

                    For Urlid_3 = 0 To UBound(KeyAr)
                        If TdStopFor(TaskIndexC) Then
                            Exit For
                        End If

                        ' The charset is detected once, on the first related keyword. After that,
                        ' SiteCharSet is no longer "All" and the detected value is reused. The
                        ' probe URL fills the keyword slot with a fixed string, because only the
                        ' page's charset is needed.
                        If SiteCharSet = "All" Then
                            Dim TempUrl As String
                            TempUrl = SpiderURL_T.Replace("[!seedkey]", 1 * AllUrlNum_T).Replace("[!relatekey]", "36254xyzabc8154")
                            SiteCharSet = GetCharSetAuto(TempUrl)
                        End If

                        If DisSeedUrl_T = False Then

                            For Urlid_1 = AllUrlStart_T To AllUrlEnd_T

                                Dim url_1 As String
                                ' In this mode [!seedkey] receives the page offset Urlid_1 *
                                ' AllUrlNum_T and [!relatekey] the related keyword URL-encoded in
                                ' SiteCharSet. Each stored URL keeps the seed line and related
                                ' keyword it came from.
                                url_1 = SpiderURL_T.Replace("[!seedkey]", Urlid_1 * AllUrlNum_T).Replace("[!relatekey]", GetUrlEncode(KeyAr(Urlid_3), SiteCharSet))


                                ListBox2Show(Now & " 任务(" & TaskName & ")已采集列表页:" & url_1, ObjList)

                                Dim BaseUrl_Hrefs_1() As String
                                BaseUrl_Hrefs_1 = GetListUrl(url_1, ListCharSetIndex_T, DisSeedUrl_T, Webcode_T, HrefStart_T, HrefEnd_T, HttpHeader_T, ListCookie_T, DefaultImageStart_T, DefaultImageEnd_T, ListCodeIndex_T, ListReferer_T, HttpCookie_T, DealExist_T)

                                If BaseUrl_Hrefs_1 IsNot Nothing Then

                                    For UrlAr_2 = 0 To UBound(BaseUrl_Hrefs_1)
                                        If CheckTrueUrl(BaseUrl_Hrefs_1(UrlAr_2)) And SeedUrlAr1.FindStringExact(BaseUrl_Hrefs_1(UrlAr_2)) = -1 Then

                                            allurl.Add(BaseUrl_Hrefs_1(UrlAr_2))
                                            SeedUrlAr1.Items.Add(BaseUrl_Hrefs_1(UrlAr_2))

                                            seedkeyword_c.Add(seedkeyWordAr(Urlid_2))
                                            relatekeyword_c.Add(KeyAr(Urlid_3))

                                            ListBox2Show(Now & " 任务(" & TaskName & ")已采集到网址" & allurl.Count & ":", ObjList)

                                        End If
                                    Next
                                End If

                            Next

                        Else
                            ' With DisSeedUrl_T set, each generated search URL is stored directly
                            ' as an article URL, tagged with its seed and related keyword.
                            For Urlid_1 = AllUrlStart_T To AllUrlEnd_T
                                Dim url_1 As String
                                url_1 = SpiderURL_T.Replace("[!seedkey]", Urlid_1 * AllUrlNum_T).Replace("[!relatekey]", GetUrlEncode(KeyAr(Urlid_3), SiteCharSet))

                                ListBox2Show(Now & " 任务(" & TaskName & ")已采集列表页:" & url_1, ObjList)

                                If TdStopFor(TaskIndexC) Then
                                    Exit For
                                End If
                                If Basic.CheckTrueUrl(url_1) And SeedUrlAr1.FindStringExact(url_1) = -1 Then
                                    allurl.Add(url_1)
                                    SeedUrlAr1.Items.Add(url_1)

                                    seedkeyword_c.Add(seedkeyWordAr(Urlid_2))
                                    relatekeyword_c.Add(KeyAr(Urlid_3))

                                    ListBox2Show(Now & " 任务(" & TaskName & ")已采集到网址" & allurl.Count & ":", ObjList)
                                End If

                            Next
                        End If

                    Next

                Next
            End If


            ' The folder and database are prepared after URL gathering, so the collectors'
            ' connection below points at an existing Data.mdb.
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath & "\Data") Then
                IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Data")
            End If

            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath & "\Data\" & TaskName) Then
                IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Data\" & TaskName)
            End If

            ' Dir returns an empty string when the file is missing; the database is then written
            ' out from the ModelData template in the resources.
            If Dir(My.Application.Info.DirectoryPath & "\Data\" & TaskName & "\Data.mdb", vbNormal) = "" Then

                Dim ModelDataByte() As Byte
                ModelDataByte = My.Resources.Resource1.ModelData

                Dim fsr_db1 As New FileStream(My.Application.Info.DirectoryPath & "\Data\" & TaskName & "\Data.mdb", FileMode.Create)
                fsr_db1.Write(ModelDataByte, 0, ModelDataByte.Length)
                fsr_db1.Close()

            End If

            Dim cc As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            cc.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            cc.Open("Data Source=" & My.Application.Info.DirectoryPath & "\Data\" & TaskName & "\Data.mdb" & ";provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=" & DBPassword)

            ' CheckTableName and CheckFieldsName run on this connection before the recordset
            ' opens, so the table and one column per content tag are in place when the collectors
            ' write.
            CheckTableName(cc)

            If ContentTagsAr_T IsNot Nothing Then
                For Urlid_1 = 0 To UBound(ContentTagsAr_T)
                    ' The first "[|]" column of each content tag is its name, used as the field name.
                    CheckFieldsName(cc, Split(ContentTagsAr_T(Urlid_1), "[|]")(0))
                Next
            End If
            ' TablePre & "Data" is PubData, which the backlog count and the publish phase read. The
            ' recordset is opened static (3) with optimistic locking (3).
            rs.Open("Select *  from " & TablePre & "Data", cc, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)


            ' Every thread below shares one MultiCollectTask object, so all of them use the same
            ' AllUrl list, CollStartedPos counter, connection and recordset.
            Dim AR(TdOfSpider_T - 1) As Thread
            Dim coll As MultiCollectTask
            coll = New MultiCollectTask
            coll.TaskIndexC = TaskIndexC
            coll.AllUrl = allurl
            coll.CollStartedPos = 0
            coll.ADb = cc
            coll.ARs = rs
            coll.ContentTagsArC = ContentTagsAr_T
            coll.PagingStartC = PagingStart_T
            coll.PagingEndC = PagingEnd_T
            coll.LinkStartC = LinkStart_T
            coll.LinkEndC = LinkEnd_T
            coll.PagingConnectC = PagingConnect_T

            coll.HttpCookieC = HttpCookie_T
            coll.ListCharSetIndexC = ListCharSetIndex_T
            coll.DealExistC = DealExist_T
            coll.DisSeedUrlC = CBool(AllContent_T)

            coll.CollectSpaceTimeC = SpiderTime_T
            coll.ObjList = ObjList
            coll.TaskNameInside = TaskName
            coll.SeedKeyWordC = seedkeyword_c
            coll.RelateKeyWordC = relatekeyword_c
            coll.LimitMinOfArC = LimitMinOfAr_T
            coll.MinNumOfArC = MinNumOfAr_T
            coll.RndArticleC = RndArticle_T
            coll.NumOfSeedArticleC = NumOfSeedArticle_T
            coll.NumOfNewArticleC = NumOfNewArticle_T
            For Urlid_1 = 0 To UBound(AR)
                Randomize()
                ' Randomize reseeds from the timer, and Int(Rnd() * 700) gives 0 to 699 ms, which
                ' staggers the thread starts.
                Dim StartedSpace As Integer = Int(Rnd() * 700)
                Thread.Sleep(StartedSpace)
                AR(Urlid_1) = New Threading.Thread(AddressOf coll.CollectTdMain)
                AR(Urlid_1).Start()
            Next


            ' All threads are started before any is joined, so they run in parallel while Join
            ' blocks this thread until each collector ends.
            For Urlid_1 = 0 To UBound(AR)
                AR(Urlid_1).Join()
            Next

            Dim T_Isalive As Boolean = False

            ' A Join cut short (the task stopped while a collector still runs) leaves a thread
            ' alive: each pass clears T_Isalive and checks again, until no collector is alive; then
            ' it logs completion and leaves the loop.
            Do
                T_Isalive = False
                For Urlid_1 = 0 To UBound(AR)
                    If AR(Urlid_1).IsAlive Then
                        T_Isalive = True
                        Exit For
                    End If
                Next
                If T_Isalive = False Then

                    For Urlid_1 = 0 To UBound(AR)
                        AR(Urlid_1).Abort()
                    Next Urlid_1
                    ListBox2Show(Now & " 任务【" & TaskName & "】采集已完成 ", ObjList)
                    Exit Do
                End If
            Loop
            ' The shared connection and recordset are closed only after the collectors are done
            ' with them.
            rs.Close()
            cc.Close()
            coll = Nothing
            cc = Nothing
            rs = Nothing
            '*****************************************************************
        End If

        ' A stop during collection ends the run here, so publishing is skipped.
        If TdStopFor(TaskIndexC) Then
            ListBox2Show(Now & " 任务【" & TaskName & "】已停止 ", ObjList)
            Exit Sub
        End If

        '*****************************************************************
        If IsRegister = False Then
            ' Without registration the limit is switched on and set to 8, replacing the task's own
            ' values, and the publisher receives these values below.
            ListBox2Show("未注册用户系统仅对前8条数据进行采集\发布", ObjList)
            LimitNumOfPulic_T = True
            MaxNumOfPublic_T = 8
        End If
        ' Publishing needs both the flag and a module name; DataInfoName_T selects the module read
        ' by ReadMoudleSet.
        If DoDataInfo_T = True And DataInfoName_T <> "" Then

            Dim DataInfo_cc1 As New ADODB.Connection
            Dim DataInfo_rs1 As New ADODB.Recordset
            DataInfo_cc1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            DataInfo_cc1.Open("Data Source=" & My.Application.Info.DirectoryPath & "\Data\" & TaskName & "\Data.mdb" & ";provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=" & DBPassword)

            ' PublicRangeIndex_T picks the order of unpublished rows: 1 keeps table order, 2 sorts
            ' by RelateKeyLen descending, 3 shuffles.
            If PublicRangeIndex_T = 1 Then
                DataInfo_rs1.Open("Select *  from [PubData] where [pState]= " & False, DataInfo_cc1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf PublicRangeIndex_T = 2 Then
                DataInfo_rs1.Open("Select *  from [PubData] where [pState]= False  order by PubData.RelateKeyLen desc", DataInfo_cc1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf PublicRangeIndex_T = 3 Then
                Randomize()
                ' iif(pstate,1,1) is always 1 but ties rnd's argument to a column, so Jet computes
                ' a value per row and the sort becomes a shuffle. The seed mixes RndNumOfPulic_T
                ' with a fresh Rnd(), so each run's order differs.
                DataInfo_rs1.Open("Select * from [PubData] where [pState]= False order by rnd(" & RndNumOfPulic_T & "*iif(pstate,1,1)-" & Rnd() & ")", DataInfo_cc1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            End If

            Dim DataInfoId_c As New Microsoft.VisualBasic.Collection
            ' With no unpublished rows the run ends here, before any publisher thread starts and
            ' without the final completion message.
            If DataInfo_rs1.RecordCount = 0 Then
                ListBox2Show(Now & " 任务【" & TaskName & "】没有需要发布的内容退出发布", ObjList)

                Exit Sub
            Else
                DataInfo_rs1.MoveFirst()
                Do While DataInfo_rs1.EOF() = False
                    ' Only the ids are kept and handed to the publishers as IDs; the recordset is
                    ' closed right after.
                    DataInfoId_c.Add(DataInfo_rs1.Fields("id").Value)
                    DataInfo_rs1.MoveNext()
                Loop
            End If
            DataInfo_rs1.Close()

            ' Id_c is 0-based while the Collection is 1-based, hence the +1 in both branches; for
            ' 3 ids, Id_c(0) to Id_c(2) come from items 1 to 3.
            Dim Id_c(DataInfoId_c.Count - 1) As Integer

            If RndPublicOrder_T Then
                ' GetRndNum's entries are used as 0-based positions, so each is shifted by one to
                ' index the Collection.
                Dim RndNumAr() As String = GetRndNum(DataInfoId_c.Count)
                For UrlAr_2 = 0 To UBound(RndNumAr)
                    Id_c(UrlAr_2) = DataInfoId_c.Item(CInt(RndNumAr(UrlAr_2)) + 1)
                Next
            Else
                For UrlAr_2 = 0 To DataInfoId_c.Count - 1
                    Id_c(UrlAr_2) = DataInfoId_c.Item(UrlAr_2 + 1)
                Next
            End If

            Dim PostBack_T As String
            Dim RefererBack_T As String
            Dim PostData_T As String
            Dim PostRndAr_T() As String
            Dim PublishKey_T As String
            Dim CookieFloder_T As String
            Dim TimeFormat_T As String

            ' ReadMoudleSet fills these locals ByRef from the module named DataInfoName_T.
            ReadSet.ReadMoudleSet(DataInfoName_T, PostBack_T, RefererBack_T, PostData_T, PostRndAr_T, CookieFloder_T, PublishKey_T, TimeFormat_T)
            Dim AR_Data(TdOfDataInfo_T - 1) As Thread

            ' As with collection, one MultiPublicTask object serves every publisher thread, which
            ' share IDs, the PublicedPos counter starting at 0, and DataInfo_cc1.
            Dim dataInfo As MultiPublicTask
            dataInfo = New MultiPublicTask
            dataInfo.TaskIndexC = TaskIndexC
            dataInfo.ADb = DataInfo_cc1
            dataInfo.ClassIdC = ClassId_T
            dataInfo.CookieC = Cookie_T
            dataInfo.IDs = Id_c
            dataInfo.LimitNumOfPulicC = LimitNumOfPulic_T
            dataInfo.MaxNumOfPublicC = MaxNumOfPublic_T
            dataInfo.PostBackC = PostBack_T
            dataInfo.PostDataC = PostData_T
            dataInfo.PostRndArC = PostRndAr_T
            dataInfo.PublicedPos = 0
            dataInfo.RefererBackC = RefererBack_T
            dataInfo.SiteCharsetIndexC = SiteCharsetIndex_T
            dataInfo.SiteRootFloderC = SiteRootFloder_T
            dataInfo.TimeFormatC = TimeFormat_T
            dataInfo.UBBC = UBB_T
            dataInfo.PublicTypeC = PublicType_T
            dataInfo.RndTimeEndC = RndTimeEnd_T
            dataInfo.RndTimeStartC = RndTimeStart_T
            dataInfo.DataInfoTimeC = DataInfoTime_T
            dataInfo.ObjList = ObjList
            dataInfo.TaskNameInside = TaskName
            dataInfo.TitleDealTypeC = TitleDealType_T
            dataInfo.NumOfKeyWordC = NumOfKeyWord_T

            dataInfo.PosOfKeyWordC = PosOfKeyWord_T
            dataInfo.AddCustomWords1C = AddCustomWords1_T
            dataInfo.CustomWords1C = CustomWords1_T
            dataInfo.FixWordsC = FixWords_T
            dataInfo.AddCustomWords2C = AddCustomWords2_T
            dataInfo.CustomWords2C = CustomWords2_T
            dataInfo.BrokenSentenceC = BrokenSentence_T

            dataInfo.ReplaceWordsC = ReplaceWords_T
            dataInfo.DelRndSentenceC = DelRndSentence_T
            dataInfo.RndTranslateC = RndTranslate_T
            dataInfo.RndArticleC = RndArticle_T
            dataInfo.NumOfSeedArticleC = NumOfSeedArticle_T
            dataInfo.NumOfNewArticleC = NumOfNewArticle_T
            dataInfo.TitleInContentC = TitleInContent_T
            dataInfo.TitleInContentTypeC = TitleInContentType_T
            dataInfo.TitleInContentDensityC = TitleInContentDensity_T
            dataInfo.TitleInContentNumC = TitleInContentNum_T
            dataInfo.SeedKeyInContentC = SeedKeyInContent_T
            dataInfo.SeedKeyInContentTypeC = SeedKeyInContentType_T
            dataInfo.SeedKeyInContentDensityC = SeedKeyInContentDensity_T
            dataInfo.SeedKeyInContentNumC = SeedKeyInContentNum_T
            dataInfo.ReKeyInContentC = ReKeyInContent_T
            dataInfo.ReKeyInContentTypeC = ReKeyInContentType_T
            dataInfo.ReKeyInContentDensityC = ReKeyInContentDensity_T
            dataInfo.ReKeyInContentNumC = ReKeyInContentNum_T
            dataInfo.InsertTypeC = InsertType_T
            dataInfo.FontChangeC = FontChange_T
            dataInfo.KeyWordBeforeC = KeyWordBefore_T
            dataInfo.KeyWordBackC = KeyWordBack_T
            dataInfo.DealWithEncodeC = DealWithEncode_T
            dataInfo.DealWithEncodeIndexC = DealWithEncodeIndex_T
            dataInfo.OpenSprocketC = OpenSprocket_T
            dataInfo.HrefUpNumC = HrefUpNum_T
            dataInfo.HrefDownNumC = HrefDownNum_T
            dataInfo.HrefBlacklistC = HrefBlacklist_T

            dataInfo.ArcFrontNumC = ArcFrontNum_T
            dataInfo.ArcBackNumC = ArcBackNum_T
            dataInfo.TitleRndPYC = TitleRndPY_T
            dataInfo.ContentRndPYC = ContentRndPY_T

            ' The publishers get the same 0 to 699 ms stagger as the collectors.
            For UrlAr_2 = 0 To UBound(AR_Data)
                Randomize()
                Dim StartedSpace As Integer = Int(Rnd() * 700)
                Thread.Sleep(StartedSpace)
                AR_Data(UrlAr_2) = New Threading.Thread(AddressOf dataInfo.PublicTdMain)
                AR_Data(UrlAr_2).Start()
            Next


            ' Every publisher is joined before the liveness check below, which mirrors the
            ' collector check.
            For UrlAr_2 = 0 To UBound(AR_Data)
                AR_Data(UrlAr_2).Join()
            Next

            Dim T1_Isalive As Boolean = False
            Do
                T1_Isalive = False
                For UrlAr_2 = 0 To UBound(AR_Data)
                    If AR_Data(UrlAr_2).IsAlive Then
                        T1_Isalive = True
                        Exit For
                    End If
                Next
                If T1_Isalive = False Then

                    For UrlAr_2 = 0 To UBound(AR_Data)
                        AR_Data(UrlAr_2).Abort()
                    Next UrlAr_2

                    ListBox2Show(Now & " 任务【" & TaskName & "】发布已完成 ", ObjList)
                    Exit Do
                End If
            Loop

            ' DataInfo_cc1 is closed only after all publishers have ended, since they all use it.
            dataInfo = Nothing
            DataInfo_cc1.Close()
            DataInfo_cc1 = Nothing

            DataInfo_rs1 = Nothing


        End If

        ' Logged after a full run whether or not collection or publishing was enabled; the early
        ' exits above skip it.
        ListBox2Show(Now & " 任务【" & TaskName & "】完成任务", ObjList)

    End Sub

    ''' <summary>
    ''' Maps the positional settings array onto the typed fields, relying on implicit conversion of
    ''' each string. Indexes 0 to 72 must match the order in which the task's settings are stored.
    ''' Under On Error Resume Next, a missing index or an unconvertible value leaves that field
    ''' unchanged, and the rest still load.
    ''' </summary>
    Private Sub ReadTaskDetail(ByVal TaskAR_1() As String)
        On Error Resume Next

        ' Boolean entries are converted from their text, so "True" and "False" load as flags.
        DoCollect_T = TaskAR_1(0)
        DoDataInfo_T = TaskAR_1(1)
        SpiderName_T = TaskAR_1(2)
        SeedKeyWord_T = TaskAR_1(3)

        KeyWordType_T = TaskAR_1(4)
        KeyWordDepth_T = TaskAR_1(5)
        TitleDealType_T = TaskAR_1(6)
        NumOfKeyWord_T = TaskAR_1(7)
        PosOfKeyWord_T = TaskAR_1(8)
        AddCustomWords1_T = TaskAR_1(9)
        CustomWords1_T = TaskAR_1(10)
        FixWords_T = TaskAR_1(11)
        AddCustomWords2_T = TaskAR_1(12)
        CustomWords2_T = TaskAR_1(13)
        BrokenSentence_T = TaskAR_1(14)
        ReplaceWords_T = TaskAR_1(15)
        DelRndSentence_T = TaskAR_1(16)

        RndTranslate_T = TaskAR_1(17)
        RndArticle_T = TaskAR_1(18)
        NumOfSeedArticle_T = TaskAR_1(19)
        NumOfNewArticle_T = TaskAR_1(20)
        TitleInContent_T = TaskAR_1(21)
        TitleInContentType_T = TaskAR_1(22)
        TitleInContentDensity_T = TaskAR_1(23)
        TitleInContentNum_T = TaskAR_1(24)
        SeedKeyInContent_T = TaskAR_1(25)
        SeedKeyInContentType_T = TaskAR_1(26)
        SeedKeyInContentDensity_T = TaskAR_1(27)
        SeedKeyInContentNum_T = TaskAR_1(28)
        ReKeyInContent_T = TaskAR_1(29)
        ReKeyInContentType_T = TaskAR_1(30)
        ReKeyInContentDensity_T = TaskAR_1(31)
        ReKeyInContentNum_T = TaskAR_1(32)

        InsertType_T = TaskAR_1(33)
        FontChange_T = TaskAR_1(34)

        DataInfoName_T = TaskAR_1(35)
        SiteRootFloder_T = TaskAR_1(36)
        ClassId_T = TaskAR_1(37)
        Cookie_T = TaskAR_1(38)

        SiteCharsetIndex_T = TaskAR_1(39)
        UBB_T = TaskAR_1(40)
        PublicType_T = TaskAR_1(41)
        RndTimeStart_T = TaskAR_1(42)
        RndTimeEnd_T = TaskAR_1(43)
        RndPublicOrder_T = TaskAR_1(44)
        PublicRangeIndex_T = TaskAR_1(45)
        RndNumOfPulic_T = TaskAR_1(46)

        LimitNumOfPulic_T = TaskAR_1(47)
        MaxNumOfPublic_T = TaskAR_1(48)

        TdOfSpider_T = TaskAR_1(49)
        SpiderTime_T = TaskAR_1(50)
        LimitMinOfAr_T = TaskAR_1(51)
        MinNumOfAr_T = TaskAR_1(52)

        TdOfDataInfo_T = TaskAR_1(53)
        DataInfoTime_T = TaskAR_1(54)

        KeyWordBefore_T = TaskAR_1(55)
        KeyWordBack_T = TaskAR_1(56)
        DealWithEncode_T = TaskAR_1(57)
        DealWithEncodeIndex_T = TaskAR_1(58)

        ' Positions 59 to 64 hold the schedule, which TdTaskMain reads right after this method
        ' returns.
        DoTaskPlan_T = TaskAR_1(59)
        TaskPlanType_T = TaskAR_1(60)
        TaskPlanFixHour_T = TaskAR_1(61)
        TaskPlanFixMinute_T = TaskAR_1(62)
        TaskPlanRndMinute_T = TaskAR_1(63)
        TaskNotes_T = TaskAR_1(64)

        OpenSprocket_T = TaskAR_1(65)
        HrefUpNum_T = TaskAR_1(66)
        HrefDownNum_T = TaskAR_1(67)
        HrefBlacklist_T = TaskAR_1(68)
        ArcFrontNum_T = TaskAR_1(69)
        ArcBackNum_T = TaskAR_1(70)

        TitleRndPY_T = TaskAR_1(71)
        ContentRndPY_T = TaskAR_1(72)

    End Sub

    ''' <summary>
    ''' Returns StrIn with its line feeds removed; under On Error Resume Next, a Nothing input makes
    ''' Replace fail and Nothing is returned.
    ''' </summary>
    Private Function DealStr(ByVal StrIn As String) As String
        On Error Resume Next

        StrIn = StrIn.Replace(vbLf, "")
        StrIn = StrIn.Replace(vbCrLf, "")
        Return StrIn
    End Function

End Class
