''' <summary>
''' One content tag of a collection rule (a row of SpiderRules.ListView2, eleven columns):
''' 0 name, 1 start marker, 2 end marker, 3 loop, 4 must contain, 5 must not contain, 6 smart
''' text extraction, 7 texts to remove ("@@@" between), 8 replacements ("old|||new", "@@@"
''' between), 9 delete the matched block, 10 text put before and after each match ("@,@" between).
''' ListIndex holds the row being edited, empty for a new row.
''' </summary>
Public Class AddTags
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept hidden. When not empty, its text must parse with CInt to an index within
    ''' SpiderRules.ListView2, because Button1 overwrites the row at that index.
    ''' </summary>
    Friend WithEvents ListIndex As System.Windows.Forms.TextBox
    ''' <summary>
    ''' InitializeComponent's loop lays out TextBox1 to TextBox7 in this order: name, start marker,
    ''' end marker, must contain, must not contain, text before, text after.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextBox8 and TextBox9 are only entry boxes. What gets saved is whatever Button3 and Button4
    ''' move into ListBox1 and ListBox2.
    ''' </summary>
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListIndex = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Dim y As Integer = 10
        For Each Pair As Object() In New Object()() {
                New Object() {"标签名称", TextBox1}, New Object() {"开始标记", TextBox2}, New Object() {"结束标记", TextBox3},
                New Object() {"必须包含", TextBox4}, New Object() {"不得包含", TextBox5},
                New Object() {"前附加", TextBox6}, New Object() {"后附加", TextBox7}}
            Dim Caption As New System.Windows.Forms.Label
            Caption.Text = Pair(0)
            Caption.Location = New System.Drawing.Point(10, y + 3)
            Caption.Size = New System.Drawing.Size(70, 16)
            Me.Controls.Add(Caption)
            CType(Pair(1), System.Windows.Forms.TextBox).Location = New System.Drawing.Point(85, y)
            CType(Pair(1), System.Windows.Forms.TextBox).Size = New System.Drawing.Size(300, 21)
            Me.Controls.Add(CType(Pair(1), System.Windows.Forms.TextBox))
            y += 27
        Next
        Me.ListIndex.Visible = False
        Me.CheckBox1.Text = "循环采集"
        Me.CheckBox1.Location = New System.Drawing.Point(85, y)
        Me.CheckBox2.Text = "智能提取正文"
        Me.CheckBox2.Location = New System.Drawing.Point(185, y)
        Me.CheckBox3.Text = "删除标记内容"
        Me.CheckBox3.Location = New System.Drawing.Point(295, y)
        y += 27
        Dim Label8 As New System.Windows.Forms.Label
        Label8.Text = "过滤内容(双击删除)"
        Label8.Location = New System.Drawing.Point(10, y)
        Label8.Size = New System.Drawing.Size(180, 16)
        Dim Label9 As New System.Windows.Forms.Label
        Label9.Text = "替换内容 原|||新(双击删除)"
        Label9.Location = New System.Drawing.Point(200, y)
        Label9.Size = New System.Drawing.Size(190, 16)
        y += 18
        Me.TextBox8.Location = New System.Drawing.Point(10, y)
        Me.TextBox8.Size = New System.Drawing.Size(130, 21)
        Me.Button3.Text = "加入"
        Me.Button3.Location = New System.Drawing.Point(142, y - 1)
        Me.Button3.Size = New System.Drawing.Size(48, 23)
        Me.TextBox9.Location = New System.Drawing.Point(200, y)
        Me.TextBox9.Size = New System.Drawing.Size(135, 21)
        Me.Button4.Text = "加入"
        Me.Button4.Location = New System.Drawing.Point(337, y - 1)
        Me.Button4.Size = New System.Drawing.Size(48, 23)
        y += 26
        Me.ListBox1.Location = New System.Drawing.Point(10, y)
        Me.ListBox1.Size = New System.Drawing.Size(180, 80)
        Me.ListBox2.Location = New System.Drawing.Point(200, y)
        Me.ListBox2.Size = New System.Drawing.Size(185, 80)
        y += 90
        Me.Button1.Text = "确定"
        Me.Button1.Location = New System.Drawing.Point(210, y)
        Me.Button2.Text = "取消"
        Me.Button2.Location = New System.Drawing.Point(305, y)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListIndex, Me.CheckBox1, Me.CheckBox2, Me.CheckBox3, Label8, Label9, Me.TextBox8, Me.Button3, Me.TextBox9, Me.Button4, Me.ListBox1, Me.ListBox2, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(395, y + 35)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "内容标签"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub AddTags_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The next Button8/Button9 of SpiderRules starts from a fresh form.
        Me.Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Empty text is ignored, but the same text may be added more than once.
        If TextBox8.Text <> "" Then ListBox1.Items.Add(TextBox8.Text) : TextBox8.Text = ""
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The separator must start at position 2 or later, so the old text has at least one
        ' character while the new text may be empty: "a|||" is added, but "|||b" (position 1) and
        ' "ab" (0) are not.
        If InStr(TextBox9.Text, "|||") > 1 Then ListBox2.Items.Add(TextBox9.Text) : TextBox9.Text = ""
    End Sub

    ''' <summary>
    ''' Both lists share this handler and sender tells which one was clicked. A double-click with no
    ''' selection (index -1) removes nothing.
    ''' </summary>
    Private Sub ListBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick, ListBox2.DoubleClick
        Dim List As System.Windows.Forms.ListBox = sender
        If List.SelectedIndex >= 0 Then List.Items.RemoveAt(List.SelectedIndex)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then
            MsgBox("标签名称不能为空！", MsgBoxStyle.Critical)
            TextBox1.Focus()
            Exit Sub
        End If
        If TextBox2.Text = "" Or TextBox3.Text = "" Then
            MsgBox("开始标记和结束标记不能为空！", MsgBoxStyle.Critical)
            TextBox2.Focus()
            Exit Sub
        End If
        ' An empty list gives a bound of -1 and so an empty array, which Join turns into "". The
        ' column is then blank rather than missing.
        Dim Removes(ListBox1.Items.Count - 1) As String, Replaces(ListBox2.Items.Count - 1) As String
        ListBox1.Items.CopyTo(Removes, 0)
        ListBox2.Items.CopyTo(Replaces, 0)
        ' The check states become the text "True" or "False" in columns 3, 6 and 9. Column 10 is
        ' always present: "<b>" and "</b>" give "<b>@,@</b>", and two empty boxes give "@,@".
        Dim Row() As String = {TextBox1.Text, TextBox2.Text, TextBox3.Text, CheckBox1.Checked, TextBox4.Text, TextBox5.Text,
                               CheckBox2.Checked, Join(Removes, "@@@"), Join(Replaces, "@@@"), CheckBox3.Checked, TextBox6.Text & "@,@" & TextBox7.Text}
        If ListIndex.Text = "" Then
            SpiderRules.ListView2.Items.Add(New ListViewItem(Row))
        Else
            ' Assigning a new item replaces the row in place, so it keeps its position in
            ' ListView2.
            SpiderRules.ListView2.Items(CInt(ListIndex.Text)) = New ListViewItem(Row)
        End If
        ' Closing raises FormClosed, which disposes the form, so this instance cannot be shown
        ' again.
        Me.Close()
    End Sub
End Class
