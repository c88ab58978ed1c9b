Imports System.Net
Imports System.Text

Public Module Commen
    ''' <summary>
    ''' Fills MainForm.ListView1 with the saved tasks (Tasks\*.xml), one row a task: state, task
    ''' name, posting module, date saved, size of its collected data. Row index is then selected.
    ''' Row i is the task that PublicData.TdTask(i) runs.
    ''' </summary>
    Public Sub ReadTask(ByVal index As Integer)
        On Error Resume Next
        Dim Filename As String
        Dim TaskAr() As String
        MainForm.ListView1.Items.Clear()
        Filename = Dir(My.Application.Info.DirectoryPath & "\Tasks\*.xml")
        Do Until Filename = ""
            Dim Row() As String = {"", Replace(Filename, ".xml", ""), "", "", "0KB"}
            TaskAr = Nothing
            ReadSet.ReadTaskSet_AR(Row(1), TaskAr)
            Row(2) = TaskAr(35)
            Row(3) = FileDateTime(My.Application.Info.DirectoryPath & "\Tasks\" & Filename)
            Row(4) = FileLen(My.Application.Info.DirectoryPath & "\Data\" & Row(1) & "\Data.mdb") \ 1024 & "KB"
            MainForm.ListView1.Items.Add(New ListViewItem(Row))
            Filename = Dir()
        Loop
        MainForm.ShowTaskStates()
        MainForm.ListView1.Items(index).Selected = True
    End Sub

    Public Function GetRndNum(ByVal n As Integer) As String()
        Return New String() {}
    End Function

    Public Function GetRndWords(ByVal n As Integer) As String
        Return ""
    End Function

    Public Function GetRndTime() As String
        Return ""
    End Function

    Public Function GetUserAgent() As String
        Return ""
    End Function

    Public Function ToBase64(ByVal s As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(If(s, "")))
    End Function

    Public Function DecodeBase64(ByVal s As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(If(s, "")))
    End Function

    Public Function CookieStrToContainer(ByVal cookieStr As String, ByVal url As String) As CookieContainer
        Return New CookieContainer
    End Function

    Public Function GetCharSetAuto(ByVal url As String) As String
        Return "utf-8"
    End Function

    Public Function GetSiteCharset(ByVal index As Integer) As String
        Return "utf-8"
    End Function

    ''' <summary>Writes a line to the operation log from any thread.</summary>
    Public Sub ListBox2Show(ByVal text As String, ByVal list As ListBox)
        On Error Resume Next
        If list.InvokeRequired Then
            list.Invoke(New Action(Of String, ListBox)(AddressOf ListBox2Show), text, list)
            Exit Sub
        End If
        list.Items.Add(text)
        list.TopIndex = list.Items.Count - 1
    End Sub
End Module
