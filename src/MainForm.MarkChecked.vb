Imports Microsoft.Win32
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Web

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        On Error Resume Next

        Dim i As Integer

        If ComboBox1.SelectedIndex = -1 Then
            MsgBox("错误！选择删除分组！", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim checkid(1500) As Integer
        Dim checknum As Integer
        Dim db As New ADODB.Connection
        Dim dbr As New ADODB.Recordset
        checknum = 0
        Erase checkid
        ReDim checkid(ListView2.Items.Count)
        For i = 0 To ListView2.Items.Count - 1
            If ListView2.Items.Item(i).Checked = True Then
                checkid(checknum) = i
                checknum = checknum + 1
            End If
        Next
        If checknum = 0 Then
            MsgBox("没有邮箱被选定", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim regText As String
        regText = ""
        Dim hasregister As Boolean
        hasregister = False
        If Dir(My.Application.Info.DirectoryPath & "\1.gg", FileAttribute.Normal) <> "" Then
            FileOpen(1, My.Application.Info.DirectoryPath & "\1.gg", OpenMode.Input)
            Input(1, regText)
            FileClose(1)
            regText = Replace(regText, "19579", "")
            regText = Replace(regText, "shellcots", "")
            regText = Replace(regText, "Cang", "")
        End If

        If Hash2(regText) = Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(dao(Md5.DigestStrToHexStr(dao(Stripterminator(Computername())))))))) Then
            If InStr(WebGetHttp("http://update.soft.example/updateg.asp?Computername=" & Stripterminator(Computername()) & "&RegisterNumber=" & regText & "&Ver=" & PublicData.Ver, "get", "gb2312", True, "", Nothing, ""), "Regstart") = 0 Then
                If WebGetHttp("http://update.soft.example/updatea.asp?Computername=" & Stripterminator(Computername()) & "&RegisterNumber=" & regText & "&Ver=" & PublicData.Ver, "get", "gb2312", True, "", Nothing, "") = "Regstop" Then
                    SetFileNormal(My.Application.Info.DirectoryPath & "\key.dll")
                    While Dir(My.Application.Info.DirectoryPath & "\key.dll", FileAttribute.Normal) <> ""
                        Kill(My.Application.Info.DirectoryPath & "\key.dll")
                    End While
                    MsgBox("验证失败,此为盗版软件！！！", MsgBoxStyle.OkOnly)
                    Call ShellExecute(Me.Handle, "open", "http://www.soft.example/dpg/", "", "", 5)
                    End
                Else
                    If WebGetHttp("http://update.soft.example/updatef.asp?Computername=" & Stripterminator(Computername()) & "&RegisterNumber=" & regText & "&Ver=" & PublicData.Ver, "get", "gb2312", True, "", Nothing, "") = "Registed" Then
                        SetFileNormal(My.Application.Info.DirectoryPath & "\key.dll")
                        While Dir(My.Application.Info.DirectoryPath & "\key.dll", FileAttribute.Normal) <> ""
                            Kill(My.Application.Info.DirectoryPath & "\key.dll")
                        End While
                        KillSelf()
                    Else
                        If WebGetHttp("http://update.soft.example/updateu.asp?Computername=" & Stripterminator(Computername()) & "&RegisterNumber=" & regText & "&Ver=" & PublicData.Ver, "get", "gb2312", True, "", Nothing, "") = "updateU" Then
                            Me.Text = SoftName & " V" & PublicData.Ver & "绿色版_支持会员注册"
                            PublicData.IsRegister = False
                            '当前是没有注册的。
                            hasregister = False
                            SetFileNormal(My.Application.Info.DirectoryPath & "\key.dll")
                            While Dir(My.Application.Info.DirectoryPath & "\key.dll", FileAttribute.Normal) <> ""
                                Kill(My.Application.Info.DirectoryPath & "\key.dll")
                            End While

                            MsgBox("未通过会员验证，因此不能提供完整功能！！！", MsgBoxStyle.Information)
                            End
                        Else
                            '支持会员注册的检查
                            If WebGetHttp("http://update.soft.example/updateh.asp?Computername=" & Stripterminator(Computername()) & "&RegisterNumber=" & regText & "&Ver=" & PublicData.Ver, "get", "gb2312", True, "", Nothing, "") = "swvip" Then
                                Me.Text = SoftName & " V" & PublicData.Ver & "_支持会员注册"
                                PublicData.IsRegister = True
                                hasregister = True
                                Exit Sub
                            End If
                            If InStr(WebGetHttp("http://update.soft.example/updateh.asp?Computername=" & Stripterminator(Computername()) & "&RegisterNumber=" & regText & "&Ver=" & PublicData.Ver, "get", "gb2312", True, "", Nothing, ""), "swmax") = 0 Then
                                End
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf Hash2(regText) <> Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(dao(Md5.DigestStrToHexStr(dao(Stripterminator(Computername())))))))) Then
            '重新激活，设置为错误的
            PublicData.IsRegister = False
            hasregister = False
            SetFileNormal(My.Application.Info.DirectoryPath & "\key.dll")
            While Dir(My.Application.Info.DirectoryPath & "\key.dll", FileAttribute.Normal) <> ""
                Kill(My.Application.Info.DirectoryPath & "\key.dll")
            End While
            Me.Text = SoftName & " V" & PublicData.Ver & "_"
        End If
        On Error GoTo DbFailed
        db.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        db.Open("Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\Tasks\" & ComboBox1.Text & ".dll")
        For i = 0 To checknum - 1
            Application.DoEvents()
            dbr.Open("select * from SendEmail where id=" & CStr(CInt(PublicData.DataIds(checkid(i) + 1))), db, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            dbr.Fields("OK").Value = True
            dbr.Update()
            dbr.Close()
        Next
        db.Close()
        Button9_Click(sender, e)
        Exit Sub
DbFailed:
        MsgBox("更新失败：" & Err.Description, MsgBoxStyle.Critical)
    End Sub

End Class
