Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Posting modules (DataInfoMain) and publishing (MultiTdTask's publish phase through
''' MultiPublicTask) against a form handler on 127.0.0.1.
''' </summary>
Public Class PublishTests
    Implements IDisposable

    ''' <summary>
    ''' Every module, task and data path the tests build sits under the program's own directory,
    ''' where the code under test looks for them.
    ''' </summary>
    Private Shared ReadOnly AppDir As String = My.Application.Info.DirectoryPath
    Private Const TaskName As String = "发布测试任务"
    Private Const ModuleName As String = "发布测试接口"
    ''' <summary>
    ''' Paths this test instance created; xUnit disposes each test class instance after its test,
    ''' and Dispose then deletes whichever of them still exist.
    ''' </summary>
    Private ReadOnly Made As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As String In Made
            ' Each path is tried both as a file and as a directory, because Made holds module and
            ' task XML files as well as the task's data directory (deleted recursively).
            If File.Exists(p) Then File.Delete(p)
            If Directory.Exists(p) Then Directory.Delete(p, True)
        Next
    End Sub

    ' A form handler that records each posted body and answers "ok".
    Private Class FormHandler
        Implements IDisposable
        ''' <summary>
        ''' Request bodies in arrival order; Serve adds to the list under a SyncLock on it, because
        ''' requests are handled off the test thread.
        ''' </summary>
        Public ReadOnly Posts As New List(Of String)
        ''' <summary>
        ''' HttpListener prefixes must end in "/", and the tasks use this same string as their site
        ''' root.
        ''' </summary>
        Public ReadOnly Url As String = "http://127.0.0.1:" & FreePort() & "/"
        Private ReadOnly L As New HttpListener

        Public Sub New()
            L.Prefixes.Add(Url)
            L.Start()
            ' A background thread, so a GetContext still blocked when a test ends cannot keep the
            ' test process alive.
            Dim t As New Thread(AddressOf Serve)
            t.IsBackground = True
            t.Start()
        End Sub

        ''' <summary>
        ''' Handles one request at a time and answers every request, POST or not, with "ok". The
        ''' loop only ends when GetContext throws, which Dispose's Close of the listener causes; the
        ''' empty Catch swallows that.
        ''' </summary>
        Private Sub Serve()
            Try
                Do
                    Dim c As HttpListenerContext = L.GetContext()
                    If c.Request.HttpMethod = "POST" Then
                        ' The body is kept as sent, still percent-encoded; Fields decodes it later
                        ' in the site's charset.
                        Using r As New StreamReader(c.Request.InputStream)
                            SyncLock Posts
                                Posts.Add(r.ReadToEnd())
                            End SyncLock
                        End Using
                    End If
                    c.Response.ContentType = "text/html; charset=utf-8"
                    Dim b() As Byte = Text.Encoding.UTF8.GetBytes("ok")
                    c.Response.OutputStream.Write(b, 0, b.Length)
                    c.Response.Close()
                Loop
            Catch
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            L.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Binding port 0 on loopback makes the system pick an unused port; it is read and the listener
    ''' stopped, so at that moment nothing listens on the returned port.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim t As New TcpListener(IPAddress.Loopback, 0)
        t.Start()
        FreePort = CType(t.LocalEndpoint, IPEndPoint).Port
        t.Stop()
    End Function

    ' The charset list as MainForm's load fills it; the tasks' site charset is its utf-8 entry.
    Private Shared Function Utf8Index() As Integer
        ' CharSet is filled only when still empty, one entry per non-empty line of the resource;
        ' splitting on both CR and LF with empty entries removed keeps CRLF line ends from adding
        ' blank items.
        If PublicData.CharSet.Count = 0 Then
            For Each Line As String In Text.Encoding.UTF8.GetString(My.Resources.Resource1.LianLun).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                PublicData.CharSet.Add(Line)
            Next
        End If
        ' CharSet is read at positions 1 to Count and the match is returned less one; utf-8 as the
        ' third entry gives 2. With no utf-8 entry the result is 0.
        For i As Integer = 1 To PublicData.CharSet.Count
            If PublicData.CharSet(i) = "utf-8" Then Return i - 1
        Next
        Return 0
    End Function

    ' The posted form's fields, decoded in the site's charset.
    Private Shared Function Fields(ByVal body As String) As Dictionary(Of String, String)
        ' The same charset index MakeTask writes as SiteCharsetIndex, so the bytes decode in the
        ' encoding the publisher used.
        Dim enc As Text.Encoding = Text.Encoding.GetEncoding(Commen.GetSiteCharset(Utf8Index()))
        Dim d As New Dictionary(Of String, String)
        ' Each "&"-separated pair is split on "="; a pair is expected to have a value part, since
        ' kv(1) is read without a check.
        For Each pair As String In body.Split("&"c)
            Dim kv() As String = pair.Split("="c)
            Dim bytes As New List(Of Byte)
            Dim i As Integer = 0
            ' Percent-decoding to raw bytes: "%XX" becomes one byte from its two hex digits, "+" a
            ' space, any other character its own code. For example "a+b%21" gives the bytes of "a
            ' b!".
            Do While i < kv(1).Length
                If kv(1)(i) = "%"c Then
                    bytes.Add(Convert.ToByte(kv(1).Substring(i + 1, 2), 16)) : i += 3
                Else
                    bytes.Add(CByte(AscW(If(kv(1)(i) = "+"c, " "c, kv(1)(i))))) : i += 1
                End If
            Loop
            ' A later pair with the same key overwrites an earlier one.
            d(kv(0)) = enc.GetString(bytes.ToArray())
        Next
        Return d
    End Function

    ' Makes a module through DataInfoMain's own save button.
    Private Sub SaveModule(ByVal name As String, ByVal postData As String, Optional ByVal rndValues As String = "")
        Dim f As New DataInfoMain
        Try
            ' The form is shown and its messages handled before the fields are set, so nothing
            ' done while it loads replaces the test's values.
            f.Show()
            Application.DoEvents()
            ' As ModuleSavedAndReadBack confirms, the boxes hold name, post page, referer page,
            ' post data, random values, notes and time format in that order.
            f.TextBox1.Text = name
            f.TextBox2.Text = "post.asp"
            f.TextBox3.Text = "add.asp"
            f.TextBox4.Text = postData
            f.TextBox5.Text = rndValues
            f.TextBox6.Text = "测试用"
            f.TextBox7.Text = "{Y}年{M}月"
            f.Button2.PerformClick()
        Finally
            f.Dispose()
        End Try
        ' Registered for deletion only after the save returned without an exception.
        Made.Add(Path.Combine(AppDir, "Moudle", name & ".xml"))
    End Sub

    ' Tasks\<name>.xml with the elements ReadTaskSet_AR reads (unset ones empty), and
    ' Data\<name>\Data.mdb from Resource1.ModelData holding the given rows, unpublished.
    Private Sub MakeTask(ByVal settings As Dictionary(Of String, String), ByVal rows As String()())
        ' Written in this order as the children of TaskSet; names the caller did not set become
        ' empty elements.
        Dim names() As String = Split("DoCollect DoDataInfo SpiderName SeedKeyWord KeyWordType KeyWordDepth TitleDealType NumOfKeyWord PosOfKeyWord AddCustomWords1 CustomWords1 FixWords AddCustomWords2 CustomWords2 BrokenSentence ReplaceWords DelRndSentence RndTranslate RndArticle NumOfSeedArticle NumOfNewArticle TitleInContent TitleInContentType TitleInContentDensity TitleInContentNum SeedKeyInContent SeedKeyInContentType SeedKeyInContentDensity SeedKeyInContentNum ReKeyInContent ReKeyInContentType ReKeyInContentDensity ReKeyInContentNum InsertType FontChange DataInfoName SiteRootFloder ClassId Cookie SiteCharsetIndex UBB PublicType RndTimeStart RndTimeEnd RndPublicOrder PublicRangeIndex RndNumOfPulic LimitNumOfPulic MaxNumOfPublic TdOfSpider SpiderTime LimitMinOfAr MinNumOfAr TdOfDataInfo DataInfoTime KeyWordBefore KeyWordBack DealWithEncode DealWithEncodeIndex DoTaskPlan TaskPlanType TaskPlanFixHour TaskPlanFixMinute TaskPlanRndMinute TaskNotes Param65 Param66 Param67 Param68 Param69 Param70 Param71 Param72")
        ' These entries are forced whatever the caller passed (the caller's dictionary is
        ' changed): collecting off, posting through ModuleName with two threads, and the charset
        ' set to its utf-8 entry.
        settings("DoCollect") = "False" : settings("DoDataInfo") = "True" : settings("DataInfoName") = ModuleName
        settings("PublicRangeIndex") = "1" : settings("TdOfDataInfo") = "2" : settings("SiteCharsetIndex") = CStr(Utf8Index())
        Directory.CreateDirectory(Path.Combine(AppDir, "Tasks"))
        Dim x As New Xml.XmlTextWriter(Path.Combine(AppDir, "Tasks", TaskName & ".xml"), Text.Encoding.UTF8)
        x.WriteStartElement("TaskSet")
        For Each n As String In names
            x.WriteElementString(n, If(settings.ContainsKey(n), settings(n), ""))
        Next
        x.WriteEndElement()
        x.Close()
        AddRows(rows)
    End Sub

    ' Data\<name>\Data.mdb from Resource1.ModelData holding the given rows, unpublished.
    Private Sub AddRows(ByVal rows As String()())
        ' The task XML is registered here, not in MakeTask, so a task file saved by TaskForm
        ' (TaskFormLinksAndPinyinReachThePost calls AddRows alone) is deleted as well.
        Made.Add(Path.Combine(AppDir, "Tasks", TaskName & ".xml"))
        Dim dataDir As String = Path.Combine(AppDir, "Data", TaskName)
        Directory.CreateDirectory(dataDir)
        Made.Add(dataDir)
        File.WriteAllBytes(Path.Combine(dataDir, "Data.mdb"), My.Resources.Resource1.ModelData)
        ' Each row array fills these columns by position: title, content, seed keyword, related
        ' keyword, tag words; a row longer than five entries would index past this array.
        Dim cols() As String = {"InfoTitle", OrignalWord, DBTabConte_Keyword, DBTabConte_ReleToKeyword, DBTabConte_TagWord}
        Dim cc As ADODB.Connection = OpenTaskDb()
        For Each c As String In cols
            ' A failing ALTER is ignored, so a column the template already has is left as it is.
            Try
                cc.Execute("ALTER TABLE PubData ADD COLUMN [" & c & "] MEMO")
            Catch
            End Try
        Next
        Dim rs As New ADODB.Recordset
        ' ADO cursor type 3 (static) and lock type 3 (optimistic) on the client cursor OpenTaskDb
        ' sets, which allows AddNew and Update.
        rs.Open("Select * from [PubData]", cc, 3, 3)
        For Each row As String() In rows
            rs.AddNew()
            For i As Integer = 0 To row.Length - 1
                rs.Fields(cols(i)).Value = row(i)
            Next
            ' Every added row starts unpublished so the publish phase takes it.
            rs.Fields(DBTabConte_IsPublic).Value = False
            rs.Update()
        Next
        rs.Close()
        cc.Close()
    End Sub

    Private Shared Function OpenTaskDb() As ADODB.Connection
        OpenTaskDb = New ADODB.Connection
        OpenTaskDb.CursorLocation = 3
        OpenTaskDb.Open("Data Source=" & AppDir & "\Data\" & TaskName & "\Data.mdb;provider=Microsoft.Jet.OLEDB.4.0")
    End Function

    ' The published flag of every row, in table order.
    Private Shared Function Published() As List(Of Boolean)
        Published = New List(Of Boolean)
        Dim cc As ADODB.Connection = OpenTaskDb()
        Dim rs As New ADODB.Recordset
        rs.Open("Select * from [PubData]", cc, 3, 3)
        Do While Not rs.EOF
            Published.Add(CBool(rs.Fields(DBTabConte_IsPublic).Value))
            rs.MoveNext()
        Loop
        rs.Close()
        cc.Close()
    End Function

    ''' <summary>
    ''' Runs the whole task on the test thread. The stop flag is cleared at index 0, the same index
    ''' given as TaskIndexC, and a fresh ListBox takes the task's log lines. Every test reads its
    ''' results right after this call.
    ''' </summary>
    Private Shared Sub RunTask()
        PublicData.TdStopFor(0) = False
        Dim t As New MultiTdTask
        t.TaskName = TaskName
        t.TaskIndexC = 0
        t.ObjList = New ListBox
        t.TdTaskMain()
    End Sub

    <Fact>
    Public Sub ModuleSavedAndReadBack()
        ' The blank line between the two random values does not become an entry: the read-back
        ' list holds just "甲" and "乙".
        SaveModule(ModuleName, "title=[!title]&body=[!content]", "甲" & vbCrLf & vbCrLf & "乙")
        Dim PostBack As String = "", RefererBack As String = "", PostData As String = "", MoudleName As String = "", MoudleInfo As String = "", TimeFormat As String = ""
        Dim PostRndAr() As String = Nothing
        ReadSet.ReadMoudleSet(ModuleName, PostBack, RefererBack, PostData, PostRndAr, MoudleName, MoudleInfo, TimeFormat)
        Assert.Equal("post.asp", PostBack)
        Assert.Equal("add.asp", RefererBack)
        Assert.Equal("title=[!title]&body=[!content]", PostData)
        Assert.Equal(New String() {"甲", "乙"}, PostRndAr)
        Assert.Equal(ModuleName, MoudleName)
        Assert.Equal("测试用", MoudleInfo)
        Assert.Equal("{Y}年{M}月", TimeFormat)
    End Sub

    <Fact>
    Public Sub PostsRowsWithPlaceholdersFilledOnce()
        Using h As New FormHandler
            SaveModule(ModuleName, "t=[!title]&c=[!content]&cid=[!classid]&time=[!time]&s=[!seedkey]&r=[!relatekey]&g=[!tagkey]&a=[!rnd]", "甲" & vbCrLf & "乙")
            Dim rows As New List(Of String())
            For i As Integer = 1 To 3
                ' The related keyword carries the row number, so each post can be matched to its
                ' row whatever order the two posting threads finish in.
                rows.Add(New String() {"标题" & i, "第" & i & "篇的内容。", "种子", "相关" & i, "标签A|标签B"})
            Next
            ' With these title settings the posted title is the title, the related keyword and the
            ' first tag joined by "_": row 2 gives "标题2_相关2_标签A".
            MakeTask(New Dictionary(Of String, String) From {{"SiteRootFloder", h.Url}, {"ClassId", "7"}, {"TitleDealType", "2"}, {"NumOfKeyWord", "2"}, {"PosOfKeyWord", "2"}, {"FixWords", "_"}}, rows.ToArray)
            RunTask()
            Assert.Equal(3, h.Posts.Count)
            Dim got As New List(Of String)
            For Each body As String In h.Posts
                Dim f As Dictionary(Of String, String) = Fields(body)
                Dim n As String = f("r").Replace("相关", "")
                got.Add(n)
                Assert.Equal("标题" & n & "_相关" & n & "_标签A", f("t"))
                Assert.Equal("第" & n & "篇的内容。", f("c"))
                Assert.Equal("7", f("cid"))
                ' The module's time format "{Y}年{M}月" is filled with the current year and month,
                ' the month without a leading zero.
                Assert.Equal(Now.Year & "年" & Now.Month & "月", f("time"))
                Assert.Equal("种子", f("s"))
                Assert.Equal("标签A|标签B", f("g"))
                ' [!rnd] takes one of the module's random values, so either is accepted.
                Assert.Contains(f("a"), {"甲", "乙"})
            Next
            ' Sorted because the posts arrive in no fixed order; the three numbers show each row
            ' was posted exactly once.
            got.Sort()
            Assert.Equal({"1", "2", "3"}, got)
            Assert.Equal({True, True, True}, Published())
            ' A second run finds no unpublished row, so the count stays at 3.
            RunTask()
            Assert.Equal(3, h.Posts.Count)
        End Using
    End Sub

    <Fact>
    Public Sub KeywordsInsertedByDensityAndCount()
        Using h As New FormHandler
            SaveModule(ModuleName, "c=[!content]")
            MakeTask(New Dictionary(Of String, String) From {{"SiteRootFloder", h.Url}, {"KeyWordBefore", "<b>"}, {"KeyWordBack", "</b>"},
                     {"SeedKeyInContent", "True"}, {"SeedKeyInContentType", "1"}, {"SeedKeyInContentDensity", "5"},
                     {"ReKeyInContent", "True"}, {"ReKeyInContentType", "2"}, {"ReKeyInContentNum", "3"}},
                     {New String() {"标题", New String("文"c, 200), "种子", "相关", ""}})
            RunTask()
            ' Single also asserts that exactly one post arrived.
            Dim c As String = Fields(h.Posts.Single)("c")
            ' 5% of 200 characters, then 3 more (unregistered, each shows as <b>{关键词}</b>; one may land
            ' inside an earlier one, but never inside its tags).
            Assert.Equal(13, (c.Length - c.Replace("<b>", "").Length) \ 3)
            ' All 200 characters of the original text are still there.
            Assert.Equal(200, c.Length - c.Replace("文", "").Length)
            ' Each insert "<b>{关键词}</b>" is 12 characters: 13 × 12 + 200 = 356.
            Assert.Equal(13 * "<b>{关键词}</b>".Length + 200, c.Length)
        End Using
    End Sub

    <Fact>
    Public Sub KeywordsAtTagsGoToOneTagEachAndTagsComeBack()
        Using h As New FormHandler
            SaveModule(ModuleName, "c=[!content]")
            ' By tag: a count of 0 changes nothing, a count of 2 fills two of the six tags, though
            ' each tag's text stands three times.
            MakeTask(New Dictionary(Of String, String) From {{"SiteRootFloder", h.Url}, {"InsertType", "2"},
                     {"SeedKeyInContent", "True"}, {"SeedKeyInContentType", "2"}, {"SeedKeyInContentNum", "0"},
                     {"ReKeyInContent", "True"}, {"ReKeyInContentType", "2"}, {"ReKeyInContentNum", "2"}},
                     {New String() {"标题", "<p>甲</p><p>乙</p><p>丙</p>", "种子", "相关", ""}})
            RunTask()
            Dim c As String = Fields(h.Posts.Single)("c")
            ' Removing every inserted marker restores the markup exactly, so no insert splits a
            ' tag or moves text.
            Assert.Equal("<p>甲</p><p>乙</p><p>丙</p>", c.Replace("{关键词}", ""))
            Assert.Equal(2 * "{关键词}".Length, c.Length - c.Replace("{关键词}", "").Length)
        End Using
    End Sub

    <Fact>
    Public Sub ShuffleKeepsEachCopyOfARepeatedSentenceAndTheMarkup()
        Using h As New FormHandler
            SaveModule(ModuleName, "c=[!content]")
            MakeTask(New Dictionary(Of String, String) From {{"SiteRootFloder", h.Url}, {"BrokenSentence", "True"}},
                     {New String() {"标题", "<p style=""color:#2f4f4f"">甲。乙。甲。丙。丁。戊。</p>", "种子", "相关", ""}})
            RunTask()
            Dim c As String = Fields(h.Posts.Single)("c")
            ' The paragraph's opening tag, attribute included, survives the shuffle unchanged.
            Assert.StartsWith("<p style=""color:#2f4f4f"">", c)
            Assert.EndsWith("</p>", c)
            ' The opening tag is 25 characters and "</p>" 4, so Substring(25, Length - 29) leaves
            ' only the sentences.
            Dim Sentences() As String = c.Substring(25, c.Length - 29).Split({"。"}, StringSplitOptions.RemoveEmptyEntries)
            ' Ordinal order goes by code point: 丁, 丙, 乙, 戊, 甲, matching the expected array, in
            ' which the repeated 甲 must still appear twice.
            Array.Sort(Sentences, StringComparer.Ordinal)
            Assert.Equal({"丁", "丙", "乙", "戊", "甲", "甲"}, Sentences)
        End Using
    End Sub

    ' About 30% of the eight-word runs go to the translator and back: of four, one.
    <Fact>
    Public Sub TranslationSendsTheTextAndReadsTheResult()
        Dim Runs As String = "one a b c d e f g。one h i j k l m n。one o p q r s t u。one v w x y z a b。"
        ' The function passed here builds a page whose result_box div holds the request's text
        ' query with every "one" turned into "uno".
        Using New KeywordTests.EngineStandIn(Function(u) "<html><body><Div id=result_box dir=""ltr"">" & KeywordTests.Query(u, "text").Replace("one", "uno") & "</Div></body></html>")
            Dim t As String = TranslateRnd.RndSentenceTran(Runs)
            ' Turning "uno" back gives the input exactly, so nothing but the translated runs
            ' changed.
            Assert.Equal(Runs, t.Replace("uno", "one"))
            ' "uno" is three characters, so a difference of 3 means exactly one run came back
            ' translated.
            Assert.Equal(3, t.Length - t.Replace("uno", "").Length)
        End Using
    End Sub

    <Fact>
    Public Sub UnregisteredPublishesOnlyTheFirstEight()
        Using h As New FormHandler
            SaveModule(ModuleName, "t=[!title]")
            Dim rows As New List(Of String())
            For i As Integer = 1 To 10
                rows.Add(New String() {"标题" & i, "内容。", "", "", ""})
            Next
            ' With the publish limit off, only the unregistered state caps the run: of ten rows,
            ' eight are posted and marked published.
            MakeTask(New Dictionary(Of String, String) From {{"SiteRootFloder", h.Url}, {"LimitNumOfPulic", "False"}}, rows.ToArray)
            RunTask()
            Assert.False(PublicData.IsRegister)
            Assert.Equal(8, h.Posts.Count)
            Assert.Equal(8, Published().FindAll(Function(p) p).Count)
        End Using
    End Sub

    ' A task saved in TaskForm with link wheel links (blacklist "bad") and title/content pinyin on:
    ' the publisher inserts links from LLUrlTable and mixes pinyin in.
    <Fact>
    Public Sub TaskFormLinksAndPinyinReachThePost()
        Using h As New FormHandler
            SaveModule(ModuleName, "t=[!title]&c=[!content]")
            Dim con As New ADODB.Connection
            con.Open("Data Source=" & Path.Combine(AppDir, "database", "ProductsDb.mdb"))
            ' The link table is emptied and given three links, one of them under the blacklisted
            ' word "bad"; RefeshLLUrl then reloads it for the publisher.
            con.Execute("DELETE FROM LLUrlTable")
            For Each w As String In {"<a href=""http://one/"">link</a>", "<a href=""http://two/"">link</a>", "<a href=""http://bad/"">link</a>"}
                con.Execute("INSERT INTO LLUrlTable (Web, Rnd, LastTiming) VALUES ('" & w & "', 0, 0)")
            Next
            con.Close()
            LLRelete.RefeshLLUrl()
            Dim f As New TaskForm
            f.TextBox1.Text = TaskName : f.CheckBox22.Checked = False : f.ComboBox3.Text = ModuleName
            f.TextBox5.Text = h.Url : f.ComboBox5.Text = CStr(Utf8Index())
            ' CheckBox24, NumericUpDown22/23, TextBox12, NumericUpDown24/25 and CheckBox25/26 fill
            ' the task's last eight slots, Param65 to Param72.
            f.CheckBox24.Checked = True : f.NumericUpDown22.Value = 1 : f.NumericUpDown23.Value = 1 : f.TextBox12.Text = "bad"
            f.NumericUpDown24.Value = 1 : f.NumericUpDown25.Value = 1 : f.CheckBox25.Checked = True : f.CheckBox26.Checked = True
            f.Show()
            ' The save writes Tasks\<TaskName>.xml; AddRows then records it in Made and builds the
            ' rows' database.
            f.Button2.PerformClick()
            ' Long and without punctuation, so that the pieces TitleRndPY_Detail and ContentRndPY_Detail
            ' pick at random are nearly all whole Chinese ones; which characters turn into pinyin is random.
            Dim Article As String = String.Concat(Enumerable.Repeat("春天来了花园里的花都开了孩子们在草地上快乐地奔跑", 100))
            Dim Title As String = String.Concat(Enumerable.Repeat("美丽的花园", 6))
            AddRows({New String() {Title, Article, "", "", ""}, New String() {Title, Article, "", "", ""}, New String() {Title, Article, "", "", ""}})
            RunTask()
            Assert.Equal(3, h.Posts.Count)
            Dim Han As New Text.RegularExpressions.Regex("[\u4e00-\u9fa5]")
            Dim Posts As List(Of Dictionary(Of String, String)) = h.Posts.ConvertAll(AddressOf Fields)
            ' Pinyin in titles is random, so it is required of at least one of the three posts,
            ' not of each.
            Assert.Contains(Posts, Function(p) Text.RegularExpressions.Regex.IsMatch(p("t"), "[A-Za-z]"))
            For Each p As Dictionary(Of String, String) In Posts
                ' Each content starts with a link to one or two and ends with "</a>", holds
                ' exactly three such links and never the blacklisted one.
                Assert.Matches("^<a href=""http://(one|two)/"">.*</a>$", p("c"))
                Assert.Equal(3, Text.RegularExpressions.Regex.Matches(p("c"), "<a href=""http://(one|two)/"">[^<]+</a>").Count)
                Assert.DoesNotContain("bad", p("c"))
                ' Fewer Chinese characters than the source article shows that part of the content
                ' was turned into pinyin.
                Assert.True(Han.Matches(p("c")).Count < Han.Matches(Article).Count)
            Next
        End Using
    End Sub

    ' TitleRndPY_Detail changes only what it turns into pinyin: text without Chinese comes back
    ' as it went in, every time.
    <Fact>
    Public Sub TitlePinyinAddsNothingElse()
        ' Repeated 200 times because the conversion is random; text with no Chinese must come back
        ' unchanged every time.
        For i As Integer = 1 To 200
            Assert.Equal("ABCDEFG", HzToPyMain.TitleRndPY_Detail("ABCDEFG"))
        Next
    End Sub

    <Fact>
    Public Sub FailedPostLeavesRowUnpublished()
        SaveModule(ModuleName, "t=[!title]")
        ' Nothing listens on this port, so the post fails.
        MakeTask(New Dictionary(Of String, String) From {{"SiteRootFloder", "http://127.0.0.1:" & FreePort() & "/"}},
                 {New String() {"标题", "内容。", "", "", ""}})
        RunTask()
        ' A post that fails leaves the row's published flag False.
        Assert.Equal({False}, Published())
    End Sub
End Class
