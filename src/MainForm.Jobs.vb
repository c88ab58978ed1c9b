Partial Public Class MainForm
    ' Rows of one page of the URL list (ListView2).
    Private Const PageSize As Integer = 100

    ''' <summary>
    ''' Shows one page of the chosen list's SendEmail rows (Tasks\&lt;list&gt;.dll, as Button13 opens
    ''' it) in ListView2, kept between the first and the last page; the page goes to MaskedTextBox2
    ''' and each list position's row id to PublicData.DataIds (position 0 is item 1).
    ''' </summary>
    Private Sub GoPage(ByVal page As Integer)
        On Error Resume Next
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        Dim db As New ADODB.Connection
        Dim dbr As New ADODB.Recordset
        Dim i, n As Integer
        db.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        db.Open("Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\Tasks\" & ComboBox1.Text & ".dll")
        dbr.Open("select * from SendEmail order by id", db, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If page > Int((dbr.RecordCount + PageSize - 1) / PageSize) Then page = Int((dbr.RecordCount + PageSize - 1) / PageSize)
        If page < 1 Then page = 1
        ListView2.BeginUpdate()
        ListView2.Items.Clear()
        ListView2.Columns.Clear()
        ListView2.View = View.Details
        ListView2.FullRowSelect = True
        For i = 0 To dbr.Fields.Count - 1
            ListView2.Columns.Add(dbr.Fields(i).Name, If(i = 0, 60, 250))
        Next
        PublicData.DataIds = New Collection
        For n = 1 To (page - 1) * PageSize
            dbr.MoveNext()
        Next
        n = 0
        Do While Not dbr.EOF And n < PageSize
            Dim item As New ListViewItem(CStr(dbr.Fields(0).Value & ""))
            For i = 1 To dbr.Fields.Count - 1
                item.SubItems.Add(CStr(dbr.Fields(i).Value & ""))
            Next
            ListView2.Items.Add(item)
            PublicData.DataIds.Add(dbr.Fields("id").Value)
            dbr.MoveNext()
            n = n + 1
        Loop
        ListView2.EndUpdate()
        MaskedTextBox2.Text = page
        dbr.Close()
        db.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        GoPage(1)
    End Sub

    ''' <summary>删除成功: deletes the chosen list's rows marked OK (Button13 marks them) and shows the page again.</summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        On Error Resume Next
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        Dim db As New ADODB.Connection
        db.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        db.Open("Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\Tasks\" & ComboBox1.Text & ".dll")
        db.Execute("delete from SendEmail where OK=True")
        db.Close()
        GoPage(Val(MaskedTextBox2.Text))
    End Sub

    ''' <summary>倒序排列: reverses ListView2's rows, and DataIds with them.</summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        On Error Resume Next
        Dim i As Integer
        Dim items(ListView2.Items.Count - 1) As ListViewItem
        Dim ids As New Collection
        ListView2.Items.CopyTo(items, 0)
        Array.Reverse(items)
        ListView2.Items.Clear()
        ListView2.Items.AddRange(items)
        For i = PublicData.DataIds.Count To 1 Step -1
            ids.Add(PublicData.DataIds(i))
        Next
        PublicData.DataIds = ids
    End Sub

    ''' <summary>清空操作记录: clears the operation log.</summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ListBox1.Items.Clear()
    End Sub

    ''' <summary>全局设置 (the menu item calls this too).</summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        TotalSet.ShowInTaskbar = False
        TotalSet.ShowDialog()
    End Sub
End Class
