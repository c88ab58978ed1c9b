Imports ADODB

''' <summary>
''' 同义词库管理: lists the pairs of the synonym database (DataFileName, table and columns as
''' ReadTYDataBase reads them), adds, edits and deletes pairs, and reloads the library.
''' </summary>
Public Class NewArticalDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 1 shows the row's ID, and ChangeSelected uses that text to find the database row.
    ''' Columns 2 and 3 show the word and its replacement.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox1 holds the word and TextBox2 its replacement. Both are filled when a row is selected
    ''' and saved trimmed.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(12, 12)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(520, 280)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = "编号"
        Me.ColumnHeader1.Width = 60
        Me.ColumnHeader2.Text = "原词"
        Me.ColumnHeader2.Width = 220
        Me.ColumnHeader3.Text = "替换词"
        Me.ColumnHeader3.Width = 220
        '
        'Label1, TextBox1, Label2, TextBox2
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 306)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "原词："
        Me.TextBox1.Location = New System.Drawing.Point(66, 302)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(180, 21)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(270, 306)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "替换词："
        Me.TextBox2.Location = New System.Drawing.Point(336, 302)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(196, 21)
        '
        'Button1 .. Button5
        '
        Me.Button1.Location = New System.Drawing.Point(12, 338)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 26)
        Me.Button1.Text = "添加"
        Me.Button2.Location = New System.Drawing.Point(100, 338)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 26)
        Me.Button2.Text = "修改"
        Me.Button3.Location = New System.Drawing.Point(188, 338)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 26)
        Me.Button3.Text = "删除"
        Me.Button4.Location = New System.Drawing.Point(300, 338)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(140, 26)
        Me.Button4.Text = "重新载入词库"
        Me.Button5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button5.Location = New System.Drawing.Point(452, 338)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 26)
        Me.Button5.Text = "关闭"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 376)
        Me.Label3.Name = "Label3"
        '
        'NewArticalDataBase
        '
        Me.CancelButton = Me.Button5
        Me.ClientSize = New System.Drawing.Size(544, 400)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListView1, Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.Button1, Me.Button2, Me.Button3, Me.Button4, Me.Button5, Me.Label3})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewArticalDataBase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "同义词库管理"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub NewArticalDataBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListWords()
    End Sub

    ' The whole table, opened the way ReadTYDataBase opens it.
    Private Function OpenTable(ByRef Cn As Connection) As Recordset
        ' Each call opens a new connection with a client-side cursor. Cn is passed ByRef so the
        ' caller can close it after the recordset.
        Cn = New Connection
        Cn.CursorLocation = CursorLocationEnum.adUseClient
        Cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & DataFileName)
        OpenTable = New Recordset
        OpenTable.Open(ReplaceQuery, Cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
    End Function

    Private Sub ListWords()
        ListView1.Items.Clear()
        ' When the file is missing, the list stays empty and add, edit and delete are turned off.
        ' The reload button stays enabled.
        If Dir(Application.StartupPath & DataFileRelPath) = "" Then
            Label3.Text = NoDataFileText
            Button1.Enabled = False : Button2.Enabled = False : Button3.Enabled = False
            Exit Sub
        End If
        Dim Cn As Connection = Nothing
        Dim Rs As Recordset = OpenTable(Cn)
        While Not Rs.EOF
            ' Appending "" turns a Null word or replacement into empty text, so the row still
            ' lists. The ID becomes the item's Text.
            ListView1.Items.Add(New ListViewItem(New String() {Rs.Fields("ID").Value, Rs.Fields(WordField0).Value & "", Rs.Fields(ReplaceField0).Value & ""}))
            Rs.MoveNext()
        End While
        Rs.Close()
        Cn.Close()
        Label3.Text = "共 " & ListView1.Items.Count & " 组同义词"
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' Clearing the selection also raises this event. In that case the text boxes keep what
        ' they had.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        TextBox1.Text = ListView1.SelectedItems(0).SubItems(1).Text
        TextBox2.Text = ListView1.SelectedItems(0).SubItems(2).Text
    End Sub

    ' 添加
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only the word is required, so a pair may be saved with an empty replacement.
        If Trim(TextBox1.Text) = "" Then
            MsgBox("原词不能为空！", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Cn As Connection = Nothing
        Dim Rs As Recordset = OpenTable(Cn)
        Rs.AddNew()
        Rs.Fields(WordField0).Value = Trim(TextBox1.Text)
        Rs.Fields(ReplaceField0).Value = Trim(TextBox2.Text)
        Rs.Update()
        Rs.Close()
        Cn.Close()
        ' The boxes are cleared and the list reloaded, so the new row shows with the ID the table
        ' gives it.
        TextBox1.Text = "" : TextBox2.Text = ""
        ListWords()
    End Sub

    ' 修改 (Delete = False) and 删除 (Delete = True) the selected pair.
    Private Sub ChangeSelected(ByVal Delete As Boolean)
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' A delete skips the word check.
        If Not Delete And Trim(TextBox1.Text) = "" Then
            MsgBox("原词不能为空！", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Id As String = ListView1.SelectedItems(0).Text
        Dim Cn As Connection = Nothing
        Dim Rs As Recordset = OpenTable(Cn)
        While Not Rs.EOF
            ' The table is scanned in order, comparing IDs as text. For example, a selected "12"
            ' matches the row whose ID converts to "12".
            If CStr(Rs.Fields("ID").Value) = Id Then
                If Delete Then
                    Rs.Delete()
                Else
                    Rs.Fields(WordField0).Value = Trim(TextBox1.Text)
                    Rs.Fields(ReplaceField0).Value = Trim(TextBox2.Text)
                    Rs.Update()
                End If
                ' Only the first match is changed. If no row matches, nothing is written and the
                ' list is simply reloaded.
                Exit While
            End If
            Rs.MoveNext()
        End While
        Rs.Close()
        Cn.Close()
        ListWords()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ChangeSelected(False)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ChangeSelected(True)
    End Sub

    ' 重新载入词库: the replacement lists are filled again from the database.
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The count comes from the list as ListWords last filled it, not from the reload.
        ReadTYDataBase()
        Label3.Text = "同义词库已重新载入（" & ListView1.Items.Count & " 组）"
    End Sub
End Class
