''' <summary>
''' Edits the fields of a single tb2 record, chosen by Edit_Id, as HTML. FliedData holds one value
''' per ListBox1 entry, by the same index. Selecting an entry loads its value into TextBox1, which
''' re-renders into WebBrowser1. Button2 and Button3 switch between the rendered and raw views.
''' Button4 copies the browser's HTML back into FliedData, and Button1 writes every value to the
''' database.
''' </summary>
Public Class DataEdit
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        Me.WebBrowser1.Visible = True
        Me.TextBox1.Visible = False
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        Me.WebBrowser1.Visible = False
        Me.TextBox1.Visible = True
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        Me.TextBox1.Text = WebBrowser1.Document.Body.InnerHtml
        FliedData(ListBox1.SelectedIndex) = TextBox1.Text
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Con As ADODB.Connection = New ADODB.ConnectionClass
        Dim i As Integer
        Dim Rs As ADODB.Recordset = New ADODB.RecordsetClass
        ' Pulls the browser's HTML for the current field into FliedData first, so edits made in
        ' the rendered view are not lost on save.
        Button4_Click(sender, e)

        Con.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\database\" & DataBaseName & ";Persist Security Info=False")
        ' A static cursor with optimistic locking allows Update.
        Rs.Open("select * from tb2 where ID = " & Edit_Id, Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        For i = 0 To Me.ListBox1.Items.Count - 1
            ' Entries reading "空行" have no column and are skipped, but i still advances so it
            ' stays aligned with FliedData.
            If Me.ListBox1.Items(i) <> "空行" Then
                ' The column name is the item text with "{{" removed, so "{{Title" writes column
                ' Title.
                Rs.Fields(Me.ListBox1.Items(i).ToString.Replace("{{", "")).Value = FliedData(i)
            End If
        Next
        Rs.Update()
        Rs.Close()
        Con.Close()
        Rs = Nothing
        Con = Nothing

        MsgBox("保存数据成功！", MsgBoxStyle.Information)
        ' The key down/up pair with code 32 presses Space on MainForm's Button9, so its click
        ' handler runs after the save.
        Call SendMessage(My.Forms.MainForm.Button9.Handle.ToInt32, WM_KEYDOWN, 32, 0)
        Call SendMessage(My.Forms.MainForm.Button9.Handle.ToInt32, WM_KEYUP, 32, 0)
        Me.Close()
    End Sub

    Private Sub DataEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub DataEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next
        Me.WebBrowser1.Navigate("About:Blank")
        Me.WebBrowser1.Document.OpenNew(True)
        Me.WebBrowser1.Document.ExecCommand("ContentEditable", False, Nothing)
        ' Raises SelectedIndexChanged, which loads the first field into TextBox1 and, through
        ' TextChanged, into the browser.
        Me.ListBox1.SelectedIndex = 0
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        On Error Resume Next
        If Me.ListBox1.SelectedIndex = -1 Then Exit Sub
        Me.TextBox1.Text = FliedData(Me.ListBox1.SelectedIndex)
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        On Error Resume Next
        ' OpenNew clears the page, so each change replaces the rendered HTML instead of appending
        ' to it.
        Me.WebBrowser1.Document.OpenNew(False)
        Me.WebBrowser1.Document.Write(Me.TextBox1.Text)
    End Sub
End Class
