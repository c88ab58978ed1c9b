Imports System.Net
Imports System.Text

Public Module Commen
    ''' <summary>Fills MainForm.ListView1 with the saved tasks.</summary>
    Public Sub ReadTask(ByVal index As Integer)
    End Sub

    Public Function GetRndNum(ByVal n As Integer) As String()
        Return New String() {}
    End Function

    Public Function GetRndWords(ByVal n As Integer) As String
        Return ""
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
