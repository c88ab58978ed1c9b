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

    ''' <summary>The numbers 0 to n-1 as text, in random order (each once).</summary>
    Public Function GetRndNum(ByVal n As Integer) As String()
        Dim r(n - 1) As String
        Dim i, j As Integer
        Dim t As String
        For i = 0 To n - 1
            r(i) = CStr(i)
        Next
        Randomize()
        For i = n - 1 To 1 Step -1
            j = Int(Rnd() * (i + 1))
            t = r(i) : r(i) = r(j) : r(j) = t
        Next
        Return r
    End Function

    ''' <summary>n random letters and digits.</summary>
    Public Function GetRndWords(ByVal n As Integer) As String
        Dim s As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
        Dim r As String = ""
        Dim i As Integer
        Randomize()
        For i = 1 To n
            r = r & Mid(s, Int(Rnd() * Len(s)) + 1, 1)
        Next
        Return r
    End Function

    ''' <summary>A moment within the last day, as seconds since 1970.</summary>
    Public Function GetRndTime() As String
        Randomize()
        Dim t As Date = Date.UtcNow.AddSeconds(-Int(Rnd() * 86400))
        Return CStr(CLng((t - New Date(1970, 1, 1)).TotalSeconds))
    End Function

    ''' <summary>The browser name the program's requests give.</summary>
    Public Function GetUserAgent() As String
        Return "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1)"
    End Function

    Public Function ToBase64(ByVal s As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(If(s, "")))
    End Function

    Public Function DecodeBase64(ByVal s As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(If(s, "")))
    End Function

    ''' <summary>
    ''' Turns a cookie string as a browser shows it ("a=1; b=2") into cookies for the host of url.
    ''' A pair that is not name=value, or a url that is not absolute, is left out.
    ''' </summary>
    Public Function CookieStrToContainer(ByVal cookieStr As String, ByVal url As String) As CookieContainer
        On Error Resume Next
        Dim Container As New CookieContainer
        Dim Site As Uri = Nothing
        Uri.TryCreate(url, UriKind.Absolute, Site)
        If Site Is Nothing Or cookieStr = "" Then Return Container
        For Each Pair As String In Split(cookieStr, ";")
            If InStr(Pair, "=") > 1 Then
                Container.Add(New Cookie(Trim(Split(Pair, "=")(0)), Trim(Mid(Pair, InStr(Pair, "=") + 1)), "/", Site.Host))
            End If
        Next
        Return Container
    End Function

    ''' <summary>
    ''' Fetches url and answers its character set: the charset of the Content-Type header, else
    ''' the one a meta tag names, else utf-8 (also when the page cannot be fetched).
    ''' </summary>
    Public Function GetCharSetAuto(ByVal url As String) As String
        On Error Resume Next
        Dim Found As String = ""
        Dim Request As HttpWebRequest = WebRequest.Create(url)
        Request.Timeout = 15000
        Request.UserAgent = PublicData.UserAgent
        Dim Response As HttpWebResponse = Request.GetResponse()
        If InStr(LCase(Response.ContentType), "charset") <> 0 Then Found = Response.CharacterSet
        If Found = "" Then
            Dim Buffer As New IO.MemoryStream
            Response.GetResponseStream().CopyTo(Buffer)
            Dim Head As String = Encoding.GetEncoding("iso-8859-1").GetString(Buffer.ToArray())
            Found = RegularExpressions.Regex.Match(Head, "<meta[^>]+charset\s*=\s*[""']?([\w-]+)", RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
        End If
        Response.Close()
        ' Only a name this runtime can decode is answered.
        If Found <> "" AndAlso Encoding.GetEncoding(Found) IsNot Nothing Then Return Found
        Return "utf-8"
    End Function

    ''' <summary>
    ''' The character set at a position of the charset list PublicData.CharSet (read from
    ''' 自律对话字符集.txt; position 0 is its first line, as the combo filled from CharSet.txt counts).
    ''' The first entry is "All", on which the callers detect the charset with GetCharSetAuto.
    ''' Out of range gives "".
    ''' </summary>
    Public Function GetSiteCharset(ByVal index As Integer) As String
        If index < 0 Or index >= PublicData.CharSet.Count Then Return ""
        Return PublicData.CharSet(index + 1)
    End Function

    ''' <summary>Writes a line to the operation log from any thread.</summary>
    Public Sub ListBox2Show(ByVal text As String, ByVal list As ListBox)
        On Error Resume Next
        ' The list answers InvokeRequired False before its handle exists (its tab not shown yet),
        ' so the thread is judged by the list's form, which has one.
        Dim owner As Control = list.FindForm()
        If owner Is Nothing Then owner = list
        If owner.InvokeRequired Then
            owner.Invoke(New Action(Of String, ListBox)(AddressOf ListBox2Show), text, list)
            Exit Sub
        End If
        list.Items.Add(text)
        list.TopIndex = list.Items.Count - 1
    End Sub
End Module
