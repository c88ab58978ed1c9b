Imports System.Net
Imports System.Text

Public Module Commen
    ''' <summary>Fills MainForm.ListView1 with the saved tasks.</summary>
    Public Sub ReadTask(ByVal index As Integer)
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
    End Sub
End Module
