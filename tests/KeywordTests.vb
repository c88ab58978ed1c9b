Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Keyword collector (KeyWordCollect + GetKeyWord_M) against a stand-in for the search engines on
''' 127.0.0.1. The program's engine URLs stay as written; requests reach the stand-in through the
''' default proxy. Every query q is answered with the related terms q甲, q乙 and 热门.
''' </summary>
Public Class KeywordTests
    Private Shared ReadOnly Gb As Encoding = Encoding.GetEncoding("gb2312")

    ''' <summary>Serves pages on 127.0.0.1 and is the default proxy while alive.</summary>
    Friend Class EngineStandIn
        Implements IDisposable
        Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly OldProxy As IWebProxy = WebRequest.DefaultWebProxy
        Private ReadOnly Answer As Func(Of Uri, String)
        Private ReadOnly Enc As Encoding

        ''' <summary>
        ''' The listener must start before the proxy is set, because the proxy address needs the
        ''' port the listener was given. From then on, every request that uses the default proxy
        ''' reaches Accept, whatever host its URL names.
        ''' </summary>
        Public Sub New(answer As Func(Of Uri, String), Optional enc As Encoding = Nothing)
            Me.Answer = answer
            Me.Enc = If(enc, Gb)
            Listener.Start()
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port)
            Dim t As New Thread(AddressOf Accept) With {.IsBackground = True}
            t.Start()
        End Sub

        Private Sub Accept()
            Try
                Do
                    Using c As TcpClient = Listener.AcceptTcpClient(), s As NetworkStream = c.GetStream()
                        Dim head As New StringBuilder
                        Do Until head.ToString().EndsWith(vbCrLf & vbCrLf)
                            Dim b As Integer = s.ReadByte()
                            If b < 0 Then Exit Do
                            ' Each byte becomes one character, which works because the request
                            ' line is ASCII and non-ASCII query text arrives percent-encoded.
                            head.Append(ChrW(b))
                        Loop
                        Dim body As Byte() = Enc.GetBytes(Answer(New Uri(head.ToString().Split(" "c)(1))))
                        ' Content-Length and Connection: close let the client read exactly the
                        ' body, and the charset names Enc so the page decodes as it was encoded.
                        Dim reply As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/html; charset=" & Enc.WebName & vbCrLf &
                            "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                        s.Write(reply, 0, reply.Length)
                        s.Write(body, 0, body.Length)
                    End Using
                Loop
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Stopping the listener makes the blocked AcceptTcpClient throw, and the empty Catch turns
        ''' that into the end of Accept. Without Dispose, later requests would still be sent to the
        ''' stopped port.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Listener.Stop()
            WebRequest.DefaultWebProxy = OldProxy
        End Sub
    End Class

    ''' <summary>The GB2312-encoded query value named Key in the requested URL.</summary>
    Friend Shared Function Query(u As Uri, key As String) As String
        ' The first part named key wins. Its value is percent-decoded to raw bytes, and those
        ' bytes are read as GB2312, so Chinese text sent in that encoding comes back unchanged. A
        ' missing key gives "".
        For Each part As String In u.Query.TrimStart("?"c).Split("&"c)
            If part.StartsWith(key & "=") Then
                Dim raw As Byte() = Encoding.ASCII.GetBytes(part.Substring(key.Length + 1))
                Return Gb.GetString(WebUtility.UrlDecodeToBytes(raw, 0, raw.Length))
            End If
        Next
        Return ""
    End Function

    Private Shared Function Related(q As String) As String()
        ' 热门 is the same for every query, so result lists meet it again and again, which shows how
        ' each reader treats duplicates.
        Return {q & "甲", q & "乙", "热门"}
    End Function

    ' Result pages of the shape GetBaiDuRe and GetSoGouRe read.
    Private Shared Function BaiduPage(u As Uri) As String
        Dim cells As String = ""
        For Each w As String In Related(Query(u, "wd"))
            cells &= "<td bgcolor=#ffffff>" & w & "</a></td>"
        Next
        Return "<html><body><table><tr>" & cells & "</tr></table></body></html>"
    End Function

    Private Shared Function SogouPage(u As Uri) As String
        Dim links As String = "<div>搜索引擎推荐相同搜索词语</div>"
        For Each w As String In Related(Query(u, "query"))
            links &= "<a href=""/web?query=" & w & """>" & w & "</a> "
        Next
        Return "<html><body>" & links & "</body></html>"
    End Function

    Private Shared Function Ctl(Of T As Control)(f As Form, name As String) As T
        ' This searches nested controls too and takes the first match; a name that is not found
        ' throws when the empty result is indexed.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Runs 开始采集 on a shown KeyWordCollect and returns the listed terms.</summary>
    Private Shared Function Collect(seed As String, longTail As Boolean, depthIndex As Integer, Optional engine As String = "RadioButton7") As String()
        ' This is shared PublicData state, zeroed so that every run starts from the same value.
        PublicData.KeyWordSplitTime = 0
        Dim f As New KeyWordCollect
        Try
            ' The form is shown before its controls are set, so values that its load code sets
            ' cannot overwrite the test's values.
            f.Show()
            Ctl(Of RadioButton)(f, engine).Checked = True
            Ctl(Of TextBox)(f, "TextBox9").Text = seed
            Ctl(Of CheckBox)(f, "CheckBox1").Checked = longTail
            Ctl(Of ComboBox)(f, "ComboBox1").SelectedIndex = depthIndex
            ' The test expects Button3 to be enabled again as soon as the click returns, with the
            ' terms already listed in TextBox1.
            Ctl(Of Button)(f, "Button3").PerformClick()
            Assert.True(Ctl(Of Button)(f, "Button3").Enabled)
            Return Ctl(Of TextBox)(f, "TextBox1").Text.Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
        Finally
            f.Close()
        End Try
    End Function

    ''' <summary>
    ''' No term may repeat, ignoring case, and each term's GB2312 byte count must be at least that
    ''' of the next term. For example, k甲乙 (1 + 2 + 2 = 5 bytes) may come before 热门 (4 bytes) but
    ''' not after it.
    ''' </summary>
    Private Shared Sub AssertUniqueLongestFirst(terms As String())
        Assert.Equal(terms.Length, terms.Distinct(StringComparer.OrdinalIgnoreCase).Count())
        For i = 1 To terms.Length - 1
            Assert.True(Gb.GetByteCount(terms(i - 1)) >= Gb.GetByteCount(terms(i)), terms(i - 1) & " / " & terms(i))
        Next
    End Sub

    <Fact>
    Public Sub LongTailTermsAtBothDepths()
        Using New EngineStandIn(AddressOf BaiduPage)
            ' 1词延伸: seed → 3 longest related → their related → the related of those: 15 unique.
            Dim one As String() = Collect("k", True, 0)
            Assert.Equal(15, one.Length)
            AssertUniqueLongestFirst(one)
            Assert.Equal("热门", one.Last())
            Assert.Contains("k甲乙乙", one)
            ' 2词延伸 adds one more round over the (up to 20) longest: 15 + 12 × 2 = 39.
            Dim two As String() = Collect("k", True, 1)
            Assert.Equal(39, two.Length)
            AssertUniqueLongestFirst(two)
            Assert.Contains("k甲乙乙甲", two)
        End Using
    End Sub

    <Fact>
    Public Sub SogouReaderListsSecondLevelTerms()
        Using New EngineStandIn(AddressOf SogouPage)
            ' Without long-tail the list is flat: for each of the seed's three related terms, it
            ' gives that term's three related terms in page order, and 热门 is kept every time it
            ' appears.
            Assert.Equal({"k甲甲", "k甲乙", "热门", "k乙甲", "k乙乙", "热门", "热门甲", "热门乙", "热门"},
                         Collect("k", False, 0, "RadioButton8"))
        End Using
    End Sub

    <Fact>
    Public Sub EmptyAnswerListsNothing()
        Using New EngineStandIn(Function(u) "<html><body>没有找到相关结果</body></html>")
            ' A page without the reader's markers lists nothing in either mode.
            Assert.Empty(Collect("k", False, 0))
            Assert.Empty(Collect("k", True, 0))
        End Using
    End Sub

    ' A page that lacks what follows a marker ends the search (it used to start again from the
    ' top and never end); the hot list reads the heading as written, and 有道's words start after
    ' the link's query marker.
    <Fact>
    Public Sub ReadersEndOnPagesWithoutTheInnerMarker()
        Dim Page As String = ""
        Using New EngineStandIn(Function(u) Page)
            Page = "<DIV class=list><TABLE><TR><TD>热词一</TD><TD><A href=x>看</A></TD></TR></TABLE></DIV>"
            Assert.Empty(GetKeyWord_M.GetBaiDuHot("http://top.baidu.com/"))
            ' Substring(16) drops the leading <DIV class=list>, so the title block sits just
            ' inside the list div.
            Page = "<DIV class=list><DIV class=title><H1>百度热点排行榜</H1></DIV>" & Page.Substring(16)
            Assert.Contains("热词一", GetKeyWord_M.GetBaiDuHot("http://top.baidu.com/").Single())
            Page = "<div class=""hot-words-main""><p>无</p></div>"
            Assert.Empty(GetKeyWord_M.GetSoGouHot("http://top.sogou.com/"))
        End Using
        Using New EngineStandIn(Function(u) Page, Encoding.UTF8)
            Page = "搜索引擎推荐相同搜索词语<div id=""shw""><a href=""/1""><B>k甲</a> <a href=""/2"">更多</a>相关搜索</div>"
            Assert.Equal({"k甲"}, GetKeyWord_M.GetYaHooRe("k"))
            Page = "相关搜索 <a href=""http://www.youdao.com/search?q=k乙"">k乙</a>"
            Assert.Equal({"k乙"}, GetKeyWord_M.GetYouDaoRe("k"))
        End Using
    End Sub

    ' A results page with more related words than the 21 a reader holds gives the first 21.
    <Fact>
    Public Sub ReaderKeepsTheFirst21Words()
        Dim cells As String = ""
        ' 25 cells is four more than a reader holds, so only 词1 to 词21 come back, in order.
        For i As Integer = 1 To 25
            cells &= "<td bgcolor=#ffffff>词" & i & "</a></td>"
        Next
        Using New EngineStandIn(Function(u) "<table><tr>" & cells & "</tr></table>")
            Assert.Equal(Enumerable.Range(1, 21).Select(Function(i) "词" & i), GetKeyWord_M.GetBaiDuRe("k"))
        End Using
    End Sub

    <Fact>
    Public Sub EveryGoogleHotListEntryHasItsLink()
        Dim c As New ComboBox
        ' The check works both ways: index i has a non-empty link exactly when the combo box has
        ' an item at i, so every index past the last item must be empty.
        GetKeyWord_M.GooGle_Erase(c)
        For i As Integer = 0 To PublicData.HotKeyWordHref.Length - 1
            Assert.Equal(i < c.Items.Count, PublicData.HotKeyWordHref(i) <> "")
        Next
    End Sub
End Class
