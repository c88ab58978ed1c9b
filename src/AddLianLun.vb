''' <summary>
''' A dialog that adds or edits one row of LianLunSet.ListView1 from a "#"-containing name, two
''' capture-rule halves, two filter-rule halves, a URL template, a number and a "-"-separated
''' exclusion list. Button2 fetches the page named in TextBox1, applies the capture rules through
''' CollectHref.GetHrefByRules and lists new results that contain no exclusion token. Button3
''' validates every field and runs a registration check against the local register file and remote
''' license queries; depending on the replies it can delete the file, end the process or leave
''' without saving. If the procedure goes on, Button3's caption decides whether a row is appended or
''' the row at ListIndex is overwritten.
''' </summary>
Public Class AddLianLun

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any failure while showing or positioning the menu is ignored; the menu is shown first
        ' and then moved to the cursor.
        On Error Resume Next
        Me.ContextMenuStrip1.Show()
        Me.ContextMenuStrip1.Location = Control.MousePosition
    End Sub

    Private Sub 页码PageNumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 页码PageNumToolStripMenuItem.Click
        ' The placeholder goes in at the caret, and selected text stays because Insert does not
        ' replace it.
        Me.TextBox6.Text = Me.TextBox6.Text.Insert(Me.TextBox6.SelectionStart, "(PageNum)")
    End Sub

    Private Sub 链接HrefToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 链接HrefToolStripMenuItem.Click
        Me.TextBox6.Text = Me.TextBox6.Text.Insert(Me.TextBox6.SelectionStart, "(Href)")
    End Sub

    Private Sub 关键字KeyWordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关键字KeyWordToolStripMenuItem.Click
        Me.TextBox6.Text = Me.TextBox6.Text.Insert(Me.TextBox6.SelectionStart, "(KeyWord)")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The checks run in a fixed order; the first empty or malformed field gets focus and stops
        ' the save, and the name only has to contain "#" somewhere.
        On Error Resume Next
        If Me.TextBox1.Text = "" Then
            MsgBox("连轮名不能为空", MsgBoxStyle.Critical)
            Me.TextBox1.Focus()
            Exit Sub
        End If
        If InStr(Me.TextBox1.Text, "#") = 0 Then
            MsgBox("连轮名不符合规范，它应由网址名加#符号组成，如：www.baidu.com#baidu.com", MsgBoxStyle.Critical)
            Me.TextBox1.Focus()
            Exit Sub
        End If
        If Me.TextBox2.Text = "" Then
            MsgBox("采集规则的前段不能为空", MsgBoxStyle.Critical)
            Me.TextBox2.Focus()
            Exit Sub
        End If
        If Me.TextBox3.Text = "" Then
            MsgBox("采集规则的后段不能为空", MsgBoxStyle.Critical)
            Me.TextBox3.Focus()
            Exit Sub
        End If
        If Me.TextBox4.Text = "" Then
            MsgBox("采集过滤规则的前段不能为空", MsgBoxStyle.Critical)
            Me.TextBox4.Focus()
            Exit Sub
        End If
        If Me.TextBox5.Text = "" Then
            MsgBox("采集过滤规则的后段不能为空", MsgBoxStyle.Critical)
            Me.TextBox5.Focus()
            Exit Sub
        End If
        If Me.TextBox6.Text = "" Then
            MsgBox("URL不能为空", MsgBoxStyle.Critical)
            Me.TextBox6.Focus()
            Return
        End If
        ' Defaults to 10 and is overwritten only by the Select Case on the remote reply.
        Dim tempstr As Integer = 10
        Dim filecontent As String = ""
        Dim PageNumIsFoundAll As Boolean = False


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '注册修改 
        If Dir(My.Application.Info.DirectoryPath + "\register") <> "" Then
            ' Reads the first field of the register file on file number 1; if the file is missing,
            ' filecontent stays empty before the comparison.
            FileOpen(1, My.Application.Info.DirectoryPath + "\register", OpenMode.Input)
            Input(1, filecontent)
            FileClose(1)
            ' Removes "/", ":" and "-" from the stored code before it is hashed.
            filecontent = Replace(filecontent, "/", "")
            filecontent = Replace(filecontent, ":", "")
            filecontent = Replace(filecontent, "-", "")
        End If
        ' Hashes the stored code and compares it with a value built from the computer name through
        ' a fixed chain of RegisteSub and Md5 calls; the remote queries run only when the two
        ' match.
        If RegisteSub.Hash2(filecontent) = RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(RegisteSub.dao(Md5.DigestStrToHexStr(RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername())))))))) Then
            ' Each branch sends its own request with the same query string, so one click can reach
            ' the servers several times and each test sees a separate reply; the tests run in
            ' order against the marker strings and the codes "0", "1" and "2".
            If InStr(WebGetModule.WebGetHttp("http://license1.example/weekleft.asp?name=" & RegisteSub.Stripterminator(RegisteSub.Computername()) & "&order=" & filecontent & "&id=" & PublicData.Ver, "GB2312", "", True, "", Nothing, ""), "baosu1baosu") = 0 Then
                If WebGetModule.WebGetHttp("http://license2.example/weekleft.asp?name=" & RegisteSub.Stripterminator(RegisteSub.Computername()) & "&order=" & filecontent & "&id=" & PublicData.Ver, "GB2312", "", True, "", Nothing, "") = "0" Then
                    ' File attributes are cleared before Kill, and the loop repeats until Dir no
                    ' longer finds the file; End then stops the whole process.
                    Basic.SetFileNormal(My.Application.Info.DirectoryPath & "\register")
                    Do While Dir(My.Application.Info.DirectoryPath & "\register") <> ""
                        Kill(My.Application.Info.DirectoryPath & "\register")
                    Loop
                    MsgBox("注册码已过期，请重新购买注册码", MsgBoxStyle.OkOnly)
                    Call PublicData.ShellExecute(CInt(MainForm.Handle), "open", "http://www.vendor.example/vip/", "", "", 5)
                    End
                ElseIf WebGetModule.WebGetHttp("http://license1.example/weekleft.asp?name=" & RegisteSub.Stripterminator(RegisteSub.Computername()) & "&order=" & filecontent & "&id=" & PublicData.Ver, "GB2312", "", True, "", Nothing, "") = "1" Then
                    ' Reply "1" from the first server deletes the register file in the same way
                    ' and then calls Basic.KillSelf.
                    Basic.SetFileNormal(My.Application.Info.DirectoryPath & "\register")
                    Do While Dir(My.Application.Info.DirectoryPath & "\register") <> ""
                        Kill(My.Application.Info.DirectoryPath & "\register")
                    Loop
                    Basic.KillSelf()
                ElseIf WebGetModule.WebGetHttp("http://license1.example/weekleft.asp?name=" & RegisteSub.Stripterminator(RegisteSub.Computername()) & "&order=" & filecontent & "&id=" & PublicData.Ver, "GB2312", "", True, "", Nothing, "") = "2" Then
                    ' Reply "2" from the first server marks the program unregistered, deletes the
                    ' file, shows the trial-expired message and ends the process.
                    MainForm.Text = PublicData.SoftName & "--V" & PublicData.Ver & "(免费版)"
                    PublicData.IsRegister = False
                    PageNumIsFoundAll = False
                    Basic.SetFileNormal(My.Application.Info.DirectoryPath & "\register")
                    Do While Dir(My.Application.Info.DirectoryPath & "\register") <> ""
                        Kill(My.Application.Info.DirectoryPath & "\register")
                    Loop
                    MsgBox("试用期已过,请先购买注册码,再运行本软件", vbInformation)
                    End
                ElseIf WebGetModule.WebGetHttp("http://license2.example/weekleft.asp?name=" & RegisteSub.Stripterminator(RegisteSub.Computername()) & "&order=" & filecontent & "&id=" & PublicData.Ver, "GB2312", "", True, "", Nothing, "") = "2" Then
                    ' Reply "2" from the second server sets IsRegister and then leaves before the
                    ' save code, so no row is added or changed.
                    MainForm.Text = PublicData.SoftName & "--V" & PublicData.Ver & "(免费版)"
                    PublicData.IsRegister = True
                    PageNumIsFoundAll = True
                    Exit Sub
                ElseIf InStr(WebGetModule.WebGetHttp("http://license1.example/weekleft.asp?name=" & RegisteSub.Stripterminator(RegisteSub.Computername()) & "&order=" & filecontent & "&id=" & PublicData.Ver, "GB2312", "", True, "", Nothing, ""), "baosu2baosu") = 0 Then
                    End
                End If
            Else
                ' Takes the text after the first "-" in the reply; for example, "x-300" gives
                ' tempstr 300, and any value not in the list gives 10.
                Select Case Split(WebGetModule.WebGetHttp("http://license1.example/weekleft.asp?name=" & RegisteSub.Stripterminator(RegisteSub.Computername()) & "&order=" & filecontent & "&id=" & PublicData.Ver, "GB2312", "", True, "", Nothing, ""), "-")(1)
                    Case "30"
                        tempstr = 30
                    Case "100"
                        tempstr = 100
                    Case "300"
                        tempstr = 300
                    Case "600"
                        tempstr = 600
                    Case "6000"
                        tempstr = 6000
                    Case Else
                        tempstr = 10
                End Select
            End If
        Else
            ' The same comparison is made when the file is absent or does not match; on failure
            ' the file is removed and the title shows the free edition, but the row is still saved
            ' below.
            If RegisteSub.Hash2(filecontent) = RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(RegisteSub.dao(Md5.DigestStrToHexStr(RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername())))))))) Then
            Else
                PublicData.IsRegister = False
                PageNumIsFoundAll = False
                Basic.SetFileNormal(My.Application.Info.DirectoryPath & "\register")
                Do While Dir(My.Application.Info.DirectoryPath & "\register") <> ""
                    Kill(My.Application.Info.DirectoryPath & "\register")
                Loop
                MainForm.Text = PublicData.SoftName & "--V" & PublicData.Ver & "(免费版)"
            End If
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''



        If Me.Button3.Text = "添加连轮" Then
            ' Column order is name, capture front|back, filter back|front (TextBox5 before
            ' TextBox4), URL, number and exclusions; the Decimal from NumericUpDown1 is converted
            ' to a string implicitly.
            Dim tempit As String() = {Me.TextBox1.Text, Me.TextBox2.Text & "|" & Me.TextBox3.Text, Me.TextBox5.Text & "|" & Me.TextBox4.Text, Me.TextBox6.Text, NumericUpDown1.Value, Me.TextBox7.Text}
            Dim newit As New ListViewItem(tempit)
            LianLunSet.ListView1.Items.Add(newit)
        Else
            ' Edit mode reads the row index from ListIndex.Text; a non-numeric or out-of-range
            ' index fails on each line, and On Error Resume Next skips that line.
            LianLunSet.ListView1.Items(CInt(ListIndex.Text)).SubItems(0).Text = Me.TextBox1.Text
            LianLunSet.ListView1.Items(CInt(ListIndex.Text)).SubItems(1).Text = Me.TextBox2.Text & "|" & Me.TextBox3.Text
            LianLunSet.ListView1.Items(CInt(ListIndex.Text)).SubItems(2).Text = Me.TextBox5.Text & "|" & Me.TextBox4.Text
            LianLunSet.ListView1.Items(CInt(ListIndex.Text)).SubItems(3).Text = Me.TextBox6.Text
            LianLunSet.ListView1.Items(CInt(ListIndex.Text)).SubItems(4).Text = NumericUpDown1.Value
            LianLunSet.ListView1.Items(CInt(ListIndex.Text)).SubItems(5).Text = Me.TextBox7.Text
        End If
        ' The message reuses the button caption, so it names the action that was taken.
        MsgBox(Me.Button3.Text + "成功", MsgBoxStyle.Information)
        Me.Close()
    End Sub

    Private Sub AddLianLun_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the form's resources once it has closed, so every use of the dialog needs a new
        ' instance.
        Me.Dispose()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        ' The charset is worked out from the URL and passed to the fetch; an empty page is treated
        ' as an invalid URL.
        Dim str As String = Commen.GetCharSetAuto(Me.TextBox1.Text)
        Dim pagestr As String = WebGetModule.WebGetHttp(Me.TextBox1.Text, str, "", True, "", Nothing, "")
        If pagestr = "" Then
            MsgBox("你输入的URL无效，请重新输入", MsgBoxStyle.OkOnly)
            Me.TextBox1.Focus()
            Exit Sub
        End If
        Dim rss() As String
        rss = CollectHref.GetHrefByRules(Me.TextBox2.Text, Me.TextBox3.Text, pagestr, Me.TextBox1.Text, True)
        ' A Nothing result means the rules matched nothing, so there is nothing to list.
        If rss Is Nothing Then
            MsgBox("你输入的采集规则没采集到任何数据", MsgBoxStyle.OkOnly)
            Me.TextBox1.Focus()
            Exit Sub
        End If
        Dim tzz As Boolean
        For i As Integer = 0 To UBound(rss)
            ' Exact matches already in ListBox1 are skipped, so running the test again does not
            ' add duplicates.
            If Me.ListBox1.FindStringExact(rss(i)) = -1 Then
                tzz = True
                ' Each non-empty token is checked for as a substring of the result; with "ad-js",
                ' a link containing "js" is left out, and empty tokens from stray dashes are
                ' ignored.
                Dim strCont() As String = Split(Me.TextBox7.Text, "-", -1, CompareMethod.Binary)
                If strCont Is Nothing Then
                    Me.ListBox1.Items.Add(rss(i))
                Else
                    Dim j As Integer
                    For j = 0 To UBound(strCont)
                        If Not strCont(j) = "" And Not InStr(rss(i), strCont(j)) = 0 Then
                            tzz = False
                            Exit For
                        End If
                    Next
                    If tzz = True Then
                        Me.ListBox1.Items.Add(rss(i))
                    End If
                End If
            End If
        Next
        ' The count covers the whole list, including results from earlier test runs.
        Me.Label11.Text = "采集到的数据共有" & Me.ListBox1.Items.Count & "个"
        MsgBox("测试完毕,已将采集到的数据写入列表,请查看是否自己要抓到的数据", MsgBoxStyle.Information)
    End Sub

End Class
