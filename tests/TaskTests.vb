Imports System.Threading
Imports System.Linq

''' <summary>Tasks: save and read back, edit, copy, the task list and stopping all tasks.</summary>
Public Class TaskTests
    Private Shared ReadOnly Root As String = My.Application.Info.DirectoryPath

    ''' <summary>The 73 slots ReadTaskSet_AR gives back for the task Fill saves.</summary>
    Private Shared ReadOnly Expected() As String = {
        "False", "True", "规则甲", "种子一" & vbCrLf & "种子二", "3", "1", "4", "7", "2", "True",
        "前词", "固定", "False", "后词", "True", "False", "True", "False", "True", "19",
        "20", "True", "2", "23", "24", "False", "2", "27", "28", "True",
        "2", "31", "32", "2", "3", "模块乙", "/bbs/", "37", "sid=38", "2",
        "2", "3", "42", "43", "True", "3", "46", "True", "48", "49",
        "50", "True", "52", "53", "54", "<b>", "</b>", "True", "1", "True",
        "2", "21", "45", "63", "备注", "True", "2", "4", "黑|灰", "1",
        "3", "True", "False"}

    Private Shared Sub Fill(ByVal f As TaskForm, ByVal Name As String)
        f.TextBox1.Text = Name
        f.CheckBox22.Checked = False : f.CheckBox17.Checked = True
        f.ComboBox1.Text = "规则甲" : f.TextBox9.Text = "种子一" & vbCrLf & "种子二"
        f.ComboBox2.Text = "3" : f.ComboBox4.Text = "1" : f.RadioButton3.Checked = True
        f.NumericUpDown1.Value = 7 : f.CheckBox2.Checked = True : f.CheckBox4.Checked = True
        f.TextBox2.Text = "前词" : f.TextBox3.Text = "固定" : f.CheckBox5.Checked = False : f.TextBox4.Text = "后词"
        f.CheckBox6.Checked = True : f.CheckBox8.Checked = True : f.CheckBox16.Checked = True
        f.NumericUpDown8.Value = 19 : f.NumericUpDown9.Value = 20
        f.CheckBox9.Checked = True : f.RadioButton6.Checked = True : f.NumericUpDown2.Value = 23 : f.NumericUpDown3.Value = 24
        f.RadioButton7.Checked = True : f.NumericUpDown5.Value = 27 : f.NumericUpDown4.Value = 28
        f.CheckBox11.Checked = True : f.RadioButton9.Checked = True : f.NumericUpDown7.Value = 31 : f.NumericUpDown6.Value = 32
        f.RadioButton23.Checked = True : f.CheckBox15.Checked = True
        f.ComboBox3.Text = "模块乙" : f.TextBox5.Text = "/bbs/" : f.TextBox7.Text = "37" : f.TextBox6.Text = "sid=38" : f.ComboBox5.Text = "2"
        f.RadioButton18.Checked = True : f.RadioButton13.Checked = True : f.NumericUpDown11.Value = 42 : f.NumericUpDown12.Value = 43
        f.CheckBox18.Checked = True : f.RadioButton14.Checked = True : f.NumericUpDown21.Value = 46
        f.CheckBox21.Checked = True : f.NumericUpDown13.Value = 48 : f.NumericUpDown10.Value = 49 : f.NumericUpDown15.Value = 50
        f.CheckBox19.Checked = True : f.NumericUpDown14.Value = 52 : f.NumericUpDown16.Value = 53 : f.NumericUpDown17.Value = 54
        f.TextBox10.Text = "<b>" : f.TextBox11.Text = "</b>" : f.CheckBox23.Checked = True : f.ComboBox6.Text = "1"
        f.CheckBox20.Checked = True : f.RadioButton17.Checked = True
        f.NumericUpDown18.Value = 21 : f.NumericUpDown19.Value = 45 : f.NumericUpDown20.Value = 63 : f.TextBox8.Text = "备注"
        f.CheckBox24.Checked = True : f.NumericUpDown22.Value = 2 : f.NumericUpDown23.Value = 4 : f.TextBox12.Text = "黑|灰"
        f.NumericUpDown24.Value = 1 : f.NumericUpDown25.Value = 3 : f.CheckBox25.Checked = True
    End Sub

    ''' <summary>Saves through TaskForm's own 保存任务 button (which closes the form).</summary>
    Private Shared Sub Save(ByVal f As TaskForm)
        f.Show()
        Application.DoEvents()
        f.Button2.PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function ReadBack(ByVal Name As String) As String()
        Dim Ar() As String = Nothing
        ReadSet.ReadTaskSet_AR(Name, Ar)
        Return Ar
    End Function

    ''' <summary>Runs the message loop for ms milliseconds, or until Done.</summary>
    Private Shared Sub Pump(ByVal ms As Integer, Optional ByVal Done As Func(Of Boolean) = Nothing)
        Dim Until As Date = Now.AddMilliseconds(ms)
        Do While Now < Until AndAlso (Done Is Nothing OrElse Not Done())
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    Private Shared Sub CleanTasks()
        If Directory.Exists(Path.Combine(Root, "Tasks")) Then Directory.Delete(Path.Combine(Root, "Tasks"), True)
    End Sub

    <Fact>
    Public Sub SaveLandsEveryFieldInItsSlot()
        CleanTasks()
        Dim f As New TaskForm
        Fill(f, "任务甲")
        Save(f)
        Assert.True(f.IsDisposed)
        Assert.Equal(Expected, ReadBack("任务甲"))
    End Sub

    <Fact>
    Public Sub EditAndCopyKeepEveryField()
        CleanTasks()
        Dim f As New TaskForm
        Fill(f, "任务甲")
        Save(f)
        ' Editing: the listed task opens with its values and saves back the same.
        Dim g As New TaskForm
        g.LoadTask("任务甲")
        Assert.Equal("任务甲", g.TextBox1.Text)
        g.TextBox1.Text = "任务乙"
        Save(g)
        Assert.Equal(Expected, ReadBack("任务乙"))
        ' Copying: CopyTask lists Tasks\*.xml and fills the open TaskForm.
        Dim t As TaskForm = My.Forms.TaskForm
        t.Show()
        Dim c As CopyTask = My.Forms.CopyTask
        c.Show()
        Application.DoEvents()
        Assert.Contains("任务甲", c.ComboBox1.Items.Cast(Of String)())
        c.ComboBox1.Text = "任务甲"
        c.CheckBox1.Checked = False
        c.Button2.PerformClick()
        Assert.True(c.IsDisposed)
        t.TextBox1.Text = "任务丙"
        Save(t)
        ' CopyTask maps fields 0 to 64; the link wheel and pinyin fields keep the form's defaults.
        Assert.Equal(Expected.Take(65).Concat({"False", "0", "0", "", "0", "0", "False", "False"}), ReadBack("任务丙"))
    End Sub

    <Fact>
    Public Sub ReadTaskListsSavedTasks()
        CleanTasks()
        For Each Name As String In {"任务甲", "任务乙"}
            Dim f As New TaskForm
            Fill(f, Name)
            Save(f)
        Next
        Commen.ReadTask(0)
        Dim Rows = My.Forms.MainForm.ListView1.Items.Cast(Of ListViewItem)().ToList()
        Assert.Equal({"任务乙", "任务甲"}, Rows.Select(Function(r) r.SubItems(1).Text).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray())
        Assert.All(Rows, Sub(r) Assert.Equal("模块乙", r.SubItems(2).Text))
        Assert.All(Rows, Sub(r) Assert.Equal("已停止", r.Text))
    End Sub

    <Fact>
    Public Sub StopAllStopsTasksAndTheirCollectors()
        CleanTasks()
        Directory.CreateDirectory(Path.Combine(Root, "SpiderRules"))
        ' A port just freed refuses, so each list page fails fast and the task keeps paging.
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Dim Port As Integer = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
        File.WriteAllText(Path.Combine(Root, "SpiderRules", "慢.xml"), "<SpiderRuleSet><SpiderRuleName>慢</SpiderRuleName><ListUrl>http://127.0.0.1:" & Port & "/l[!page].html</ListUrl><StartPN>0</StartPN><EndPN>100000</EndPN><PNSpace>1</PNSpace></SpiderRuleSet>")
        For Each Name As String In {"任务甲", "任务乙"}
            Dim f As New TaskForm
            f.TextBox1.Text = Name
            f.ComboBox1.Text = "慢"
            f.CheckBox17.Checked = False
            Save(f)
        Next
        Dim m As MainForm = My.Forms.MainForm
        Try
            m.启动全部任务ToolStripMenuItem.PerformClick()
            Assert.Equal(1, UBound(PublicData.TdTask))
            Assert.True(PublicData.TdTask(0).IsAlive And PublicData.TdTask(1).IsAlive)
            Assert.Equal({False, False}, PublicData.TdStopFor)
            Thread.Sleep(500)
        Finally
            m.停止全部任务ToolStripMenuItem.PerformClick()
        End Try
        Assert.Equal({True, True}, PublicData.TdStopFor)
        Assert.True(PublicData.TdTask(0).Join(5000) And PublicData.TdTask(1).Join(5000))
        ' The window was never shown, so both task threads wrote to its log directly, at once; a
        ' later test gets a new one.
        My.Forms.MainForm = Nothing
        ' A collector thread of a stopped task leaves before taking a URL.
        Dim Coll As New MultiCollectTask
        Coll.TaskIndexC = 1
        Coll.AllUrl.Add("http://127.0.0.1:" & Port & "/a.html")
        Coll.CollectTdMain()
        Assert.Equal(0, Coll.CollStartedPos)
    End Sub

    ' The list sits on a tab not shown yet, so it has no handle: a task thread's line still goes
    ' through the UI thread (the writer waits until the window's messages are handled).
    <Fact>
    Public Sub ListBox2ShowWritesFromAnyThread()
        Dim f As New Form
        Dim Tabs As New TabControl
        Dim List As New ListBox
        Tabs.TabPages.Add("一") : Tabs.TabPages.Add("二")
        Tabs.TabPages(1).Controls.Add(List)
        f.Controls.Add(Tabs)
        f.Show()
        Application.DoEvents()
        Dim Writer As New Thread(Sub() Commen.ListBox2Show("line from a task thread", List))
        Writer.Start()
        Assert.False(Writer.Join(500))
        Pump(5000, Function() Not Writer.IsAlive)
        Assert.Equal({"line from a task thread"}, List.Items.Cast(Of String)())
        f.Dispose()
    End Sub
End Class
