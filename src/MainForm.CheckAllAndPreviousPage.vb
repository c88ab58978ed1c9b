Imports System.Drawing.Printing
Imports ADODB
Imports System.Net
Imports System.Security.Cryptography

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MaskedTextBox2 holds the current page number as text and is read by the previous-page button
    ''' below, while ListView2 is the list whose items CheckBox1 checks or clears in bulk.
    ''' </summary>
    Friend WithEvents MaskedTextBox2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ListView2 As System.Windows.Forms.ListView

    ''' <summary>
    ''' Sets every ListView2 item's Checked flag to match CheckBox1, so the box acts as select-all
    ''' and clear-all; On Error Resume Next makes any failing item be skipped silently, and an empty
    ''' list simply runs no loop.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        On Error Resume Next
        Dim index As Integer
        If CheckBox1.Checked Then
            For index = 0 To ListView2.Items.Count - 1 Step 1
                ListView2.Items.Item(index).Checked = True
            Next
        ElseIf CheckBox1.Checked = False Then
            For index = 0 To ListView2.Items.Count - 1 Step 1
                ListView2.Items.Item(index).Checked = False
            Next
        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        On Error Resume Next
        ' The page text is converted implicitly to a number before subtracting, so "3" goes to
        ' page 2 while "1" or "0" go to page 1, which keeps the target from dropping below 1;
        ' non-numeric text raises an error that On Error Resume Next swallows, and execution still
        ' continues into the registration check.
        If (MaskedTextBox2.Text) - 1 <= 0 Then GoPage(1) Else GoPage((MaskedTextBox2.Text) - 1)
        Dim textstr As String = ""
        Dim IsReg As Boolean = False
        ' Only the first input field of Config.ini is read, and newlines, tabs and spaces are then
        ' stripped from it; when the file is absent textstr stays empty and the comparison below
        ' runs on that empty value.
        If Dir(My.Application.Info.DirectoryPath & "\Config.ini", vbNormal) <> "" Then
            FileOpen(1, My.Application.Info.DirectoryPath & "\Config.ini", OpenMode.Input)
            Input(1, textstr)
            FileClose(1)
            textstr = Replace(textstr, vbNewLine, "")
            textstr = Replace(textstr, vbTab, "")
            textstr = Replace(textstr, " ", "")
        End If
        ' t comes from the config text, and the following chain derives a second value from the
        ' stripped computer name; only when Hash of that chain equals t does the program ask the
        ' license server for a status.
        Dim t As String = Hash2(textstr)
        Dim str1 As String = dao(Stripterminator(Computername))
        Dim str2 As String = dao(Md5.DigestStrToHexStr(str1))
        Dim str3 As String = Md5.abcdegfdshkjh(str2)
        Dim str4 As String = Md5.DigestStrToHexStr(str3)
        If t = Hash(Md5.DigestStrToHexStr(str4)) Then
            ' Each request sends the stripped computer name, the config text and Ver as query
            ' parameters, and the reply text alone decides which branch runs.
            Dim str As String = "http://license.example:8080/vbs/RegisteReq.do?Type=Req&Username=" & Stripterminator(Computername) & "&Hash=" & textstr & "&Ver=" & Ver
            Dim indexstr As String = GET_METHOD
            Dim getstr As String = ""
            Dim result As Boolean = True
            Dim cookie As CookieContainer = Nothing
            ' A reply containing "ok" ends the check with nothing changed; otherwise the same
            ' request is sent again for each status in turn, testing for exact matches with "bad",
            ' "unknow", "overdue" and "good", and finally for a reply containing "noreg".
            If InStr(WebGetHttp(str, indexstr, getstr, result, "", cookie, ""), "ok") = 0 Then
                Dim str111 As String = "http://license.example:8080/vbs/RegisteReq.do?Type=Req&Username=" & Stripterminator(Computername) & "&Hash=" & textstr & "&Ver=" & Ver
                Dim indexstr111 As String = GET_METHOD
                Dim getstr111 As String = ""
                Dim result111 As Boolean = True
                Dim cookie111 As CookieContainer = Nothing
                ' On "bad", Registe.ini is set to normal attributes and deleted repeatedly until
                ' Dir no longer finds it, an expiry message is shown, the registration page is
                ' opened with show command 5, and End stops the whole application.
                If WebGetHttp(str111, indexstr111, getstr111, result111, "", cookie111, "") = "bad" Then
                    SetFileNormal(My.Application.Info.DirectoryPath & "\Registe.ini")
                    While Not Dir(My.Application.Info.DirectoryPath & "\Registe.ini", vbNormal) = ""
                        Kill(My.Application.Info.DirectoryPath & "\Registe.ini")
                    End While
                    MsgBox("软件已使用超过期限,请重新注册!")
                    ShellExecute(Handle, "Open", "http://register.example/zc", "", "", 5)
                    End
                Else
                    Dim str12 As String = "http://license.example:8080/vbs/RegisteReq.do?Type=Req&Username=" & Stripterminator(Computername) & "&Hash=" & textstr & "&Ver=" & Ver
                    Dim indexstr12 As String = GET_METHOD
                    Dim getstr12 As String = ""
                    Dim result12 As Boolean = True
                    cookie111 = Nothing
                    ' On "unknow", Registe.ini is removed in the same way and KillSelf is called.
                    If WebGetHttp(str12, indexstr12, getstr12, result12, "", cookie111, "") = "unknow" Then
                        SetFileNormal(My.Application.Info.DirectoryPath & "\Registe.ini")
                        While Not Dir(My.Application.Info.DirectoryPath & "\Registe.ini", vbNormal) = ""
                            Kill(My.Application.Info.DirectoryPath & "\Registe.ini")
                        End While
                        KillSelf()
                    Else
                        Dim str14 As String = "http://license.example:8080/vbs/RegisteReq.do?Type=Req&Username=" & Stripterminator(Computername) & "&Hash=" & textstr & "&Ver=" & Ver
                        Dim indexstr14 As String = GET_METHOD
                        Dim getstr14 As String = ""
                        Dim result14 As Boolean = True
                        cookie111 = Nothing
                        ' On "overdue", the title is marked as an expired Lite edition, IsRegister
                        ' is cleared, Registe.ini is deleted, a contact message is shown, and the
                        ' application ends.
                        If WebGetHttp(str14, indexstr14, getstr14, result14, "", cookie111, "") = "overdue" Then
                            Me.Text = SoftName & " V" & Ver & "过期Lite版"
                            IsRegister = False
                            IsReg = False
                            SetFileNormal(My.Application.Info.DirectoryPath & "\Registe.ini")
                            While Not Dir(My.Application.Info.DirectoryPath & "\Registe.ini", vbNormal) = ""
                                Kill(My.Application.Info.DirectoryPath & "\Registe.ini")
                            End While
                            MsgBox("软件已超过使用期限," & Chr(13) & Chr(10) & "如需要继续使用请duang以下数字到授权代理：" & Chr(13) & Chr(10) & "13800000000" & Chr(13) & Chr(10) & "微信:demo_wechat", vbInformation)
                            End
                        Else
                            Dim str13 As String = "http://license.example:8080/vbs/RegisteReq.do?Type=Req&Username=" & Stripterminator(Computername) & "&Hash=" & textstr & "&Ver=" & Ver
                            Dim indexstr13 As String = GET_METHOD
                            Dim getstr13 As String = ""
                            Dim result13 As Boolean = True
                            cookie111 = Nothing
                            ' On "good", the title is marked as the full edition and IsRegister is
                            ' set to True.
                            If WebGetHttp(str13, indexstr13, getstr13, result13, "", cookie111, "") = "good" Then
                                Me.Text = SoftName & " V" & Ver & "正式版"
                                IsRegister = True
                                IsReg = True
                            Else
                                Dim str11 As String = "http://license.example:8080/vbs/RegisteReq.do?Type=Req&Username=" & Stripterminator(Computername) & "&Hash=" & textstr & "&Ver=" & Ver
                                Dim indexstr11 As String = GET_METHOD
                                Dim getstr11 As String = ""
                                Dim result11 As Boolean = True
                                cookie111 = Nothing
                                ' Any other reply ends the application unless it contains "noreg",
                                ' in which case the registration state is left as it was.
                                If InStr(WebGetHttp(str11, indexstr11, getstr11, result11, "", cookie111, ""), "noreg") = 0 Then
                                    End
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' When the local comparison fails, the same derivation is computed again; a match does
            ' nothing, and a mismatch clears IsRegister, deletes Registe.ini and marks the title
            ' as the unregistered free edition.
            Dim str5 As String = Hash2(textstr)
            Dim str6 As String = dao(Stripterminator(Computername))
            Dim str7 As String = dao(Md5.DigestStrToHexStr(str6))
            Dim str8 As String = Md5.abcdegfdshkjh(str7)
            Dim str9 As String = Md5.DigestStrToHexStr(str8)
            If str5 = Hash(Md5.DigestStrToHexStr(str9)) Then
            Else
                IsRegister = False
                IsReg = False
                SetFileNormal(My.Application.Info.DirectoryPath & "\Registe.ini")
                While Not Dir(My.Application.Info.DirectoryPath & "\Registe.ini", vbNormal) = ""
                    Kill(My.Application.Info.DirectoryPath & "\Registe.ini")
                End While
                Me.Text = SoftName & " V" & Ver & "未注册免费版"
            End If
        End If

    End Sub
End Class
