''' <summary>
''' Opens the main window while unregistered and checks that its title shows the trial notice, that
''' the charset file exists beside the program and that the charset list is filled.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormLoadsInTrial()
        Dim f As New MainForm
        Try
            f.Show()
            Application.DoEvents()
            Assert.Contains("试用期", f.Text)
            Assert.False(PublicData.IsRegister)
            Assert.True(File.Exists(Path.Combine(My.Application.Info.DirectoryPath, "自律对话字符集.txt")))
            Assert.True(PublicData.CharSet.Count > 0)
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
