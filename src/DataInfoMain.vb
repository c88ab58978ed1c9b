Imports System.Xml

''' <summary>
''' Posting modules (入库接口): makes, lists, edits and deletes Moudle\&lt;name&gt;.xml, written with the
''' elements ReadSet.ReadMoudleSet reads, in its order.
''' </summary>
Public Class DataInfoMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is made by its field initializer, which runs before the constructor body calls
    ''' InitializeComponent. That method therefore only sets text and bounds and adds the controls
    ''' to the form.
    ''' </summary>
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents Label2 As New System.Windows.Forms.Label
    Friend WithEvents Label3 As New System.Windows.Forms.Label
    Friend WithEvents Label4 As New System.Windows.Forms.Label
    Friend WithEvents Label5 As New System.Windows.Forms.Label
    Friend WithEvents Label6 As New System.Windows.Forms.Label
    Friend WithEvents Label7 As New System.Windows.Forms.Label
    Friend WithEvents Label8 As New System.Windows.Forms.Label
    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As New System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the random values, one a line. Button2 saves them joined by "[||]", and selecting the
    ''' module shows them one a line again.
    ''' </summary>
    Friend WithEvents TextBox5 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As New System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the time format. Button1 resets it to the same default that InitializeComponent sets.
    ''' </summary>
    Friend WithEvents TextBox7 As New System.Windows.Forms.TextBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
    Friend WithEvents Button3 As New System.Windows.Forms.Button
    Friend WithEvents Button4 As New System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Label1.Text = "接口列表" : Label1.SetBounds(12, 12, 180, 18)
        ListBox1.SetBounds(12, 32, 180, 420)
        Label2.Text = "接口名称" : Label2.SetBounds(204, 14, 90, 18)
        TextBox1.SetBounds(300, 12, 460, 21)
        Label3.Text = "发布地址" : Label3.SetBounds(204, 42, 90, 18)
        TextBox2.SetBounds(300, 40, 460, 21)
        Label4.Text = "来路地址" : Label4.SetBounds(204, 70, 90, 18)
        TextBox3.SetBounds(300, 68, 460, 21)
        Label5.Text = "提交数据" : Label5.SetBounds(204, 98, 90, 18)
        TextBox4.Multiline = True : TextBox4.ScrollBars = ScrollBars.Vertical : TextBox4.SetBounds(300, 96, 460, 110)
        Label6.Text = "随机值(每行一个)" : Label6.SetBounds(204, 214, 94, 30)
        TextBox5.Multiline = True : TextBox5.ScrollBars = ScrollBars.Vertical : TextBox5.SetBounds(300, 212, 460, 80)
        Label7.Text = "接口说明" : Label7.SetBounds(204, 302, 90, 18)
        TextBox6.Multiline = True : TextBox6.ScrollBars = ScrollBars.Vertical : TextBox6.SetBounds(300, 300, 460, 80)
        Label8.Text = "时间格式" : Label8.SetBounds(204, 390, 90, 18)
        TextBox7.Text = "{Y}-{M}-{D} {H}:{MI}" : TextBox7.SetBounds(300, 388, 460, 21)
        Button1.Text = "新建" : Button1.SetBounds(300, 424, 80, 28)
        Button2.Text = "保存" : Button2.SetBounds(390, 424, 80, 28)
        Button3.Text = "删除" : Button3.SetBounds(480, 424, 80, 28)
        Button4.Text = "关闭" : Button4.SetBounds(680, 424, 80, 28)
        Me.Controls.AddRange(New Control() {Label1, ListBox1, Label2, TextBox1, Label3, TextBox2, Label4, TextBox3, Label5, TextBox4, Label6, TextBox5, Label7, TextBox6, Label8, TextBox7, Button1, Button2, Button3, Button4})
        Me.ClientSize = New Size(774, 466)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "入库接口管理"
        Me.ResumeLayout(False)
    End Sub

    Private Sub DataInfoMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListMoudle()
    End Sub

    ''' <summary>Lists the modules in Moudle\ by name.</summary>
    Private Sub ListMoudle()
        On Error Resume Next
        ListBox1.Items.Clear()
        ' The folder is made on first use so that GetFiles does not fail on a missing folder.
        If Not IO.Directory.Exists(My.Application.Info.DirectoryPath & "\Moudle") Then
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Moudle")
        End If
        For Each f As String In IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\Moudle", "*.xml")
            ' Names are shown without ".xml", and Button3 adds ".xml" back to find the file.
            ListBox1.Items.Add(IO.Path.GetFileNameWithoutExtension(f))
        Next
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Clearing the selection, as Button1 does, raises this event with index -1. Nothing is
        ' read then, so the cleared boxes stay empty.
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        Dim PostBack, RefererBack, PostData, MoudleName, MoudleInfo, TimeFormat As String
        Dim PostRndAr() As String = Nothing
        PostBack = "" : RefererBack = "" : PostData = "" : MoudleName = "" : MoudleInfo = "" : TimeFormat = ""
        ReadSet.ReadMoudleSet(ListBox1.SelectedItem, PostBack, RefererBack, PostData, PostRndAr, MoudleName, MoudleInfo, TimeFormat)
        TextBox1.Text = MoudleName
        TextBox2.Text = PostBack
        TextBox3.Text = RefererBack
        TextBox4.Text = PostData
        ' No values gives an empty box. Otherwise each value goes on its own line, which is the
        ' form Button2 splits again on save.
        If PostRndAr Is Nothing Then TextBox5.Text = "" Else TextBox5.Text = Join(PostRndAr, vbCrLf)
        TextBox6.Text = MoudleInfo
        TextBox7.Text = TimeFormat
    End Sub

    '新建
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ListBox1.ClearSelected()
        TextBox1.Text = "" : TextBox2.Text = "" : TextBox3.Text = "" : TextBox4.Text = "" : TextBox5.Text = "" : TextBox6.Text = ""
        TextBox7.Text = "{Y}-{M}-{D} {H}:{MI}"
        TextBox1.Focus()
    End Sub

    '保存
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' A name made only of spaces counts as empty. The trimmed name becomes both the file name
        ' and the MoudleName element.
        If Trim(TextBox1.Text) = "" Then
            MsgBox("接口名称不能为空！", MsgBoxStyle.Critical)
            TextBox1.Focus()
            Exit Sub
        End If
        If Not IO.Directory.Exists(My.Application.Info.DirectoryPath & "\Moudle") Then
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Moudle")
        End If
        Dim name As String = Trim(TextBox1.Text)
        ' One random value a line; empty lines are left out.
        Dim RndAr As New List(Of String)
        ' Dropping CR before splitting on LF handles both CRLF and bare LF. For example, "a" CRLF
        ' CRLF "b" splits to "a", "", "b" and is saved as "a[||]b".
        For Each s As String In Split(TextBox5.Text.Replace(vbCr, ""), vbLf)
            If s <> "" Then RndAr.Add(s)
        Next
        ' Opening the writer replaces any file of the same name, so saving under an existing name
        ' overwrites that module. Saving under a changed name writes a new file and leaves the old
        ' one in place.
        Dim xmldoc As New XmlTextWriter(My.Application.Info.DirectoryPath & "\Moudle\" & name & ".xml", System.Text.Encoding.UTF8)
        xmldoc.Formatting = Formatting.Indented
        xmldoc.WriteStartDocument()
        xmldoc.WriteStartElement("MoudleSet")
        xmldoc.WriteElementString("PostBack", TextBox2.Text)
        xmldoc.WriteElementString("RefererBack", TextBox3.Text)
        xmldoc.WriteElementString("PostData", TextBox4.Text)
        xmldoc.WriteElementString("PostRndAr", Join(RndAr.ToArray, "[||]"))
        xmldoc.WriteElementString("MoudleName", name)
        xmldoc.WriteElementString("MoudleInfo", TextBox6.Text)
        xmldoc.WriteElementString("TimeFormat", TextBox7.Text)
        xmldoc.WriteEndElement()
        xmldoc.WriteEndDocument()
        xmldoc.Close()
        ' The list is refilled first so the saved name can be selected. The selection then reloads
        ' every box from the file just written.
        ListMoudle()
        ListBox1.SelectedItem = name
    End Sub

    '删除
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        ' The path is rebuilt from the shown name plus ".xml", matching how ListMoudle stripped
        ' the extension.
        Dim f As String = My.Application.Info.DirectoryPath & "\Moudle\" & ListBox1.SelectedItem & ".xml"
        If IO.File.Exists(f) Then IO.File.Delete(f)
        ListMoudle()
        ' Reuses the New handler to clear the boxes and the selection once the module is gone.
        Button1_Click(sender, e)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
End Class
