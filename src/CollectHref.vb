' Fetches a web page and extracts link addresses from it, either from every anchor href or from
' text between caller-given start and end markers. GetListUrl validates its settings, downloads
' the page by GET or POST with the chosen charset, and optionally trims the source to a marked
' range. It then calls GetHrefByRules to cut the links and filters them by required and forbidden
' words. Finally it can drop duplicates. Errors never stop a run: both functions resume past them,
' and a failed step yields Nothing or an empty array.
Option Strict Off
Option Explicit On

Imports ADODB
Module CollectHref
    '由来源页面中得到符合条件的列表信息的网址
    Public Function GetListUrl(ByVal PageUrlInC As String, ByVal ListCharSetIndexC As Integer, ByVal DoHrefDirectC As Boolean, _
                                ByVal HrefComeTypeC As Integer, ByVal MustContentStrC As String, ByVal MustNotContentStrC As String, _
                                ByVal ListUrlStratStrC As String, ByVal ListUrlEndStrC As String, ByVal PageRangeStratC As String, _
                                ByVal PageRangeEndC As String, ByVal HttpTypeC As Integer, ByVal HttpPostDataC As String, _
                                ByVal HttpCookieC As String, ByVal DealExistC As Boolean) As String()
        ' Any runtime error moves on to the next statement, and each early Exit Function returns
        ' Nothing rather than an empty array.
        On Error Resume Next

        Dim TrueUrlString() As String

        Dim PageCharSetC As String
        Dim PageSourceC As String

        '获取页面的URL
        If PageUrlInC = "" Then Exit Function
        If InStr(LCase(PageUrlInC), "http://") = 0 Then Exit Function

        ' Mode 2 cuts links between the caller's own markers, so both markers must be given.
        If HrefComeTypeC = 2 Then
            If ListUrlStratStrC = "" Then Exit Function
            If ListUrlEndStrC = "" Then Exit Function
        End If

        If HttpTypeC = 2 Then
            If HttpPostDataC = "" Then Exit Function
        End If

        Dim PageUrlTemp As String
        ' PageUrlTemp is passed to GetHrefByRules as the base address for HrefDeal.
        PageUrlTemp = PageUrlInC

        Application.DoEvents()

        PageCharSetC = GetSiteCharset(ListCharSetIndexC)
        ' The charset setting "All" means the charset is found from the page itself.
        If PageCharSetC = "All" Then PageCharSetC = GetCharSetAuto(PageUrlInC)

        ' Only 1 (GET) and 2 (POST) fetch anything; any other value leaves the source empty, and
        ' GetHrefByRules then returns nothing.
        If HttpTypeC = 1 Then
            PageSourceC = WebGetModule.WebGetHttp(PageUrlInC, PageCharSetC, "GET", True, "", Commen.CookieStrToContainer(HttpCookieC, PageUrlInC), PageUrlInC)   'http请求的网页
        ElseIf HttpTypeC = 2 Then
            PageSourceC = WebGetModule.WebGetHttp(PageUrlInC, PageCharSetC, "POST", True, HttpPostDataC, Commen.CookieStrToContainer(HttpCookieC, PageUrlInC), PageUrlInC)
        End If

        If PageRangeStratC <> "" And PageRangeEndC <> "" Then
            Dim PageRangeBeginIndex As Integer
            Dim PageRangeEndIndex As Integer

            PageRangeBeginIndex = InStr(PageSourceC, PageRangeStratC)
            If PageRangeBeginIndex <> 0 Then
                PageRangeEndIndex = InStr(PageRangeBeginIndex, PageSourceC, PageRangeEndC)
            ElseIf PageRangeBeginIndex = 0 Then
                Exit Function
            End If

            If PageRangeEndIndex = 0 Then Exit Function

            ' Keeps the start marker and drops the end marker: for "ab[LIST]x.htm<" with start
            ' "[LIST]" at 3 and end "<" at 14, Mid(3, 11) gives "[LIST]x.htm".
            PageSourceC = Mid(PageSourceC, PageRangeBeginIndex, PageRangeEndIndex - PageRangeBeginIndex)
        End If

        If HrefComeTypeC = 1 Then
            PageSourceC = PageSourceC.Replace("<table", "<TABLE")
            PageSourceC = PageSourceC.Replace("<td", "<TD")
            PageSourceC = PageSourceC.Replace("<tr", "<TR")
            PageSourceC = PageSourceC.Replace("<span", "<SPAN")
            PageSourceC = PageSourceC.Replace("<ul", "<UL")

            Dim TotalListUrls As Collection, ListAfterMustUrls As Collection

            Dim i As Integer
            ' GetHrefByRules splits "<A +HREF=""" on "+" into "<A " and "HREF=""", so other text
            ' may sit between them. The closing quote ends each link, and IfUcase False makes it
            ' upper-case the source.
            Dim TempSVUrlArr() As String

            TotalListUrls = New Collection
            ListAfterMustUrls = New Collection

            ' Each link is the href of an anchor, cut from the upper-cased source.
            TempSVUrlArr = GetHrefByRules("<A +HREF=""", """", PageSourceC, PageUrlTemp, False)

            If MustContentStrC <> "" Then
                For i = 0 To UBound(TempSVUrlArr)
                    ' Links are cut from upper-cased source, so the required words are
                    ' upper-cased to match.
                    If MustContent(TempSVUrlArr(i), UCase(MustContentStrC)) = True Then
                        TotalListUrls.Add(TempSVUrlArr(i))
                    End If
                Next
            Else
                For i = 0 To UBound(TempSVUrlArr)
                    TotalListUrls.Add(TempSVUrlArr(i))
                Next
            End If

            If MustNotContentStrC <> "" Then
                For i = 1 To TotalListUrls.Count
                    ' Only links for which MustNotContent returns True are kept.
                    If MustNotContent(TotalListUrls.Item(i), UCase(MustNotContentStrC)) = True Then
                        ListAfterMustUrls.Add(TotalListUrls.Item(i))
                    End If
                Next
            Else
                For i = 1 To TotalListUrls.Count
                    ListAfterMustUrls.Add(TotalListUrls.Item(i))
                Next
            End If

            If ListAfterMustUrls.Count > 0 Then
                ' Collections count from 1 and the array from 0, hence Item(i + 1).
                ReDim TrueUrlString(0 To ListAfterMustUrls.Count - 1)
                For i = 0 To ListAfterMustUrls.Count - 1
                    TrueUrlString(i) = ListAfterMustUrls.Item(i + 1)
                Next
            End If
        ElseIf HrefComeTypeC = 2 Then
            TrueUrlString = GetHrefByRules(ListUrlStratStrC, ListUrlEndStrC, PageSourceC, PageUrlTemp, True)
        End If


        ' A hidden ListBox serves as a set. FindStringExact ignores case, so links differing only
        ' in case collapse to the first one met, and first-seen order is kept.
        If DealExistC = True Then
            If IsArray(TrueUrlString) = True Then
                Dim FindListBox As New ListBox
                Dim i As Integer

                For i = 0 To UBound(TrueUrlString)
                    If FindListBox.FindStringExact(TrueUrlString(i)) = -1 Then
                        FindListBox.Items.Add(TrueUrlString(i))
                    End If
                Next

                ReDim TrueUrlString(0 To FindListBox.Items.Count - 1)
                For i = 0 To FindListBox.Items.Count - 1
                    TrueUrlString(i) = FindListBox.Items.Item(i)
                Next
            End If
        End If

        ' The result is Nothing when an early exit was taken or mode 1 found no link.
        Return TrueUrlString
    End Function

    '按照起始结束符从页面源码中获取超连接地址
    Public Function GetHrefByRules(ByVal StartStr As String, ByVal EndStr As String, ByVal TotalStr As String, ByVal BasicUrl As String, ByVal IfUcase As Boolean) As String()
        ' As in GetListUrl, errors are skipped, so any failure returns Nothing or a partly filled
        ' array.
        On Error Resume Next

        Dim StartStrIndex() As String
        Dim EndStrIndex() As String

        Dim StrTotal As String
        Dim STRStart As String
        Dim STREnd As String
        Dim STR As Integer
        Dim HrefCount As Integer

        Dim StartIndexCollection() As Integer
        Dim EndIndexCollection() As Integer
        Dim SaveStRPoint As Integer
        Dim SaveEnDPoint As Integer
        Dim StartPoint As Integer
        Dim EndPoint As Integer
        Dim EndCount As Integer

        Dim HrefCutArray() As String
        Dim TrueHrefArray() As String
        Dim TrueHrefCount As Integer

        StrTotal = TotalStr
        STRStart = StartStr
        STREnd = EndStr


        If StrTotal = "" Or STRStart = "" Or STREnd = "" Then Exit Function
        ' IfUcase False makes matching case-insensitive by upper-casing the source and both
        ' markers; True matches them as given.
        If IfUcase = False Then
            StrTotal = UCase(StrTotal)
            STRStart = UCase(STRStart)
            STREnd = UCase(STREnd)
        End If

        ' A "+" in a marker splits it into pieces, and each piece must follow the previous one
        ' later in the text.
        StartStrIndex = Split(STRStart, "+")
        EndStrIndex = Split(STREnd, "+")

        ' This is a quick test: if the last start piece or the last end piece never occurs, no
        ' match can exist.
        If InStr(StrTotal, StartStrIndex(UBound(StartStrIndex))) = 0 Or InStr(StrTotal, EndStrIndex(UBound(EndStrIndex))) = 0 Then Exit Function

        SaveStRPoint = 0

        ' The first pass only counts matches so the arrays can be sized. Each new search starts
        ' one character after the previous match's last start piece.
        Do
            StartPoint = InStr(SaveStRPoint + 1, StrTotal, StartStrIndex(0))
            If UBound(StartStrIndex) > 0 And StartPoint <> 0 Then
                Dim i As Integer
                For i = 1 To UBound(StartStrIndex)
                    ' Each piece is searched from the end of the previous piece, so StartPoint
                    ' ends on the position of the last piece.
                    StartPoint = InStr(StartPoint + StartStrIndex(i - 1).Length, StrTotal, StartStrIndex(i))
                    If StartPoint = 0 Then Exit For
                Next
            End If

            If StartPoint <> 0 Then
                HrefCount = HrefCount + 1
                SaveStRPoint = StartPoint
            Else
                Exit Do
            End If
        Loop

        ' When no match was counted, ReDim with -1 gives empty arrays, and an empty result is
        ' returned.
        ReDim StartIndexCollection(HrefCount - 1)
        ReDim EndIndexCollection((HrefCount - 1))
        ReDim HrefCutArray(0 To (HrefCount - 1))
        SaveStRPoint = 0
        EndCount = 0

        ' The second pass repeats the same search and records each match position.
        Do
            StartPoint = InStr(SaveStRPoint + 1, StrTotal, StartStrIndex(0))
            If UBound(StartStrIndex) > 0 And StartPoint <> 0 Then
                Dim i As Integer
                For i = 1 To UBound(StartStrIndex)
                    StartPoint = InStr(StartPoint + StartStrIndex(i - 1).Length, StrTotal, StartStrIndex(i))
                    If StartPoint = 0 Then Exit For
                Next
            End If

            If StartPoint <> 0 Then
                StartIndexCollection(EndCount) = StartPoint
                SaveStRPoint = StartPoint
                EndCount = EndCount + 1
            Else
                Exit Do
            End If
        Loop

        EndCount = EndCount - 1

        SaveEnDPoint = 0
        For STR = 0 To EndCount
            ' The end search begins just after the last start piece. EndPoint ends on the last end
            ' piece.
            EndPoint = InStr(StartIndexCollection(STR) + StartStrIndex(UBound(StartStrIndex)).Length, StrTotal, EndStrIndex(0))
            If UBound(EndStrIndex) > 0 And EndPoint <> 0 Then
                Dim i As Integer
                For i = 1 To UBound(EndStrIndex)
                    EndPoint = InStr(EndPoint + EndStrIndex(i - 1).Length, StrTotal, EndStrIndex(i))
                    If EndPoint = 0 Then Exit For
                Next
            End If

            If EndPoint <> 0 Then
                EndIndexCollection(SaveEnDPoint) = EndPoint
                SaveEnDPoint = SaveEnDPoint + 1
            Else
                ' Ending at the first start without an end means only the matches before it get
                ' cut.
                Exit For
            End If
        Next

        SaveEnDPoint = SaveEnDPoint - 1

        For STR = 0 To SaveEnDPoint
            ' The link is the text between the last start piece and the last end piece. For `<A
            ' HREF="X.HTM"`, "HREF=""" is at 4 with length 6 and the quote is at 15, so Mid(10, 15
            ' - 4 - 6 = 5) gives "X.HTM".
            HrefCutArray(STR) = Mid(StrTotal, StartIndexCollection(STR) + StartStrIndex(UBound(StartStrIndex)).Length, EndIndexCollection(STR) - StartIndexCollection(STR) - StartStrIndex(UBound(StartStrIndex)).Length)
            HrefCutArray(STR) = HrefDeal(HrefCutArray(STR), BasicUrl)

        Next

        TrueHrefCount = 0
        ' CheckTrueUrl runs twice, once to count and once to fill an array of exactly that size.
        For HrefCount = 0 To UBound(HrefCutArray)
            If CheckTrueUrl(HrefCutArray(HrefCount)) = True Then
                TrueHrefCount = TrueHrefCount + 1
            End If
        Next

        ReDim TrueHrefArray((TrueHrefCount - 1))
        TrueHrefCount = 0
        For HrefCount = 0 To UBound(HrefCutArray)
            If CheckTrueUrl(HrefCutArray(HrefCount)) = True Then
                TrueHrefArray(TrueHrefCount) = HrefCutArray(HrefCount)
                TrueHrefCount = TrueHrefCount + 1
            End If
        Next


        GetHrefByRules = TrueHrefArray

    End Function

End Module
