Imports System.Text
Imports System.Web
Imports System.Runtime.InteropServices
Imports StringEncryption

Partial Public Class MainForm
#Region " Windows 窗体设计器生成的代码 "
    Inherits System.Windows.Forms.Form

#End Region


    ''' <summary>
    ''' Moves the page view and, for Button15, also runs a registration check against the local
    ''' license file and a remote service; Button15 goes to the page after the number typed in
    ''' MaskedTextBox2, while Button14 goes to that page itself. The check reads a license file from
    ''' the program folder, cleans it, and compares its hash with one built from the computer name.
    ''' A match leads to a chain of web queries, each carrying the computer name, the license text
    ''' and PublicData.Ver, where each reply chooses one of four outcomes: keep running, delete the
    ''' file and exit, remove the program, or switch the registered flag. A mismatch deletes the
    ''' file and marks the program unregistered. Under On Error Resume Next, any failing statement
    ''' is skipped and the next one runs.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        '跳转到XX页
        On Error Resume Next
        ' The text is a string, so adding 1 converts it to a number first, e.g. "4" gives page 5;
        ' if the text is not numeric, the conversion fails and GoPage is skipped.
        GoPage(MaskedTextBox2.Text + 1)
        Dim CLong As String    '申明变量
        Dim IsDengji As Boolean
        ' If the license file is absent, CLong stays empty and the hash comparison below is made
        ' with an empty string.
        CLong = ""        '清空变量
        IsDengji = False
        ' Dir returns an empty string when no matching file exists, so the file is opened only
        ' when it is present.
        If Dir(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(22116), vbNormal) <> "" Then
            FileOpen(1, My.Application.Info.DirectoryPath & EncryptedStrings.GetString(22144), OpenMode.Input)   '读取授权文件
            ' Input reads only the first comma- or line-delimited field of the file into CLong.
            Input(1, CLong)
            FileClose(1)
            ' Three substrings are removed before the text is hashed or sent, so that they affect
            ' neither the hash nor the query.
            CLong = Replace(CLong, EncryptedStrings.GetString(22172), "")
            CLong = Replace(CLong, EncryptedStrings.GetString(22178), "")
            CLong = Replace(CLong, EncryptedStrings.GetString(22186), "")
        End If
        '读取计算机名，获得HASH
        If RegisteSub.Hash2(CLong) = RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(RegisteSub.dao(Md5.DigestStrToHexStr(RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername())))))))) Then
            Dim url As String
            url = EncryptedStrings.GetString(22192) & RegisteSub.Stripterminator(RegisteSub.Computername()) & EncryptedStrings.GetString(22274) & CLong & EncryptedStrings.GetString(22302) & PublicData.Ver
            Dim result As String
            result = WebGetModule.WebGetHttp(url, EncryptedStrings.GetString(22316), EncryptedStrings.GetString(22332), True, "", Nothing, "")
            ' When the first reply contains the expected marker, no further queries run and the
            ' registration state is left as it is.
            If InStr(result, EncryptedStrings.GetString(22342)) = 0 Then
                url = EncryptedStrings.GetString(22352) & RegisteSub.Stripterminator(RegisteSub.Computername()) & EncryptedStrings.GetString(22434) & CLong & EncryptedStrings.GetString(22462) & PublicData.Ver
                result = WebGetModule.WebGetHttp(url, EncryptedStrings.GetString(22476), EncryptedStrings.GetString(22492), True, "", Nothing, "")
                If result = EncryptedStrings.GetString(22502) Then
                    ' SetFileNormal clears the file attributes first, so that Kill is not blocked
                    ' by a read-only file.
                    Basic.SetFileNormal(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(22510))
                    ' The loop keeps deleting until Dir no longer finds the file.
                    Do While Dir(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(22566), vbNormal) <> vbNullString
                        Kill(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(22538))
                    Loop
                    MsgBox(EncryptedStrings.GetString(22594))
                    ' The last argument, 5, is the show-window command passed to ShellExecute; End
                    ' then stops the whole process at once.
                    PublicData.ShellExecute(Me.Handle.ToInt32, EncryptedStrings.GetString(22822), EncryptedStrings.GetString(22834), "", "", 5)
                    End
                Else
                    url = EncryptedStrings.GetString(22880) & RegisteSub.Stripterminator(RegisteSub.Computername()) & EncryptedStrings.GetString(22962) & CLong & EncryptedStrings.GetString(22990) & PublicData.Ver
                    result = WebGetModule.WebGetHttp(url, EncryptedStrings.GetString(23004), EncryptedStrings.GetString(23020), True, "", Nothing, "")
                    If result = EncryptedStrings.GetString(23030) Then
                        Basic.SetFileNormal(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23048))
                        Do While Dir(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23104), vbNormal) <> vbNullString
                            Kill(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23076))
                        Loop
                        ' This branch deletes the license file and then calls KillSelf instead of
                        ' showing a message.
                        Basic.KillSelf()
                    Else
                        url = EncryptedStrings.GetString(23132) & RegisteSub.Stripterminator(RegisteSub.Computername()) & EncryptedStrings.GetString(23214) & CLong & EncryptedStrings.GetString(23242) & PublicData.Ver
                        result = WebGetModule.WebGetHttp(url, EncryptedStrings.GetString(23256), EncryptedStrings.GetString(23272), True, "", Nothing, "")
                        If result = EncryptedStrings.GetString(23282) Then
                            ' The title is rebuilt from the product name and version to show the
                            ' unregistered state before the program exits.
                            Me.Text = PublicData.SoftName & EncryptedStrings.GetString(23302) & PublicData.Ver & EncryptedStrings.GetString(23310)
                            PublicData.IsRegister = False
                            IsDengji = False
                            Basic.SetFileNormal(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23340))
                            Do While Dir(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23396), vbNormal) <> vbNullString
                                Kill(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23368))
                            Loop
                            MsgBox(EncryptedStrings.GetString(23424), MsgBoxStyle.Information)
                            End
                        Else
                            url = EncryptedStrings.GetString(23492) & RegisteSub.Stripterminator(RegisteSub.Computername()) & EncryptedStrings.GetString(23574) & CLong & EncryptedStrings.GetString(23602) & PublicData.Ver
                            result = WebGetModule.WebGetHttp(url, EncryptedStrings.GetString(23616), EncryptedStrings.GetString(23632), True, "", Nothing, "")
                            If result = EncryptedStrings.GetString(23642) Then
                                Me.Text = PublicData.SoftName & EncryptedStrings.GetString(23664) & PublicData.Ver & EncryptedStrings.GetString(23672)
                                ' Only this reply sets the program to registered; the title
                                ' changes to match.
                                PublicData.IsRegister = True
                                IsDengji = True
                            Else
                                url = EncryptedStrings.GetString(23698) & RegisteSub.Stripterminator(RegisteSub.Computername()) & EncryptedStrings.GetString(23780) & CLong & EncryptedStrings.GetString(23808) & PublicData.Ver
                                result = WebGetModule.WebGetHttp(url, EncryptedStrings.GetString(23822), EncryptedStrings.GetString(23838), True, "", Nothing, "")
                                ' When the last reply lacks the marker, the process is ended.
                                If InStr(result, EncryptedStrings.GetString(23848)) = 0 Then
                                    End
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' The license hash did not match the one derived from the computer name, so the
            ' program is marked unregistered and the file is removed.
            If RegisteSub.Hash2(CLong) <> RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(Md5.abcdegfdshkjh(RegisteSub.dao(Md5.DigestStrToHexStr(RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername())))))))) Then
                PublicData.IsRegister = False
                IsDengji = False
                Basic.SetFileNormal(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23858))
                Do While Dir(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23914), vbNormal) <> vbNullString
                    Kill(My.Application.Info.DirectoryPath & EncryptedStrings.GetString(23886))
                Loop
                ' Updates the title so that the unregistered state is visible without a restart.
                Me.Text = PublicData.SoftName & EncryptedStrings.GetString(23942) & PublicData.Ver & EncryptedStrings.GetString(23950)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike Button15, this handler passes the typed number unchanged and runs no registration
    ''' check.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        '跳转到第XX页
        On Error Resume Next
        ' CType converts the text to an Integer, e.g. "12" gives page 12; non-numeric text raises
        ' an error, so GoPage is skipped.
        GoPage(CType(MaskedTextBox2.Text, Integer))
    End Sub


End Class
