''' <summary>
''' On load, the form shows a server announcement for this machine and then settles the license
''' state. It reads a key from wb.ini and compares a hash of it with a hash built from the computer
''' name. If they match, it walks a chain of server queries whose answers set PublicData.IsRegister,
''' PublicData.SoftClass and Label1, or end the process. The shared state is PublicData (IsRegister,
''' SoftClass, SoftName, Ver) and g_webserver. The button closes the form, and closing disposes it.
''' </summary>
Public Class SelfMessage

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub SelfMessage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on FormClosed means a closed instance can't be shown again, so callers must
        ' create a new SelfMessage each time.
        Me.Dispose()
    End Sub

    Private Sub SelfMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strhtml As String = ""
        Dim strhtml2 As String = ""
        ' The stripped computer name is the id. The answers "noract" and "serverr" are sentinels,
        ' and any other answer is shown as the announcement text.
        Dim zzregi = WebGetModule.WebGetHttp(g_webserver & "/showlb.aspx?id=" & Stripterminator(Computername()), "utf-8", "", True, "", Nothing, "")
        If zzregi = "noract" Then
            Me.Label2.Text = "公告：未找到有效的公告信息"
        ElseIf zzregi = "serverr" Then
            Me.Label2.Text = "公告：访问商务营销王公告发生错误！"
        Else
            ' The run of full-width spaces pads the announcement after its text.
            Me.Label2.Text = "公告：" & zzregi & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　"
        End If
        ' IsRegister only becomes True in two places: after an edition lookup that follows a "已授权"
        ' answer, or after a "Yes" from lxdhmm.aspx.
        PublicData.IsRegister = False
        Dim stonline As String = ""
        ' Without zzsale.ini the form shows the unauthorized label. If zzsale.ini exists but
        ' wb.ini is missing, the handler returns with IsRegister False and Label1 unchanged.
        If Dir(My.Application.Info.DirectoryPath & "\zzsale.ini") = "" Then
            PublicData.IsRegister = False
            Me.Label1.Text = PublicData.SoftName & " 版本号=" & PublicData.Ver & "：未授权版软件"
        ElseIf Dir(My.Application.Info.DirectoryPath & "\wb.ini") = "" Then
            Exit Sub
        Else
            ' File number 1 is fixed. Input reads only the first delimited field of wb.ini, and
            ' the file is closed before the key is used.
            FileOpen(1, My.Application.Info.DirectoryPath & "\wb.ini", OpenMode.Input)
            Dim number_run As String = ""
            Input(1, number_run)
            FileClose(1)
            ' Carriage returns and line breaks are removed so that stray line endings don't change
            ' the hash or the key sent in the URLs.
            number_run = Replace(number_run, vbNewLine, "")
            number_run = Replace(number_run, vbCrLf, "")
            number_run = Replace(number_run, Chr(13), "")
            ' The key passes the local check only when Hash2 of the key equals Hash of the nested
            ' digest chain over the computer name. On a mismatch, the Else branch further down
            ' runs and no license query is sent.
            strhtml2 = Hash2(number_run)
            strhtml = Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(dao(Md5.DigestStrToHexStr(dao(Stripterminator(Computername()))))))))
            If strhtml2 = strhtml Then
                stonline = g_webserver & "/select.aspx?code2=" & Stripterminator(Computername()) & "&code1=" & number_run & "&Ver=" & PublicData.Ver
                zzregi = WebGetModule.WebGetHttp(stonline, "utf-8", "", True, "", Nothing, "")
                ' InStr returns the match position, and any nonzero position counts as True.
                If InStr(zzregi, "已授权") Then
                    stonline = g_webserver & "/selectver.aspx?code2=" & Stripterminator(Computername()) & "&code1=" & number_run & "&Ver=" & PublicData.Ver
                    zzregi = WebGetModule.WebGetHttp(stonline, "utf-8", "", True, "", Nothing, "")
                    Dim EditionArr() As String
                    ' The edition is the second "||" field. For example, "ok||3" gives edition
                    ' "3", so SoftClass is 3. An answer without "||" leaves edition empty, so
                    ' SoftClass is 0, yet IsRegister is still set True below.
                    EditionArr = Split(zzregi, "||")
                    Dim edition As String = ""
                    If UBound(EditionArr) >= 1 Then edition = EditionArr(1)
                    Select Case edition
                        Case "1"
                            PublicData.SoftClass = 1
                            Me.Label1.Text = PublicData.SoftName & " 版本号=" & PublicData.Ver & "：专业版"
                        Case "2"
                            PublicData.SoftClass = 2
                            Me.Label1.Text = PublicData.SoftName & " 版本号=" & PublicData.Ver & "：企业版1"
                        Case "3"
                            PublicData.SoftClass = 3
                            Me.Label1.Text = PublicData.SoftName & " 版本号=" & PublicData.Ver & "：企业版2"
                        Case "4"
                            PublicData.SoftClass = 4
                            Me.Label1.Text = PublicData.SoftName & " 版本号=" & PublicData.Ver & "：企业版3"
                        Case "5"
                            PublicData.SoftClass = 5
                            Me.Label1.Text = PublicData.SoftName & " 版本号=" & PublicData.Ver & "：企业版2"
                        Case Else
                            PublicData.SoftClass = 0
                            Me.Label1.Text = PublicData.SoftName & "：未授权版软件" & " 版本号=" & PublicData.Ver
                    End Select
                    PublicData.IsRegister = True
                Else
                    ' Each later query is sent only when the earlier answer missed its sentinel,
                    ' in this order: mima, zzcpadd, zzcpxf, lxdhmm, HeartBeat.
                    stonline = g_webserver & "/mima.aspx?code2=" & Stripterminator(Computername()) & "&code1=" & number_run & "&Ver=" & PublicData.Ver
                    zzregi = WebGetModule.WebGetHttp(stonline, "utf-8", "", True, "", Nothing, "")
                    If zzregi = "noact" Then
                        SetFileNormal(My.Application.Info.DirectoryPath & "\3.txt")
                        ' The loop repeats Kill for as long as Dir still finds 3.txt with the
                        ' Normal attribute. SetFileNormal is called first.
                        Do Until Dir(My.Application.Info.DirectoryPath & "\3.txt", FileAttribute.Normal) = ""
                            Kill(My.Application.Info.DirectoryPath & "\3.txt")
                        Loop
                        MsgBox("授权号未激活，或激活后未绑定，没有进行绑定，软件已授权到期！请与供应商联系！" & vbCrLf & "重新绑定，或联系电话：010-55550123手机：13800000000" & vbCrLf & " ")
                        ' The final argument 5 is the show command for the opened page. The
                        ' following End stops the process at once, without running FormClosed.
                        PublicData.ShellExecute(CInt(Me.Handle), "open", "http://www.marketing-vendor.example/zhangh.asp", "", "", 5)
                        End
                    Else
                        stonline = g_webserver & "/zzcpadd.aspx?code2=" & Stripterminator(Computername()) & "&code1=" & number_run & "&Ver=" & PublicData.Ver
                        zzregi = WebGetModule.WebGetHttp(stonline, "utf-8", "", True, "", Nothing, "")
                        ' A "lj" answer deletes 3.txt, calls KillSelf and leaves the handler.
                        If zzregi = "lj" Then
                            SetFileNormal(My.Application.Info.DirectoryPath & "\3.txt")
                            Do Until Dir(My.Application.Info.DirectoryPath & "\3.txt", FileAttribute.Normal) = ""
                                Kill(My.Application.Info.DirectoryPath & "\3.txt")
                            Loop
                            Call KillSelf()
                            Exit Sub
                        Else
                            stonline = g_webserver & "/zzcpxf.aspx?code2=" & Stripterminator(Computername()) & "&code1=" & number_run & "&Ver=" & PublicData.Ver
                            zzregi = WebGetModule.WebGetHttp(stonline, "utf-8", "", True, "", Nothing, "")
                            ' A "used" answer marks the software expired, deletes 3.txt, shows a
                            ' message and ends the process.
                            If zzregi = "used" Then
                                Me.Text = PublicData.SoftName & "产品信息" & " 版本号=" & PublicData.Ver & " 软件已到期"
                                PublicData.IsRegister = False
                                SetFileNormal(My.Application.Info.DirectoryPath & "\3.txt")
                                Do Until Dir(My.Application.Info.DirectoryPath & "\3.txt", FileAttribute.Normal) = ""
                                    Kill(My.Application.Info.DirectoryPath & "\3.txt")
                                Loop
                                MsgBox("软件已授权到期！请与供应商联系！", MsgBoxStyle.Information)
                                End
                            Else
                                stonline = g_webserver & "/lxdhmm.aspx?code2=" & Stripterminator(Computername()) & "&code1=" & number_run & "&Ver=" & PublicData.Ver
                                zzregi = WebGetModule.WebGetHttp(stonline, "utf-8", "", True, "", Nothing, "")
                                ' Only the exact answer "Yes" counts here, because the comparison
                                ' is case-sensitive string equality.
                                If zzregi = "Yes" Then
                                    Label1.Text = PublicData.SoftName & " 版本号=" & PublicData.Ver & "：已授权版"
                                    PublicData.IsRegister = True
                                Else
                                    stonline = g_webserver & "/HeartBeat.aspx?code2=" & Stripterminator(Computername()) & "&code1=" & number_run & "&Ver=" & PublicData.Ver
                                    zzregi = WebGetModule.WebGetHttp(stonline, "utf-8", "", True, "", Nothing, "")
                                    ' If the HeartBeat answer lacks "version", the process ends.
                                    ' Otherwise loading continues with IsRegister still False.
                                    If InStr(zzregi, "version") = 0 Then
                                        End
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Failing the local hash check marks the software unregistered and removes 3.txt,
                ' with no further server contact.
                PublicData.IsRegister = False
                SetFileNormal(My.Application.Info.DirectoryPath & "\3.txt")
                Do Until Dir(My.Application.Info.DirectoryPath & "\3.txt", FileAttribute.Normal) = ""
                    Kill(My.Application.Info.DirectoryPath & "\3.txt")
                Loop
                Me.Label1.Text = PublicData.SoftName & " 版本号=" & PublicData.Ver & "：未授权版软件"
            End If
        End If
    End Sub
End Class
