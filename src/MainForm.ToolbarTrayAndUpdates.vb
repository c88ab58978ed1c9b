' The main window's toolbar buttons, menus, tray icon and link labels mostly either open a modal
' dialog (turning ShowInTaskbar off first), switch TabControl1 to a fixed tab index, or launch an
' external target through ShellExecute using text from siteChange.GetText. Minimizing hides the
' window behind NotifyIcon1, and the tray icon or a menu item brings it back. Stopping all tasks
' goes through the shared stop flags and TdTask threads, and the link-wheel engine runs on
' TdLLEngineMain, controlled by the shared LLStop flag. UpData_Tick and CheckUpdata run the same
' version check: a short reply from a web request is compared with Ver, and a differing reply can
' lead to UpData_M.MakeUpDateExe.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handlers here select tab indexes 0 to 3 of this control; the update paths disable the whole
    ''' control.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Receives timestamped log lines and is handed to the link-wheel engine as its ObjList.
    ''' </summary>
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    ''' <summary>
    ''' The dialog disposes itself when it closes, so each click puts these two preset rows into a
    ''' new, empty list. Each array has 11 slots (0 to 10), one per column. The Boolean values
    ''' are stored as the text "True" or "False".
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Dim WebInfoGrab(10) As String
        Dim ItemGrab As ListViewItem
        Dim WebInfoRes(10) As String
        Dim ItemRes As ListViewItem
        WebInfoGrab(0) = siteChange.GetText(31554)
        WebInfoGrab(1) = siteChange.GetText(31562)
        ' Both preset rows get the same text in slot 2.
        WebInfoGrab(2) = "\未发布\"
        WebInfoGrab(3) = False
        WebInfoGrab(4) = ""
        WebInfoGrab(5) = ""
        WebInfoGrab(6) = False
        WebInfoGrab(7) = ""
        WebInfoGrab(8) = ""
        WebInfoGrab(9) = False
        WebInfoGrab(10) = "千万条采集文章接口"
        ItemGrab = New ListViewItem(WebInfoGrab)
        SpiderRules.ListView2.Items.Add(ItemGrab)

        WebInfoRes(0) = siteChange.GetText(31614)
        WebInfoRes(1) = siteChange.GetText(31622)
        WebInfoRes(2) = "\未发布\"
        WebInfoRes(3) = False
        WebInfoRes(4) = ""
        WebInfoRes(5) = ""
        ' Apart from the text columns 0, 1 and 10, slot 6 is the only column that differs between
        ' the rows: "False" for the first row and "True" for the second.
        WebInfoRes(6) = True
        WebInfoRes(7) = ""
        WebInfoRes(8) = ""
        WebInfoRes(9) = False
        WebInfoRes(10) = "千万条图片采集接口"
        ItemRes = New ListViewItem(WebInfoRes)
        SpiderRules.ListView2.Items.Add(ItemRes)
        '图片

        SpiderRules.ShowInTaskbar = False

        ' ShowDialog blocks until the dialog closes, so both rows are already in ListView2 when it
        ' first appears.
        SpiderRules.ShowDialog()
    End Sub

    ''' <summary>
    ''' This button and the menu item below open the same dialog; the other dialog handlers in this
    ''' file follow the same two-step pattern.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        DataInfoMain.ShowInTaskbar = False
        DataInfoMain.ShowDialog()
    End Sub

    Private Sub 新建入库接口ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建入库接口ToolStripMenuItem.Click
        DataInfoMain.ShowInTaskbar = False
        DataInfoMain.ShowDialog()
    End Sub

    Private Sub 新建采集接口ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建采集接口ToolStripMenuItem.Click
        SpiderRules.ShowInTaskbar = False

        SpiderRules.ShowDialog()
    End Sub

    Private Sub 同义词库管理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 同义词库管理ToolStripMenuItem.Click
        NewArticalDataBase.ShowInTaskbar = False
        NewArticalDataBase.ShowDialog()
    End Sub

    Private Sub 全局设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全局设置ToolStripMenuItem.Click
        ' Reuses the toolbar handler, so this menu item and ToolStripButton4 stay in step.
        ToolStripButton4_Click(sender, e)
    End Sub


    Private Sub 访问网站ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 访问网站ToolStripMenuItem.Click
        Dim hwnd As Integer = Me.Handle
        Dim lpOperation As String = siteChange.GetText(31672)
        Dim lpFile As String = siteChange.GetText(31684)
        Dim lpParameters As String = ""
        Dim lpDirectory As String = ""
        ' The final 5 is the Win32 SW_SHOW command, and the empty parameters and directory strings
        ' mean only the target itself is opened; the other ShellExecute handlers use the same
        ' pattern.
        Call ShellExecute(hwnd, lpOperation, lpFile, lpParameters, lpDirectory, 5)
    End Sub

    ''' <summary>
    ''' Each task's flag TdStopFor(i) is set first so that the task and its collector and publisher
    ''' threads, which check it, leave; the task threads are then aborted.
    ''' Any error jumps to the next statement, so one failed Abort does not stop the loop.
    ''' </summary>
    Private Sub 停止全部任务ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 停止全部任务ToolStripMenuItem.Click
        On Error Resume Next
        Dim i As Integer
        ' The global StopFor flag is raised before any per-task flag.
        StopFor = True
        ' Every slot up to UBound is flagged, including empty ones, so a task started later in a
        ' reused slot also sees its flag set.
        For i = 0 To UBound(TdTask)
            ' DoEvents before and after each slot keeps the window repainting while threads are
            ' aborted.
            Application.DoEvents()
            TdStopFor(i) = True
            If Not TdTask(i) Is Nothing Then
                TdTask(i).Abort()
            End If
            Application.DoEvents()
        Next
        ListBox2Show(Now & " 已停止全部任务", ListBox1)
        ' ReadTask(0) runs only after every slot has been flagged and aborted.
        ReadTask(0)
    End Sub


    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click
        On Error Resume Next
        ' The tray icon is hidden first because End terminates the process at once without running
        ' the form's closing events, which would otherwise leave the icon in the tray.
        NotifyIcon1.Visible = False
        End
    End Sub

    Private Sub 访问网站ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 访问网站ToolStripMenuItem1.Click
        Dim hwnd As Integer = Me.Handle
        Dim lpOperation As String = siteChange.GetText(31744)
        Dim lpFile As String = siteChange.GetText(31756)
        Dim lpParameters As String = ""
        Dim lpDirectory As String = ""
        Call ShellExecute(hwnd, lpOperation, lpFile, lpParameters, lpDirectory, 5)
    End Sub

    Private Sub 显示程序ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示程序ToolStripMenuItem.Click
        ' Reverses MainForm_SizeChanged: the window is shown again before its state is set back to
        ' Normal from Minimized.
        Me.Show()
        Me.Focus()
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub NotifyIcon1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        ' Only the left button restores the window; other buttons do nothing in this handler.
        If e.Button = MouseButtons.Left Then
            Me.Show()
            Me.Focus()
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub


    Private Sub MainForm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        On Error Resume Next
        If Me.WindowState = FormWindowState.Minimized Then
            '最小化时保证不在任务条显示，否则最小化后会同时占用一个任务条的位置  
            Me.Hide()
            NotifyIcon1.BalloonTipText = siteChange.GetText(31800)
            ' 500 is the balloon timeout in milliseconds.
            NotifyIcon1.ShowBalloonTip(500)
        End If
    End Sub



    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        TaskForm.ShowInTaskbar = False
        TaskForm.ShowDialog()
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim hwnd As Integer = Me.Handle
        Dim lpOperation As String = siteChange.GetText(34168)
        Dim lpFile As String = siteChange.GetText(34180)
        Dim lpParameters As String = ""
        Dim lpDirectory As String = ""
        Call ShellExecute(hwnd, lpOperation, lpFile, lpParameters, lpDirectory, 5)
    End Sub

    Private Sub 任务管理ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 任务管理ToolStripMenuItem1.Click
        TabControl1.SelectedIndex = 0
    End Sub


    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub 使用帮助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 使用帮助ToolStripMenuItem.Click
        ' Switches to tab 3 and also opens an external target.
        TabControl1.SelectedIndex = 3

        Dim hwnd As Integer = Me.Handle
        Dim lpOperation As String = siteChange.GetText(34224)
        Dim lpFile As String = siteChange.GetText(34236)
        Dim lpParameters As String = ""
        Dim lpDirectory As String = ""
        Call ShellExecute(hwnd, lpOperation, lpFile, lpParameters, lpDirectory, 5)
    End Sub

    Private Sub 注册软件ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 注册软件ToolStripMenuItem.Click
        Regist.ShowInTaskbar = False
        Regist.ShowDialog()

    End Sub


    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

    End Sub


    Private Sub UpData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpData.Tick

        ' Any failed request or file read is skipped silently; unlike CheckUpdata, this path never
        ' shows an error.
        On Error Resume Next
        Dim HtmlsRcU, res, res1, iniFILE As String
        ' The reply is treated as a version string; anything longer than 10 characters counts as a
        ' failed check, and the timer stays enabled so the next tick tries again.
        HtmlsRcU = WebGetModule.WebGetHttp(siteChange.GetText(34308), siteChange.GetText(34366), siteChange.GetText(34382), True, "", Nothing, "")
        If Len(HtmlsRcU) > 10 Then
            Exit Sub
        End If

        ' The update path runs only when the reply differs from Ver and still has text after one
        ' substring is removed, so an empty reply does nothing. And does not short-circuit, so
        ' both sides are always evaluated.
        If HtmlsRcU <> Ver And Replace(HtmlsRcU, siteChange.GetText(34392), "") <> "" Then
            iniFILE = ""
            ' When the file exists, only its first field is read with Input, and three substrings
            ' are stripped from it before it goes into the second request.
            If Dir(My.Application.Info.DirectoryPath & siteChange.GetText(34398), FileAttribute.Normal) <> "" Then
                FileOpen(1, My.Application.Info.DirectoryPath & siteChange.GetText(34426), OpenMode.Input)
                Input(1, iniFILE)
                FileClose(1)
                iniFILE = Replace(iniFILE, siteChange.GetText(34454), "")
                iniFILE = Replace(iniFILE, siteChange.GetText(34460), "")
                iniFILE = Replace(iniFILE, siteChange.GetText(34468), "")
            End If

            ' A registered copy sends a second request built from the computer name, the file text
            ' and Ver, and its reply decides whether the user is asked.
            If IsRegister Then

                res = WebGetModule.WebGetHttp(siteChange.GetText(34474) & Stripterminator(Computername()) & siteChange.GetText(34556) & iniFILE & siteChange.GetText(34584) & Ver, siteChange.GetText(34598), siteChange.GetText(34614), True, "", Nothing, "")
                ' On a matching reply the user chooses: Yes builds the update program, stops the
                ' timer and ends the process; No only stops the timer, so the question is not
                ' asked again this session.
                If res = siteChange.GetText(34624) Then
                    res1 = MsgBox(siteChange.GetText(34646) & HtmlsRcU & siteChange.GetText(34666) & Ver & siteChange.GetText(34684), vbInformation + vbYesNo)
                    If res1 = vbYes Then
                        UpData_M.MakeUpDateExe()
                        UpData.Enabled = False
                        End
                    End If
                    UpData.Enabled = False
                    Exit Sub
                End If

                ' When the second reply does not match, the update is built and the process ends
                ' without asking.
                TabControl1.Enabled = False
                UpData_M.MakeUpDateExe()
                End
                Exit Sub
            End If

            ' An unregistered copy with a newer reply takes the same path: the tabs are disabled,
            ' the update is built and the process ends.
            TabControl1.Enabled = False
            UpData_M.MakeUpDateExe()
            End
            Exit Sub
        End If
        ' Matching versions stop the timer; any other outcome that reaches here leaves it running
        ' for another check.
        If HtmlsRcU = Ver Then
            UpData.Enabled = False
        End If
    End Sub

    Private Sub 使用协议ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 使用协议ToolStripMenuItem.Click
        Dim hwnd As Integer = Me.Handle
        Dim lpOperation As String = siteChange.GetText(34820)
        ' Unlike the other ShellExecute targets, this one is a path under the application folder.
        Dim lpFile As String = My.Application.Info.DirectoryPath & siteChange.GetText(34832)
        Dim lpParameters As String = ""
        Dim lpDirectory As String = ""
        Call ShellExecute(hwnd, lpOperation, lpFile, lpParameters, lpDirectory, 5)
    End Sub

    Private Sub 检测版本ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 检测版本ToolStripMenuItem.Click
        CheckUpdata()
    End Sub


    ''' <summary>
    ''' Runs the same version check as UpData_Tick but reports each outcome with a message box and
    ''' never ends the process, so the user stays in control after a manual check.
    ''' </summary>
    Private Sub CheckUpdata()
        On Error Resume Next
        Dim HtmlsRcU, res, res1, iniFILE As String
        HtmlsRcU = WebGetModule.WebGetHttp(siteChange.GetText(34864), siteChange.GetText(34922), siteChange.GetText(34938), True, "", Nothing, "")
        ' A reply longer than 10 characters is reported as a failed check.
        If Len(HtmlsRcU) > 10 Then
            MsgBox(siteChange.GetText(34948), vbCritical)
            Exit Sub
        End If

        If HtmlsRcU <> Ver And Replace(HtmlsRcU, siteChange.GetText(34984), "") <> "" Then
            iniFILE = ""
            If Dir(My.Application.Info.DirectoryPath & siteChange.GetText(34990), FileAttribute.Normal) <> "" Then
                FileOpen(1, My.Application.Info.DirectoryPath & siteChange.GetText(35018), OpenMode.Input)
                Input(1, iniFILE)
                FileClose(1)
                iniFILE = Replace(iniFILE, siteChange.GetText(35046), "")
                iniFILE = Replace(iniFILE, siteChange.GetText(35052), "")
                iniFILE = Replace(iniFILE, siteChange.GetText(35060), "")
            End If

            If IsRegister Then

                res = WebGetModule.WebGetHttp(siteChange.GetText(35066) & Stripterminator(Computername()) & siteChange.GetText(35148) & iniFILE & siteChange.GetText(35176) & Ver, siteChange.GetText(35190), siteChange.GetText(35206), True, "", Nothing, "")
                ' As in the timer path, a matching second reply lets the user choose; here No
                ' simply returns, and TabControl1 stays enabled.
                If res = siteChange.GetText(35216) Then
                    res1 = MsgBox(siteChange.GetText(35238) & HtmlsRcU & siteChange.GetText(35258) & Ver & siteChange.GetText(35276), vbInformation + vbYesNo)
                    If res1 = vbYes Then
                        UpData_M.MakeUpDateExe()
                    End If
                    Exit Sub
                End If
                ' A mismatched second reply also asks, but TabControl1 is disabled whatever the
                ' answer, so the window stays locked for the rest of the session.
                res1 = MsgBox(siteChange.GetText(35412) & HtmlsRcU & siteChange.GetText(35432) & Ver & siteChange.GetText(35450), vbInformation + vbYesNo)
                TabControl1.Enabled = False
                If res1 = vbYes Then
                    UpData_M.MakeUpDateExe()
                End If
                Exit Sub
            End If
            ' Unregistered copies get the same question and the same disabled tabs.
            res1 = MsgBox(siteChange.GetText(35540) & HtmlsRcU & siteChange.GetText(35560) & Ver & siteChange.GetText(35578), vbInformation + vbYesNo)
            TabControl1.Enabled = False
            If res1 = vbYes Then
                UpData_M.MakeUpDateExe()
            End If
            Exit Sub
        End If
        ' An empty reply, or one that is empty after the substring is removed, shows no message at
        ' all.
        If HtmlsRcU = Ver Then
            MsgBox(siteChange.GetText(35668) & HtmlsRcU & siteChange.GetText(35688) & Ver & siteChange.GetText(35706), vbInformation)
        End If

    End Sub

    Private Sub 修复任务列表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 修复任务列表ToolStripMenuItem.Click

        RepairTask.ShowInTaskbar = False
        RepairTask.ShowDialog()
    End Sub

    Private Sub 任务日志ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 任务日志ToolStripMenuItem.Click
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        TabControl1.SelectedIndex = 2
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        SelfMessage.ShowInTaskbar = False
        SelfMessage.ShowDialog()
    End Sub

    Private Sub 网站公告ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 网站公告ToolStripMenuItem.Click
        Dim hwnd As Integer = Me.Handle
        Dim lpOperation As String = siteChange.GetText(35736)
        Dim lpFile As String = siteChange.GetText(35748)
        Dim lpParameters As String = ""
        Dim lpDirectory As String = ""
        Call ShellExecute(hwnd, lpOperation, lpFile, lpParameters, lpDirectory, 5)
    End Sub

    Private Sub 测试采集网址ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 测试采集网址ToolStripMenuItem.Click
        TestCollect.ShowInTaskbar = False
        TestCollect.ShowDialog()
    End Sub

    Private Sub 链轮配置ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 链轮配置ToolStripMenuItem1.Click
        LianLunSet.ShowInTaskbar = False
        LianLunSet.ShowDialog()
    End Sub

    Private Sub 开启链轮链接采集引擎ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 开启链轮链接采集引擎ToolStripMenuItem.Click
        On Error Resume Next
        ' Each click creates a new engine that writes its output to ListBox1.
        Dim LLEngineMain As LianLunEngine
        LLEngineMain = New LianLunEngine
        LLEngineMain.ObjList = ListBox1
        ' LLStop is cleared before the thread starts, because the stop handler leaves it set to
        ' True.
        LLStop = False
        ' TdLLEngineMain is overwritten on each click, so the stop handler can abort only the most
        ' recently started thread.
        TdLLEngineMain = New System.Threading.Thread(AddressOf LLEngineMain.TdLLMain)
        TdLLEngineMain.Start()
        ' Tab 1 is selected so the engine's log output can be seen.
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub 停止链轮链接采集引擎ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 停止链轮链接采集引擎ToolStripMenuItem.Click
        On Error Resume Next
        LLStop = True
        ' If no engine was ever started, TdLLEngineMain is Nothing and the resulting error is
        ' skipped by On Error Resume Next.
        TdLLEngineMain.Abort()
    End Sub

    ''' <summary>
    ''' Counts LLTime ticks between link refreshes; it is reset only inside LLTime_Tick.
    ''' </summary>
    Private LLTimeCount As Integer


    Private Sub LLTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LLTime.Tick
        LLTimeCount = LLTimeCount + 1
        ' The count goes from 1 to 1081; on the 1081st tick it is greater than 1080, so it resets
        ' to 0 and the links are refreshed. The refresh therefore runs once every 1081 ticks.
        If LLTimeCount > 1080 Then
            LLTimeCount = 0
            LLRelete.RefeshLLUrl()
        End If
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        ' Another ShellExecute launch, using its own pair of GetText entries for the operation and
        ' the target.
        Dim hwnd As Integer = Me.Handle
        Dim lpOperation As String = siteChange.GetText(35808)
        Dim lpFile As String = siteChange.GetText(35820)
        Dim lpParameters As String = ""
        Dim lpDirectory As String = ""
        Call ShellExecute(hwnd, lpOperation, lpFile, lpParameters, lpDirectory, 5)
    End Sub


End Class
