''' <summary>
''' 测试采集网址: takes a saved rule and an address (empty: the rule's first list page), shows the
''' links the rule finds there (CollectHref.GetListUrl) and what its content tags collect
''' (CollectContent.CollSaveData_Ar) from the first link, or from the address if none is found.
''' </summary>
Public Class TestCollect
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Dim Label1 As New System.Windows.Forms.Label
        Dim Label2 As New System.Windows.Forms.Label
        Me.SuspendLayout()
        Label1.Text = "采集规则"
        Label1.Location = New System.Drawing.Point(8, 11)
        Label1.Size = New System.Drawing.Size(60, 16)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(70, 8)
        Me.ComboBox1.Size = New System.Drawing.Size(200, 20)
        Label2.Text = "网址"
        Label2.Location = New System.Drawing.Point(8, 38)
        Label2.Size = New System.Drawing.Size(60, 16)
        Me.TextBox1.Location = New System.Drawing.Point(70, 35)
        Me.TextBox1.Size = New System.Drawing.Size(520, 21)
        Me.Button1.Location = New System.Drawing.Point(596, 34)
        Me.Button1.Size = New System.Drawing.Size(76, 23)
        Me.Button1.Text = "测试"
        Me.TextBox2.Location = New System.Drawing.Point(8, 64)
        Me.TextBox2.Size = New System.Drawing.Size(664, 420)
        Me.TextBox2.Multiline = True
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox2.WordWrap = False
        Me.TextBox2.ReadOnly = True
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Label1, Me.ComboBox1, Label2, Me.TextBox1, Me.Button1, Me.TextBox2})
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(680, 492)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "测试采集网址"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub TestCollect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Dir with a pattern returns the first match, and each later Dir() call with no argument
        ' returns the next one until it gives an empty string. Left(..., Len - 4) drops the ".xml"
        ' extension, so the list holds the bare rule names that Button1_Click passes to
        ' ReadSet.ReadSpiderRulesSet.
        Dim RuleFile As String = Dir(My.Application.Info.DirectoryPath & "\SpiderRules\*.xml", FileAttribute.Normal)
        While RuleFile <> ""
            ComboBox1.Items.Add(Strings.Left(RuleFile, Len(RuleFile) - 4))
            RuleFile = Dir()
        End While
        ' When the folder has no rules, nothing is selected and ComboBox1.Text stays empty, so
        ' Button1_Click shows its message and stops.
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub TestCollect_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With Resume Next, a failing step is skipped and the handler carries on, so the button is
        ' enabled again at the end even when a fetch or parse fails.
        On Error Resume Next
        If ComboBox1.Text = "" Then
            MsgBox("请选择采集规则！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Button1.Enabled = False
        Dim ListUrl As String = "", MustStr, MustNotStr, ListStart, ListEnd, RangeStart, RangeEnd, PostData, Cookie As String
        Dim PagingStart, PagingEnd, LinkStart, LinkEnd, PagingConnect As String, DisSeedUrl As String = ""
        Dim StartPN, EndPN, PNSpace, CharSetIndex, HrefComeType, HttpType As Integer
        Dim DoHrefDirect, DealExist As Boolean
        Dim TagsAr() As String = Nothing
        ReadSet.ReadSpiderRulesSet(ComboBox1.Text, ListUrl, StartPN, EndPN, PNSpace, CharSetIndex, DoHrefDirect, HrefComeType, MustStr, MustNotStr, ListStart, ListEnd, RangeStart, RangeEnd, HttpType, PostData, Cookie, DealExist, TagsAr, PagingStart, PagingEnd, LinkStart, LinkEnd, DisSeedUrl, PagingConnect)
        Dim Url As String = TextBox1.Text
        ' An empty address falls back to the rule's first list page, for example ListUrl
        ' "list_[!page].html" with StartPN 2 and PNSpace 10 gives "list_20.html".
        If Url = "" Then Url = ListUrl.Replace("[!page]", StartPN * PNSpace)
        Dim Result As New System.Text.StringBuilder
        Dim Links() As String = CollectHref.GetListUrl(Url, CharSetIndex, DoHrefDirect, HrefComeType, MustStr, MustNotStr, ListStart, ListEnd, RangeStart, RangeEnd, HttpType, PostData, Cookie, DealExist)
        Dim Target As String = Url
        If Links Is Nothing OrElse Links.Length = 0 Then
            Result.AppendLine("找到链接 0 个")
        Else
            Result.AppendLine("找到链接 " & Links.Length & " 个：")
            For Each Link As String In Links
                Result.AppendLine(Link)
            Next
            Target = Links(0)
        End If
        Dim Names() As String = Nothing, Datas() As String = Nothing
        ' An empty DisSeedUrl gives False, and any other text goes through CBool. Text CBool
        ' cannot convert makes the whole statement fail and be skipped, so Names stays Nothing and
        ' no content lines are shown.
        CollectContent.CollSaveData_Ar(Target, TagsAr, PagingStart, PagingEnd, LinkStart, LinkEnd, PagingConnect, Cookie, CharSetIndex, Nothing, CBool(IIf(DisSeedUrl = "", False, DisSeedUrl)), Names, Datas)
        Result.AppendLine()
        Result.AppendLine("采集内容（" & Target & "）：")
        If Names IsNot Nothing Then
            ' Names and Datas are read as parallel arrays, indexed only by the bounds of Names.
            For i As Integer = 0 To UBound(Names)
                Result.AppendLine("[" & Names(i) & "] " & Datas(i))
            Next
        End If
        ' Line endings are normalised in two steps, for example "a\r\nb\nc" becomes
        ' "a\r\r\nb\r\nc" after the first Replace and "a\r\nb\r\nc" after the second. A bare CR is
        ' left unchanged.
        TextBox2.Text = Result.ToString.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)
        Button1.Enabled = True
    End Sub
End Class
