Imports System.Xml

''' <summary>
''' Link wheel settings: one ListView1 row a site, with the six columns AddLianLun fills. Saved to
''' System\LianLun.xml as ReadSet.ReadLianLunSet reads it: rows joined by "[||]", columns by "[|]",
''' and each rule's two halves (shown "start|end") joined by "〖关键〗" as the engine splits them.
''' ListView2 lists the clients (highpower rows) that AddUrlM adds and edits.
''' </summary>
Public Class LianLunSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its six columns are read by index in Button2 and Button6: 0 path name, 1 collect rule, 2
    ''' title rule, 3 URL, 4 URL count, 5 filter rule.
    ''' </summary>
    Friend WithEvents ListView1 As New System.Windows.Forms.ListView
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
    Friend WithEvents Button3 As New System.Windows.Forms.Button
    Friend WithEvents Button4 As New System.Windows.Forms.Button
    Friend WithEvents Button5 As New System.Windows.Forms.Button
    Friend WithEvents Button6 As New System.Windows.Forms.Button
    Friend WithEvents Button7 As New System.Windows.Forms.Button
    Friend WithEvents ListView2 As New System.Windows.Forms.ListView
    Friend WithEvents Button8 As New System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListView1.Location = New System.Drawing.Point(8, 8)
        Me.ListView1.Size = New System.Drawing.Size(664, 300)
        Me.ListView1.View = View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Columns.Add("连轮路径名", 150)
        Me.ListView1.Columns.Add("采集正则", 120)
        Me.ListView1.Columns.Add("标题正则", 120)
        Me.ListView1.Columns.Add("URL", 120)
        Me.ListView1.Columns.Add("URL控制个数", 70)
        Me.ListView1.Columns.Add("过滤正则", 80)
        Dim texts() As String = {"添加", "修改", "删除", "添加客户", "数据编辑", "保存", "刷新"}
        Dim buttons() As Button = {Button1, Button2, Button3, Button4, Button5, Button6, Button7}
        For i As Integer = 0 To buttons.Length - 1
            buttons(i).Text = texts(i)
            buttons(i).Location = New System.Drawing.Point(8 + i * 95, 318)
            buttons(i).Size = New System.Drawing.Size(88, 25)
            Me.Controls.Add(buttons(i))
        Next
        Me.Controls.Add(Me.ListView1)
        Me.ListView2.Location = New System.Drawing.Point(8, 351)
        Me.ListView2.Size = New System.Drawing.Size(664, 150)
        Me.ListView2.View = View.Details
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Columns.Add("ID", 50)
        Me.ListView2.Columns.Add("Url", 390)
        Me.ListView2.Columns.Add("time", 150)
        Me.ListView2.Columns.Add("times", 60)
        Me.Controls.Add(Me.ListView2)
        Me.Button8.Text = "修改客户"
        Me.Button8.Location = New System.Drawing.Point(8, 509)
        Me.Button8.Size = New System.Drawing.Size(88, 25)
        Me.Controls.Add(Me.Button8)
        Me.ClientSize = New System.Drawing.Size(680, 542)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "链轮配置"
    End Sub

    ''' <summary>Shows the rows of System\LianLun.xml and the clients.</summary>
    Private Sub LianLunSet_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' ReadLianLunSet fills the LL* collections, which are read from index 1 to Count. Each
        ' rule's "〖关键〗" separator is shown as "|", so a stored "a〖关键〗b" appears as "a|b".
        ReadLianLunSet()
        ListView1.Items.Clear()
        For n As Integer = 1 To LLUrl.Count
            ListView1.Items.Add(New ListViewItem(New String() {LLUrl(n), Replace(LLHerfRules(n), "〖关键〗", "|"), Replace(LLTitleRules(n), "〖关键〗", "|"), LLUrlFormat(n), LLDays(n), LLBlackList(n)}))
        Next
        ' Calls the refresh handler directly, so the client list is filled when the form opens and
        ' whenever Button7 is pressed.
        Button7_Click(sender, e)
    End Sub

    Private Sub LianLunSet_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close frees the controls, so any later showing needs a new instance of the
        ' form.
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' Only the caption marks add mode here. The dialog is modal, so this handler returns once
        ' AddLianLun closes.
        AddLianLun.Button3.Text = "添加连轮"
        AddLianLun.ShowInTaskbar = False
        AddLianLun.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' With nothing selected the handler does nothing.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim it As ListViewItem = ListView1.SelectedItems(0)
        ' The limit of 2 splits only at the first "|". So "a|b|c" gives "a" and "b|c", which keeps
        ' any "|" inside the end rule. A rule with no "|" yields one element, and its end box is
        ' set to "".
        Dim href() As String = Split(it.SubItems(1).Text, "|", 2)
        Dim title() As String = Split(it.SubItems(2).Text, "|", 2)
        AddLianLun.TextBox1.Text = it.SubItems(0).Text
        AddLianLun.TextBox2.Text = href(0)
        AddLianLun.TextBox3.Text = If(href.Length > 1, href(1), "")
        ' The title rule's start half goes to TextBox5 and its end half to TextBox4, the reverse
        ' of the box numbering used for the collect rule.
        AddLianLun.TextBox5.Text = title(0)
        AddLianLun.TextBox4.Text = If(title.Length > 1, title(1), "")
        AddLianLun.TextBox6.Text = it.SubItems(3).Text
        ' Val turns a non-numeric count into 0. NumericUpDown.Value throws if the number lies
        ' outside the control's Minimum to Maximum range.
        AddLianLun.NumericUpDown1.Value = Val(it.SubItems(4).Text)
        AddLianLun.TextBox7.Text = it.SubItems(5).Text
        ' ListIndex receives the row's position in ListView1, as text.
        AddLianLun.ListIndex.Text = CStr(it.Index)
        AddLianLun.Button3.Text = "修改连轮"
        AddLianLun.ShowInTaskbar = False
        AddLianLun.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ' Deleting only changes the list; System\LianLun.xml is rewritten only when Button6 saves.
        For Each it As ListViewItem In ListView1.SelectedItems
            ListView1.Items.Remove(it)
        Next
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        AddUrlM.ShowInTaskbar = False
        AddUrlM.ShowDialog()
    End Sub

    ''' <summary>Opens DataEdit on a tb2 record of the link wheel database, chosen by its ID.</summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        Dim con As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        con.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The database file is DataBaseName under the program's database folder, opened through
        ' the Jet OLE DB provider.
        con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\database\" & DataBaseName)
        ' The client-side static cursor makes RecordCount an actual count. Ordering by ID makes
        ' the first record's ID the InputBox default.
        rs.Open("select * from tb2 order by ID", con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.RecordCount = 0 Then
            rs.Close() : con.Close()
            MsgBox("没有可编辑的数据", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' InputBox returns "" when cancelled, and the handler then closes the connection and
        ' stops.
        Dim id As String = InputBox("请输入要编辑的数据ID", "数据编辑", CStr(rs.Fields("ID").Value))
        rs.Close()
        If id = "" Then con.Close() : Exit Sub
        ' CInt(Val(id)) keeps the SQL numeric: "12abc" becomes 12 and "abc" becomes 0. Edit_Id
        ' below stores the same parsed number.
        rs.Open("select * from tb2 where ID = " & CInt(Val(id)), con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.RecordCount = 0 Then
            rs.Close() : con.Close()
            MsgBox("没有ID为" & id & "的数据", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Edit_Id = CInt(Val(id))
        DataEdit.ListBox1.Items.Clear()
        Dim values As New List(Of String)
        For i As Integer = 0 To rs.Fields.Count - 1
            Dim name As String = rs.Fields(i).Name
            ' ID and fields starting with "__" are skipped. Each kept field name is added with a
            ' "{{" prefix, and its value is added in the same order, so FliedData(i) belongs to
            ' ListBox1 item i.
            If name <> "ID" AndAlso Not name.StartsWith("__") Then
                DataEdit.ListBox1.Items.Add("{{" & name)
                ' Convert.ToString turns a DBNull field into "".
                values.Add(Convert.ToString(rs.Fields(i).Value))
            End If
        Next
        FliedData = values.ToArray()
        rs.Close() : con.Close()
        DataEdit.ShowInTaskbar = False
        DataEdit.ShowDialog()
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        Dim rows As New List(Of String)
        For Each it As ListViewItem In ListView1.Items
            ' Replacing only the first "|" (start 1, count 1) mirrors the limit-2 split in
            ' Button2. For example, "a|b|c" is saved as "a〖关键〗b|c".
            rows.Add(it.SubItems(0).Text & "[|]" & Replace(it.SubItems(1).Text, "|", "〖关键〗", 1, 1) & "[|]" & Replace(it.SubItems(2).Text, "|", "〖关键〗", 1, 1) & "[|]" & it.SubItems(3).Text & "[|]" & it.SubItems(4).Text & "[|]" & it.SubItems(5).Text)
        Next
        ' The file is created anew with UTF-8 encoding, and the whole setting is written as one
        ' LLSetStr element.
        Dim w As New XmlTextWriter(My.Application.Info.DirectoryPath & "\System\LianLun.xml", System.Text.Encoding.UTF8)
        w.Formatting = Formatting.Indented
        w.WriteStartDocument()
        w.WriteStartElement("LianLun")
        ' Rows are joined with "[||]". An empty list writes an empty LLSetStr.
        w.WriteElementString("LLSetStr", String.Join("[||]", rows.ToArray()))
        w.WriteEndElement()
        w.Close()
    End Sub

    ''' <summary>Reloads the client list from highpower (AddUrlM presses it after a save).</summary>
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        Dim con As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        con.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The connection string is PublicData.cnusr, followed by the program folder and
        ' PublicData.database.
        con.Open(PublicData.cnusr & My.Application.Info.DirectoryPath & PublicData.database)
        rs.Open("select * from highpower order by ID", con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ListView2.Items.Clear()
        While Not rs.EOF
            ' Columns follow ListView2's order (ID, Url, time, times). Convert.ToString maps null
            ' fields to "".
            ListView2.Items.Add(New ListViewItem(New String() {Convert.ToString(rs.Fields("ID").Value), Convert.ToString(rs.Fields("Url").Value), Convert.ToString(rs.Fields("time").Value), Convert.ToString(rs.Fields("times").Value)}))
            rs.MoveNext()
        End While
        rs.Close() : con.Close()
    End Sub

    ''' <summary>Opens AddUrlM in its edit mode (ID in TextBox2, Button1 修改) on the selected client.</summary>
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click, ListView2.DoubleClick
        ' Also runs on a double-click in ListView2. It does nothing if no client is selected.
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        Dim it As ListViewItem = ListView2.SelectedItems(0)
        AddUrlM.TextBox1.Text = it.SubItems(1).Text
        ' The times column fills the number box; a non-numeric value becomes 0 through Val.
        AddUrlM.NumericUpDown1.Value = Val(it.SubItems(3).Text)
        AddUrlM.TextBox2.Text = it.SubItems(0).Text
        AddUrlM.Button1.Text = "修改"
        AddUrlM.ShowInTaskbar = False
        AddUrlM.ShowDialog()
    End Sub
End Class
