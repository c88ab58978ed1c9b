Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs startup in stages behind the LoadFrm splash. Each stage pumps messages with DoEvents,
    ''' then updates the bar and label. Under On Error Resume Next a failing statement is skipped
    ''' rather than stopping the stages, and several branches end the process with End.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        System.Net.ServicePointManager.Expect100Continue = False '忽略服务器受到的要处理大数据的信息，不加这个，发贴的时候，认证过后会莫名的出现100和处理完成的错误。
        Application.DoEvents()
        ' A Maximum of 8 matches the value set at the last stage, so the bar fills at the end.
        LoadFrm.ProgressBar1.Maximum = 8
        LoadFrm.ShowInTaskbar = False
        LoadFrm.Show()
        Application.DoEvents()

        ' The running program counts as one process with this fixed name (the same text as the
        ' splash title), so a count above one means another copy is running.
        Dim data() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcesses()
        Dim sa As Integer = 0
        Dim i As Integer
        For i = 0 To data.Length - 1
            If data(i).ProcessName = "商务营销王" Then
                sa = sa + 1
            End If
        Next
        If sa > 1 Then
            ' 1 + 64 shows OK/Cancel buttons with the information icon. Either button leads to
            ' End.
            MsgBox("无法启动软件，您已经运行了一个商务营销王，请不要同时运行多个商务营销王。", 1 + 64)
            End
        End If

        Application.DoEvents()

        LoadFrm.ProgressBar1.Value = 2
        LoadFrm.Label1.Text = "正在检查软件更新"
        Dim tmpstrhtm, tmpstr As String
        Dim WebUrl As String = "http://www.marketing-vendor.example/edm/edmver.txt"
        Dim posttext As String = ""

        tmpstrhtm = WebGetModule.WebGetHttp(WebUrl, "get", "http://www.marketing-vendor.example/edm/", True, posttext, Nothing, "")
        ' Only a reply of at most 10 characters is treated as a version number. A longer reply,
        ' such as an error page, skips the whole update check.
        If Len(tmpstrhtm) <= 10 Then
            ' The update path runs only when the reply differs from Ver and is not blank once
            ' CR/LF pairs are removed.
            If tmpstrhtm <> Ver And Replace(tmpstrhtm, vbCrLf, "") <> "" Then
                tmpstr = ""
                ' The local setup\ver.txt value is read with CR, LF and tab removed and then sent
                ' as the ver parameter.
                If Dir(My.Application.Info.DirectoryPath & "\setup\ver.txt") <> "" Then
                    FileOpen(1, My.Application.Info.DirectoryPath & "\setup\ver.txt", OpenMode.Input)
                    Input(1, tmpstr)
                    FileClose(1)
                    tmpstr = Replace(tmpstr, vbCr, "")
                    tmpstr = Replace(tmpstr, vbLf, "")
                    tmpstr = Replace(tmpstr, vbTab, "")
                End If
                ' IsRegister is only assigned later, at stage 7, so this test sees whatever value
                ' it had before that stage.
                If IsRegister Then


                    Dim Url As String = "http://www.marketing-vendor.example/edm/checklastkey.aspx?key=" & Stripterminator(Computername()) & "&ver=" & tmpstr & "&ver2=" & Ver
                    Dim reking As String
                    reking = WebGetModule.WebGetHttp(Url, "get", "http://www.marketing-vendor.example/edm/", True, posttext, Nothing, "")
                    ' Every branch calls MakeUpDateExe and then End, so any differing version ends
                    ' this run. The reply only decides whether UpData or TabControl1 is disabled
                    ' first.
                    If reking = "needupnow" Then
                        MakeUpDateExe()
                        UpData.Enabled = False
                        End
                    Else
                        TabControl1.Enabled = False
                        MakeUpDateExe()
                        End
                    End If
                Else
                    TabControl1.Enabled = False
                    MakeUpDateExe()
                    End
                End If
            Else
                If tmpstrhtm = Ver Then
                End If
            End If
        End If
        Application.DoEvents()
        LoadFrm.ProgressBar1.Value = 3
        LoadFrm.Label1.Text = "正在初始化数据"

        ' Opens on the fourth tab (index 3).
        TabControl1.SelectedIndex = 3


        With ListView1
            .LabelEdit = False
            .GridLines = True
            .FullRowSelect = True
            .View = View.Details
            ' Widths are fractions of the list's current width that sum to 0.96. A 500 px list
            ' gets 90, 150, 100, 100 and 40.
            .Columns.Add("状态", "状态", CInt(.Size.Width * 0.18))
            .Columns.Add("发件人", "发件人", CInt(.Size.Width * 0.3))
            .Columns.Add("收件人", "收件人", CInt(.Size.Width * 0.2))
            .Columns.Add("日期", "日期", CInt(.Size.Width * 0.2))
            .Columns.Add("大小", "大小", CInt(.Size.Width * 0.08))
        End With

        UserAgent = GetUserAgent()

        ' If GetUserAgent returns an empty string, a fixed crawler string is used instead.
        If UserAgent = "" Then
            UserAgent = "msnbot/1.0 (+http://search.msn.com/msnbot.htm)"
        End If


        ' The character-set file is written from the embedded LianLun resource only when it is
        ' missing, so an existing file is kept.
        If Dir(My.Application.Info.DirectoryPath & "\自律对话字符集.txt") = "" Then
            Dim b As Byte() = My.Resources.Resource1.LianLun
            Dim fstream As New System.IO.FileStream(My.Application.Info.DirectoryPath & "\自律对话字符集.txt", IO.FileMode.Create)
            fstream.Write(b, 0, b.Length)
            fstream.Close()
        End If
        Application.DoEvents()
        LoadFrm.ProgressBar1.Value = 4
        LoadFrm.Label1.Text = "正在读系统设置信息..."
        ComboBox1.Items.Clear()
        ' Dir with a pattern returns the first match, and each Dir() without arguments returns the
        ' next match, until it returns "". The ".dll" text is removed to give each list name.
        Dim allfile As String = Dir(My.Application.Info.DirectoryPath & "\Tasks\*.dll", FileAttribute.Normal)
        While allfile <> ""
            ComboBox1.Items.Add(Replace(allfile, ".dll", ""))
            allfile = Dir()
        End While

        If ComboBox1.Items.Count > 0 Then
            ' Setting SelectedIndex raises SelectedIndexChanged, which shows page 1 of that list
            ' through GoPage.
            ComboBox1.SelectedIndex = 0
        End If

        Call ReadTask(0)
        Call ReadTotalSet()
        Application.DoEvents()
        LoadFrm.ProgressBar1.Value = 5
        LoadFrm.Label1.Text = "正在加载系统关键字库..."
        ' Clearing Err first means the loop test reflects only FileOpen. If the open fails,
        ' Err.Number is nonzero and no lines are read. Blank lines are skipped.
        Err.Clear()
        FileOpen(1, My.Application.Info.DirectoryPath & "\自律对话字符集.txt", OpenMode.Input)
        Do While Err.Number = 0 AndAlso Not EOF(1)
            tmpstr = LineInput(1)
            If tmpstr <> "" Then
                CharSet.Add(tmpstr)
            End If
        Loop
        ' FileClose with no argument closes every file opened with FileOpen, including handle 1.
        FileClose()
        ReadTYDataBase()
        ' Rnd times the current millisecond is rounded, multiplied by Int32.MaxValue, then reduced
        ' Mod 10^10. For example, 0.5 × 400 = 200, and 200 × 2147483647 = 429496729400, which
        ' gives 9496729400.
        Suid = Math.Round(Rnd() * Date.UtcNow.Millisecond) * Int32.MaxValue
        Suid = Suid Mod 10000000000
        ' Each part takes 16 characters starting at position 8 of a digest string. The Cn and En
        ' values differ only in the "h=" versus "-" separator between the two GetRndTime parts.
        GGuid_Cn = "{" & DigestStrToHexStr(GetRndWords(4)).Substring(8, 16).ToLower + "-" _
            + DigestStrToHexStr(GetRndWords(4)).Substring(8, 16).ToLower + "-" _
            + GetRndTime() + "h=" + GetRndTime() + "t" + GetRndWords(16)

        GGuid_En = "{" & DigestStrToHexStr(GetRndWords(4)).Substring(8, 16).ToLower + "-" _
           + DigestStrToHexStr(GetRndWords(4)).Substring(8, 16).ToLower + "-" _
           + GetRndTime() + "-" + GetRndTime() + "t" + GetRndWords(16)

        Application.DoEvents()
        LoadFrm.ProgressBar1.Value = 6
        LoadFrm.Label1.Text = "正在加载系统动态链接库..."

        ' The /s switch registers each file without dialogs. Shell starts regsvr32 and returns
        ' without waiting for it to finish.
        Shell("regsvr32.exe /s """ & My.Application.Info.DirectoryPath & "\msxml4.dll""")
        Shell("regsvr32.exe /s """ & My.Application.Info.DirectoryPath & "\cnt\NotifyIcon.dll""")
        Shell("regsvr32.exe /s """ & My.Application.Info.DirectoryPath & "\cnt\vbAcc.ocx""")

        Application.DoEvents()
        LoadFrm.ProgressBar1.Value = 7
        LoadFrm.Label1.Text = "正在检查注册信息..."
        IsRegister = False
        ' Without setup\registday.txt the program runs as a trial. If registday.txt exists but
        ' passkey.txt does not, IsRegister stays False and the title is left unchanged.
        If Dir(My.Application.Info.DirectoryPath & "\setup\registday.txt", FileAttribute.Normal) = "" Then
            IsRegister = False
            Me.Text = SoftName & "(试用期 " & Ver & ")"
        Else
            If Dir(My.Application.Info.DirectoryPath & "\passkey.txt") <> "" Then
                Dim tmp As String = ""
                FileOpen(1, My.Application.Info.DirectoryPath & "\passkey.txt", OpenMode.Input)
                Input(1, tmp)
                FileClose(1)
                tmp = Replace(tmp, vbCr, "")
                tmp = Replace(tmp, vbLf, "")
                tmp = Replace(tmp, vbTab, "")
                ' The key is accepted only when Hash2 of the file text equals Hash of the value
                ' derived from Computername.
                If Hash2(tmp) = Hash(DigestStrToHexStr(DigestStrToHexStr(abcdegfdshkjh(dao(DigestStrToHexStr(dao(Stripterminator(Computername())))))))) Then
                    Dim Url As String = "http://www.marketing-vendor.example/edm/reg.aspx?key=" & Stripterminator(Computername()) & "&pass=" & tmp & "&Ver=" & Ver
                    Dim reking As String
                    ' The reply only needs to contain "ok". The same request is then sent again,
                    ' and field 1 of that second reply, split on tabs, is read as the edition
                    ' code.
                    If InStr(WebGetModule.WebGetHttp(Url, "get", "http://www.marketing-vendor.example/edm/", True, posttext, Nothing, ""), "ok") Then
                        reking = Split(WebGetModule.WebGetHttp(Url, "get", "http://www.marketing-vendor.example/edm/", True, posttext, Nothing, ""), vbTab)(1)
                        ' Known edition codes set SoftClass from 1 to 5 along with the title. Any
                        ' other code gives SoftClass 0 and the plain title; both paths set
                        ' IsRegister to True.
                        Select Case reking
                            Case "copper"
                                SoftClass = 1
                                Me.Text = SoftName & "(鑫原版 " & Ver & ")"
                            Case "nerve"
                                SoftClass = 2
                                Me.Text = SoftName & "(钛金版 " & Ver & ")"
                            Case "gold"
                                SoftClass = 3
                                Me.Text = SoftName & "(纳米版 " & Ver & ")"
                            Case "silver"
                                SoftClass = 4
                                Me.Text = SoftName & "(客户体验版 " & Ver & ")"
                            Case "jadeite"
                                SoftClass = 5
                                Me.Text = SoftName & "(翡翠版 " & Ver & ")"
                            Case Else
                                SoftClass = 0
                                Me.Text = SoftName & " " & Ver
                        End Select
                        IsRegister = True
                        Application.DoEvents()
                    Else
                        Dim Url2 As String = "http://www.marketing-vendor.example/edm/backreg.aspx?key=" & Stripterminator(Computername()) & "&pass=" & tmp & "&Ver=" & Ver
                        If WebGetModule.WebGetHttp(Url2, "get", "http://www.marketing-vendor.example/edm/", True, posttext, Nothing, "") = "thisisnotreger" Then
                            Call SetFileNormal(My.Application.Info.DirectoryPath & "\setup")
                            ' SetFileNormal runs on the setup folder first. Kill then repeats
                            ' until Dir no longer finds setup\passkey.txt.
                            While Dir(My.Application.Info.DirectoryPath & "\setup\passkey.txt", FileAttribute.Normal) <> ""
                                Kill(My.Application.Info.DirectoryPath & "\setup\passkey.txt")
                            End While
                            MsgBox("系统检测到您的软件注册码无效，软件将自动关闭！", MsgBoxStyle.OkOnly)
                            ' Runs the setup batch file and ends the process.
                            Shell(My.Application.Info.DirectoryPath & "\setup\卸载所有注册信息.bat")
                            End
                        Else
                            Dim Url3 As String = "http://www.marketing-vendor.example/edm/passupted.aspx?key=" & Stripterminator(Computername()) & "&pass=" & tmp & "&Ver=" & Ver
                            If WebGetModule.WebGetHttp(Url3, "get", "http://www.marketing-vendor.example/edm/", True, posttext, Nothing, "") = "passhasupted" Then
                                Me.Text = SoftName & "(试用期 " & Ver & ")"
                                IsRegister = False
                                Call SetFileNormal(My.Application.Info.DirectoryPath & "\setup")
                                While Dir(My.Application.Info.DirectoryPath & "\setup\passkey.txt", FileAttribute.Normal) <> ""
                                    Kill(My.Application.Info.DirectoryPath & "\setup\passkey.txt")
                                End While
                                MsgBox("您的软件已经到期，请去www.marketing-vendor.example购买续费版再更新升级。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                                End
                            Else
                                Dim Url4 As String = "http://www.marketing-vendor.example/edm/backsalereg.aspx?key=" & Stripterminator(Computername()) & "&Ver=" & Ver
                                ' A "sale" reply registers the program without setting SoftClass.
                                If WebGetModule.WebGetHttp(Url4, "get", "http://www.marketing-vendor.example/edm/", True, posttext, Nothing, "") = "sale" Then
                                    Me.Text = SoftName & "(发售版 " & Ver & ")"
                                    IsRegister = True
                                Else
                                    Dim Url5 As String = "http://www.marketing-vendor.example/edm/cangetforever.aspx?key=" & Stripterminator(Computername()) & "&pass=" & tmp & "&Ver=" & Ver
                                    ' A reply without "yes" ends the program. With "yes", startup
                                    ' continues with IsRegister False and the title unchanged.
                                    If InStr(WebGetModule.WebGetHttp(Url5, "get", "http://www.marketing-vendor.example/edm/", True, posttext, Nothing, ""), "yes") = 0 Then
                                        End
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    If Hash2(tmp) = Hash(DigestStrToHexStr(DigestStrToHexStr(abcdegfdshkjh(dao(DigestStrToHexStr(dao(Stripterminator(Computername())))))))) Then

                    Else
                        ' On a key mismatch the key file is removed and the program continues as a
                        ' trial.
                        IsRegister = False
                        Call SetFileNormal(My.Application.Info.DirectoryPath & "\setup")
                        While Dir(My.Application.Info.DirectoryPath & "\setup\passkey.txt", FileAttribute.Normal) <> ""
                            Kill(My.Application.Info.DirectoryPath & "\setup\passkey.txt")
                        End While
                        Me.Text = SoftName & "(试用期 " & Ver & ")"
                    End If
                End If
            End If
        End If

        Application.DoEvents()
        LoadFrm.ProgressBar1.Value = 8
        LoadFrm.Label1.Text = "正在完成初始化..."

        ' The splash closes only after the last stage, which MainForm_Load reaches unless a branch
        ' above has called End.
        LoadFrm.Close()
    End Sub

End Class
