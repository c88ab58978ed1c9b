Imports System.IO
Public Class RepairTask
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Failing steps are skipped, but a failure to write the clean copy is reported instead of success.
        On Error Resume Next
        Me.Button1.Enabled = False
        Commen.ReadTask(0)
        ' File.Delete fails on a read-only file, so the attributes are reset first.
        SetFileNormal(Application.StartupPath & "\data\Task.db")                    ' 修改文件属性
        File.Delete(Application.StartupPath & "\data\Task.db")

        Application.DoEvents()
        Directory.CreateDirectory(Application.StartupPath & "\data")
        Dim file1() As Byte = My.Resources.Resource1.Task                       '资源文件写到缓存
        ' FileMode.Create overwrites the file even if the delete above was skipped.
        Err.Clear()
        Dim fs As New FileStream(Application.StartupPath & "\data\Task.db", FileMode.Create) '新建文件
        ' The reason shown is that of the first failing step, not of the ones that follow from it.
        Dim errText As String = Err.Description
        fs.Write(file1, 0, file1.Length)                                                  '从缓存写到文件
        fs.Close()                                                  '关闭文件流
        If Err.Number <> 0 Then
            If errText = "" Then errText = Err.Description
            Me.Button1.Enabled = True
            MsgBox("修复任务失败：" & errText, MsgBoxStyle.Critical)
            Exit Sub
        End If
        Commen.ReadTask(0)                                                           '读取任务数据
        Me.Button1.Enabled = True
        MsgBox("修复任务完成，请重新读取定时发送才能生效！", MsgBoxStyle.Information)
        Me.Close()
    End Sub
    Private Sub RepairTask_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub RepairTask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
