' Downloads a page as text by running a worker on a separate thread while the caller waits.
' WebGetHttp copies its arguments into a WebGetClass instance, starts ClassWebGetHttp, then polls
' the shared GetTextBack field while pumping the message loop. The worker writes the decoded body,
' or "Error" on any exception, into GetTextBack. The wait ends once that field is non-empty or
' after about 18 seconds.
Imports System.Text
Imports System.Net
Imports System.IO
Imports System.Threading
''' <summary>
''' Every field must be set before ClassWebGetHttp starts. GetTextBack begins as Nothing, which VB
''' compares equal to "", so the caller reads it as no result yet.
''' </summary>
Public Class WebGetClass
    Friend Url As String
    ''' <summary>
    ''' Encoding name for decoding the response only; an unknown name makes Encoding.GetEncoding
    ''' throw, which ends in "Error".
    ''' </summary>
    Friend charset As String
    Friend HttpMod As String
    Friend PostData As String
    Friend Cookies As CookieContainer
    Friend Referr As String
    Friend GetTextBack As String
    Friend Redirect As Boolean
    Public Sub ClassWebGetHttp()
        Try
            Dim post() As Byte
            Dim httprequest As HttpWebRequest
            ' Any casing of "post" selects this branch; every other value, including empty, sends
            ' a GET.
            If UCase(HttpMod) = "POST" Then


                ' The body is encoded with the system default code page, not charset, and
                ' ContentLength below is this byte count.
                post = System.Text.Encoding.Default.GetBytes(PostData)


                httprequest = HttpWebRequest.Create(New Uri(Url))
                httprequest.ServicePoint.ConnectionLimit = 20
                httprequest.Method = "POST"
                httprequest.Accept = "text/html, application/xhtml+xml, */*"
                If Referr <> "" Then httprequest.Referer = Referr
                httprequest.Headers.Add("Accept-Language", "zh-CN")
                httprequest.ContentType = "application/x-www-form-urlencoded"
                ' A substring match on the whole URL picks a fixed user agent for one host; all
                ' other URLs use the shared UserAgent value.
                If InStr(Url, "yi.qq.com") <> 0 Then
                    httprequest.UserAgent = "Microsoft-ATL-Native/9.00"
                Else
                    httprequest.UserAgent = UserAgent
                End If

                httprequest.ContentLength = post.Length
                httprequest.Headers.Add("Cache-Control", "no-cache")
                ' If Cookies is Nothing, no cookies are sent or kept; otherwise cookies set by the
                ' response are added to this same container.
                httprequest.CookieContainer = Cookies
                httprequest.AllowAutoRedirect = Redirect

                Dim requestStream As Stream = httprequest.GetRequestStream()
                requestStream.Write(post, 0, post.Length)
                requestStream.Close()

                Dim httpresponse As HttpWebResponse = httprequest.GetResponse()
                Dim html As String
                Try
                    Dim streamreader As StreamReader = New StreamReader(httpresponse.GetResponseStream(), System.Text.Encoding.GetEncoding(charset))
                    html = streamreader.ReadToEnd()
                    httprequest.Abort()
                    streamreader.Dispose()
                    streamreader.Close()
                Finally
                    httpresponse.Close()
                End Try
                GetTextBack = html
                Exit Sub
            Else

                httprequest = HttpWebRequest.Create(New Uri(Url))
                httprequest.ServicePoint.ConnectionLimit = 20
                httprequest.Accept = "text/html, application/xhtml+xml, application/xml; q=0.8, */*"

                If Referr <> "" Then httprequest.Referer = Referr
                httprequest.Headers.Add("Accept-Language", "zh-cn,zh")
                httprequest.ContentType = "application/x-www-form-urlencoded"
                httprequest.Headers.Add("Accept-Encoding", "gzip, deflate")
                ' Only GET asks for gzip or deflate and decompresses automatically; the POST
                ' branch reads the response as sent.
                httprequest.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
                If InStr(Url, "yi.qq.com") <> 0 Then
                    httprequest.UserAgent = "Microsoft-ATL-Native/9.00"
                Else
                    httprequest.UserAgent = UserAgent
                End If

                httprequest.Headers.Add("Cache-Control", "no-cache")
                httprequest.CookieContainer = Cookies
                httprequest.AllowAutoRedirect = Redirect
                httprequest.Method = "GET"
                Dim res As HttpWebResponse = httprequest.GetResponse()
                Dim html As String
                Dim httpresponse As HttpWebResponse = httprequest.GetResponse()
                Try
                    Dim streamreader As StreamReader = New StreamReader(httpresponse.GetResponseStream(), System.Text.Encoding.GetEncoding(charset))
                    html = streamreader.ReadToEnd()

                    httprequest.Abort()
                    streamreader.Dispose()
                    streamreader.Close()
                Finally
                    httpresponse.Close()
                    res.Close()
                End Try
                GetTextBack = html

            End If

        Catch ex As Exception

            ' Any failure lands here, including a bad URL, a network error, an HTTP error status
            ' raised by GetResponse, or an unknown charset.
            GetTextBack = "Error"
        End Try

    End Sub
End Class
Module WebGetModule
    Function WebGetHttp(ByVal Url As String, ByVal charset As String, ByVal HttpMod As String, Optional ByVal Redirect As Boolean = True, Optional ByVal PostData As String = "", Optional ByRef Cookies As CookieContainer = Nothing, Optional ByVal Referr As String = "") As String
        ' With this, a failing statement is skipped and the function carries on, so errors never
        ' reach the caller.
        On Error Resume Next
        Dim Second As Integer
        Dim WebGetThread As Thread
        Dim WebGet As New WebGetClass
        WebGet.Url = Url
        WebGet.charset = charset
        WebGet.HttpMod = HttpMod
        WebGet.PostData = PostData
        WebGet.Cookies = Cookies

        ' These host checks replace the caller's container, so cookies the response sets go into a
        ' new container instead of the ByRef argument.
        If InStr(Url, "res.mail.qq.com/") <> 0 Then
            Dim Cookie As New CookieContainer
            Cookie = CookieStrToContainer("MAIL_CT=listmail-" & PublicData.Suid, Url)
            WebGet.Cookies = Cookie
        End If
        If InStr(Url, "yaozq8888.sh-vicman.com") <> 0 Then
            Dim Cookie As New CookieContainer
            Cookie = CookieStrToContainer(PublicData.GGuid_Cn, Url)
            WebGet.Cookies = Cookie
        End If
        If InStr(Url, "whaley-inc.com") = 0 And InStr(Url, "api.whaleyvr.tv") <> 0 Then
            Dim Cookie As New CookieContainer
            Cookie = CookieStrToContainer(PublicData.GGuid_En, Url)
            WebGet.Cookies = Cookie
        End If
        WebGet.Redirect = Redirect
        WebGet.Referr = Referr
        WebGetThread = New Thread(AddressOf WebGet.ClassWebGetHttp)
        WebGetThread.Start()
        ' Timer gives seconds since midnight as a fraction, and storing it in an Integer rounds
        ' it. A start at 100.6 stores 101, so the loop gives up once Timer passes 119.
        Second = Microsoft.VisualBasic.DateAndTime.Timer
        ' An empty body leaves GetTextBack as "", so the loop keeps waiting until the timeout.
        Do Until WebGet.GetTextBack <> ""
            Application.DoEvents()
            If Microsoft.VisualBasic.DateAndTime.Timer - Second > 18 Then
                Exit Do
            End If
            Application.DoEvents()
            Sleep(50)
            Application.DoEvents()
        Loop
        WebGetThread.Abort()
        Application.DoEvents()
        ' The caller gets "" for a failure, a timeout or an empty body alike.
        If WebGet.GetTextBack = "Error" Then
            WebGetHttp = ""
        Else
            WebGetHttp = WebGet.GetTextBack

        End If
        WebGet = Nothing
    End Function

End Module
