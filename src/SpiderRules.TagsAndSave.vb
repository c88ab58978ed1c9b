Partial Public Class SpiderRules
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls declared WithEvents can be bound to the Handles clauses below; the handlers also
    ''' use TextBox2, ListView2, Button6 and other controls that are not declared in this list.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Visible takes a Boolean, so 0 becomes False and 1 becomes True: RadioButton1 hides Panel1
    ''' and shows Panel2. On Error Resume Next swallows any failure here, as it does in most
    ''' handlers of this form.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        On Error Resume Next
        Panel1.Visible = 0
        Panel2.Visible = 1
    End Sub

    ''' <summary>
    ''' RadioButton3 and RadioButton4 toggle Panel3, which holds TextBox13; the save handler
    ''' requires TextBox13 only while RadioButton4 is checked.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        On Error Resume Next
        Panel3.Visible = 0
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        On Error Resume Next
        Panel3.Visible = 1
    End Sub

    ''' <summary>
    ''' Opens the help text under the "蜘蛛" (spider) topic key through DynamicHelp.ShowSysHelp.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        '蜘蛛帮助
        DynamicHelp.ShowSysHelp(HelpText函数, "蜘蛛")
    End Sub

    ''' <summary>
    ''' Same helper with the "蜘蛛规则" (spider rules) topic key.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        '蜘蛛规则帮助
        DynamicHelp.ShowSysHelp(HelpText函数, "蜘蛛规则")
    End Sub
    ''' <summary>
    ''' Opens AddTags modally, kept off the taskbar, to add a new tag row.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        On Error Resume Next

        '添加标签
        AddTags.ShowInTaskbar = 0
        AddTags.ShowDialog()

    End Sub

    ''' <summary>
    ''' Copies the first selected ListView2 row into AddTags for editing. The columns are: 0 to 2
    ''' text, 3 flag, 4 and 5 text, 6 flag, 7 and 8 lists joined by "@@@", 9 flag, and 10 two values
    ''' joined by "@,@". Only the first selected index is used.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        On Error Resume Next
        If ListView2.SelectedIndices.Count = 0 Then
            MsgBox("请选择要修改的标签！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim tmp(), tmp1() As String
        Dim jt, i As Integer
        jt = ListView2.SelectedIndices(0)

        ' Stores the row index in the dialog as text, so the row being edited is known while the
        ' dialog is open.
        AddTags.ListIndex.Text = jt

        AddTags.TextBox1.Text = ListView2.Items(jt).SubItems(0).Text
        AddTags.TextBox2.Text = ListView2.Items(jt).SubItems(1).Text
        AddTags.TextBox3.Text = ListView2.Items(jt).SubItems(2).Text

        ' Assigning subitem text to Checked converts the string to Boolean, so "True" or "False"
        ' work. Other text raises a conversion error, Resume Next skips the line, and the checkbox
        ' keeps its previous state.
        AddTags.CheckBox1.Checked = ListView2.Items(jt).SubItems(3).Text
        AddTags.TextBox4.Text = ListView2.Items(jt).SubItems(4).Text
        AddTags.TextBox5.Text = ListView2.Items(jt).SubItems(5).Text
        AddTags.CheckBox2.Checked = ListView2.Items(jt).SubItems(6).Text
        ' The check skips empty cells. Split on an empty string yields one empty element, which
        ' would otherwise add a blank list item. Example: "a@@@b" adds the items "a" and "b".
        If ListView2.Items(jt).SubItems(7).Text <> "" Then
            tmp = Split(ListView2.Items(jt).SubItems(7).Text, "@@@")
            For i = 0 To UBound(tmp)
                AddTags.ListBox1.Items.Add(tmp(i))
            Next
        End If
        If ListView2.Items(jt).SubItems(8).Text <> "" Then
            tmp1 = Split(ListView2.Items(jt).SubItems(8).Text, "@@@")
            For i = 0 To UBound(tmp1)
                AddTags.ListBox2.Items.Add(tmp1(i))

            Next
        End If
        AddTags.CheckBox3.Checked = ListView2.Items(jt).SubItems(9).Text
        ' Example: "x@,@y" gives TextBox6 "x" and TextBox7 "y". Without "@,@", Split returns one
        ' element, index (1) fails, and TextBox7 is left unchanged.
        AddTags.TextBox6.Text = Split(ListView2.Items(jt).SubItems(10).Text, "@,@")(0)
        AddTags.TextBox7.Text = Split(ListView2.Items(jt).SubItems(10).Text, "@,@")(1)

        [AddTags].Text = "xxx"
        AddTags.ShowInTaskbar = 0
        AddTags.ShowDialog()

    End Sub

    ''' <summary>
    ''' A double-click opens the same edit dialog as Button9.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        Call Button9_Click(sender, e)
    End Sub

    Private Sub ListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Removes only the first selected row; with several rows selected, the others stay.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        On Error Resume Next
        If ListView2.SelectedIndices.Count = 0 Then
            MsgBox("请选择要删除的标签！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim jt As Integer
        jt = ListView2.SelectedIndices(0)
        ListView2.Items.Remove(ListView2.Items(jt))

    End Sub

    ''' <summary>
    ''' Button2 and Button1 both show the IE form without modal blocking.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        IE.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        IE.Show()
    End Sub

    ''' <summary>
    ''' Each check below shows a message, switches to the tab holding the bad field (tab 0, or tab 1
    ''' for the tag list), focuses that field where one applies, and exits, so only the first
    ''' failure is reported.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        On Error Resume Next
        '条件检验
        If TextBox1.Text = "" Then
            MsgBox("软件名称不能为空！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox1.Focus()
            Exit Sub
        End If

        If TextBox2.Text = "" Then
            MsgBox("请选择要抓取的网站主域名！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox2.Focus()
            Exit Sub
        End If

        If InStr(LCase(TextBox2.Text), "http://") = 0 Then
            MsgBox("主域名必须为http：// 打头！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox2.Focus()
            Exit Sub
        End If

        If TextBox3.Text = "" Then
            MsgBox("抓取起始深度不能为空！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox3.Focus()
            Exit Sub
        End If

        If TextBox4.Text = "" Then
            MsgBox("抓取终止深度不能为空！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox4.Focus()
            Exit Sub
        End If
        ' Equal depths are allowed; start 3 with end 2 is rejected. Both depths go through CInt,
        ' so the text must convert to an integer.
        If CInt(TextBox3.Text) > CInt(TextBox4.Text) Then
            MsgBox("深度不能起始大于终止！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            Exit Sub
        End If
        If TextBox5.Text = "" Then
            MsgBox("信息保存路径不能为空！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox5.Focus()
            Exit Sub
        End If

        ' The mode fields are checked only after a mode has been chosen. RadioButton1 requires
        ' TextBox10 and TextBox11, and RadioButton2 adds no requirement.
        If ComboBox1.SelectedIndex = -1 Then
            MsgBox("请选择主页生成模式！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            Exit Sub

        ElseIf RadioButton1.Checked = True Then
            If TextBox10.Text = "" Then
                MsgBox("模式文本不能为空！", MsgBoxStyle.Critical)
                TabControl1.SelectedIndex = 0
                TextBox10.Focus()
                Exit Sub
            End If
            If TextBox11.Text = "" Then
                MsgBox("替换字符不能为空！", MsgBoxStyle.Critical)
                TabControl1.SelectedIndex = 0
                TextBox11.Focus()
                Exit Sub
            End If

        ElseIf RadioButton2.Checked = True Then

        End If


        If RadioButton4.Checked = True Then
            If TextBox13.Text = "" Then
                MsgBox("指定文件名不能为空！", MsgBoxStyle.Critical)
                TabControl1.SelectedIndex = 0
                TextBox13.Focus()
                Exit Sub
            End If
        End If

        ' At least one tag row must exist before saving.
        If ListView2.Items.Count = 0 Then
            MsgBox("例外处理标签不能为空！", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 1
            ListView2.Focus()
            Exit Sub
        End If


        ' hhh receives the stored registration text and stays "" when the config file is absent.
        ' MM records the registration result on each branch.
        Dim hhh As String
        Dim MM As Boolean
        Dim k() As Integer


        hhh = ""
        MM = False

        If Dir(My.Application.Info.DirectoryPath & "\Config\Regist.config", vbNormal) <> "" Then
            FileOpen(1, My.Application.Info.DirectoryPath + "\Config\Regist.config", OpenMode.Input)

            ' Input reads one delimited field from file number 1, and FileClose with the array {1}
            ' closes that same file number. Line-break characters are then stripped so the hash
            ' sees the bare value.
            Input(1, hhh)
            ReDim k(0)
            k(0) = 1
            FileClose(k)

            hhh = Replace(hhh, vbCrLf, "")
            hhh = Replace(hhh, Chr(10), "")
            hhh = Replace(hhh, Chr(13), "")

        End If

        ' Compares a hash of the stored text with a value derived from this computer's name. On a
        ' match, the machine name, stored text and Ver are sent in query strings, and the server's
        ' reply picks the branch.
        If RegisteSub.Hash2(hhh) = RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(RegisteSub.dao(Md5.DigestStrToHexStr(RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername())))))))) Then

            ' The later requests run only when the first reply lacks "升级" (upgrade). Each ElseIf
            ' issues a fresh request, so one save can make several round trips.
            If InStr(WebGetHttp(host + "Client_Version.asp?Mac=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&User=" + hhh + "&yy=" + Ver, "???", "???", True, "", Nothing, ""), "升级") = 0 Then

                If WebGetHttp(host + "Client_Download.asp?Mac=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&User=" + hhh + "&yy=" + Ver, "???", "???", True, "", Nothing, "") = "失败" Then
                    ' SetFileNormal clears the file attributes before deletion. The loop repeats
                    ' Kill until Dir no longer finds the file.
                    SetFileNormal(My.Application.Info.DirectoryPath + "\Config\Regist.config")
                    While Dir(My.Application.Info.DirectoryPath + "\Config\Regist.config", vbNormal) <> ""
                        Kill(My.Application.Info.DirectoryPath + "\Config\Regist.config")
                    End While
                    MsgBox("版本已经更新，请下载新的版本", 0)

                    ' After the "失败" (failure) reply, a site is opened with ShellExecute and End
                    ' terminates the whole application, so nothing is saved.
                    ShellExecute(MainForm.Handle(), "Open", "http://www.ixretra.example/", "", "", 5)
                    End

                ElseIf WebGetHttp(host + "Client_Words.asp?Mac=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&User=" + hhh + "&yy=" + Ver, "???", "???", True, "", Nothing, "") = "???" Then
                    SetFileNormal(My.Application.Info.DirectoryPath + "\Config\Regist.config")
                    While Dir(My.Application.Info.DirectoryPath + "\Config\Regist.config", vbNormal) <> ""
                        Kill(My.Application.Info.DirectoryPath + "\Config\Regist.config")
                    End While
                    KillSelf()

                ElseIf WebGetHttp("???" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&User=" + hhh + "&yy=" + Ver, "???", "???", True, "", Nothing, "") = "???" Then
                    MainForm.Text = SoftName + "  Ver" + Ver + "???"
                    IsRegister = False
                    MM = False
                    SetFileNormal(My.Application.Info.DirectoryPath + "\Config\Regist.config")
                    While Dir(My.Application.Info.DirectoryPath + "\Config\Regist.config", vbNormal) <> ""
                        Kill(My.Application.Info.DirectoryPath + "\Config\Regist.config")
                    End While
                    MsgBox("???", MsgBoxStyle.Information)
                    End

                ElseIf WebGetHttp("???" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&User=" + hhh + "&yy=" + Ver, "???", "???", True, "", Nothing, "") = "???" Then
                    ' This branch marks the program registered and returns before any of the save
                    ' steps below run.
                    MainForm.Text = SoftName + "  Ver" + Ver + "???"
                    IsRegister = True
                    MM = True
                    Exit Sub

                ElseIf InStr(WebGetHttp("???" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&User=" + hhh + "&yy=" + Ver, "???", "???", True, "", Nothing, ""), "???") = 0 Then
                    End

                End If
            End If
        Else
            ' On a hash mismatch, registration is cleared, the config file is deleted and the main
            ' title updated; execution then continues to the save.
            If RegisteSub.Hash2(hhh) <> RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(RegisteSub.dao(Md5.DigestStrToHexStr(RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername())))))))) Then
                IsRegister = False
                MM = False
                SetFileNormal(My.Application.Info.DirectoryPath + "\Config\Regist.config")
                While Dir(My.Application.Info.DirectoryPath + "\Config\Regist.config", vbNormal) <> ""
                    Kill(My.Application.Info.DirectoryPath + "\Config\Regist.config")
                End While
                MainForm.Text = SoftName + "  Ver" + Ver + "???"
            End If
        End If

        ' A "修改" (modify) caption means an existing rule is being edited, and it is saved without
        ' an overwrite prompt. Otherwise SpiderRules\<name>.xml is checked first.
        If Button6.Text <> "修改" Then
            If Dir(My.Application.Info.DirectoryPath & "\SpiderRules\" + TextBox1.Text + ".xml", vbNormal) <> "" Then

                Dim WLL As Integer
                WLL = MsgBox("已经存在同名的模块，是否要覆盖原来模块？", vbQuestion + vbYesNo)
                If WLL = vbYes Then

                    ' With Resume Next active, Err would still hold errors from earlier lines.
                    ' Clearing it first means Err.Number reflects only SaveMoudle, and a failure
                    ' keeps the form open.
                    Err.Clear()
                    SaveMoudle()
                    If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical) : Exit Sub

                    MsgBox("已经覆盖原文件！", MsgBoxStyle.Information)
                    Me.Close()

                Else

                    ' Answering No leaves the form open with the name selected for retyping.
                    TextBox1.SelectAll()

                End If
            Else
                Err.Clear()
                SaveMoudle()
                If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical) : Exit Sub

                MsgBox("已经保存到根目录！", MsgBoxStyle.Information)
                ' The form closes only after a save that raised no error.
                Me.Close()

            End If


        ElseIf Button6.Text = "修改" Then

            Err.Clear()
            SaveMoudle()
            If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical) : Exit Sub

            MsgBox("原文件已经修改！", MsgBoxStyle.Information)
            Me.Close()

        End If

    End Sub


End Class
