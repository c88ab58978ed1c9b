''' <summary>
''' Lists the saved tasks found as XML files in the Tasks folder beside the application, and copies
''' the settings of the chosen task onto TaskForm. Loading the form and Button1 both rebuild the
''' list through ReadCopyTaskList. Button2 hands the selected name to ReadSet.ReadTaskSet_AR, reads
''' the returned string array by fixed position into TaskForm's controls, and then closes this form.
''' Button3 only closes, and FormClosed disposes the form. Because every handler uses On Error
''' Resume Next, a failing step is skipped silently and the handler carries on with the next line.
''' </summary>
Public Class CopyTask
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        Me.Close()
    End Sub

    Private Sub CopyTask_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CopyTask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        '-----------------------读取任务信息--------------------
        ReadCopyTaskList()
    End Sub

    ''' <summary>
    ''' Rebuilds ComboBox1 from the files on disk each time it runs, so tasks saved since the last
    ''' call appear after a refresh.
    ''' </summary>
    Private Sub ReadCopyTaskList()
        On Error Resume Next
        Dim Filename As String
        ' Clearing first avoids duplicate entries when Button1 refreshes, and it also resets the
        ' selection to -1 until the line at the end sets it again.
        Me.ComboBox1.Items.Clear()
        ' Dir with a pattern starts a new search and returns the first match; the later Dir() with
        ' no argument continues that same search. An empty string means no more matches, which
        ' ends the loop, and it also covers an empty or missing folder.
        Filename = Dir(My.Application.Info.DirectoryPath & "\Tasks\*.xml")
        Do Until Filename = ""
            ' This strips the extension, so "Promo.xml" becomes "Promo". That text is later
            ' passed as the task name.
            ComboBox1.Items.Add(Replace(Filename, ".xml", ""))
            ' This call must stay inside the loop; without it Dir would return the same name
            ' forever.
            Filename = Dir()
        Loop
        ' Preselecting the first task lets Button2 run without the user picking one. When no files
        ' were found the index stays -1 and Button2 shows its warning instead.
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        '-----------------------读取任务信息--------------------
        ReadCopyTaskList()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        If ComboBox1.SelectedIndex = -1 Then
            MsgBox("请选择一个任务文件.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Starts as Nothing and must come back from ReadTaskSet_AR with entries at positions 0
        ' through 64. If it stays Nothing or is too short, each indexing line below fails, the
        ' error is skipped, and that control keeps its current value.
        Dim ThisInfo() As String = Nothing
        ' The combo's text, which is the file name without ".xml", serves as the task name.
        ReadSet.ReadTaskSet_AR(ComboBox1.Text, ThisInfo)
        ' The task name is copied into TaskForm only when this form's CheckBox1 is ticked;
        ' otherwise TaskForm keeps its own name text.
        If CheckBox1.Checked Then TaskForm.TextBox1.Text = ComboBox1.Text
        TaskForm.CheckBox22.Checked = CBool(ThisInfo(0))
        TaskForm.CheckBox17.Checked = CBool(ThisInfo(1))
        TaskForm.ComboBox1.Text = ThisInfo(2)
        TaskForm.TextBox9.Text = ThisInfo(3)
        TaskForm.ComboBox2.Text = ThisInfo(4)
        TaskForm.ComboBox4.Text = ThisInfo(5)
        ' Stored choices are numeric codes mapped to one radio button each. For example, "3"
        ' checks RadioButton21. A code outside 1 to 5 matches no branch, so the radio buttons stay
        ' as they were.
        Dim iii As Integer = CInt(ThisInfo(6))
        If iii = 1 Then
            TaskForm.RadioButton1.Checked = True
        ElseIf iii = 2 Then
            TaskForm.RadioButton2.Checked = True
        ElseIf iii = 3 Then
            TaskForm.RadioButton21.Checked = True
        ElseIf iii = 4 Then
            TaskForm.RadioButton3.Checked = True
        ElseIf iii = 5 Then
            TaskForm.RadioButton4.Checked = True
        End If
        ' Assigning a NumericUpDown a value outside its Minimum and Maximum raises an exception,
        ' which On Error Resume Next skips, so the control keeps its old value. Non-numeric text
        ' fails in CInt the same way.
        TaskForm.NumericUpDown1.Value = CInt(ThisInfo(7))
        ' Only the matching checkbox is set to True; the other two are not cleared, so they keep
        ' whatever state they already had.
        Dim jjj As Integer = CInt(ThisInfo(8))
        If jjj = 1 Then
            TaskForm.CheckBox1.Checked = True
        ElseIf jjj = 2 Then
            TaskForm.CheckBox2.Checked = True
        ElseIf jjj = 3 Then
            TaskForm.CheckBox3.Checked = True
        End If
        TaskForm.CheckBox4.Checked = CBool(ThisInfo(9))
        TaskForm.TextBox2.Text = ThisInfo(10)
        TaskForm.TextBox3.Text = ThisInfo(11)
        TaskForm.CheckBox5.Checked = CBool(ThisInfo(12))
        TaskForm.TextBox4.Text = ThisInfo(13)
        TaskForm.CheckBox6.Checked = CBool(ThisInfo(14))
        TaskForm.CheckBox7.Checked = CBool(ThisInfo(15))
        TaskForm.CheckBox8.Checked = CBool(ThisInfo(16))
        TaskForm.CheckBox12.Checked = CBool(ThisInfo(17))
        TaskForm.CheckBox16.Checked = CBool(ThisInfo(18))
        TaskForm.NumericUpDown8.Value = CInt(ThisInfo(19))
        TaskForm.NumericUpDown9.Value = CInt(ThisInfo(20))
        TaskForm.CheckBox9.Checked = CBool(ThisInfo(21))
        Dim rrr As Integer = CInt(ThisInfo(22))
        If rrr = 1 Then
            TaskForm.RadioButton5.Checked = True
        ElseIf rrr = 2 Then
            TaskForm.RadioButton6.Checked = True
        End If
        TaskForm.NumericUpDown2.Value = CInt(ThisInfo(23))
        TaskForm.NumericUpDown3.Value = CInt(ThisInfo(24))
        TaskForm.CheckBox10.Checked = CBool(ThisInfo(25))
        Dim sss As Integer = CInt(ThisInfo(26))
        If sss = 1 Then
            TaskForm.RadioButton8.Checked = True
        ElseIf sss = 2 Then
            TaskForm.RadioButton7.Checked = True
        End If
        TaskForm.NumericUpDown5.Value = CInt(ThisInfo(27))
        TaskForm.NumericUpDown4.Value = CInt(ThisInfo(28))
        TaskForm.CheckBox11.Checked = CBool(ThisInfo(29))
        Dim ttt As Integer = CInt(ThisInfo(30))
        If ttt = 1 Then
            TaskForm.RadioButton10.Checked = True
        ElseIf ttt = 2 Then
            TaskForm.RadioButton9.Checked = True
        End If
        TaskForm.NumericUpDown7.Value = CInt(ThisInfo(31))
        TaskForm.NumericUpDown6.Value = CInt(ThisInfo(32))
        Dim CopyMax3 As Integer = CInt(ThisInfo(33))
        If CopyMax3 = 1 Then
            TaskForm.RadioButton22.Checked = True
        ElseIf CopyMax3 = 2 Then
            TaskForm.RadioButton23.Checked = True
        End If
        ' Codes 1, 2 and 3 each tick one of CheckBox13, CheckBox14 and CheckBox15, and any other
        ' value changes none of them.
        Dim AreaType As Integer = CInt(ThisInfo(34))
        If AreaType = 1 Then
            TaskForm.CheckBox13.Checked = True
        ElseIf AreaType = 2 Then
            TaskForm.CheckBox14.Checked = True
        ElseIf AreaType = 3 Then
            TaskForm.CheckBox15.Checked = True
        End If
        TaskForm.ComboBox3.Text = ThisInfo(35)
        TaskForm.TextBox5.Text = ThisInfo(36)
        TaskForm.TextBox7.Text = ThisInfo(37)
        TaskForm.TextBox6.Text = ThisInfo(38)
        TaskForm.ComboBox5.Text = ThisInfo(39)
        Dim abc3 As Integer = CInt(ThisInfo(40))
        If abc3 = 1 Then
            TaskForm.RadioButton19.Checked = True
        ElseIf abc3 = 2 Then
            TaskForm.RadioButton18.Checked = True
        End If
        Dim ssasd As Integer = CInt(ThisInfo(41))
        If ssasd = 1 Then
            TaskForm.RadioButton11.Checked = True
        ElseIf ssasd = 2 Then
            TaskForm.RadioButton12.Checked = True
        ElseIf ssasd = 3 Then
            TaskForm.RadioButton13.Checked = True
        End If
        TaskForm.NumericUpDown11.Value = CInt(ThisInfo(42))
        TaskForm.NumericUpDown12.Value = CInt(ThisInfo(43))
        TaskForm.CheckBox18.Checked = CBool(ThisInfo(44))
        Dim t As Integer = CInt(ThisInfo(45))
        If t = 1 Then
            TaskForm.RadioButton15.Checked = True
        ElseIf t = 2 Then
            TaskForm.RadioButton20.Checked = True
        ElseIf t = 3 Then
            TaskForm.RadioButton14.Checked = True
        End If
        TaskForm.NumericUpDown21.Value = CInt(ThisInfo(46))
        TaskForm.CheckBox21.Checked = CBool(ThisInfo(47))
        TaskForm.NumericUpDown13.Value = CInt(ThisInfo(48))
        TaskForm.NumericUpDown10.Value = CInt(ThisInfo(49))
        TaskForm.NumericUpDown15.Value = CInt(ThisInfo(50))
        TaskForm.CheckBox19.Checked = CBool(ThisInfo(51))
        TaskForm.NumericUpDown14.Value = CInt(ThisInfo(52))
        TaskForm.NumericUpDown16.Value = CInt(ThisInfo(53))
        TaskForm.NumericUpDown17.Value = CInt(ThisInfo(54))
        TaskForm.TextBox10.Text = ThisInfo(55)
        TaskForm.TextBox11.Text = ThisInfo(56)
        TaskForm.CheckBox23.Checked = CBool(ThisInfo(57))
        TaskForm.ComboBox6.Text = ThisInfo(58)
        TaskForm.CheckBox20.Checked = CBool(ThisInfo(59))
        Dim Index1 As Integer = CInt(ThisInfo(60))
        If Index1 = 1 Then
            TaskForm.RadioButton16.Checked = True
        ElseIf Index1 = 2 Then
            TaskForm.RadioButton17.Checked = True
        End If
        TaskForm.NumericUpDown18.Value = CInt(ThisInfo(61))
        TaskForm.NumericUpDown19.Value = CInt(ThisInfo(62))
        TaskForm.NumericUpDown20.Value = CInt(ThisInfo(63))
        TaskForm.TextBox8.Text = ThisInfo(64)
        ' Closes even when some assignments failed, because the skipped errors never stop the
        ' sequence.
        Me.Close()
    End Sub


End Class
