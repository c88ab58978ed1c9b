Partial Public Class MainForm

    ''' <summary>
    ''' Fills the link list (LLAddUrl) once and starts LLTime, whose Tick refreshes it every 1081
    ''' ticks of 10 s.
    ''' </summary>
    Private Sub MainForm_LianLun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        LLRelete.RefeshLLUrl()
        LLTime.Enabled = True
    End Sub

    ''' <summary>
    ''' 检测链轮授权: checks the link wheel's key file (LevelFile) as AddUrlM does and asks the
    ''' licence host for its level; without a valid key or an answer it reports no licence.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        On Error Resume Next
        Dim Lev As Integer = 0
        Dim Ver1 As String = ""
        If Dir(My.Application.Info.DirectoryPath + PublicData.LevelFile, FileAttribute.Normal) <> "" Then
            FileOpen(1, My.Application.Info.DirectoryPath + PublicData.LevelFile, OpenMode.Input)
            Input(1, Ver1)
            FileClose(1)
            Ver1 = Replace(Ver1, PublicData.LevelNum1, "")
            Ver1 = Replace(Ver1, PublicData.LevelNum2, "")
            Ver1 = Replace(Ver1, PublicData.LevelNum3, "")
        End If
        Dim deUserName As String = Md5.abcdegfdshkjh(RegisteSub.dao(Md5.DigestStrToHexStr(RegisteSub.dao(RegisteSub.Stripterminator(RegisteSub.Computername())))))
        If RegisteSub.Hash2(Ver1) = RegisteSub.Hash(Md5.DigestStrToHexStr(Md5.DigestStrToHexStr(deUserName))) Then
            Dim Result As String = WebGetModule.WebGetHttp("http://reg.example/webReg/?a=lianlu&b=split,split&c=ser,n=.aspx?n=" + RegisteSub.Stripterminator(RegisteSub.Computername()) + "&h=&u=" + Ver1 + "&v=" + PublicData.Ver, "gb2312", "GET", True, "", Nothing, "")
            Select Case Split(Result, PublicData.SplitFlag)(1)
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
            End Select
        End If
        If Lev = 0 Then
            MsgBox("没有检测到链轮授权", MsgBoxStyle.Information)
        Else
            MsgBox("链轮授权：" & Lev & "个", MsgBoxStyle.Information)
        End If
    End Sub
End Class
