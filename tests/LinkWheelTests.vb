Imports System.Linq
Imports System.Net
Imports System.Threading

Public Class LinkWheelTests
    Private Shared ReadOnly AppDir As String = My.Application.Info.DirectoryPath

    ' Saves rows through LianLunSet's own save button, reads them back through ReadSet, and
    ' shows them again in a newly opened LianLunSet.
    <Fact>
    Public Sub SettingsSaveAndReadBack()
        Dim f As New LianLunSet
        Try
            f.Show()
            f.ListView1.Items.Clear()
            f.ListView1.Items.Add(New ListViewItem(New String() {"http://127.0.0.1:1/a.txt#a", "href=""|""", "<title>|</title>", "{自身地址}", "30", "ad-bad"}))
            f.ListView1.Items.Add(New ListViewItem(New String() {"http://127.0.0.1:1/b.txt#b", "<li>|</li>", "<h1>|</h1>", "<a href=""{自身地址}"">{标题内容}</a>", "7", ""}))
            f.Button6.PerformClick()
            ReadLianLunSet()
            Assert.Equal(2, PublicData.LLUrl.Count)
            Assert.Equal("http://127.0.0.1:1/b.txt#b", PublicData.LLUrl(2))
            Assert.Equal("href=""〖关键〗""", PublicData.LLHerfRules(1))
            Assert.Equal("<h1>〖关键〗</h1>", PublicData.LLTitleRules(2))
            Assert.Equal("<a href=""{自身地址}"">{标题内容}</a>", PublicData.LLUrlFormat(2))
            Assert.Equal("7", PublicData.LLDays(2))
            Assert.Equal("ad-bad", PublicData.LLBlackList(1))
            f.Close()
            f = New LianLunSet
            f.Show()
            Assert.Equal(2, f.ListView1.Items.Count)
            Assert.Equal("<li>|</li>", f.ListView1.Items(1).SubItems(1).Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' The engine fetches three listing pages, the first without links, keeps the links its rule
    ' finds minus the blacklist, and its workers add each page's title to 关键词列表 in its own
    ' site's format and days; LLStop ends it. Started again, it adds none of them twice.
    <Fact>
    Public Sub EngineAddsLinksMinusBlacklist()
        Dim port As Integer = 18000 + New Random().Next(1000)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim server As New Thread(Sub() Serve(listener))
        server.IsBackground = True
        server.Start()
        Dim fmt As String = "<a href=""{自身地址}"">{标题内容}</a>"
        File.WriteAllText(Path.Combine(AppDir, "System", "LianLun.xml"), "<LianLun><LLSetStr>" & Global.System.Security.SecurityElement.Escape(
            "http://127.0.0.1:" & port & "/empty.txt#e[|]href=""〖关键〗""[|]<title>〖关键〗</title>[|]FEW {自身地址}[|]5[|] [||]" &
            "http://127.0.0.1:" & port & "/list1.txt#a[|]href=""〖关键〗""[|]<title>〖关键〗</title>[|]" & fmt & "[|]30[|]ad-[||]" &
            "http://127.0.0.1:" & port & "/list2.txt#b[|]href=""〖关键〗""[|]<title>〖关键〗</title>[|]" & fmt & "[|]30[|] ") & "</LLSetStr></LianLun>")
        Dim con As New ADODB.Connection
        con.Open("Data Source=" & Path.Combine(AppDir, "database", DataBaseName))
        con.Execute("DELETE FROM 关键词列表")
        For round As Integer = 1 To 2
            Dim log As New ListBox
            Dim engine As New LianLunEngine With {.ObjList = log}
            PublicData.LLStop = False
            Dim td As New Thread(AddressOf engine.TdLLMain)
            td.Start()
            Dim deadline As Date = Now.AddSeconds(60)
            While Not (log.Items.Count > 0 AndAlso CStr(log.Items(log.Items.Count - 1)).Contains("本次入库完毕")) And Now < deadline
                Thread.Sleep(300)
            End While
            PublicData.LLStop = True
            td.Join(10000)
            Assert.False(td.IsAlive)
        Next
        ' 测试链接 in AddLianLun drops the same links as the engine.
        Dim a As New AddLianLun
        a.Show()
        a.TextBox1.Text = "http://127.0.0.1:" & port & "/list1.txt#a" : a.TextBox2.Text = "href=""" : a.TextBox3.Text = """" : a.TextBox7.Text = "ad-"
        Assert.Equal(1, MainWindowTests.ClickClosingBoxes(a.Button2))
        Assert.Equal(New String() {"http://127.0.0.1:" & port & "/p1/", "http://127.0.0.1:" & port & "/p2/"}, a.ListBox1.Items.Cast(Of String)().ToArray())
        a.Close()
        Dim rows As New List(Of String)
        Dim rs As New ADODB.Recordset
        rs.Open("select * from 关键词列表", con)
        While Not rs.EOF
            rows.Add(rs.Fields("来路关键词").Value & "|" & rs.Fields("删除天数").Value)
            rs.MoveNext()
        End While
        con.Close()
        rows.Sort()
        Assert.Equal(New String() {
            "<a href=""http://127.0.0.1:" & port & "/p1/"">Page p1</a>|30",
            "<a href=""http://127.0.0.1:" & port & "/p2/"">Page p2</a>|30",
            "<a href=""http://127.0.0.1:" & port & "/q1/"">Page q1</a>|30"}, rows.ToArray())
        ' Without its database the engine says so and ends by itself.
        Dim db As String = Path.Combine(AppDir, "database", DataBaseName)
        File.Move(db, db & ".away")
        Try
            Dim log As New ListBox
            Dim engine As New LianLunEngine With {.ObjList = log}
            PublicData.LLStop = False
            Dim td As New Thread(AddressOf engine.TdLLMain)
            td.Start()
            Assert.True(td.Join(30000))
            Assert.Contains("失败", CStr(log.Items(log.Items.Count - 1)))
        Finally
            PublicData.LLStop = True
            File.Move(db & ".away", db)
            listener.Stop()
        End Try
    End Sub

    ' LianLunSet opens AddUrlM to add two clients and to edit one; its client list then shows
    ' both, the edited one under its ID, and a site added but not saved is still listed.
    <Fact>
    Public Sub ClientsAddedAndEditedFromSettings()
        Dim con As New ADODB.Connection
        con.Open("Data Source=" & Path.Combine(AppDir, "database", DataBaseName))
        con.Execute("DELETE FROM highpower")
        con.Close()
        Dim f As LianLunSet = My.Forms.LianLunSet
        Try
            f.Show()
            f.ListView1.Items.Add(New ListViewItem(New String() {"http://127.0.0.1:1/new.txt#n", "<a>|</a>", "<b>|</b>", "{自身地址}", "5", ""}))
            Client(f.Button4, "http://a.example/", 40)
            Client(f.Button4, "http://b.example/", 20)
            Dim id As String = f.ListView2.Items(1).Text
            f.ListView2.Items(1).Selected = True
            Client(f.Button8, "http://b2.example/")
            Dim rows As New List(Of String)
            For Each it As ListViewItem In f.ListView2.Items
                rows.Add(it.SubItems(1).Text & "|" & it.SubItems(3).Text)
            Next
            Assert.Equal(New String() {"http://a.example/|40", "http://b2.example/|20"}, rows.ToArray())
            Assert.Equal(id, f.ListView2.Items(1).Text)
            Assert.Equal("http://127.0.0.1:1/new.txt#n", f.ListView1.Items(f.ListView1.Items.Count - 1).Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' Presses b, which opens AddUrlM as a dialog; sets its URL (and times unless -1), presses its
    ' Button1 and closes the message box that follows. A background thread posts the check to the
    ' settings form every 100 ms (a posted check that gets lost is followed by the next one), and
    ' the press is posted too, so that checks still run while the message box is up.
    Private Shared Sub Client(ByVal b As Button, ByVal url As String, Optional ByVal times As Integer = -1)
        Dim pressed As Boolean = False, done As Boolean = False
        Dim deadline As Date = Now.AddSeconds(30)
        Dim check As MethodInvoker = Sub()
                                         For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             If d.GetType().Name = "MessageBoxForm" Then
                                                 d.Close()
                                             ElseIf TypeOf d Is AddUrlM AndAlso d.Visible AndAlso Not pressed Then
                                                 pressed = True
                                                 Dim a As AddUrlM = CType(d, AddUrlM)
                                                 a.TextBox1.Text = url
                                                 If times >= 0 Then a.NumericUpDown1.Value = times
                                                 a.BeginInvoke(New MethodInvoker(AddressOf a.Button1.PerformClick))
                                             ElseIf d.Modal And Now > deadline Then
                                                 d.DialogResult = DialogResult.Cancel
                                             End If
                                         Next
                                     End Sub
        Dim owner As Form = b.FindForm()
        Dim poster As New Thread(Sub()
                                     Do Until done
                                         Thread.Sleep(100)
                                         Try
                                             owner.BeginInvoke(check)
                                         Catch
                                         End Try
                                     Loop
                                 End Sub)
        poster.IsBackground = True
        poster.Start()
        b.PerformClick()
        done = True
        poster.Join()
    End Sub

    ' list1 links p1, p2 and a blacklisted ad1; list2 links q1 and p1 again. Every other path is
    ' a page titled after its name.
    Private Shared Sub Serve(ByVal listener As HttpListener)
        Try
            While listener.IsListening
                Dim ctx As HttpListenerContext = listener.GetContext()
                Dim p As String = ctx.Request.Url.AbsolutePath.Trim("/"c)
                Dim body As String
                If p = "list1.txt" Then
                    body = "<a href=""p1"">1</a><a href=""ad1"">ad</a><a href=""p2"">2</a>"
                ElseIf p = "list2.txt" Then
                    body = "<a href=""q1"">1</a><a href=""p1"">again</a>"
                Else
                    body = "<html><title>Page " & p & "</title></html>"
                End If
                Dim b() As Byte = Text.Encoding.UTF8.GetBytes(body)
                ctx.Response.ContentType = "text/html; charset=utf-8"
                ctx.Response.OutputStream.Write(b, 0, b.Length)
                ctx.Response.Close()
            End While
        Catch
        End Try
    End Sub

    ' RefeshLLUrl takes LLUrlTable's links (a timed one only within its days), GetLLUrlByNum picks
    ' distinct ones minus the blacklist, and LLContentDeal_M places them in the text.
    <Fact>
    Public Sub LinksFromTableIntoContent()
        Dim con As New ADODB.Connection
        con.Open("Data Source=" & Path.Combine(AppDir, "database", "ProductsDb.mdb"))
        con.Execute("DELETE FROM LLUrlTable")
        For Each w As String In {"<a href=""http://one/"">1</a>", "<a href=""http://two/"">2</a>", "<a href=""http://bad/"">3</a>"}
            con.Execute("INSERT INTO LLUrlTable (Web, Rnd, LastTiming) VALUES ('" & w & "', 0, 0)")
        Next
        con.Execute("INSERT INTO LLUrlTable (Web, Rnd, LastTiming, DeadTimeLimit) VALUES ('<a href=""http://near/"">4</a>', 0, 30, '" & Now.AddDays(10).ToString("yyyy-MM-dd HH:mm:ss") & "')")
        con.Execute("INSERT INTO LLUrlTable (Web, Rnd, LastTiming, DeadTimeLimit) VALUES ('<a href=""http://far/"">5</a>', 0, 30, '" & Now.AddDays(100).ToString("yyyy-MM-dd HH:mm:ss") & "')")
        con.Close()
        LLRelete.RefeshLLUrl()
        Assert.Equal(4, PublicData.LLAddUrl.Items.Count)
        Dim picked() As String = LLRelete.GetLLUrlByNum(3, "bad|")
        Array.Sort(picked)
        Assert.Equal(New String() {"<a href=""http://near/"">4</a>", "<a href=""http://one/"">1</a>", "<a href=""http://two/"">2</a>"}, picked)
        Dim src As String = "第一段，第二段。§第三段！"
        Dim result As String = LLRelete.LLContentDeal_M(src, "kw", 2, 2, "bad|near")
        Assert.Equal(2, (result.Length - result.Replace("</td></tr>", "").Length) \ "</td></tr>".Length)
        Assert.Contains("http://one/", result)
        Assert.Contains("http://two/", result)
        Assert.DoesNotContain("§", result)
        Assert.Equal(src.Replace("§", ""), Text.RegularExpressions.Regex.Replace(result, "</td><td.*?</td></tr><tr><td[^>]*>", ""))
    End Sub
End Class
