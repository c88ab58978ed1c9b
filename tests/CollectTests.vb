Imports System.Linq
Imports System.Net
Imports System.Reflection

''' <summary>Collection rules and collecting, against a small site served on 127.0.0.1.</summary>
Public Class CollectTests
    Private Shared ReadOnly Root As String = My.Application.Info.DirectoryPath

    ''' <summary>
    ''' Two list pages, three articles (the first one in two pages, the second longer than the
    ''' third), gzip-compressed where the request allows it, a link the must-not text "ad_" rejects and navigation links the must text "art/" rejects. Paths are answered
    ''' whatever their case, as an IIS site does: block-mode links come out upper-cased.
    ''' </summary>
    Private Class Site
        Implements IDisposable
        Public ReadOnly Port As Integer
        Private ReadOnly Listener As New HttpListener
        Private ReadOnly Pages As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
            Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            Probe.Start() : Port = CType(Probe.LocalEndpoint, IPEndPoint).Port : Probe.Stop()
            Dim Text As String = "这是一段用来凑足长度的正文文字，采集器只收录正文超过一百个字符的文章，所以每一页都要写得足够长才行。"
            Pages("/list_1.htm") = "<html><body><a href=""list_2.htm"">下一页</a><ul>" &
                "<li><a href=""art/a1.htm"">一</a></li><li><a href=""art/a2.htm"">二</a></li>" &
                "<li><a href=""art/ad_promo.htm"">推广</a></li></ul></body></html>"
            Pages("/list_2.htm") = "<html><body><ul><li><a href=""/art/a3.htm"">三</a></li>" &
                "<li><a href=""http://127.0.0.1:" & Port & "/art/a2.htm"">二</a></li></ul></body></html>"
            Pages("/art/a1.htm") = Article("文章一", "第一页" & Text & Text, "<a href=""./a1_2.htm"">2</a>")
            Pages("/art/a1_2.htm") = Article("文章一", "第二页" & Text & Text, "")
            Pages("/art/a2.htm") = Article("文章二", "文章二" & Text & Text & Text, "")
            Pages("/art/a3.htm") = "<html><body><h1>文章三</h1><div id=""content"">文章三" & Text & Text & "</div></body></html>"
            Pages("/art/ad_promo.htm") = Article("广告", "广告" & Text & Text, "")
            Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
            Listener.Start()
            Listener.BeginGetContext(AddressOf Answer, Nothing)
        End Sub

        Private Shared Function Article(ByVal Title As String, ByVal Body As String, ByVal Paging As String) As String
            Return "<html><head><meta charset=""utf-8""></head><body><h1>" & Title & "</h1><div id=""content"">" & Body &
                "</div><div class=""pages"">" & Paging & "</div></body></html>"
        End Function

        Private Sub Answer(ByVal Result As IAsyncResult)
            Try
                Dim c As HttpListenerContext = Listener.EndGetContext(Result)
                Listener.BeginGetContext(AddressOf Answer, Nothing)
                Dim Page As String = Nothing
                Pages.TryGetValue(c.Request.Url.AbsolutePath, Page)
                c.Response.StatusCode = If(Page Is Nothing, 404, 200)
                c.Response.ContentType = "text/html; charset=utf-8"
                Dim Body() As Byte = Text.Encoding.UTF8.GetBytes(If(Page, "not found"))
                ' Compressed where the request allows it, as most sites answer.
                If InStr(c.Request.Headers("Accept-Encoding"), "gzip") > 0 Then
                    Dim Packed As New MemoryStream
                    Using z As New Compression.GZipStream(Packed, Compression.CompressionMode.Compress)
                        z.Write(Body, 0, Body.Length)
                    End Using
                    Body = Packed.ToArray()
                    c.Response.AddHeader("Content-Encoding", "gzip")
                End If
                c.Response.OutputStream.Write(Body, 0, Body.Length)
                c.Response.Close()
            Catch
            End Try
        End Sub

        Public Function Url(ByVal Path As String) As String
            Return "http://127.0.0.1:" & Port & Path
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Listener.Close()
        End Sub
    End Class

    ''' <summary>Runs body while message boxes are answered (their texts are gathered) and onTick runs.</summary>
    Private Shared Function Answering(ByVal body As Action, Optional ByVal onTick As Action = Nothing) As List(Of String)
        Dim Texts As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        Dim Deadline As Date = Now.AddSeconds(30)
        AddHandler t.Tick, Sub()
                               Try
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType.Name.Contains("MessageBox") Then
                                           Texts.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.Close()
                                       ElseIf f.Modal And Now > Deadline Then
                                           f.DialogResult = DialogResult.Cancel
                                       End If
                                   Next
                                   If onTick IsNot Nothing Then onTick()
                               Catch ex As Exception
                                   Texts.Add(ex.Message)
                               End Try
                           End Sub
        t.Start()
        Try
            body()
        Finally
            t.Stop() : t.Dispose()
        End Try
        Return Texts
    End Function

    Private Shared Sub LoadCharSets()
        If PublicData.CharSet.Count = 0 Then
            For Each Line As String In Text.Encoding.UTF8.GetString(My.Resources.Resource1.LianLun).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                PublicData.CharSet.Add(Line)
            Next
        End If
    End Sub

    ''' <summary>Fills the rule editor: block mode, must "art/", must not "ad_" (typed in lower case), tags Title and Content, paging.</summary>
    Private Shared Sub FillRule(ByVal f As SpiderRules, ByVal Name As String, ByVal s As Site)
        f.TextBox1.Text = Name
        f.TextBox2.Text = s.Url("/list_[!page].htm")
        f.TextBox3.Text = "1" : f.TextBox4.Text = "2" : f.TextBox5.Text = "1"
        f.ComboBox1.SelectedIndex = 2
        f.RadioButton2.Checked = True
        f.TextBox8.Text = "art/" : f.TextBox9.Text = "ad_"
        f.TextBox14.Text = "<div class=""pages"">" : f.TextBox15.Text = "</div>"
        f.TextBox16.Text = "href=""" : f.TextBox18.Text = """" : f.TextBox17.Text = "<br>"
        For Each Tag As String() In {New String() {"Title", "<h1>", "</h1>"}, New String() {"Content", "<div id=""content"">", "</div>"}}
            Dim t As New AddTags
            t.Show()
            t.TextBox1.Text = Tag(0) : t.TextBox2.Text = Tag(1) : t.TextBox3.Text = Tag(2)
            t.Button1.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub RuleIsSavedReadBackAndEditedAgain()
        Dim Name As String = "规则" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Using s As New Site
            Dim f As SpiderRules = My.Forms.SpiderRules
            f.Show()
            FillRule(f, Name, s)
            Assert.Equal(2, f.ListView2.Items.Count)
            ' An empty name is refused and nothing is written.
            f.TextBox1.Text = ""
            Assert.Contains("软件名称不能为空！", Answering(Sub() f.Button6.PerformClick()))
            Assert.False(File.Exists(Path.Combine(Root, "SpiderRules", Name & ".xml")))
            f.TextBox1.Text = Name
            Assert.Contains("已经保存到根目录！", Answering(Sub() f.Button6.PerformClick()))
            ' Closed as a user closes it, so editing below opens the editor anew, as a dialog.
            f.Close()
        End Using

        Dim ListUrl As String = "", Must As String = "", MustNot As String = "", a As String = "", b As String = "", c As String = "", d As String = ""
        Dim Post As String = "", Cookie As String = "", PS As String = "", PE As String = "", LS As String = "", LE As String = "", Dis As String = "", Conn As String = ""
        Dim StartPN, EndPN, Space, CharIdx, HrefType, HttpType As Integer, Direct, Exist As Boolean
        Dim Tags() As String = Nothing
        ReadSet.ReadSpiderRulesSet(Name, ListUrl, StartPN, EndPN, Space, CharIdx, Direct, HrefType, Must, MustNot, a, b, c, d, HttpType, Post, Cookie, Exist, Tags, PS, PE, LS, LE, Dis, Conn)
        Assert.EndsWith("/list_[!page].htm", ListUrl)
        Assert.Equal({1, 2, 1, 2, 1, 1}, {StartPN, EndPN, Space, CharIdx, HrefType, HttpType})
        Assert.Equal({"art/", "ad_", "<br>", "False"}, {Must, MustNot, Conn, Dis})
        Assert.Equal(2, Tags.Length)
        Assert.Equal({"Content", "<div id=""content"">", "</div>", "False"}, Split(Tags(1), "[|]").Take(4).ToArray())
        Assert.Equal("@,@", Split(Tags(1), "[|]")(10))

        ' Editing (TaskForm's rule list) shows the rule again in the editor. A main window left by
        ' an earlier test checks for updates every 2 s and pumps messages meanwhile; closed from
        ' the timer below inside that pumping, the editor, which disposes itself as it closes, left
        ' its own modal loop waiting for good. That window is let go first.
        My.Forms.MainForm = Nothing
        Dim Tf As TaskForm = My.Forms.TaskForm
        Tf.ComboBox1.Items.Add(Name)
        Dim Seen As String = ""
        Answering(Sub() ReadSet.EditSpiderRules_ReadSet(Tf.ComboBox1.Items.Count - 1),
                  Sub()
                      Dim e As SpiderRules = Application.OpenForms.OfType(Of SpiderRules).FirstOrDefault()
                      If e IsNot Nothing AndAlso e.Visible Then
                          If Seen = "" And e.ListView2.Items.Count > 0 Then Seen = e.TextBox1.Text & "|" & e.ComboBox1.Text & "|" & e.RadioButton2.Checked & "|" & e.ListView2.Items.Count & "|" & e.ListView2.Items(0).SubItems(2).Text
                          e.DialogResult = DialogResult.Cancel
                      End If
                  End Sub)
        Assert.Equal(Name & "|utf-8|True|2|</h1>", Seen)
        File.Delete(Path.Combine(Root, "SpiderRules", Name & ".xml"))
    End Sub

    <Fact>
    Public Sub TestButtonsListLinksAndShowContent()
        LoadCharSets()
        Using s As New Site
            Dim f As SpiderRules = My.Forms.SpiderRules
            f.Show()
            FillRule(f, "测试按钮", s)
            f.TabControl1.SelectedIndex = 1
            Assert.Contains("采集完毕！", Answering(Sub() f.Button3.PerformClick()))
            Dim Links As String() = f.ComboBox2.Items.Cast(Of String).ToArray()
            Assert.Equal({s.Url("/ART/A1.HTM"), s.Url("/ART/A2.HTM")}, Links)
            f.ComboBox2.SelectedIndex = 0
            f.Button11.PerformClick()
            Dim Browser As IE = My.Forms.IE
            Assert.Contains("Title文章一<br>文章一<br>", Browser.TextBox2.Text)
            Assert.Matches("Content第一页.*<br>第二页.*<br>", Browser.TextBox2.Text)
            Browser.Close()
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ContentBetweenMarkersJoinsItsPages()
        LoadCharSets()
        Using s As New Site
            Dim Tags() As String = {"Title[|]<h1>[|]</h1>[|]False[|][|][|]False[|][|][|]False[|]@,@",
                                    "Content[|]<div id=""content"">[|]</div>[|]False[|][|][|]False[|]一页@@@二页[|][|]False[|]@,@"}
            Dim Names() As String = Nothing, Data() As String = Nothing
            CollectContent.CollSaveData_Ar(s.Url("/art/a1.htm"), Tags, "<div class=""pages"">", "</div>", "href=""", """", "<br>", "", 2, Nothing, False, Names, Data)
            Assert.Equal({"Title", "Content"}, Names)
            Assert.Equal("文章一<br>文章一<br>", Data(0))
            Assert.Matches("^第这是.*<br>第这是.*<br>$", Data(1))
            ' An article with no paging link is one page.
            CollectContent.CollSaveData_Ar(s.Url("/art/a3.htm"), Tags, "<div class=""pages"">", "</div>", "href=""", """", "<br>", "", 2, Nothing, False, Names, Data)
            Assert.Equal("文章三<br>", Data(0))
        End Using
    End Sub

    <Fact>
    Public Sub MarkerPieceMissingAfterLaterMatchEndsTheSearch()
        ' After the second "[" no "(" follows, while a "{" stands before both (the search used to
        ' go back to that "{" and never end).
        Assert.Equal({"http://127.0.0.1/a1.htm"}, CollectHref.GetHrefByRules("[+(+{", "}", "{x}[({http://127.0.0.1/a1.htm}[", "http://127.0.0.1/", True))
    End Sub

    ' 必须包含 and 不得包含 hold entries separated by "@#@", each tested on its own; a first match
    ' (not loop mode) that fails them gives nothing.
    <Fact>
    Public Sub MustAndMustNotContainTestEachEntry()
        Dim Page As String = "<p>甲乙</p><p>甲丙</p><p>丁</p>", u As String = "http://127.0.0.1/"
        Assert.Equal("甲乙", CollectContent.GetTagsContent("<p>", "</p>", Page, u, True, False, "甲@#@乙", "丙@#@丁", False, "@,@"))
        Assert.Equal("", CollectContent.GetTagsContent("<p>", "</p>", Page, u, True, False, "丙", "", False, "@,@"))
        Assert.Equal("", CollectContent.GetTagsContent("<p>", "</p>", Page, u, True, False, "", "乙", False, "@,@"))
        Assert.Equal("[甲丙]", CollectContent.GetTagsContent("<p>", "</p>", Page, u, True, True, "甲@#@丙", "乙@#@丁", False, "[@,@]"))
    End Sub

    ' Deleting in loop mode (an end marker of two pieces) cuts out each matched block and only
    ' them, though each cut shortens the page.
    <Fact>
    Public Sub LoopModeDeletesEachMatchedBlock()
        Dim Page As String = "<p>甲</p>一<p>乙乙</p>二<p>丙</p>三"
        Assert.Equal("甲</乙乙</丙</", CollectContent.GetTagsContent("<p>", "</@@@p>", Page, "http://127.0.0.1/", True, True, "", "", True, "@,@"))
        Assert.Equal("一二三", Page)
    End Sub

    ''' <summary>
    ''' Saves a rule on s (去重 as DealExist, every page's charset detected) and, through TaskForm, a
    ''' collect-only task on it (文章最少字数 when MinLength > 0, 采集间隔 Interval seconds).
    ''' </summary>
    Private Shared Sub SaveRuleAndTask(ByVal Task As String, ByVal s As Site, ByVal DealExist As Boolean, Optional ByVal MinLength As Integer = 0, Optional ByVal Interval As Integer = 0)
        Dim f As SpiderRules = My.Forms.SpiderRules
        f.Show()
        FillRule(f, Task & "规则", s)
        f.ComboBox1.SelectedIndex = 0 ' 自动识别
        f.CheckBox5.Checked = DealExist
        Answering(Sub() f.Button6.PerformClick())
        Dim t As New TaskForm
        t.TextBox1.Text = Task : t.ComboBox1.Text = Task & "规则" : t.CheckBox17.Checked = False : t.NumericUpDown15.Value = Interval
        If MinLength > 0 Then t.CheckBox19.Checked = True : t.NumericUpDown14.Value = MinLength
        t.Show()
        t.Button2.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs a task made by SaveRuleAndTask Runs times and returns the stored rows, sorted, as
    ''' "address|title|first three characters of the content".
    ''' </summary>
    Private Shared Function Collect(ByVal DealExist As Boolean, ByVal Runs As Integer, Optional ByVal MinLength As Integer = 0) As List(Of String)
        LoadCharSets()
        Dim Task As String = "采集任务" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Using s As New Site
            SaveRuleAndTask(Task, s, DealExist, MinLength)
            For Run As Integer = 1 To Runs
                PublicData.TdStopFor = New Boolean(0) {}
                Dim t As New MultiTdTask With {.TaskName = Task, .TaskIndexC = 0, .ObjList = New ListBox}
                t.TdTaskMain()
            Next
        End Using

        Dim cn As New ADODB.Connection
        cn.Open("Data Source=" & Path.Combine(Root, "Data", Task, "Data.mdb"))
        Dim rs As New ADODB.Recordset
        rs.Open("Select * from [PubData] where [pState]= False order by PubData.RelateKeyLen desc", cn, 3, 3)
        Collect = New List(Of String)
        Do While Not rs.EOF
            Collect.Add(rs.Fields(DBTabConte_Url).Value & "|" & rs.Fields("Title").Value & "|" & Left(rs.Fields("Content").Value, 3))
            rs.MoveNext()
        Loop
        cn.Close()
        File.Delete(Path.Combine(Root, "SpiderRules", Task & "规则.xml"))
        File.Delete(Path.Combine(Root, "Tasks", Task & ".xml"))
        Directory.Delete(Path.Combine(Root, "Data", Task), True)
        Collect.Sort()
    End Function

    <Fact>
    Public Sub TaskCollectsArticlesIntoItsDatabase()
        Dim Rows As List(Of String) = Collect(False, 1)
        Assert.Equal(3, Rows.Count)
        Assert.Matches("/ART/A1\.HTM\|文章一<br>文章一<br>\|第一页", Rows(0))
        Assert.Matches("/ART/A2\.HTM\|文章二<br>\|文章二", Rows(1))
        Assert.Matches("/ART/A3\.HTM\|文章三<br>\|文章三", Rows(2))
    End Sub

    ' With 去重 the collector records each stored page in Historyinfo, so a second run stores none again.
    <Fact>
    Public Sub SecondRunWithDealExistStoresNothingNew()
        Dim Rows As List(Of String) = Collect(True, 2)
        Assert.Equal(3, Rows.Count)
        Assert.Equal(3, Rows.Distinct().Count())
    End Sub

    ' 文章最少字数 150: the two-page article (214 characters) and the second (157) are stored, the third (107) is not.
    <Fact>
    Public Sub MinimumLengthSkipsShortArticle()
        Dim Rows As List(Of String) = Collect(False, 1, 150)
        Assert.Equal(2, Rows.Count)
        Assert.Matches("/ART/A1\.HTM", Rows(0))
        Assert.Matches("/ART/A2\.HTM", Rows(1))
    End Sub

    ' 停止全部任务 while the collector waits between articles (采集间隔 2 s): the task ends, shows
    ' 已停止, and 启动全部任务 starts it again.
    <Fact>
    Public Sub StopDuringCollectionEndsAndStartsAgain()
        LoadCharSets()
        Dim Task As String = "停止任务"
        If Directory.Exists(Path.Combine(Root, "Tasks")) Then Directory.Delete(Path.Combine(Root, "Tasks"), True)
        Dim m As MainForm = My.Forms.MainForm
        Using s As New Site
            SaveRuleAndTask(Task, s, False, Interval:=2)
            m.ListBox1.Items.Clear()
            m.启动全部任务ToolStripMenuItem.PerformClick()
            Dim First As Threading.Thread = PublicData.TdTask(0)
            Dim Until As Date = Now.AddSeconds(20)
            Do Until Now > Until OrElse m.ListBox1.Items.Cast(Of String).Any(Function(l) l.Contains("开始处理"))
                Application.DoEvents() : Threading.Thread.Sleep(50)
            Loop
            m.停止全部任务ToolStripMenuItem.PerformClick()
            Assert.True(First.Join(15000))
            m.ShowTaskStates()
            Assert.Equal("已停止", m.ListView1.Items(0).Text)
            m.启动全部任务ToolStripMenuItem.PerformClick()
            Assert.NotSame(First, PublicData.TdTask(0))
            Assert.Equal("运行中", m.ListView1.Items(0).Text)
            m.停止全部任务ToolStripMenuItem.PerformClick()
            Assert.True(PublicData.TdTask(0).Join(15000))
        End Using
        File.Delete(Path.Combine(Root, "SpiderRules", Task & "规则.xml"))
        Directory.Delete(Path.Combine(Root, "Tasks"), True)
        Directory.Delete(Path.Combine(Root, "Data", Task), True)
    End Sub
End Class
