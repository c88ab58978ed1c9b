' Holds a form for editing crawl rules, where on load a details list is given ten columns and a
' charset drop-down is filled from a text file beside the executable. A menu opened by Button4
' inserts the "[!page]" or "[!relatekey]" placeholder into TextBox2 at the caret. CheckBox4 and
' RadioButton2 switch which groups and panels can be used. Every way of closing, including
' Button7, ends in FormClosed, which disposes the form.
Partial Class SpiderRules
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    ''' <summary>
    ''' Set up in Rules_Load, which gives it ten columns of which only the first three are visible.
    ''' </summary>
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    ''' <summary>
    ''' Opened by Button4 at the mouse pointer; its two items write placeholders into TextBox2.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 页码PageNumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 关键字KeyWordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Private Sub Rules_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
    Private Sub Rules_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any later error, including a failed column add or file read, is skipped and loading goes
        ' on.
        On Error Resume Next
        With Me.ListView2
            .LabelEdit = False
            .GridLines = True
            .FullRowSelect = True '是否可以选择行 
            .View = System.Windows.Forms.View.Details '设置视图
            ' Visible widths are fractions of the list width, e.g. 400 px gives 120, 132 and 132;
            ' the remaining seven columns have zero width, so they can hold values without being
            ' shown.
            .Columns.Add("名称", CInt(Me.ListView2.Size.Width * 0.3))
            .Columns.Add("入口地址", CInt(Me.ListView2.Size.Width * 0.33))
            .Columns.Add("抓取选项", CInt(Me.ListView2.Size.Width * 0.33))
            .Columns.Add("URL", 0)
            .Columns.Add("一级栏目", 0)
            .Columns.Add("二级栏目", 0)
            .Columns.Add("推荐度", 0)
            .Columns.Add("关键字", 0)
            .Columns.Add("是否抓取下级网页", 0)
            .Columns.Add("密码", 0)
        End With
        Dim buff As String = ""
        ' Errors already ignored above are cleared so that the loop test below reflects only the
        ' file open and reads.
        Err.Clear()
        FileOpen(1, My.Application.Info.DirectoryPath & "\CharSet.txt", OpenMode.Input)
        ' If CharSet.txt is missing, FileOpen leaves Err.Number nonzero, the loop never runs and
        ' the drop-down stays empty; a failed read also ends the loop.
        Do While Err.Number = 0 AndAlso Not EOF(1)
            buff = LineInput(1)
            If buff <> "" Then
                Me.ComboBox1.Items.Add(buff)
            End If
        Loop
        ' With no arguments this closes every file opened through FileOpen, not just file 1.
        FileClose()
        If Me.ComboBox1.Items.Count > 0 Then
            Me.ComboBox1.SelectedIndex = 0
            If Me.CharSetIndex.Text <> "" Then
                ' A non-numeric or out-of-range value raises an error that is skipped, so the
                ' selection stays at 0; e.g. with three charsets, "5" leaves the first selected.
                Me.ComboBox1.SelectedIndex = CInt(Me.CharSetIndex.Text)
            End If
        End If
        Me.WebBrowser1.Navigate("www.vendor.example")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        MyBase.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        Me.ContextMenuStrip1.Show()
        ' The menu is moved to the screen position of the mouse after it is shown, so it can open
        ' at its old spot first.
        Me.ContextMenuStrip1.Location = MousePosition
    End Sub

    Private Sub 页码PageNumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 页码PageNumToolStripMenuItem.Click
        ' The placeholder goes in at the caret and nothing is replaced, e.g. "a.com/list_" with
        ' the caret at the end becomes "a.com/list_[!page]".
        Me.TextBox2.Text = Me.TextBox2.Text.Insert(Me.TextBox2.SelectionStart, "[!page]")
    End Sub

    Private Sub 关键字KeyWordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关键字KeyWordToolStripMenuItem.Click
        ' Because Text is replaced as a whole, the caret does not stay after the inserted text.
        Me.TextBox2.Text = Me.TextBox2.Text.Insert(Me.TextBox2.SelectionStart, "[!relatekey]")
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        On Error Resume Next
        ' A checked box disables GroupBox3 and every control inside it.
        If Me.CheckBox4.Checked Then
            Me.GroupBox3.Enabled = False
        Else
            Me.GroupBox3.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' CheckedChanged fires on unchecking as well, so any change of this button shows Panel1 and
    ''' hides Panel2.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        On Error Resume Next
        Me.Panel1.Visible = True
        Me.Panel2.Visible = False
    End Sub
End Class
