' The synonym library: pairs added through the manager (同义词库管理), the library loaded by the
' program's start (MainForm's load), and a text rewritten through RePlaceWordsMain. The shipped
' database is empty and is put back after each test.
Public Class SynonymTests
    Private Shared ReadOnly DbFile As String = My.Application.Info.DirectoryPath & DataFileName.Replace("\", "/")

    Private Shared Sub WithPairs(ByVal test As Action, ByVal ParamArray pairs() As String)
        Dim saved() As Byte = File.ReadAllBytes(DbFile)
        Try
            Using f As New NewArticalDataBase
                f.Show()
                For i As Integer = 0 To pairs.Length - 1 Step 2
                    f.TextBox1.Text = pairs(i)
                    f.TextBox2.Text = pairs(i + 1)
                    f.Button1.PerformClick()
                Next
                Assert.Equal(pairs.Length \ 2, f.ListView1.Items.Count)
            End Using
            Start()
            test()
        Finally
            File.WriteAllBytes(DbFile, saved)
        End Try
    End Sub

    Private Shared Sub Start()
        Using f As New MainForm
            f.Show()
            Application.DoEvents()
        End Using
    End Sub

    <Fact>
    Public Sub TwoCharacterPairIsReplaced()
        WithPairs(Sub() Assert.Equal("风景很漂亮，我们全心全意地工作。", RePlaceWordsMain("风景很美丽，我们全心全意地工作。")), "美丽", "漂亮")
    End Sub

    <Fact>
    Public Sub FourCharacterPairIsReplaced()
        WithPairs(Sub() Assert.Equal("我们专心致志地工作", RePlaceWordsMain("我们全心全意地工作")), "全心全意", "专心致志")
    End Sub

    ' 美利 falls in the same list as 美丽 (initials M and L) but no pair holds it.
    <Fact>
    Public Sub WordNoPairHoldsIsLeftAsIs()
        WithPairs(Sub() Assert.Equal("美利与美好", RePlaceWordsMain("美利与美好")), "美丽", "漂亮")
    End Sub

    ' The initial that files and finds a word: 发 (B7A2) starts F, 学 (D1A7) and 迅 (D1B8) end X.
    <Fact>
    Public Sub InitialsAtTheEndsOfTheFAndXRanges()
        Assert.Equal({"E", "F", "F", "X", "X", "Y"}, {"贰", "发", "法", "学", "迅", "压"}.Select(Function(c) GetPY_Word(c)).ToArray())
    End Sub

    ' A start on the shipped, empty database drops the pairs loaded before and leaves the notice.
    <Fact>
    Public Sub EmptyDatabaseReplacesNothing()
        WithPairs(Sub() Assert.Equal("漂亮", RePlaceWordsMain("美丽")), "美丽", "漂亮")
        Start()
        Assert.Equal(NoRecordText, TYNewArtical(0))
        Assert.Equal("风景很美丽", RePlaceWordsMain("风景很美丽"))
    End Sub
End Class
