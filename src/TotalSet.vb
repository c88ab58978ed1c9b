Imports System.Xml
''' <summary>全局设置: edits System\Total.xml (read back by ReadSet.ReadTotalSet, in its order).</summary>
Public Class TotalSet
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "采集记录有效天数（0为永久）"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(200, 12)
        Me.TextBox1.Size = New System.Drawing.Size(100, 21)
        Me.Label2.AutoSize = True
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Text = "关键词采集间隔（秒）"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Location = New System.Drawing.Point(200, 42)
        Me.TextBox2.Size = New System.Drawing.Size(100, 21)
        Me.Label3.AutoSize = True
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Text = "关键词分隔符"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Location = New System.Drawing.Point(200, 72)
        Me.TextBox3.Size = New System.Drawing.Size(100, 21)
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(124, 108)
        Me.Button1.Size = New System.Drawing.Size(80, 25)
        Me.Button1.Text = "保存"
        Me.Button2.Name = "Button2"
        Me.Button2.Location = New System.Drawing.Point(220, 108)
        Me.Button2.Size = New System.Drawing.Size(80, 25)
        Me.Button2.Text = "取消"
        Me.ClientSize = New System.Drawing.Size(316, 145)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.Label3, Me.TextBox3, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "TotalSet"
        Me.Text = "全局设置"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub TotalSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The boxes show the values PublicData holds now, so pressing 取消 leaves them unchanged.
        TextBox1.Text = PublicData.InvalidDays
        TextBox2.Text = PublicData.KeyWordSplitTime
        TextBox3.Text = PublicData.KeyWordSpitStr
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The file is rewritten from the beginning, so it holds only the three elements written
        ' below.
        Dim xmldoc As New XmlTextWriter(My.Application.Info.DirectoryPath & "\System\Total.xml", System.Text.Encoding.UTF8)
        xmldoc.Formatting = Formatting.Indented
        xmldoc.WriteStartDocument()
        xmldoc.WriteStartElement("system")
        ' Val reads the leading number and ignores the rest, so "7天" is saved as 7 and "abc" as 0.
        ' Going by the label, 0 means records are kept permanently.
        xmldoc.WriteElementString("InvalidDays", Val(TextBox1.Text))
        xmldoc.WriteElementString("KeyWordSplitTime", Val(TextBox2.Text))
        ' The separator is saved as typed, with no conversion.
        xmldoc.WriteElementString("KeyWordSpitStr", TextBox3.Text)
        xmldoc.WriteEndElement()
        xmldoc.Close()
        ' Reading the file back only after Close keeps everything flushed first, so the values
        ' loaded now are the ones just saved.
        ReadTotalSet()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub TotalSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
End Class
