Imports System.Net
''' <summary>
''' Registration dialog that decides whether the program runs as registered, and which edition, then
''' records this in the shared IsRegister, SoftClass and MainForm.Text. On load it looks for
''' regist1.ini and regist2.ini beside the executable. It checks the key stored in regist2.ini
''' locally against a value derived from the machine name, then asks the remote registration
''' endpoint, and the reply either sets the edition, deletes regist1.ini and ends the process, or
''' leaves the program unregistered. OK_Click checks a typed 32-character key the same way against
''' the username box, saves it to regist2.ini, and repeats the server check. Both handlers use On
''' Error Resume Next, so failing file or network calls move on to the next statement instead of
''' raising.
''' </summary>
Public Class Regist

    ''' <summary>
    ''' Disposes the form once it is closed, so its controls are released instead of being kept for
    ''' a later showing.
    ''' </summary>
    Private Sub Regist_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub Regist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Reset first, so IsRegister becomes True only on a path that sets it.
        IsRegister = False
        ' The machine name, after Stripterminator, prefills the username box and is the value used
        ' in every derivation and server query below.
        UsernameTextBox.Text = Stripterminator(Computername())
        ' Without regist1.ini the program is unregistered: the title gets the unregistered suffix
        ' and no key or server check takes place.
        If Dir(My.Application.Info.DirectoryPath & "\regist1.ini", 0) = "" Then
            IsRegister = False
            MainForm.Text = SoftName & " " & Ver & " 未注册"
            Exit Sub
        Else
            ' If regist1.ini exists but regist2.ini does not, nothing else happens: IsRegister
            ' stays False and the title is left unchanged.
            If Dir(My.Application.Info.DirectoryPath & "\regist2.ini", 0) <> "" Then
                Dim cdkstr As String = ""
                ' Input reads only the first delimited field of the file, and the Replace calls
                ' then strip any CR or LF left in it.
                FileOpen(1, My.Application.Info.DirectoryPath & "\regist2.ini", OpenMode.Input)
                Input(1, cdkstr)
                FileClose(1)
                cdkstr = Replace(cdkstr, vbCrLf, "")
                cdkstr = Replace(cdkstr, vbLf, "")
                cdkstr = Replace(cdkstr, vbCr, "")
                ' The local check compares Hash2 of the stored key with Hash of the machine name
                ' passed through dao, DigestStrToHexStr, dao, abcdegfdshkjh, DigestStrToHexStr and
                ' DigestStrToHexStr. OK_Click uses the same chain as one nested call, read from
                ' the inside out.
                Dim ha As String = Hash2(cdkstr)
                Dim fsd As String = dao(Stripterminator(Computername()))
                Dim jk As String = dao(DigestStrToHexStr(fsd))
                Dim nm As String = abcdegfdshkjh(jk)
                Dim ls As String = DigestStrToHexStr(nm)
                If ha = Hash(DigestStrToHexStr(ls)) Then
                    ' The query carries the machine name, the stored key and Ver, with
                    ' ScriptTimeOut as both cookie values. Success means the reply contains "ok"
                    ' anywhere, and each comparison in this chain issues a fresh request.
                    If InStr(WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cdkstr & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, ""), "ok") Then
                        ' The edition is the field after the first long pipe separator. For
                        ' example, a reply of "ok", separator, "3" splits into ("ok", "3") and
                        ' gives SoftClass 3 with the professional-edition title. Values "1" to "5"
                        ' map to SoftClass 1 to 5, and anything else gives 0 with a plain title.
                        Select Case Split(WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cdkstr & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, ""), "||||||||||||||||||||||||||||||||")(1)
                            Case "1"
                                SoftClass = 1
                                MainForm.Text = SoftName & " " & Ver & " 已注册版 - 基本版"
                            Case "2"
                                SoftClass = 2
                                MainForm.Text = SoftName & " " & Ver & " 已注册版 - 标准版"
                            Case "3"
                                SoftClass = 3
                                MainForm.Text = SoftName & " " & Ver & " 已注册版 - 专业版"
                            Case "4"
                                SoftClass = 4
                                MainForm.Text = SoftName & " " & Ver & " 已注册版 - 菁英版"
                            Case "5"
                                SoftClass = 5
                                MainForm.Text = SoftName & " " & Ver & " 已注册版 - 旗舰版"
                            Case Else
                                SoftClass = 0
                                MainForm.Text = SoftName & " " & Ver
                        End Select
                        ' After a successful check the key and username fields and OK are
                        ' disabled, so the stored key cannot be replaced from this dialog, and
                        ' Cancel becomes the exit button.
                        IsRegister = True
                        PasswordTextBox.Text = cdkstr
                        PasswordTextBox.Enabled = False
                        UsernameTextBox.Enabled = False
                        OK.Text = "重新注册"
                        OK.Enabled = False
                        Cancel.Text = "退出"
                    Else
                        ' On "noauthorize" the marker file is made deletable and removed, a
                        ' message is shown, the purchase page is opened, and End stops the whole
                        ' process.
                        If WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cdkstr & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, "") = "noauthorize" Then
                            SetFileNormal(My.Application.Info.DirectoryPath & "\regist1.ini")
                            ' Kill is repeated until Dir no longer finds the file.
                            While Dir(My.Application.Info.DirectoryPath & "\regist1.ini", 0) <> ""
                                Kill(My.Application.Info.DirectoryPath & "\regist1.ini")
                            End While
                            MsgBox("您的软件已经没有授权，请联系我方购买。")
                            ShellExecute(Me.Handle, "open", "http://www.vendor.example/certificate.do", "", "", 5)
                            End
                        Else
                            ' On "noserials" regist1.ini is removed and KillSelf is called.
                            If WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cdkstr & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, "") = "noserials" Then
                                SetFileNormal(My.Application.Info.DirectoryPath & "\regist1.ini")
                                While Dir(My.Application.Info.DirectoryPath & "\regist1.ini", 0) <> ""
                                    Kill(My.Application.Info.DirectoryPath & "\regist1.ini")
                                End While
                                KillSelf()
                            Else
                                ' On "oldversion" the title reports a revoked old controller,
                                ' registration is cleared, regist1.ini is deleted, and the process
                                ' ends after the message.
                                If WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cdkstr & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, "") = "oldversion" Then
                                    MainForm.Text = SoftName & " " & Ver & " 控制器存在旧版本吊销证件"
                                    IsRegister = False
                                    SetFileNormal(My.Application.Info.DirectoryPath & "\regist1.ini")
                                    While Dir(My.Application.Info.DirectoryPath & "\regist1.ini", 0) <> ""
                                        Kill(My.Application.Info.DirectoryPath & "\regist1.ini")
                                    End While
                                    MsgBox("您的控制器版本尚未更新，请联系我方购买。", MsgBoxStyle.Information)
                                    End
                                Else
                                    ' On "outdated" the title marks the version as revoked, but
                                    ' IsRegister is set True and no file is removed, so the
                                    ' program keeps running as registered.
                                    If WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cdkstr & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, "") = "outdated" Then
                                        MainForm.Text = SoftName & " " & Ver & " 版本过旧吊销证件"
                                        IsRegister = True
                                        Exit Sub
                                    Else
                                        ' Any other reply that lacks "norow" ends the process. A
                                        ' "norow" reply falls through with IsRegister False and
                                        ' the title unchanged.
                                        If InStr(WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cdkstr & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, ""), "norow") = 0 Then
                                            End
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' If the stored key fails the local check, the derivation is run again. On a
                    ' mismatch regist2.ini is deleted and the title reports an unauthorized key,
                    ' while regist1.ini is kept.
                    Dim cscs As String = Hash2(cdkstr)
                    fsd = dao(Stripterminator(Computername()))
                    jk = dao(DigestStrToHexStr(fsd))
                    nm = abcdegfdshkjh(jk)
                    ls = DigestStrToHexStr(nm)
                    If cscs <> Hash(DigestStrToHexStr(ls)) Then
                        IsRegister = False
                        SetFileNormal(My.Application.Info.DirectoryPath & "\regist2.ini")
                        While Dir(My.Application.Info.DirectoryPath & "\regist2.ini", 0) <> ""
                            Kill(My.Application.Info.DirectoryPath & "\regist2.ini")
                        End While
                        MainForm.Text = SoftName & " " & Ver & " 未授权证件"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing here triggers FormClosed, which disposes the form.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' ShellExecute opens the site with show command 5 (SW_SHOW).
        ShellExecute(Me.Handle, "open", "http://www.vendor.example", "", "", 5)
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        On Error Resume Next
        ' Only keys of exactly 32 characters are checked. Anything else is rejected before any
        ' hashing or file access.
        If Len(PasswordTextBox.Text) <> 32 Then
            MsgBox("注册码不正确", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' This check uses the username box text, not the machine name. The box is prefilled with
        ' the machine name but stays editable until a key is verified.
        If Hash(DigestStrToHexStr(DigestStrToHexStr(abcdegfdshkjh(dao(DigestStrToHexStr(dao(UsernameTextBox.Text))))))) = Hash2(PasswordTextBox.Text) Then
            ' Output mode replaces any earlier regist2.ini, and IsRegister is set True before the
            ' server has been asked.
            FileOpen(1, My.Application.Info.DirectoryPath & "\regist2.ini", OpenMode.Output)
            Print(1, PasswordTextBox.Text)
            FileClose(1)
            IsRegister = True
            ' The handler keeps running after Close is requested: it rereads the key it just wrote
            ' and runs the server check below.
            Me.Close()
            Dim cscs As String
            FileOpen(1, My.Application.Info.DirectoryPath & "\regist2.ini", OpenMode.Input)
            ' LineInput reads the whole line, unlike Input in the load handler. Line breaks are
            ' then stripped as before.
            cscs = LineInput(1)
            FileClose()
            cscs = Replace(cscs, vbCrLf, "")
            cscs = Replace(cscs, vbLf, "")
            cscs = Replace(cscs, vbCr, "")
            ' The saved key is checked again against the actual machine name. A key that matched
            ' an edited username but not this machine goes to the Else branch, which deletes
            ' regist2.ini.
            If Hash(DigestStrToHexStr(DigestStrToHexStr(abcdegfdshkjh(dao(DigestStrToHexStr(dao(Stripterminator(Computername())))))))) = Hash2(cscs) Then
                ' The reply handling matches the load handler, and the same "ok" test and edition
                ' mapping set SoftClass and the title.
                If InStr(WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cscs & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, ""), "ok") Then
                    Select Case Split(WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cscs & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, ""), "||||||||||||||||||||||||||||||||")(1)
                        Case "1"
                            SoftClass = 1
                            MainForm.Text = SoftName & " " & Ver & " 已注册版 - 基本版"
                        Case "2"
                            SoftClass = 2
                            MainForm.Text = SoftName & " " & Ver & " 已注册版 - 标准版"
                        Case "3"
                            SoftClass = 3
                            MainForm.Text = SoftName & " " & Ver & " 已注册版 - 专业版"
                        Case "4"
                            SoftClass = 4
                            MainForm.Text = SoftName & " " & Ver & " 已注册版 - 菁英版"
                        Case "5"
                            SoftClass = 5
                            MainForm.Text = SoftName & " " & Ver & " 已注册版 - 旗舰版"
                        Case Else
                            SoftClass = 0
                            MainForm.Text = SoftName & " " & Ver
                    End Select
                    ' The success message appears only on the "ok" path. Every other reply is
                    ' handled by the branches below.
                    MsgBox("注册成功，欢迎使用本公司的产品。", MsgBoxStyle.Information, "提示")
                Else
                    ' "noauthorize" removes regist1.ini, opens the purchase page and ends the
                    ' process, exactly as on load.
                    If WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cscs & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, "") = "noauthorize" Then
                        SetFileNormal(My.Application.Info.DirectoryPath & "\regist1.ini")
                        While Dir(My.Application.Info.DirectoryPath & "\regist1.ini", 0) <> ""
                            Kill(My.Application.Info.DirectoryPath & "\regist1.ini")
                        End While
                        MsgBox("您的软件已经没有授权，请联系我方购买。")
                        ShellExecute(Me.Handle, "open", "http://www.vendor.example/certificate.do", "", "", 5)
                        End
                    Else
                        ' "noserials" removes regist1.ini and calls KillSelf.
                        If WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cscs & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, "") = "noserials" Then
                            SetFileNormal(My.Application.Info.DirectoryPath & "\regist1.ini")
                            While Dir(My.Application.Info.DirectoryPath & "\regist1.ini", 0) <> ""
                                Kill(My.Application.Info.DirectoryPath & "\regist1.ini")
                            End While
                            KillSelf()
                        Else
                            ' "oldversion" clears registration, removes regist1.ini and ends after
                            ' the message.
                            If WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cscs & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, "") = "oldversion" Then
                                MainForm.Text = SoftName & " " & Ver & " 控制器存在旧版本吊销证件"
                                IsRegister = False
                                SetFileNormal(My.Application.Info.DirectoryPath & "\regist1.ini")
                                While Dir(My.Application.Info.DirectoryPath & "\regist1.ini", 0) <> ""
                                    Kill(My.Application.Info.DirectoryPath & "\regist1.ini")
                                End While
                                MsgBox("您的控制器版本尚未更新，请联系我方购买。", MsgBoxStyle.Information)
                                End
                            Else
                                ' "outdated" keeps IsRegister True and leaves the form's fields as
                                ' they are.
                                If WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cscs & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, "") = "outdated" Then
                                    MainForm.Text = SoftName & " " & Ver & " 版本过旧吊销证件"
                                    IsRegister = True
                                    Exit Sub
                                Else
                                    ' Any unrecognized reply without "norow" ends the process, and
                                    ' "norow" leaves IsRegister True as set above.
                                    If InStr(WebGetModule.WebGetHttp("http://www.vendor.example/regist/index.php?username=" & Stripterminator(Computername()) & "&cdk=" & cscs & "&ver=" & Ver, "Cookie=" + ScriptTimeOut + vbCrLf + "Cookie2=" + ScriptTimeOut, "203.0.113.10:80", True, "", Nothing, ""), "norow") = 0 Then
                                        End
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' A key that is valid for the typed username but not for this machine is
                ' discarded: regist2.ini is deleted, registration is cleared, and an error is
                ' shown.
                If Hash(DigestStrToHexStr(DigestStrToHexStr(abcdegfdshkjh(dao(DigestStrToHexStr(dao(Stripterminator(Computername())))))))) <> Hash2(cscs) Then
                    IsRegister = False
                    SetFileNormal(My.Application.Info.DirectoryPath & "\regist2.ini")
                    While Dir(My.Application.Info.DirectoryPath & "\regist2.ini", 0) <> ""
                        Kill(My.Application.Info.DirectoryPath & "\regist2.ini")
                    End While
                    MainForm.Text = SoftName & " " & Ver & " 未授权证件"
                    MsgBox("注册码不正确", MsgBoxStyle.Critical)
                End If
            End If
        Else
            ' A typed key that fails the check only produces the error message. No file or shared
            ' state is changed.
            If Hash(DigestStrToHexStr(DigestStrToHexStr(abcdegfdshkjh(dao(DigestStrToHexStr(dao(UsernameTextBox.Text))))))) <> Hash2(PasswordTextBox.Text) Then
                MsgBox("注册码不正确", MsgBoxStyle.Critical)
            End If
        End If
    End Sub
End Class
