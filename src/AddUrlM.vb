Imports ADODB.Field
''' <summary>
''' Saves a customer URL with a count into the "highpower" table of a local ADODB database, but
''' first runs a license check. The check reads a level file, compares its hash with a value derived
''' from this machine's computer name and, on a match, sends a chain of GET queries to a
''' registration service. The replies decide whether the application ends, the level file is
''' deleted, or the registration flag and main form title change. Only then does Button1 insert a
''' new row or update an existing one, press Button7 on LianLunSet, and close the form.
''' </summary>
Public Class AddUrlM


    ''' <summary>
    ''' Both buttons end in Me.Close, so this handler runs after each of them and releases the
    ''' form's resources.
    ''' </summary>
    Private Sub AddUrlM_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()

    End Sub

    Private Sub AddUrlM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Closes without saving anything; FormClosed then disposes the form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' In the license section any failing file read or web call is skipped silently, so Ver1 or
        ' a reply may stay empty and execution continues with the next comparison.
        On Error Resume Next

        ' Lev keeps its default of 10 unless the lianlu reply below maps it to another value.
        Dim Lev As Integer = 10
        Dim Ver1 As String = ""
        Dim Free_User As Boolean = False
        ' When the level file is absent Ver1 stays empty; otherwise Input reads its first field
        ' and three marker substrings are stripped before hashing.
        If Dir(My.Application.Info.DirectoryPath + PublicData.LevelFile, FileAttribute.Normal) <> "" Then
            FileOpen(1, My.Application.Info.DirectoryPath + PublicData.LevelFile, OpenMode.Input)
            Input(1, Ver1)
            FileClose(1)
            Ver1 = Replace(Ver1, PublicData.LevelNum1, "")
            Ver1 = Replace(Ver1, PublicData.LevelNum2, "")
            Ver1 = Replace(Ver1, PublicData.LevelNum3, "")
        End If
        Dim Hash As String = RegisteSub.Hash2(Ver1)

        ' The expected value comes only from the computer name passed through the RegisteSub and
        ' Md5 steps, so a level file matches only on the machine it was made for.
        Dim deUserName, deComputerName, deSerialNumber As String
        deComputerName = RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername()))
        deSerialNumber = RegisteSub.dao(Md5.DigestStrToHexStr(deComputerName))
        deUserName = Md5.abcdegfdshkjh(deSerialNumber)


        ' The online checks run only when the stored key matches the machine-derived value; the
        ' Else branch handles a mismatch.
        If Hash = RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(deUserName))) Then

            Dim webresp As System.Net.CookieContainer = Nothing

            Dim WebGetUrl As String = "http://reg.example/webReg/?a=access&b=split,split&c=ser,n=.aspx?n=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&h=&u=" + Ver1 + "&v=" + PublicData.Ver
            Dim WebGetEncoding As String = "gb2312"
            Dim [GetType] As String = "GET" '"POST" "GET"
            Dim Postdata As Boolean = True
            Dim proxy As String = ""
            Dim webFlag As String = ""
            Dim Result As String = WebGetModule.WebGetHttp(WebGetUrl, WebGetEncoding, [GetType], Postdata, proxy, webresp, webFlag)

            ' InStr returns 0 when the access reply has no "http", and that starts the chain of
            ' acces, zidong, canshu and yonghu probes; a reply containing "http" goes to the
            ' lianlu branch instead.
            If InStr(Result, "http") = 0 Then
                Dim webrespone As System.Net.CookieContainer = Nothing

                Dim WebGetUrl3 As String = "http://reg.example/webReg/?a=acces&b=split,split&c=ser,n=.aspx?n=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&h=&u=" + Ver1 + "&v=" + PublicData.Ver
                Dim WebGetEncoding3 As String = "gb2312"
                Dim GetType3 As String = "GET" '"POST" "GET"
                Dim Postdata3 As Boolean = True
                Dim proxy3 As String = ""
                Dim webFlag3 As String = ""
                ' A reply of exactly "acces" deletes the level file, shows a download message,
                ' opens the download address through ShellExecute with show command 5, and then
                ' End stops the whole application.
                If WebGetModule.WebGetHttp(WebGetUrl3, WebGetEncoding3, GetType3, Postdata3, proxy3, webrespone, webFlag3) = "acces" Then
                    Basic.SetFileNormal(My.Application.Info.DirectoryPath + PublicData.LevelFile)
                    ' The loop keeps calling Kill until Dir no longer reports the file under the
                    ' Normal attribute.
                    Do While Dir(My.Application.Info.DirectoryPath + PublicData.LevelFile, FileAttribute.Normal) <> "" '如果存在文件LevelFile
                        Kill(My.Application.Info.DirectoryPath + PublicData.LevelFile) 'PublicData.LevelFile文件删除
                    Loop
                    MsgBox("客户端正在下载中...")
                    Call PublicData.ShellExecute(CInt(MainForm.Handle), "open", "http://download.example/BuJie.exe", "", "", 5)
                    End
                Else
                    Dim webresponse As System.Net.CookieContainer = Nothing
                    Dim WebGetUrl4 As String = "http://reg.example/webReg/?a=zidong&b=split,split&c=ser,n=.aspx?n=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&h=&u=" + Ver1 + "&v=" + PublicData.Ver
                    Dim WebGetEncoding4 As String = "gb2312"
                    Dim GetType4 As String = "GET" '"POST" "GET"
                    Dim Postdata4 As Boolean = True
                    Dim proxy4 As String = ""
                    Dim webFlag4 As String = ""
                    ' A reply of exactly "zidong" deletes the level file and calls Basic.KillSelf.
                    If WebGetModule.WebGetHttp(WebGetUrl4, WebGetEncoding4, GetType4, Postdata4, proxy4, webresponse, webFlag4) = "zidong" Then
                        Basic.SetFileNormal(My.Application.Info.DirectoryPath + PublicData.LevelFile)

                        Do While Dir(My.Application.Info.DirectoryPath + PublicData.LevelFile, FileAttribute.Normal) <> "" '如果存在文件LevelFile
                            Kill(My.Application.Info.DirectoryPath + PublicData.LevelFile) 'PublicData.LevelFile文件删除
                        Loop

                        Basic.KillSelf()

                    Else
                        Dim webrespon As System.Net.CookieContainer = Nothing
                        Dim WebGetUrl2 As String = "http://reg.example/webReg/?a=canshu&b=split,split&c=ser,n=.aspx?n=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&h=&u=" + Ver1 + "&v=" + PublicData.Ver
                        Dim WebGetEncoding2 As String = "gb2312"
                        Dim GetType2 As String = "GET" '"POST" "GET"
                        Dim Postdata2 As Boolean = True
                        Dim proxy2 As String = ""
                        Dim webFlag2 As String = ""
                        Dim Result2 As String = WebGetModule.WebGetHttp(WebGetUrl2, WebGetEncoding2, GetType2, Postdata2, proxy2, webrespon, webFlag2)


                        ' A reply equal to PublicData.write marks an expired trial: the title gets
                        ' the trial suffix, IsRegister is cleared, the level file is deleted, a
                        ' message is shown, and End stops the application.
                        If Result2 = PublicData.write Then
                            MainForm.Text = PublicData.SoftName + "(" + PublicData.Ver + ")" + "免费试用版"
                            PublicData.IsRegister = False

                            Free_User = False
                            Basic.SetFileNormal(My.Application.Info.DirectoryPath + PublicData.LevelFile)

                            Do While Dir(My.Application.Info.DirectoryPath + PublicData.LevelFile, FileAttribute.Normal) <> "" '如果存在文件LevelFile
                                Kill(My.Application.Info.DirectoryPath + PublicData.LevelFile) 'PublicData.LevelFile文件删除
                            Loop

                            MsgBox("试用到期！你可以报名параи餐，祝豪婊即。定账号将发送给您，而报这餐，请联系我们！", MsgBoxStyle.Information)
                            End

                        Else
                            Dim webrespo As System.Net.CookieContainer = Nothing
                            Dim WebGetUrl1 As String = "http://reg.example/webReg/?a=yonghu&b=split,split&c=ser,n=.aspx?n=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&h=&u=" + Ver1 + "&v=" + PublicData.Ver
                            Dim WebGetEncoding1 As String = "gb2312"
                            Dim GetType1 As String = "GET" '"POST" "GET"
                            Dim Postdata1 As Boolean = True
                            Dim proxy1 As String = ""
                            Dim webFlag1 As String = ""
                            Dim Result1 As String = WebGetModule.WebGetHttp(WebGetUrl1, WebGetEncoding1, GetType1, Postdata1, proxy1, webrespo, webFlag1)
                            ' A reply equal to PublicData.yonghu marks a full user. Exit Sub then
                            ' leaves the method at once, so on this path the URL is never saved.
                            If Result1 = PublicData.yonghu Then
                                MainForm.Text = PublicData.SoftName + "(" + PublicData.Ver + ")" + "正式用户"
                                PublicData.IsRegister = True
                                Free_User = True
                                Exit Sub
                            End If

                            Dim webresp5 As System.Net.CookieContainer = Nothing
                            Dim WebGetUrl5 As String = "http://reg.example/webReg/?a=access&b=split,split&c=ser,n=.aspx?n=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&h=&u=" + Ver1 + "&v=" + PublicData.Ver
                            Dim WebGetEncoding5 As String = "gb2312"
                            Dim GetType5 As String = "GET" '"POST" "GET"
                            Dim Postdata5 As Boolean = True
                            Dim proxy5 As String = ""
                            Dim webFlag5 As String = ""
                            ' Repeats the access query; a reply without "http" ends the
                            ' application, otherwise control falls through to the database save.
                            If InStr(WebGetModule.WebGetHttp(WebGetUrl5, WebGetEncoding5, GetType5, Postdata5, proxy5, webresp5, webFlag5), "http") = 0 Then
                                End
                            End If

                        End If
                    End If
                End If
            Else
                '返回的是字符串，通过分隔符取字符
                webresp = Nothing
                ' The reply is split on PublicData.SplitFlag and the second field picks Lev: "1"
                ' gives 30, "2" 100, "3" 300, "4" 600, "5" 6000, and anything else 10.
                Select Case Split(WebGetModule.WebGetHttp("http://reg.example/webReg/?a=lianlu&b=split,split&c=ser,n=.aspx?n=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&h=&u=" + Ver1 + "&v=" + PublicData.Ver, "gb2312", "GET", True, "", webresp, ""), PublicData.SplitFlag)(1)
                    Case "1"
                        Lev = 30
                    Case "2"
                        Lev = 100
                    Case "3"
                        Lev = 300
                    Case "4"
                        Lev = 600
                    Case "5"
                        Lev = 6000
                    Case Else
                        Lev = 10
                End Select
            End If
        Else

            ' Runs only after the first comparison failed. It recomputes the same values from the
            ' same Ver1 and computer name, so the mismatch normally holds and the level file is
            ' deleted, IsRegister is cleared, and the title shows the unregistered suffix.
            Dim Hash1 As String = RegisteSub.Hash2(Ver1)
            deComputerName = RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername()))
            deSerialNumber = RegisteSub.dao(Md5.DigestStrToHexStr(deComputerName))
            deUserName = Md5.abcdegfdshkjh(deSerialNumber)
            If Hash1 <> RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(deUserName))) Then
                PublicData.IsRegister = False
                Free_User = False
                Basic.SetFileNormal(My.Application.Info.DirectoryPath + PublicData.LevelFile)

                Do While Dir(My.Application.Info.DirectoryPath + PublicData.LevelFile, FileAttribute.Normal) <> "" '如果存在文件LevelFile
                    Kill(My.Application.Info.DirectoryPath + PublicData.LevelFile) 'PublicData.LevelFile文件删除
                Loop

                MainForm.Text = PublicData.SoftName + "(" + PublicData.Ver + ")" + "未注册版本"

            End If
        End If

        ' From here on, any error jumps to DbError, which reports the failure together with
        ' Err.Description.
        On Error GoTo DbError
        Dim myconn As New ADODB.Connection
        Dim myrst As New ADODB.Recordset
        ' A client-side cursor makes RecordCount on the static recordset return the real row
        ' count, which the duplicate check relies on.
        myconn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        myconn.Open(PublicData.cnusr & My.Application.Info.DirectoryPath & PublicData.database)
        '判断客户名是否存在

        If Button1.Text = "保存" Then
            If TextBox1.Text = "" Then
                MsgBox("客户URL为空！", MsgBoxStyle.Critical) : TextBox1.Focus() : myconn.Close() : Exit Sub
            End If
            Dim rs As New ADODB.Recordset
            ' Single quotes are doubled so the URL fits inside the SQL literal; zero matching rows
            ' means the URL is not yet stored.
            rs.Open("select * from highpower where Url='" & Replace(TextBox1.Text, "'", "''") & "'", myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.RecordCount = 0 Then
                rs.Close() : rs = Nothing
                myrst.Open("highpower", myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' The new row stores the URL, the current time, and NumericUpDown1's value in the
                ' "times" field.
                myrst.AddNew() : myrst.Fields("Url").Value = TextBox1.Text : myrst.Fields("time").Value = Now : myrst.Fields("times").Value = NumericUpDown1.Value : myrst.Update()
            Else
                ' A duplicate URL closes the recordset and connection and leaves without
                ' inserting.
                MsgBox("客户URL已存在！", MsgBoxStyle.Critical) : rs.Close() : myconn.Close() : myrst = Nothing : rs = Nothing : myconn = Nothing : Exit Sub
            End If
        Else
            ' CInt raises an error on non-numeric TextBox2 text, which jumps to DbError; otherwise
            ' the matched row's Url, time and times fields are overwritten.
            myrst.Open("select * from highpower where ID=" & CInt(TextBox2.Text), myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            myrst.Fields("Url").Value = TextBox1.Text : myrst.Fields("time").Value = Now
            myrst.Fields("times").Value = NumericUpDown1.Value : myrst.Update()
        End If
        myrst.Close() : myconn.Close() : myrst = Nothing : myconn = Nothing
        ' Errors are ignored again after the database work, so the notification steps cannot show
        ' the failure message.
        On Error Resume Next

        MsgBox(Button1.Text & "客户信息成功！", MsgBoxStyle.Information)

        ' Sending key 32 (space) down and then up to LianLunSet.Button7 simulates a key press on
        ' that button, so the other form reacts as if it had been pressed.
        Dim lngPri2 As IntPtr = LianLunSet.Button7.Handle
        PublicData.SendMessage(lngPri2.ToInt32, PublicData.WM_KEYDOWN, 32, 0)
        lngPri2 = LianLunSet.Button7.Handle
        PublicData.SendMessage(lngPri2.ToInt32, PublicData.WM_KEYUP, 32, 0)
        Me.Close()
        ' Exit Sub keeps the successful path from running into the DbError handler.
        Exit Sub
DbError:
        MsgBox(Button1.Text & "客户信息失败！" & Err.Description, MsgBoxStyle.Critical)
    End Sub

End Class
