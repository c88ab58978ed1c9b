''' <summary>
''' Collects keywords by fetching search-result pages with WebGetModule.WebGetHttp and cutting words
''' out of the HTML between fixed text markers. GetKeyAr picks one reader by SearchType, and
''' GetArOrderByLen orders that reader's words longest first. GetLongKeyWord feeds the results back
''' into GetKeyAr for two or three rounds, trimming each round with SetArLen and dropping duplicates
''' through a ListBox. The *Hot readers take a page address rather than a keyword. The three *_Erase
''' routines refill a ComboBox and the shared HotKeyWordHref array so that each item's index matches
''' the index of its address. Every routine runs under On Error Resume Next, so a failed fetch or a
''' missing marker yields Nothing, an empty array or fewer words instead of an exception.
''' </summary>
Module GetKeyWord_M


    ''' <summary>
    ''' Removes duplicates but keeps each first occurrence in its input order, using a hidden
    ''' ListBox as the set of words already seen. FindStringExact ignores case, so "Abc" after "abc"
    ''' is dropped. For {"a","b","a"} the result is {"a","b"}. Nothing in gives Nothing back; an
    ''' array with no elements gives an empty array, because lst.Items.Count - 1 is then -1.
    ''' </summary>
    Public Function FilterAR(ByVal ArIn() As String) As String()
        ' Any runtime error resumes at the next statement instead of reaching the caller, and
        ' every routine in this module works under the same rule.
        On Error Resume Next
        If ArIn Is Nothing Then Exit Function
        Dim lst As New ListBox
        Dim i As Integer
        For i = 0 To UBound(ArIn)
            If lst.FindStringExact(ArIn(i)) = -1 Then
                lst.Items.Add(ArIn(i))
            End If
        Next
        ' The size comes from the ListBox count, not from ArIn, since duplicates were skipped;
        ' each item is read back as an object and converted to String on assignment.
        Dim ArOut(lst.Items.Count - 1) As String
        For i = 0 To UBound(ArOut)
            ArOut(i) = lst.Items(i)
        Next
        FilterAR = ArOut
    End Function

    ''' <summary>
    ''' Expands SeedKey into longer related keywords through repeated queries. The three longest
    ''' words found for SeedKey form level one, and each of them gives its five longest related
    ''' words. Those up to 15 words are queried again, and Depth 0 returns the 80 longest distinct
    ''' results. Depth 1 queries the 20 longest of those once more and returns up to 100. Any other
    ''' Depth matches no Case and returns Nothing. With full lists, Depth 0 issues 1 + 3 + 15 = 19
    ''' requests and Depth 1 adds 20 more, each followed by a pause.
    ''' </summary>
    Public Function GetLongKeyWord(ByVal SeedKey As String, ByVal SearchType As Integer, ByVal Depth As Integer) As String()
        On Error Resume Next
        ' GetKeyAr already orders its result longest first, so indices 0 to 2 hold its three
        ' longest related words.
        Dim SearchKey() As String = GetKeyAr(SeedKey, SearchType)
        Dim KW() As String = New String(2) {}
        Dim KWAr(2)() As String
        Dim i As Integer
        Dim ArIn() As String
        Dim j As Integer
        Dim ArOut() As String
        Dim ArResult() As String
        ' If fewer than three words came back, indexing SearchKey fails and the error is skipped,
        ' which leaves that KW entry Nothing.
        For i = 0 To 2
            KW(i) = SearchKey(i)
        Next
        ' One list serves every later round of the chosen case. FindStringExact keeps each word
        ' once regardless of case. Depth 1 keeps adding to the same list, so its result also holds
        ' the level-two words.
        Dim MyLst As New ListBox
        Select Case Depth
            Case 0
                '二级
                For i = 0 To UBound(KW)
                    '取出I对应的关键词，并调用APi分开
                    KWAr(i) = SetArLen(GetArOrderByLen(GetKeyAr(KW(i), SearchType)), 5)
                    ' Each of the three words is queried in turn, sorted, and cut to its five
                    ' longest related words. DoEvents before and after the pause lets the window
                    ' repaint and take input during this long loop.
                    Application.DoEvents()

                    ' KeyWordSplitTime is multiplied by 1000 before the call, so a setting of 2
                    ' passes 2000; the pause spaces out the requests sent to the search site.
                    Sleep(KeyWordSplitTime * 1000)
                    Application.DoEvents()
                Next
                ' The three lists are joined into one comma string, with a comma between lists,
                ' then split again into one flat list. For {a,b}, {c} and {d,e}, the pieces "a,b"
                ' & "," & "c" & "," & "d,e" split into five words; a word that itself contains a
                ' comma becomes two.
                ReDim ArOut(4)
                ArOut(0) = Join(KWAr(0), ",")
                ArOut(1) = ","
                ArOut(2) = Join(KWAr(1), ",")
                ArOut(3) = ","
                ArOut(4) = Join(KWAr(2), ",")
                ArIn = Split(Join(ArOut, ""), ",")
                For i = 0 To UBound(ArIn)
                    ' ArOut is reused here to hold each word's related words, since the join
                    ' buffer above is no longer needed.
                    ArOut = GetKeyAr(ArIn(i), SearchType)
                    For j = 0 To UBound(ArOut)
                        If MyLst.FindStringExact(ArOut(j)) = -1 Then

                            MyLst.Items.Add(ArOut(j))

                        End If
                    Next
                    Application.DoEvents()

                    Sleep(KeyWordSplitTime * 1000)
                    Application.DoEvents()
                Next
                ' When nothing was collected, Count - 1 is -1 and the array is empty, so the sort
                ' and trim that follow both return an empty array.
                ReDim ArResult(MyLst.Items.Count - 1)
                For i = 0 To UBound(ArResult)
                    ArResult(i) = MyLst.Items(i)
                Next
                '取和关键词数量相同的上级关键词
                GetLongKeyWord = SetArLen(GetArOrderByLen(ArResult), 80)
            ' Depth 1 repeats the Depth 0 steps unchanged up to the collected list, then runs one
            ' more round over the 20 longest entries.
            Case Is = 1

                '三级
                For i = 0 To UBound(KW)
                    '取出I对应的关键词，并调用APi分开
                    KWAr(i) = SetArLen(GetArOrderByLen(GetKeyAr(KW(i), SearchType)), 5)
                    Application.DoEvents()
                    Sleep(KeyWordSplitTime * 1000)
                    Application.DoEvents()
                Next
                '取和关键词数量相同的上级关键词
                ReDim ArOut(4)
                ArOut(0) = Join(KWAr(0), ",")
                ArOut(1) = ","
                ArOut(2) = Join(KWAr(1), ",")
                ArOut(3) = ","
                ArOut(4) = Join(KWAr(2), ",")
                ' Same flattening as in Depth 0: the three five-word lists become one list of at
                ' most 15 words, unless a word contains a comma.
                ArIn = Split(Join(ArOut, ""), ",")
                For i = 0 To UBound(ArIn)
                    ArOut = GetKeyAr(ArIn(i), SearchType)
                    For j = 0 To UBound(ArOut)
                        If MyLst.FindStringExact(ArOut(j)) = -1 Then

                            MyLst.Items.Add(ArOut(j))

                        End If
                    Next
                    Application.DoEvents()

                    Sleep(KeyWordSplitTime * 1000)
                    Application.DoEvents()
                Next
                ReDim ArResult(MyLst.Items.Count - 1)
                For i = 0 To UBound(ArResult)
                    ArResult(i) = MyLst.Items(i)
                Next
                ' Only the 20 longest collected words are queried again, which caps this third
                ' round at 20 requests however many words level two produced.
                ArIn = SetArLen(GetArOrderByLen(ArResult), 20)
                '取和关键词数量相同的上级关键词
                For i = 0 To UBound(ArIn)
                    ' New words go into the same MyLst, so words already found at level two are
                    ' not added twice and remain in the result.
                    ArOut = GetKeyAr(ArIn(i), SearchType)
                    For j = 0 To UBound(ArOut)
                        If MyLst.FindStringExact(ArOut(j)) = -1 Then

                            MyLst.Items.Add(ArOut(j))

                        End If
                    Next
                    Application.DoEvents()

                    Sleep(KeyWordSplitTime * 1000)
                    Application.DoEvents()
                Next
                ' Rebuilt from the whole list, with level-two and level-three words together,
                ' before the final sort keeps the 100 longest.
                ReDim ArResult(MyLst.Items.Count - 1)
                For i = 0 To UBound(ArResult)
                    ArResult(i) = MyLst.Items(i)
                Next
                GetLongKeyWord = SetArLen(GetArOrderByLen(ArResult), 100)

        End Select
    End Function
    ''' <summary>
    ''' Maps SearchType to one reader: 0 GetBaiDuRe, 1 GetSoGouRe, 2 GetSoSoRe, 3 GetGoogle_CNRe, 4
    ''' GetGoogle_ENRe, 5 GetBaiDuZDRe. Any other value assigns nothing and returns Nothing. Every
    ''' result is ordered longest first, so callers can take the first few entries as the longest
    ''' words.
    ''' </summary>
    Public Function GetKeyAr(ByVal SeedKey As String, ByVal SearchType As Integer) As String()
        '获取相关关键词数组
        On Error Resume Next
        If SearchType = 0 Then
            ' A reader that returns Nothing passes through GetArOrderByLen, which hands Nothing
            ' straight back.
            GetKeyAr = GetArOrderByLen(GetBaiDuRe(SeedKey))
        ElseIf SearchType = 1 Then
            GetKeyAr = GetArOrderByLen(GetSoGouRe(SeedKey))
        ElseIf SearchType = 2 Then
            GetKeyAr = GetArOrderByLen(GetSoSoRe(SeedKey))
        ElseIf SearchType = 3 Then
            GetKeyAr = GetArOrderByLen(GetGoogle_CNRe(SeedKey))
        ElseIf SearchType = 4 Then
            GetKeyAr = GetArOrderByLen(GetGoogle_ENRe(SeedKey))
        ElseIf SearchType = 5 Then

            GetKeyAr = GetArOrderByLen(GetBaiDuZDRe(SeedKey))
        End If

    End Function

    ''' <summary>
    ''' Keeps the first Len entries of ArIn; after GetArOrderByLen these are the Len longest. An
    ''' array with Len or fewer entries comes back as the same array object, not a copy, and Nothing
    ''' in gives Nothing. For seven entries and Len 5, a new five-slot array receives entries 0 to
    ''' 4.
    ''' </summary>
    Public Function SetArLen(ByVal ArIn() As String, ByVal Len As Integer) As String()
        On Error Resume Next
        Dim ArOut() As String
        Dim i As Integer
        ' Count is the number of entries copied plus one, so the loop stops as soon as Count
        ' passes Len. With Len 5, entries 0 to 4 are copied with Count 1 to 5, and at entry 5
        ' Count is 6 and the loop exits.
        Dim Count As Integer = 1
        If ArIn Is Nothing Then Exit Function
        ' UBound + 1 is the element count, so an array of exactly Len entries also returns
        ' unchanged.
        If UBound(ArIn) + 1 <= Len Then
            SetArLen = ArIn
            Exit Function
        End If
        ' Len 0 with a non-empty input gives an empty array: the ReDim bound is -1 and the first
        ' Count check exits at once.
        ReDim ArOut(Len - 1)
        For i = 0 To UBound(ArIn)
            If Count > Len Then
                Exit For
            End If
            ArOut(i) = ArIn(i)
            Count = Count + 1
        Next
        SetArLen = ArOut
    End Function
    ''' <summary>
    ''' Sorts ArIn in place, longest first, by its byte length in GB2312, where a Chinese character
    ''' counts 2 and an ASCII letter 1. The caller's array is itself reordered, since an array
    ''' argument refers to the same array even when passed ByVal. For {"a","中文"} the lengths are 1
    ''' and 4, so the two swap to {"中文","a"}. Equal lengths never trigger a swap, but words of equal
    ''' length can still change order: {x, y, zz} becomes {zz, y, x}. Nothing returns Nothing.
    ''' </summary>
    Public Function GetArOrderByLen(ByVal ArIn() As String) As String()
        On Error Resume Next
        Dim i, j As Integer
        Dim strTMP As String
        If ArIn Is Nothing Then Exit Function
        ' Each outer pass i leaves the longest remaining word at position i by swapping in every
        ' later word that is longer; n words take n(n-1)/2 comparisons.
        For i = 0 To UBound(ArIn) - 1
            For j = i + 1 To UBound(ArIn)
                If System.Text.Encoding.GetEncoding("gb2312").GetBytes(ArIn(i)).Length < System.Text.Encoding.GetEncoding("gb2312").GetBytes(ArIn(j)).Length Then
                    strTMP = ArIn(i)
                    ArIn(i) = ArIn(j)
                    ArIn(j) = strTMP
                End If
            Next
        Next
        GetArOrderByLen = ArIn
    End Function

    ''' <summary>
    ''' Reads the entries of the hot-list page at UrlIn. It records where a table follows each list
    ''' block and its heading, then finds the first link after each table. It returns the text
    ''' between each table start and that link. The work arrays hold 151 positions, and a page with
    ''' no match returns an empty array.
    ''' </summary>
    Public Function GetBaiDuHot(ByVal UrlIn As String) As String()
        On Error Resume Next
        Dim TmpHotKey(150) As String
        Dim POS1 As Integer
        Dim POS2 As Integer
        Dim PosStructTMP(150) As Integer
        Dim PostTitleTMP(150) As Integer
        Dim HtmStr As String
        ' The page is requested with the gb2312 setting so that the Chinese heading text searched
        ' below can match.
        HtmStr = WebGetModule.WebGetHttp(UrlIn, "gb2312", "Firefox", True, "", Nothing, "http://www.baidu.com")
        Dim TitleCount As Integer
        POS1 = 0
        ReDim PosStructTMP(150)
        Dim i_pos As Integer
        Dim titlehotcount As Integer
        i_pos = 0
        Do
            ' Binary comparison makes every marker match exactly, so letter case counts.
            POS2 = InStr(POS1 + 1, HtmStr, "<DIV class=list>", CompareMethod.Binary)
            If POS2 <> 0 Then

                POS2 = InStr(POS2, HtmStr, "<DIV class=title><H1>百度热点排行榜", CompareMethod.Binary)
                POS2 = InStr(POS2, HtmStr, "<TABLE", CompareMethod.Binary)
                ' Without the heading or the table after a list marker the search ends here.
                If POS2 = 0 Then Exit Do
                PosStructTMP(i_pos) = POS2
                i_pos = i_pos + 1
                ' The next search starts after this table, so each list block is counted once.
                POS1 = POS2
            ElseIf POS2 = 0 Then
                Exit Do
            End If
        Loop
        ' Turns the count into the last used index, which is -1 when nothing matched; the loops
        ' below then run zero times.
        i_pos = i_pos - 1
        ReDim PostTitleTMP(150)
        titlehotcount = 0
        For TitleCount = 0 To i_pos


            ' The first link found after each table marks the end of that entry's text; the loop
            ' stops at the first table without a link, which keeps starts and ends paired by
            ' index.
            POS2 = InStr(PosStructTMP(TitleCount), HtmStr, "<A href=", CompareMethod.Binary)
            If POS2 <> 0 Then
                PostTitleTMP(titlehotcount) = POS2
                titlehotcount = titlehotcount + 1
            ElseIf POS2 = 0 Then
                Exit For
            End If
        Next
        titlehotcount = titlehotcount - 1 '所有热点搜索都取到了
        ReDim TmpHotKey(150)
        For TitleCount = 0 To titlehotcount
            ' Mid$ starts one past the table position and stops just before the link. For a table
            ' at 100 and a link at 150, it takes 49 characters, 101 to 149.
            TmpHotKey(TitleCount) = Mid$(HtmStr, PosStructTMP(TitleCount) + 1, PostTitleTMP(TitleCount) - PosStructTMP(TitleCount) - 1)
        Next
        ' The array is sized to the links found, which drops the unused tail of the 151-slot
        ' buffer; with none found, titlehotcount is -1 and the array is empty.
        Dim FinallHotKey(titlehotcount) As String
        For TitleCount = 0 To titlehotcount

            FinallHotKey(TitleCount) = TmpHotKey(TitleCount)

        Next
        GetBaiDuHot = FinallHotKey
    End Function
    ''' <summary>
    ''' Returns the related-search words from a results page. Each word runs from the '&gt;' after a
    ''' cell marker up to the next "&lt;/a&gt;". Only 21 start positions can be stored, so the search
    ''' ends at the 21st word, as in the other readers of related words. No match returns Nothing.
    ''' </summary>
    Public Function GetBaiDuRe(ByVal KeyWordIn As String) As String()
        '返回百度相关
        On Error Resume Next
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim i As Integer
        Dim TmpHref(20) As Integer
        Dim TmpHrefEnd(20) As Integer
        Dim HtmStr As String = ""
        ' The keyword is URL-encoded as GB2312 bytes, to match the gb2312 setting used to read the
        ' page.
        HtmStr = WebGetModule.WebGetHttp("http://www.baidu.com/s?wd=" & System.Web.HttpUtility.UrlEncode(KeyWordIn, System.Text.Encoding.GetEncoding("gb2312")), "gb2312", "Firefox", True, "", Nothing, "http://www.baidu.com")
        Dim SuccessCount As Integer
        Pos1 = 0
        SuccessCount = 0
        ReDim TmpHref(20)
        Do
            ' Stops before the 21 slots of TmpHref, indices 0 to 20, overflow.
            If SuccessCount > UBound(TmpHref) Then Exit Do
            Pos2 = InStr(Pos1 + 1, HtmStr, "<td bgcolor=", CompareMethod.Binary)
            If Pos2 <> 0 Then


                ' The '>' that closes the cell tag marks where the word text starts; the search
                ' begins four characters into the marker.
                Pos2 = InStr(Pos2 + 4, HtmStr, ">", CompareMethod.Binary)
                TmpHref(SuccessCount) = Pos2
                ' Continuing from that '>' moves past this cell, so the next search finds the
                ' following one.
                Pos1 = Pos2
                SuccessCount = SuccessCount + 1
            ElseIf Pos2 = 0 Then
                Exit Do
            End If
        Loop
        ' Converts the count into the index of the last start.
        SuccessCount = SuccessCount - 1
        If SuccessCount = -1 Then '一个都没有
            Exit Function
        End If
        ReDim TmpHrefEnd(20)
        Dim SuccessEndPos As Integer

        SuccessEndPos = 0
        For i = 0 To SuccessCount
            ' The end for start i is the first "</a>" after it. The loop stops at the first start
            ' without one, so later starts are dropped and starts and ends stay paired by index.
            Pos2 = InStr(TmpHref(i), HtmStr, "</a>", CompareMethod.Binary)
            If Pos2 <> 0 Then
                TmpHrefEnd(SuccessEndPos) = Pos2
                SuccessEndPos = SuccessEndPos + 1
            ElseIf Pos2 = 0 Then
                Exit For
            End If

        Next
        SuccessEndPos = SuccessEndPos - 1
        Dim MaxCmpLen As Integer
        MaxCmpLen = SuccessEndPos
        Dim FinallArray(MaxCmpLen) As String

        For i = 0 To MaxCmpLen
            ' For a '>' at 200 and "</a>" at 210, Mid$ takes the 9 characters from 201 to 209,
            ' which is the text between them.
            FinallArray(i) = Mid$(HtmStr, TmpHref(i) + 1, TmpHrefEnd(i) - TmpHref(i) - 1)
        Next

        Return FinallArray

    End Function
    ''' <summary>
    ''' Uses the same cutting steps as GetBaiDuRe on the results page requested with rsp=1, but
    ''' reads only inside the related-search section. A page without the marker text checked first
    ''' returns Nothing, and so does a section with no links.
    ''' </summary>
    Public Function GetBaiDuZDRe(ByVal KeyWordIn As String) As String()
        '返回百度相关
        On Error Resume Next
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim i As Integer
        Dim TmpHref(20) As Integer
        Dim TmpHrefEnd(20) As Integer
        Dim HtmStr As String = ""
        HtmStr = WebGetModule.WebGetHttp("http://www.baidu.com/s?wd=" & System.Web.HttpUtility.UrlEncode(KeyWordIn, System.Text.Encoding.GetEncoding("gb2312")) & "&rsp=1", "gb2312", "Firefox", True, "", Nothing, "http://www.baidu.com")
        If InStr(HtmStr, "意下载后筛选更多资源。<p>") = 0 Then
            Exit Function
        End If
        ' The HTML is cut down to the text from the section heading up to, but not including, the
        ' sort-order phrase, so links elsewhere on the page are not read.
        Pos1 = InStr(HtmStr, "相&nbsp;关&nbsp;检&nbsp;索", CompareMethod.Binary)
        Pos2 = InStr(Pos1, HtmStr, "相关性由高到低排序", CompareMethod.Binary)
        ' Every position found from here on is a position in this shortened string, which is also
        ' the string Mid$ reads from; the cut must therefore come before the scans.
        HtmStr = Mid(HtmStr, Pos1, Pos2 - Pos1)
        Pos1 = 0
        Dim SuccessCount As Integer
        SuccessCount = 0
        ReDim TmpHref(20)
        Do
            If SuccessCount > UBound(TmpHref) Then Exit Do
            ' Each related link starts with this href prefix. The '>' that closes the link tag,
            ' searched for from four characters in, marks where the word starts.
            Pos2 = InStr(Pos1 + 1, HtmStr, "<a href=""/s?wd=", CompareMethod.Binary)
            If Pos2 <> 0 Then


                Pos2 = InStr(Pos2 + 4, HtmStr, ">", CompareMethod.Binary)
                TmpHref(SuccessCount) = Pos2
                Pos1 = Pos2
                SuccessCount = SuccessCount + 1
            ElseIf Pos2 = 0 Then
                Exit Do
            End If
        Loop
        SuccessCount = SuccessCount - 1
        If SuccessCount = -1 Then '一个都没有
            Exit Function
        End If
        ReDim TmpHrefEnd(20)
        Dim SuccessEndPos As Integer

        SuccessEndPos = 0
        For i = 0 To SuccessCount
            ' As in GetBaiDuRe, each end is the first "</a>" after its start, and the loop stops
            ' at the first start that has none.
            Pos2 = InStr(TmpHref(i), HtmStr, "</a>", CompareMethod.Binary)
            If Pos2 <> 0 Then
                TmpHrefEnd(SuccessEndPos) = Pos2
                SuccessEndPos = SuccessEndPos + 1
            ElseIf Pos2 = 0 Then
                Exit For
            End If

        Next
        SuccessEndPos = SuccessEndPos - 1
        Dim MaxCmpLen As Integer
        MaxCmpLen = SuccessEndPos
        Dim FinallArray(MaxCmpLen) As String

        For i = 0 To MaxCmpLen
            FinallArray(i) = Mid$(HtmStr, TmpHref(i) + 1, TmpHrefEnd(i) - TmpHref(i) - 1)
        Next

        Return FinallArray

    End Function
    ''' <summary>
    ''' Reads related searches from a results page fetched with a UTF-8 query and a Chinese-language
    ''' filter. The page must contain the related-search footer text, or Nothing is returned. Each
    ''' word runs from a '&gt;' after a related-link marker up to "&lt;/a&gt;", with the same
    ''' 21-word limit as GetBaiDuRe.
    ''' </summary>
    Public Function GetGoogle_CNRe(ByVal KeyWordIn As String) As String()
        '返回谷歌相关
        On Error Resume Next
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim i As Integer
        Dim TmpHref(20) As Integer
        Dim TmpHrefEnd(20) As Integer
        Dim HtmStr As String = ""
        ' The query is encoded as UTF-8 bytes, to match the utf-8 page setting.
        HtmStr = WebGetModule.WebGetHttp("http://gg.501.co/search?q=" & System.Web.HttpUtility.UrlEncode(KeyWordIn, System.Text.Encoding.GetEncoding("utf-8")) & "&lr=lang%5Fzh-CN", "utf-8", "Firefox", False, "", Nothing, "http://gg.501.co/")
        ' Entities are decoded before matching, so markers written with plain '&' still match and
        ' the words come back with '&' rather than "&amp;".
        HtmStr = HtmStr.Replace("&amp;", "&")
        If InStr(HtmStr, "相关搜索</p></td></tr>") = 0 Then
            Exit Function
        End If
        Pos1 = 0
        Dim SuccessCount As Integer
        SuccessCount = 0
        ReDim TmpHref(20)
        Do
            If SuccessCount > UBound(TmpHref) Then Exit Do
            ' The marker begins with the '>' of the tag before it. Searching from three characters
            ' past the marker's start skips that '>', so the start recorded is a later '>'.
            Pos2 = InStr(Pos1 + 1, HtmStr, "><p class=""g""><a href=""/search?q=", CompareMethod.Binary)
            If Pos2 <> 0 Then


                Pos2 = InStr(Pos2 + 3, HtmStr, ">", CompareMethod.Binary)
                TmpHref(SuccessCount) = Pos2
                Pos1 = Pos2
                SuccessCount = SuccessCount + 1
            ElseIf Pos2 = 0 Then
                Exit Do
            End If
        Loop
        SuccessCount = SuccessCount - 1
        If SuccessCount = -1 Then '一个都没有
            Exit Function
        End If
        ReDim TmpHrefEnd(20)
        Dim SuccessEndPos As Integer

        SuccessEndPos = 0
        For i = 0 To SuccessCount
            Pos2 = InStr(TmpHref(i), HtmStr, "</a>", CompareMethod.Binary)
            If Pos2 <> 0 Then
                TmpHrefEnd(SuccessEndPos) = Pos2
                SuccessEndPos = SuccessEndPos + 1
            ElseIf Pos2 = 0 Then
                Exit For
            End If

        Next
        SuccessEndPos = SuccessEndPos - 1
        Dim MaxCmpLen As Integer
        MaxCmpLen = SuccessEndPos
        Dim FinallArray(MaxCmpLen) As String

        For i = 0 To MaxCmpLen
            ' Same cut as the other readers: the text from one past the start up to one before
            ' "</a>".
            FinallArray(i) = Mid$(HtmStr, TmpHref(i) + 1, TmpHrefEnd(i) - TmpHref(i) - 1)
        Next

        Return FinallArray

    End Function

    ''' <summary>
    ''' English variant of GetGoogle_CNRe. It requests the same search with an English filter and
    ''' requires the English suggestion phrase on the page. It matches every "/search?q=" link
    ''' anywhere on the page and strips bold tags from the words.
    ''' </summary>
    Public Function GetGoogle_ENRe(ByVal KeyWordIn As String) As String()
        '返回谷歌相关
        On Error Resume Next
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim i As Integer
        Dim TmpHref(20) As Integer
        Dim TmpHrefEnd(20) As Integer
        Dim HtmStr As String = ""
        HtmStr = WebGetModule.WebGetHttp("http://gg.501.co/search?q=" & System.Web.HttpUtility.UrlEncode(KeyWordIn, System.Text.Encoding.GetEncoding("utf-8")) & "&lr=lang%5Fen", "utf-8", "Firefox", False, "", Nothing, "http://gg.501.co/")
        HtmStr = HtmStr.Replace("&amp;", "&")
        If InStr(HtmStr, "Try Google Search") = 0 Then
            Exit Function
        End If
        Pos1 = 0
        Dim SuccessCount As Integer
        SuccessCount = 0
        ReDim TmpHref(20)
        Do
            If SuccessCount > UBound(TmpHref) Then Exit Do
            ' This prefix is short, so any search link on the page counts, not only the
            ' related-search ones; the 21-slot limit stops the scan after 21 links.
            Pos2 = InStr(Pos1 + 1, HtmStr, "/search?q=", CompareMethod.Binary)
            If Pos2 <> 0 Then


                Pos2 = InStr(Pos2 + 3, HtmStr, ">", CompareMethod.Binary)
                TmpHref(SuccessCount) = Pos2
                Pos1 = Pos2
                SuccessCount = SuccessCount + 1
            ElseIf Pos2 = 0 Then
                Exit Do
            End If
        Loop
        SuccessCount = SuccessCount - 1
        If SuccessCount = -1 Then '一个都没有
            Exit Function
        End If
        ReDim TmpHrefEnd(20)
        Dim SuccessEndPos As Integer

        SuccessEndPos = 0
        For i = 0 To SuccessCount
            Pos2 = InStr(TmpHref(i), HtmStr, "</a>", CompareMethod.Binary)
            If Pos2 <> 0 Then
                TmpHrefEnd(SuccessEndPos) = Pos2
                SuccessEndPos = SuccessEndPos + 1
            ElseIf Pos2 = 0 Then
                Exit For
            End If

        Next
        SuccessEndPos = SuccessEndPos - 1
        Dim MaxCmpLen As Integer
        MaxCmpLen = SuccessEndPos
        Dim FinallArray(MaxCmpLen) As String

        For i = 0 To MaxCmpLen
            FinallArray(i) = Mid$(HtmStr, TmpHref(i) + 1, TmpHrefEnd(i) - TmpHref(i) - 1)
            ' Bold tags inside a word are removed after cutting, so "<b>apple</b> pie" becomes
            ' "apple pie".
            FinallArray(i) = FinallArray(i).Replace("<b>", "")
            FinallArray(i) = FinallArray(i).Replace("</b>", "")
        Next

        Return FinallArray

    End Function
    ''' <summary>
    ''' Follows the same steps as GetBaiDuHot for a different page layout. The container, list-item
    ''' and link markers give the start of each entry, and the next "&lt;a uigs" after that start
    ''' gives its end.
    ''' </summary>
    Public Function GetSoGouHot(ByVal UrlIn As String) As String()
        On Error Resume Next
        Dim TmpHotKey(150) As String
        Dim POS1 As Integer
        Dim POS2 As Integer
        Dim PosStructTMP(150) As Integer
        Dim PostTitleTMP(150) As Integer
        Dim HtmStr As String
        ' Read with the gb2312 setting, like the other GB2312 pages in this module.
        HtmStr = WebGetModule.WebGetHttp(UrlIn, "gb2312", "Firefox", True, "", Nothing, "http://www.sogou.com/")
        Dim TitleCount As Integer
        Dim i_pos As Integer
        POS1 = 0
        ReDim PosStructTMP(150)

        i_pos = 0

        Do
            POS2 = InStr(POS1 + 1, HtmStr, "<div class=""hot-words-main"">", CompareMethod.Binary)
            If POS2 <> 0 Then


                POS2 = InStr(POS2, HtmStr, "<li class=""list-box", CompareMethod.Binary)
                POS2 = InStr(POS2, HtmStr, "<a", CompareMethod.Binary)
                ' Without a list item and its link after the container the search ends here.
                If POS2 = 0 Then Exit Do
                ' The stored position is the '<' of the link, so the text cut below starts on the
                ' character after it.
                PosStructTMP(i_pos) = POS2
                i_pos = i_pos + 1
                POS1 = POS2
            ElseIf POS2 = 0 Then
                Exit Do
            End If
        Loop
        i_pos = i_pos - 1
        ReDim PostTitleTMP(150)
        Dim titlehotcount As Integer
        titlehotcount = 0

        For TitleCount = 0 To i_pos


            ' The end search begins at the entry's own link position, so the first "<a uigs" at or
            ' after it ends the entry. The loop stops at the first start without one.
            POS2 = InStr(PosStructTMP(TitleCount), HtmStr, "<a uigs", CompareMethod.Binary)
            If POS2 <> 0 Then
                PostTitleTMP(titlehotcount) = POS2
                titlehotcount = titlehotcount + 1
            ElseIf POS2 = 0 Then
                Exit For
            End If
        Next
        titlehotcount = titlehotcount - 1 '所有热点搜索都取到了
        ReDim TmpHotKey(150)
        For TitleCount = 0 To titlehotcount
            ' As in GetBaiDuHot, the text runs from one past the start to one before the end.
            TmpHotKey(TitleCount) = Mid$(HtmStr, PosStructTMP(TitleCount) + 1, PostTitleTMP(TitleCount) - PosStructTMP(TitleCount) - 1)
        Next
        ' With no entries, titlehotcount is -1 and the returned array is empty.
        Dim FinallHotKey(titlehotcount) As String
        For TitleCount = 0 To titlehotcount

            FinallHotKey(TitleCount) = TmpHotKey(TitleCount)

        Next
        GetSoGouHot = FinallHotKey
    End Function
    ''' <summary>
    ''' Reads related searches from a GB2312 results page. A page without the recommendation phrase
    ''' returns Nothing; otherwise up to 21 words are cut, each from the '&gt;' after a
    ''' "/web?query=" link to the next "&lt;/a&gt;".
    ''' </summary>
    Public Function GetSoGouRe(ByVal KeyWordIn As String) As String()
        '返回搜狗相关
        On Error Resume Next
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim i As Integer
        Dim TmpHref(20) As Integer
        Dim TmpHrefEnd(20) As Integer
        Dim HtmStr As String = ""
        HtmStr = WebGetModule.WebGetHttp("http://www.sogou.com/web?query=" & System.Web.HttpUtility.UrlEncode(KeyWordIn, System.Text.Encoding.GetEncoding("gb2312")), "gb2312", "Firefox", True, "", Nothing, "http://www.sogou.com/")
        If InStr(HtmStr, "搜索引擎推荐相同搜索词语") = 0 Then
            Exit Function
        End If
        Pos1 = 0
        Dim SuccessCount As Integer
        SuccessCount = 0
        ReDim TmpHref(20)
        Do
            If SuccessCount > UBound(TmpHref) Then Exit Do
            Pos2 = InStr(Pos1 + 1, HtmStr, "<a href=""/web?query=", CompareMethod.Binary)
            If Pos2 <> 0 Then


                ' The search for '>' begins five characters into the href prefix, and the word
                ' text starts just after the '>' it finds.
                Pos2 = InStr(Pos2 + 5, HtmStr, ">", CompareMethod.Binary)
                TmpHref(SuccessCount) = Pos2
                Pos1 = Pos2
                SuccessCount = SuccessCount + 1
            ElseIf Pos2 = 0 Then
                Exit Do
            End If
        Loop
        SuccessCount = SuccessCount - 1
        If SuccessCount = -1 Then '一个都没有
            Exit Function
        End If
        ReDim TmpHrefEnd(20)
        Dim SuccessEndPos As Integer

        SuccessEndPos = 0
        For i = 0 To SuccessCount
            Pos2 = InStr(TmpHref(i), HtmStr, "</a>", CompareMethod.Binary)
            If Pos2 <> 0 Then
                TmpHrefEnd(SuccessEndPos) = Pos2
                SuccessEndPos = SuccessEndPos + 1
            ElseIf Pos2 = 0 Then
                Exit For
            End If

        Next
        SuccessEndPos = SuccessEndPos - 1
        Dim MaxCmpLen As Integer
        MaxCmpLen = SuccessEndPos
        Dim FinallArray(MaxCmpLen) As String

        For i = 0 To MaxCmpLen
            FinallArray(i) = Mid$(HtmStr, TmpHref(i) + 1, TmpHrefEnd(i) - TmpHref(i) - 1)
        Next

        Return FinallArray

    End Function
    ''' <summary>
    ''' Reads related links from a UTF-8 results page. The keyword goes into the query string as
    ''' given, without URL encoding. Each word is whatever follows the full search-link prefix up to
    ''' the next double quote, so it is taken from inside the link's address rather than from the
    ''' link text.
    ''' </summary>
    Public Function GetYouDaoRe(ByVal KeyWordIn As String) As String()
        '返回有道相关
        On Error Resume Next
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim i As Integer
        Dim TmpHref(20) As Integer
        Dim TmpHrefEnd(20) As Integer
        Dim HtmStr As String = ""
        HtmStr = WebGetModule.WebGetHttp("http://www.youdao.com/search?q=" & KeyWordIn & "&ue=utf8", "utf-8", "Firefox", True, "", Nothing, "http://www.youdao.com/")
        If InStr(HtmStr, "相关搜索") = 0 Then
            Exit Function
        End If
        Pos1 = 0
        Dim SuccessCount As Integer
        SuccessCount = 0
        ReDim TmpHref(20)
        Do
            If SuccessCount > UBound(TmpHref) Then Exit Do
            ' The start kept is the position of the marker itself; the offset of 31 is added only
            ' when cutting.
            Pos2 = InStr(Pos1 + 1, HtmStr, "http://www.youdao.com/search?q=", CompareMethod.Binary)
            If Pos2 <> 0 Then


                TmpHref(SuccessCount) = Pos2
                Pos1 = Pos2
                SuccessCount = SuccessCount + 1
            ElseIf Pos2 = 0 Then
                Exit Do
            End If
        Loop
        SuccessCount = SuccessCount - 1
        If SuccessCount = -1 Then '一个都没有
            Exit Function
        End If
        ReDim TmpHrefEnd(20)
        Dim SuccessEndPos As Integer

        SuccessEndPos = 0
        For i = 0 To SuccessCount
            ' The end is the first double quote after the link start.
            Pos2 = InStr(TmpHref(i), HtmStr, """", CompareMethod.Binary)
            If Pos2 <> 0 Then
                TmpHrefEnd(SuccessEndPos) = Pos2
                SuccessEndPos = SuccessEndPos + 1
            ElseIf Pos2 = 0 Then
                Exit For
            End If

        Next
        SuccessEndPos = SuccessEndPos - 1
        Dim MaxCmpLen As Integer
        MaxCmpLen = SuccessEndPos
        Dim FinallArray(MaxCmpLen) As String

        For i = 0 To MaxCmpLen
            ' The text starts right after the 31-character link marker and runs up to the quote,
            ' so the length is the gap minus 31.
            FinallArray(i) = Mid$(HtmStr, TmpHref(i) + 31, TmpHrefEnd(i) - TmpHref(i) - 31)
        Next

        Return FinallArray

    End Function

    ''' <summary>
    ''' Reads related searches from a GB2312 results page. The HTML is cut to the span from the
    ''' first related-search heading to the next "&lt;/table&gt;". Each "&lt;a href=" link in that
    ''' span gives a word running from its closing '&gt;' to "&lt;/a&gt;". KeyWordIn has no declared
    ''' type, so it arrives as Object.
    ''' </summary>
    Public Function GetSoSoRe(ByVal KeyWordIn) As String()
        '返回搜搜相关
        On Error Resume Next
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim i As Integer
        Dim TmpHref(20) As Integer
        Dim TmpHrefEnd(20) As Integer
        Dim HtmStr As String = ""
        HtmStr = WebGetModule.WebGetHttp("http://www.soso.com/q?w=" & System.Web.HttpUtility.UrlEncode(KeyWordIn, System.Text.Encoding.GetEncoding("gb2312")), "gb2312", "Firefox", True, "", Nothing, "http://www.soso.com/")
        If InStr(HtmStr, "相关搜索") = 0 Then
            Exit Function
        End If
        Pos1 = InStr(HtmStr, "相关搜索", CompareMethod.Binary)
        Pos2 = InStr(Pos1, HtmStr, "</table>", CompareMethod.Binary)
        ' Later positions refer to this shortened string, which holds the heading and the table up
        ' to its closing tag, not including it.
        HtmStr = Mid$(HtmStr, Pos1, Pos2 - Pos1)
        Pos1 = 0
        Dim SuccessCount As Integer
        SuccessCount = 0
        ReDim TmpHref(20)
        Do
            If SuccessCount > UBound(TmpHref) Then Exit Do
            Pos2 = InStr(Pos1 + 1, HtmStr, "<a href=", CompareMethod.Binary)
            If Pos2 <> 0 Then


                ' Starting at the marker itself is enough here, because "<a href=" contains no
                ' '>'.
                Pos2 = InStr(Pos2, HtmStr, ">", CompareMethod.Binary)
                TmpHref(SuccessCount) = Pos2
                Pos1 = Pos2
                SuccessCount = SuccessCount + 1
            ElseIf Pos2 = 0 Then
                Exit Do
            End If
        Loop
        SuccessCount = SuccessCount - 1
        If SuccessCount = -1 Then '一个都没有
            Exit Function
        End If
        ReDim TmpHrefEnd(20)
        Dim SuccessEndPos As Integer

        SuccessEndPos = 0
        For i = 0 To SuccessCount
            ' Ends pair with starts by index and stop at the first start without a following
            ' "</a>", as in the other readers.
            Pos2 = InStr(TmpHref(i), HtmStr, "</a>", CompareMethod.Binary)
            If Pos2 <> 0 Then
                TmpHrefEnd(SuccessEndPos) = Pos2
                SuccessEndPos = SuccessEndPos + 1
            ElseIf Pos2 = 0 Then
                Exit For
            End If

        Next
        SuccessEndPos = SuccessEndPos - 1
        Dim MaxCmpLen As Integer
        MaxCmpLen = SuccessEndPos
        Dim FinallArray(MaxCmpLen) As String

        For i = 0 To MaxCmpLen
            FinallArray(i) = Mid$(HtmStr, TmpHref(i) + 1, TmpHrefEnd(i) - TmpHref(i) - 1)
        Next

        Return FinallArray

    End Function

    ''' <summary>
    ''' Reads related searches from a page requested with a GB2312-encoded keyword and read with the
    ''' utf-8 setting. The page must hold the recommendation phrase. The HTML is then cut to the
    ''' span from the shw div to the first related-search heading after it. Each word starts after
    ''' the next "&lt;B&gt;" following a link and ends at the next "&lt;/a&gt;", so it may still
    ''' contain "&lt;/B&gt;".
    ''' </summary>
    Public Function GetYaHooRe(ByVal KeyWordIn As String) As String()
        '返回雅虎相关
        On Error Resume Next
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim i As Integer
        Dim TmpHref(20) As Integer
        Dim TmpHrefEnd(20) As Integer
        Dim HtmStr As String = ""
        HtmStr = WebGetModule.WebGetHttp("http://search.cn.yahoo.com/search?p=" & System.Web.HttpUtility.UrlEncode(KeyWordIn, System.Text.Encoding.GetEncoding("gb2312")) & "&ei=UTF-8", "utf-8", "Firefox", True, "", Nothing, "http://cn.yahoo.com/")
        If InStr(HtmStr, "搜索引擎推荐相同搜索词语") = 0 Then
            Exit Function
        End If
        Pos1 = InStr(HtmStr, "<div id=""shw""", CompareMethod.Binary)
        Pos2 = InStr(Pos1, HtmStr, "相关搜索", CompareMethod.Binary)
        ' Positions found below refer to this shortened string, which Mid$ also reads from.
        HtmStr = Mid$(HtmStr, Pos1, Pos2 - Pos1)
        Pos1 = 0
        Dim SuccessCount As Integer
        SuccessCount = 0
        ReDim TmpHref(20)
        Do
            If SuccessCount > UBound(TmpHref) Then Exit Do
            ' DoEvents on each pass lets the window handle its messages during the scan.
            System.Windows.Forms.Application.DoEvents()
            Pos2 = InStr(Pos1 + 1, HtmStr, "<a href", CompareMethod.Binary)
            If Pos2 <> 0 Then

                Pos2 = InStr(Pos2, HtmStr, "<B>", CompareMethod.Binary)
                ' Searching for '>' from the "<B>" position finds the '>' of "<B>" itself, two
                ' characters on, so the word starts right after the bold tag.
                Pos2 = InStr(Pos2, HtmStr, ">", CompareMethod.Binary)
                ' A link without a "<B>" after it ends the search; the words before it are kept.
                If Pos2 = 0 Then Exit Do
                TmpHref(SuccessCount) = Pos2
                Pos1 = Pos2
                SuccessCount = SuccessCount + 1
            ElseIf Pos2 = 0 Then
                Exit Do
            End If
        Loop
        SuccessCount = SuccessCount - 1
        If SuccessCount = -1 Then '一个都没有
            Exit Function
        End If
        ReDim TmpHrefEnd(20)
        Dim SuccessEndPos As Integer

        SuccessEndPos = 0
        For i = 0 To SuccessCount
            Pos2 = InStr(TmpHref(i), HtmStr, "</a>", CompareMethod.Binary)
            If Pos2 <> 0 Then
                TmpHrefEnd(SuccessEndPos) = Pos2
                SuccessEndPos = SuccessEndPos + 1
            ElseIf Pos2 = 0 Then
                Exit For
            End If

        Next
        SuccessEndPos = SuccessEndPos - 1
        Dim MaxCmpLen As Integer
        MaxCmpLen = SuccessEndPos
        Dim FinallArray(MaxCmpLen) As String

        For i = 0 To MaxCmpLen
            ' For a '>' at 40 and "</a>" at 52, this takes the 11 characters from 41 to 51.
            FinallArray(i) = Mid$(HtmStr, TmpHref(i) + 1, TmpHrefEnd(i) - TmpHref(i) - 1)
        Next

        Return FinallArray

    End Function
    ''' <summary>
    ''' Loads the hot-list choices into Combox and their page addresses into HotKeyWordHref at the
    ''' same indices, so the index of the selected item is also the index of its address. Entry 0 is
    ''' the placeholder item, and its slot holds that same text instead of an address. Indices 0 to
    ''' 48 are filled, and the rest of the 201 slots stay Nothing.
    ''' </summary>
    Public Sub Baidu_Erase(ByVal Combox As ComboBox)
        On Error Resume Next
        ' ReDim without Preserve drops every address from an earlier load, so only the list loaded
        ' last can be looked up.
        ReDim HotKeyWordHref(200)
        Combox.Items.Clear()
        ' Each Add must stay next to the assignment for the same index; adding an item without its
        ' address would shift every later pairing.
        Combox.Items.Add("空")
        HotKeyWordHref(0) = "空"
        Combox.Items.Add("新闻热点")
        HotKeyWordHref(1) = "http://www.baidu.com/top/news.html"
        Combox.Items.Add("新闻国际")
        HotKeyWordHref(2) = "http://www.baidu.com/top/news.html?c=2"
        Combox.Items.Add("新闻国内")
        HotKeyWordHref(3) = "http://www.baidu.com/top/news.html?c=3"
        Combox.Items.Add("新闻娱乐")
        HotKeyWordHref(4) = "http://www.baidu.com/top/news.html?c=4"
        Combox.Items.Add("新闻体育")
        HotKeyWordHref(5) = "http://www.baidu.com/top/news.html?c=5"
        Combox.Items.Add("新闻社会")
        HotKeyWordHref(6) = "http://www.baidu.com/top/news.html?c=6"
        Combox.Items.Add("新闻财经")
        HotKeyWordHref(7) = "http://www.baidu.com/top/news.html?c=7"
        Combox.Items.Add("新闻科技")
        HotKeyWordHref(8) = "http://www.baidu.com/top/news.html?c=8"
        Combox.Items.Add("新闻军事")
        HotKeyWordHref(9) = "http://www.baidu.com/top/news.html?c=9"
        Combox.Items.Add("新闻汽车")
        HotKeyWordHref(10) = "http://www.baidu.com/top/news.html?c=10"
        Combox.Items.Add("新闻房产")
        HotKeyWordHref(11) = "http://www.baidu.com/top/news.html?c=11"
        ' From here on, the addresses move to a second ranking page, with each category chosen by
        ' its c parameter, as in the entries above.
        Combox.Items.Add("贴吧热点")
        HotKeyWordHref(12) = "http://www.baidu.com/top/tieba.html"
        Combox.Items.Add("贴吧娱乐八卦")
        HotKeyWordHref(13) = "http://www.baidu.com/top/tieba.html?c=2"
        Combox.Items.Add("贴吧体育健康")
        HotKeyWordHref(14) = "http://www.baidu.com/top/tieba.html?c=3"
        Combox.Items.Add("贴吧生活家居")
        HotKeyWordHref(15) = "http://www.baidu.com/top/tieba.html?c=4"
        Combox.Items.Add("贴吧科技财经")
        HotKeyWordHref(16) = "http://www.baidu.com/top/tieba.html?c=5"
        Combox.Items.Add("贴吧学习考试")
        HotKeyWordHref(17) = "http://www.baidu.com/top/tieba.html?c=6"
        Combox.Items.Add("贴吧教育成长")
        HotKeyWordHref(18) = "http://www.baidu.com/top/tieba.html?c=7"
        Combox.Items.Add("贴吧游戏动漫")
        HotKeyWordHref(19) = "http://www.baidu.com/top/tieba.html?c=8"
        Combox.Items.Add("贴吧校园地域")
        HotKeyWordHref(20) = "http://www.baidu.com/top/tieba.html?c=9"
        Combox.Items.Add("网民热搜")
        HotKeyWordHref(21) = "http://www.baidu.com/top/web.html"
        Combox.Items.Add("网民热搜娱乐八卦")
        HotKeyWordHref(22) = "http://www.baidu.com/top/web.html?c=2"
        Combox.Items.Add("网民热和健康")
        HotKeyWordHref(23) = "http://www.baidu.com/top/web.html?c=3"
        Combox.Items.Add("网民热搜生活家居")
        HotKeyWordHref(24) = "http://www.baidu.com/top/web.html?c=4"
        Combox.Items.Add("网民热搜科技财经")
        HotKeyWordHref(25) = "http://www.baidu.com/top/web.html?c=5"
        Combox.Items.Add("网民热搜学习考试")
        HotKeyWordHref(26) = "http://www.baidu.com/top/web.html?c=6"
        Combox.Items.Add("网民热搜教育成长")
        HotKeyWordHref(27) = "http://www.baidu.com/top/web.html?c=7"
        Combox.Items.Add("网民热搜游戏动漫")
        HotKeyWordHref(28) = "http://www.baidu.com/top/web.html?c=8"
        Combox.Items.Add("网民热搜校园地域")
        HotKeyWordHref(29) = "http://www.baidu.com/top/web.html?c=9"
        Combox.Items.Add("图片上传指数")
        HotKeyWordHref(30) = "http://www.baidu.com/top/pic.html"
        Combox.Items.Add("图片乐趣")
        HotKeyWordHref(31) = "http://www.baidu.com/top/pic.html?c=1"
        Combox.Items.Add("图片人物")
        HotKeyWordHref(32) = "http://www.baidu.com/top/pic.html?c=2"
        Combox.Items.Add("图片建筑")
        HotKeyWordHref(33) = "http://www.baidu.com/top/pic.html?c=3"
        Combox.Items.Add("图片动物")
        HotKeyWordHref(34) = "http://www.baidu.com/top/pic.html?c=4"
        Combox.Items.Add("图片风景")
        HotKeyWordHref(35) = "http://www.baidu.com/top/pic.html?c=5"
        Combox.Items.Add("图片美食")
        HotKeyWordHref(36) = "http://www.baidu.com/top/pic.html?c=6"
        Combox.Items.Add("知道提问")
        HotKeyWordHref(37) = "http://www.baidu.com/top/ask.html"
        Combox.Items.Add("知道提问生活与健康")
        HotKeyWordHref(38) = "http://www.baidu.com/top/ask.html?c=1"
        Combox.Items.Add("知道提问学习与教育")
        HotKeyWordHref(39) = "http://www.baidu.com/top/ask.html?c=2"
        Combox.Items.Add("知道提问娱乐八卦")
        HotKeyWordHref(40) = "http://www.baidu.com/top/ask.html?c=3"
        Combox.Items.Add("知道提问科技与数码")
        HotKeyWordHref(41) = "http://www.baidu.com/top/ask.html?c=4"
        Combox.Items.Add("知道提问批发购物")
        HotKeyWordHref(42) = "http://www.baidu.com/top/ask.html?c=5"
        Combox.Items.Add("知道提问时尚美容")
        HotKeyWordHref(43) = "http://www.baidu.com/top/ask.html?c=6"
        Combox.Items.Add("知道提问人生体会")
        HotKeyWordHref(44) = "http://www.baidu.com/top/ask.html?c=7"
        Combox.Items.Add("知道提问社会民生")
        HotKeyWordHref(45) = "http://www.baidu.com/top/ask.html?c=8"
        Combox.Items.Add("知道提问体育旅游")
        HotKeyWordHref(46) = "http://www.baidu.com/top/ask.html?c=9"
        Combox.Items.Add("知道提问上网求助")
        HotKeyWordHref(47) = "http://www.baidu.com/top/ask.html?c=10"
        Combox.Items.Add("知道提问游戏动漫")
        HotKeyWordHref(48) = "http://www.baidu.com/top/ask.html?c=11"
        ' Selecting index 0 shows the placeholder after every reload. Setting SelectedIndex raises
        ' SelectedIndexChanged when the index changes, so a handler attached to Combox may run
        ' here.
        Combox.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Uses the same pairing as Baidu_Erase with a longer list: indices 0 to 110 of HotKeyWordHref
    ''' are filled in step with the Combox items, and slot 0 again holds the placeholder text.
    ''' </summary>
    Public Sub GooGle_Erase(ByVal Combox As ComboBox)
        On Error Resume Next
        ' Clearing and refilling both lists replaces whatever Baidu_Erase or Sogou_Erase stored
        ' before.
        ReDim HotKeyWordHref(200)
        Combox.Items.Clear()
        Combox.Items.Add("空")
        HotKeyWordHref(0) = "空"
        Combox.Items.Add("搜索感兴趣的话题")
        HotKeyWordHref(1) = "http://www.google.com/trends/"
        Combox.Items.Add("了解每天的搜索趋势")
        HotKeyWordHref(2) = "http://www.google.com/trends/hottrends"
        Combox.Items.Add("了解您所在地区的搜索趋势")
        HotKeyWordHref(3) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p1&gprop=web&geo=cn"
        Combox.Items.Add("查找有关时事")
        HotKeyWordHref(4) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p2&gprop=web&geo=cn"
        Combox.Items.Add("社交和娱乐圈")
        HotKeyWordHref(5) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p3&gprop=web&geo=cn"
        Combox.Items.Add("搜索与产品相关")
        HotKeyWordHref(6) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p4&gprop=web&geo=cn"
        Combox.Items.Add("旅行和体育")
        HotKeyWordHref(7) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p5&gprop=web&geo=cn"
        Combox.Items.Add("搜索工作和技能")
        HotKeyWordHref(8) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p6&gprop=web&geo=cn"
        Combox.Items.Add("查找健康和疾病方面的信息")
        HotKeyWordHref(9) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p8&gprop=web&geo=cn"
        Combox.Items.Add("搜索科学、数学和科技方面的内容")
        HotKeyWordHref(10) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p7&gprop=web&geo=cn"
        Combox.Items.Add("查找生活方式、时尚和居家用品相关信息")
        HotKeyWordHref(11) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p9&gprop=web&geo=cn"
        Combox.Items.Add("查找有关人文和艺术方面的内容")
        HotKeyWordHref(12) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p10&gprop=web&geo=cn"
        Combox.Items.Add("搜索与家庭和教育相关的信息")
        HotKeyWordHref(13) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p11&gprop=web&geo=cn"
        Combox.Items.Add("了解美食方面的信息")
        HotKeyWordHref(14) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p12&gprop=web&geo=cn"
        Combox.Items.Add("搜索有关计算机、电子和游戏的内容")
        HotKeyWordHref(15) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p14&gprop=web&geo=cn"
        Combox.Items.Add("查到商务和金融相关信息")
        HotKeyWordHref(16) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p15&gprop=web&geo=cn"
        Combox.Items.Add("搜索新闻和时事相关的内容")
        HotKeyWordHref(17) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p13&gprop=web&geo=cn"
        Combox.Items.Add("查找有关法律和政府方面的内容")
        HotKeyWordHref(18) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p17&gprop=web&geo=cn"
        Combox.Items.Add("查找有关商业和行业方面的内容")
        HotKeyWordHref(19) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p16&gprop=web&geo=cn"
        Combox.Items.Add("查找有关其他主题方面的内容")
        HotKeyWordHref(20) = "http://www.google.com/trends/fullpagemap/?q=%E7%99%BE%E5%BA%A6&st=all&ptid=p18&gprop=web&geo=cn"
        Combox.Items.Add("搜索最新图片")
        HotKeyWordHref(21) = "http://www.google.com/images?q=%E7%99%BE%E5%BA%A6&ie=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索色情图片")
        HotKeyWordHref(22) = "http://www.google.com/images?q=%E8%AF%95%E5%9B%BE%20%E6%90%9C%E5%9B%BE&um=1&hl=zh_CN&sa=N&tab=wi&ned=0&oe=UTF-8&safe=active&gbv=1&ie=UTF-8"
        Combox.Items.Add("搜索动物图片")
        HotKeyWordHref(23) = "http://www.google.com/images?q=%E5%8A%A8%E7%89%A9%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索城市的图片")
        HotKeyWordHref(24) = "http://www.google.com/images?q=%E5%9F%8E%E5%B8%82%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索自然图片")
        HotKeyWordHref(25) = "http://www.google.com/images?q=%E8%87%AA%E7%84%B6%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索人造物品的图片")
        HotKeyWordHref(26) = "http://www.google.com/images?q=%E4%BA%BA%E9%80%A0%E7%89%A9%E5%93%81%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索科技图片")
        HotKeyWordHref(27) = "http://www.google.com/images?q=%E7%A7%91%E6%8A%80%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索商业相关图片")
        HotKeyWordHref(28) = "http://www.google.com/images?q=%E5%95%86%E4%B8%9A%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索卡通图片")
        HotKeyWordHref(29) = "http://www.google.com/images?q=%E5%8D%A1%E9%80%9A%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索有关记号的图片")
        HotKeyWordHref(30) = "http://www.google.com/images?q=%E8%AE%B0%E5%8F%B7%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索相关人体图片")
        HotKeyWordHref(31) = "http://www.google.com/images?q=%E4%BA%BA%E4%BD%93%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索娱乐图片")
        HotKeyWordHref(32) = "http://www.google.com/images?q=%E5%A8%B1%E4%B9%90%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索手机图片")
        HotKeyWordHref(33) = "http://www.google.com/images?q=%E6%89%8B%E6%9C%BA%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索食物图片")
        HotKeyWordHref(34) = "http://www.google.com/images?q=%E9%A3%9F%E7%89%A9%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索工具包图片")
        HotKeyWordHref(35) = "http://www.google.com/images?q=%E5%B7%A5%E5%85%B7%E5%8C%85%20%E5%9B%BE%E7%89%87&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        Combox.Items.Add("搜索安卓的最新图片")
        HotKeyWordHref(36) = "http://www.google.com/images?q=%E5%AE%89%E5%8D%93%20%E5%9B%BE%E7%89%87&tbs=clir:1,il:cl,isch:l&safe=active&prmd=imvns&ei=pI9mT-KQD8ikiQfPuI2MBw&sa=X&oi=image_result_group&ct=title&resnum=4&ved=0CDoQsAQwA3gK"
        Combox.Items.Add("搜索APPLE最新图片")
        HotKeyWordHref(37) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&gbv=1"
        ' From here on, several entries share one base address and differ only in the filter value
        ' appended to it; labels and addresses are still matched only by position.
        Combox.Items.Add("搜索宽高比为5:4的图片")
        HotKeyWordHref(38) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=iar:x&gbv=1"
        Combox.Items.Add("搜索宽高比为4:3的图片")
        HotKeyWordHref(39) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=iar:l&gbv=1"
        Combox.Items.Add("搜索宽高比3:2的图片")
        HotKeyWordHref(40) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=iar:o&gbv=1"
        Combox.Items.Add("搜索宽高比为16:9的图片")
        HotKeyWordHref(41) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=iar:t&gbv=1"
        Combox.Items.Add("搜索宽高比为12:5的图片")
        HotKeyWordHref(42) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=iar:w&gbv=1"
        Combox.Items.Add("搜索宽高比为7:1的图片")
        HotKeyWordHref(43) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=iar:xw&gbv=1"
        Combox.Items.Add("搜索以素描为主的APPLE图片")
        HotKeyWordHref(44) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=itp:line&gbv=1"
        Combox.Items.Add("搜索卡通版的图片")
        HotKeyWordHref(45) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=itp:cliparts&gbv=1"
        Combox.Items.Add("搜索艺术照图片")
        HotKeyWordHref(46) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=itp:lcface&gbv=1"
        Combox.Items.Add("搜索脸部特写图片")
        HotKeyWordHref(47) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=itp:face&gbv=1"
        Combox.Items.Add("搜索色彩鲜艳的图片")
        HotKeyWordHref(48) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=isch:1&gbv=1"
        Combox.Items.Add("搜索单一颜色的图片")
        HotKeyWordHref(49) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:gray&gbv=1"
        Combox.Items.Add("搜索黑色的图片")
        HotKeyWordHref(50) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:black&gbv=1"
        Combox.Items.Add("搜索白色的图片")
        HotKeyWordHref(51) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:white&gbv=1"
        Combox.Items.Add("搜索灰色的图片")
        HotKeyWordHref(52) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:gray&gbv=1"
        Combox.Items.Add("搜索红色的图片")
        HotKeyWordHref(53) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:red&gbv=1"
        Combox.Items.Add("搜索橙色的图片")
        HotKeyWordHref(54) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:orange&gbv=1"
        Combox.Items.Add("搜索黄色的图片")
        HotKeyWordHref(55) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:yellow&gbv=1"
        Combox.Items.Add("搜索绿色的图片")
        HotKeyWordHref(56) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:green&gbv=1"
        Combox.Items.Add("搜索青色的图片")
        HotKeyWordHref(57) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:teal&gbv=1"
        Combox.Items.Add("搜索蓝色的图片")
        HotKeyWordHref(58) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:blue&gbv=1"
        Combox.Items.Add("搜索紫色的图片")
        HotKeyWordHref(59) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:purple&gbv=1"
        Combox.Items.Add("搜索粉色的图片")
        HotKeyWordHref(60) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:pink&gbv=1"
        Combox.Items.Add("搜索棕色的图片")
        HotKeyWordHref(61) = "http://www.google.com/images?q=apple&um=1&hl=zh_CN&sa=N&tab=Wi&ned=0&oe=UTF-8&safe=active&tbs=ic:brown&gbv=1"
        ' Labels and addresses pair purely by index, so editing a label here never changes which
        ' address its index returns.
        Combox.Items.Add("搜索Google最新DOC")
        HotKeyWordHref(62) = "http://www.google.com/search?q=google&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最新EXCL")
        HotKeyWordHref(63) = "https://www.google.com/search?q=apple+filetype:xls"
        Combox.Items.Add("搜索Google最新PDF")
        HotKeyWordHref(64) = "http://www.google.com/search?q=google+filetype:pdf&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最新PPT")
        HotKeyWordHref(65) = "http://www.google.com/search?q=google+filetype:ppt&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最新RFT")
        HotKeyWordHref(66) = "http://www.google.com/search?q=google+filetype:rft&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最近学术著作")
        HotKeyWordHref(67) = "http://www.google.com/search?q=google&hl=zh_CN&ie=UTF-8&oe=UTF-8&lr=lang_zh-CN&safe=active&tbs=tl:1,ar:1&gbv=1"
        Combox.Items.Add("搜索Google最近讨论")
        HotKeyWordHref(68) = "http://www.google.com/search?q=google&hl=zh_CN&ie=UTF-8&oe=UTF-8&lr=lang_en&safe=active&tbs=tl:1,dsct:1&gbv=1"
        Combox.Items.Add("搜索APPLE用MP3")
        HotKeyWordHref(69) = "http://www.google.com/search?q=google+filetype:mp3&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最新WMV")
        HotKeyWordHref(70) = "http://www.google.com/search?q=google+filetype:wmv&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最新UPD")
        HotKeyWordHref(71) = "http://www.google.com/search?q=g.cn+filetype:upd&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最新AIS")
        HotKeyWordHref(72) = "http://www.google.com/search?q=google+filetype:ais&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最新DAT")
        HotKeyWordHref(73) = "http://www.google.com/search?q=google+filetype:cqj&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        Combox.Items.Add("搜索Google最新PPS")
        HotKeyWordHref(74) = "http://www.google.com/search?q=google+filetype:pps&ie=UTF-8&hl=zh_CN&safe=active&gbv=1"
        ' Some addresses from here on have no scheme; they are stored exactly as written, with
        ' nothing added.
        Combox.Items.Add("搜索504压力检测页面")
        HotKeyWordHref(75) = "192.168.0.1/504?idc=0"
        Combox.Items.Add("搜索503压力检测页面")
        HotKeyWordHref(76) = "192.168.0.1/503?idc=0"
        Combox.Items.Add("搜索500服务错误")
        HotKeyWordHref(77) = "wap.bendibao.com/a.php?jump=http://m.site2.example/"
        Combox.Items.Add("搜索TGW访问规则")
        HotKeyWordHref(78) = "192.168.0.1/webindex?idc=0"
        Combox.Items.Add("搜索TGW静态页面")
        HotKeyWordHref(79) = "192.168.0.1/?idc=0"
        Combox.Items.Add("搜索TGW剩余多少秒")
        HotKeyWordHref(80) = "http://192.168.0.1/remain?idc=0"
        Combox.Items.Add("搜索TGW返回商业类内容")
        HotKeyWordHref(81) = "http://192.168.0.1/business?idc=0"
        Combox.Items.Add("搜索商务配置")
        HotKeyWordHref(82) = "http://192.168.0.1/set.cfg?idc=0"
        Combox.Items.Add("搜索91来源配置")
        HotKeyWordHref(83) = "frp.appchina.com/tgw9.conf?idc=0"
        Combox.Items.Add("搜索靠谱音乐Silverlight来源配置")
        HotKeyWordHref(84) = "frp.appchina.com/proofmusic.xap?idc=0"
        Combox.Items.Add("搜索不列钢琴")
        HotKeyWordHref(85) = "http://buliepiano.landetix.com/"
        Combox.Items.Add("搜索UC浏览器字典")
        HotKeyWordHref(86) = "http://3g.uc.cn/cn/service/redirect.php?type=i23&from=wap_icp2_v4"
        Combox.Items.Add("搜索非常网址")
        HotKeyWordHref(87) = "http://www.site1.example/"
        Combox.Items.Add("搜索连通性测试")
        HotKeyWordHref(88) = "http://connect.rom.miui.com/generate_204"
        Combox.Items.Add("搜索百度连通性测试")
        HotKeyWordHref(89) = "http://www.baidu.com/home/server/_/generate_204"
        Combox.Items.Add("搜索高速充电")
        HotKeyWordHref(90) = "http://chineseall.sinaapp.com/android/usbcharget.apk"
        Combox.Items.Add("搜索夜间猛兽")
        HotKeyWordHref(91) = "http://nightbeast.landetix.com/"
        Combox.Items.Add("搜索PCQQ文件发送")
        HotKeyWordHref(92) = "http://fb2.pcqq.com/cgi-bin/qzform/index.cgi?site=self&f_eip=self&fr=com&bid=4&act=next&f_ef=self1&brand=S&type=K&call=usc&loginext=0"
        Combox.Items.Add("搜索PCQQ文件接受")
        HotKeyWordHref(93) = "http://fb2.pcqq.com/cgi-bin/qzform/index.cgi?site=self&f_eip=self&fr=com&bid=4&act=retu&f_ef=self1&brand=R&type=K&call=usc&loginext=0"
        Combox.Items.Add("搜索PC传图")
        HotKeyWordHref(94) = "http://up1.photo.pcqq.com/upload.py?site=qq_photo&f_eip=self&cb=wup_cb&cp_id=0&site_id=0&pic_id=0&up_type=0.7155833912266072&g_tk=YOUR_G_TK&up_html=/hq/hqButton.html&refer_eip=self&output_type=html"
        Combox.Items.Add("搜索PC探探")
        HotKeyWordHref(95) = "http://fb2.pcqq.com/cgi-bin/qzform/index.cgi?site=self&f_eip=self&fr=com&bid=4&act=next&f_ef=self1&brand=S&type=K&call=usc&loginext=0"
        Combox.Items.Add("搜索百度无线版")
        HotKeyWordHref(96) = "http://m.baidu.com/s?from=2001a&word=google&gs_ss=1&ssid=a170c904"
        Combox.Items.Add("搜索Google移动版本")
        HotKeyWordHref(97) = "http://ads.mama.cnplugin/?from_site=3&version=1.0.0.0"
        Combox.Items.Add("搜索GooGle站内统计")
        HotKeyWordHref(98) = "http://www.google.com/analytics/web/?hl=en#report/overview/YOUR_ANALYTICS_ID/"
        Combox.Items.Add("搜索GooGle最新安卓应用")
        HotKeyWordHref(99) = "https://play.google.com/store/apps/collection/topgrossing?feature=topselling_free_android"
        Combox.Items.Add("搜索GooGle最新图书")
        HotKeyWordHref(100) = "https://play.google.com/store/books"
        Combox.Items.Add("搜索GooGle测试新功能")
        HotKeyWordHref(101) = "http://www.google.com/experimental/"
        Combox.Items.Add("搜索GooGle所拥有的世界地图")
        HotKeyWordHref(102) = "https://www.google.com/worldwonders/"
        Combox.Items.Add("搜索GooGle科学世界")
        HotKeyWordHref(103) = "http://www.google.com/sciencefair/"
        Combox.Items.Add("搜索GooGle个性化主页")
        HotKeyWordHref(104) = "http://www.google.com/ig"
        Combox.Items.Add("搜索GooGle在线翻译")
        HotKeyWordHref(105) = "http://translate.google.cn/translate_t?hl=zh-CN"
        Combox.Items.Add("搜索GooGle在线计算器")
        HotKeyWordHref(106) = "https://www.random.org/calculator/"
        Combox.Items.Add("搜索GooGle在线想法")
        HotKeyWordHref(107) = "http://bumper-car.appspot.com/"
        Combox.Items.Add("搜索GooGle最新电影")
        HotKeyWordHref(108) = "http://www.google.com/movies?client=aff-cs-360cn"
        Combox.Items.Add("搜索APPLE在线商店")
        HotKeyWordHref(109) = "https://play.google.com/store/search?client=aff-cs-360cn&c=movies"
        Combox.Items.Add("搜索计算机商店")
        HotKeyWordHref(110) = "http://bts.ly.bjlx.gov.cn/"
        ' Index 0 is selected last, once all 111 items and their addresses are in place.
        Combox.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Uses the same pairing again with a shorter list, indices 0 to 26. Each later address is a
    ''' search-result link whose query appears percent-encoded and is repeated in a second
    ''' parameter.
    ''' </summary>
    Public Sub Sogou_Erase(ByVal Combox As ComboBox)
        On Error Resume Next
        ReDim HotKeyWordHref(200)
        Combox.Items.Clear()
        Combox.Items.Add("空")
        HotKeyWordHref(0) = "空"

        ' Addresses are stored already percent-encoded, and nothing here encodes them again.
        Combox.Items.Add("新闻国际源自")
        HotKeyWordHref(1) = "http://www.sogou.com/web?query=%CA%D6%BB%FA%CE%BB%D6%C3&Pgc=.sogou.com/web?query=%CA%D6%BB%FA%CE%BB%D6%C3&Pgc=query_new*wuneeq_b"
        Combox.Items.Add("新闻国内源自")
        HotKeyWordHref(2) = "http://www.sogou.com/web?query=apple&id=1a1TdtJb51e52JYacf5xzS6tmKTyNK3CjraQOZr1loru-GJrI3EUlW_aAFjIJURZ&Pgv=10000001&Pgc=http://www.sogou.com/web?query=apple&id=1a1TdtJb51e52JYacf5xzS6tmKTyNK3CjraQOZr1loru-GJrI3EUlW_aAFjIJURZ&Pgv=10000001*wuneeq_b"
        Combox.Items.Add("新闻娱乐源自")
        HotKeyWordHref(3) = "http://www.sogou.com/web?query=google&id=SdLV7YK0LyKhns3ZHSehxEKKDxgSM8q0WJOSsk_oLY%21&Pgv=10000001&Pgc=http://www.sogou.com/web?query=google&id=SdLV7YK0LyKhns3ZHSehxEKKDxgSM8q0WJOSsk_oLY%21&Pgv=10000001*wuneeq_b"
        Combox.Items.Add("新闻体育源自")
        HotKeyWordHref(4) = "http://www.sogou.com/web?query=tencent&id=-U8DQNSbMnRxNRrd7ot3l2WLi2PHc-vH_CC8jVzYKT-4l2JIbH1DHmhkls1FAVtG&Pgv=10000002&Pgc=http://www.sogou.com/web?query=tencent&id=-U8DQNSbMnRxNRrd7ot3l2WLi2PHc-vH_CC8jVzYKT-4l2JIbH1DHmhkls1FAVtG&Pgv=10000002*wuneeq_b"
        Combox.Items.Add("新闻社会源自")
        HotKeyWordHref(5) = "http://www.sogou.com/web?query=People%27s+Daily&id=Wbmo4aLfDVR9UHO53tgXU0DAU-gg9QbMn-Y3L6on3QQ%21&Pgv=10000003&Pgc=http://www.sogou.com/web?query=People%27s+Daily&id=Wbmo4aLfDVR9UHO53tgXU0DAU-gg9QbMn-Y3L6on3QQ%21&Pgv=10000003*wuneeq_b"
        Combox.Items.Add("新闻财经源自")
        HotKeyWordHref(6) = "http://www.sogou.com/web?query=%B0%D9%B6%C8%D2%BB%CF%C2&Pgc=.sogou.com/web?query=%B0%D9%B6%C8%D2%BB%CF%C2&Pgc=query_new*wuneeq_b"
        Combox.Items.Add("新闻科技源自")
        HotKeyWordHref(7) = "http://www.sogou.com/web?query=%C3%C0%C5%AE%CC%DA%C8%A8%BA%CF%BC%AF&id=hwSW5L-zhT_etlvTs2Wir9Dw-f9dgFFV6C3tLWk4TWOqhe%21&Pgv=10000004&Pgc=http://www.sogou.com/web?query=%C3%C0%C5%AE%CC%DA%C8%A8%BA%CF%BC%AF&id=hwSW5L-zhT_etlvTs2Wir9Dw-f9dgFFV6C3tLWk4TWOqhe%21&Pgv=10000004*wuneeq_b"
        Combox.Items.Add("新闻军事源自")
        HotKeyWordHref(8) = "http://www.sogou.com/web?query=renteren.com&id=r4R8lhEqvss01HXU6gU-c5kWDj9ejydeLxWymb6IXm_&Pgv=10000005&Pgc=http://www.sogou.com/web?query=renteren.com&id=r4R8lhEqvss01HXU6gU-c5kWDj9ejydeLxWymb6IXm_&Pgv=10000005*wuneeq_b"
        Combox.Items.Add("新闻汽车源自")
        HotKeyWordHref(9) = "http://www.sogou.com/web?query=%C4%AF%B7%A2%CA%B52$$%B7%FE&Pgc=.sogou.com/web?query=%C4%AF%B7%A2%CA%B52$$%B7%FE&Pgc=query_new*wuneeq_b"
        Combox.Items.Add("新闻房产源自")
        HotKeyWordHref(10) = "http://www.sogou.com/web?query=%B0%D9%B6%C8%CB%D1%CB%F7&id=p4-PZxApsyf_XRNR_2YDK84qdWaknRE4snzKPYVm9_S%21&Pgv=10000006&Pgc=http://www.sogou.com/web?query=%B0%D9%B6%C8%CB%D1%CB%F7&id=p4-PZxApsyf_XRNR_2YDK84qdWaknRE4snzKPYVm9_S%21&Pgv=10000006*wuneeq_b"
        Combox.Items.Add("贴吧热点源自")
        HotKeyWordHref(11) = "http://www.sogou.com/web?query=DELL&id=hfcr8sFsKvod4H-cXKC6ge778TucVkVjwt6wjDjO-o2W016Se_gH5bLmQ9eL6Iwrn4NpMuZWVV1bx8qk5X14ZA&Pgv=10000007&Pgc=http://www.sogou.com/web?query=DELL&id=hfcr8sFsKvod4H-cXKC6ge778TucVkVjwt6wjDjO-o2W016Se_gH5bLmQ9eL6Iwrn4NpMuZWVV1bx8qk5X14ZA&Pgv=10000007*wuneeq_b"
        Combox.Items.Add("贴吧娱乐八卦源自")
        HotKeyWordHref(12) = "http://www.sogou.com/web?query=IBM&id=Qf3sNUhQGuy-HVa32hShAQHf_ZlCUnAAw6kCswPPxnM_&Pgv=10000008&Pgc=http://www.sogou.com/web?query=IBM&id=Qf3sNUhQGuy-HVa32hShAQHf_ZlCUnAAw6kCswPPxnM_&Pgv=10000008*wuneeq_b"
        Combox.Items.Add("贴吧体育健康源自")
        HotKeyWordHref(13) = "http://www.sogou.com/web?query=Storm&id=ROdEavB-EVJqswVL0VDP73HYydLrnjmpaon2TYwyo_sRs9j4B1RDtIV07m_RHYRP&Pgv=10000009&Pgc=http://www.sogou.com/web?query=Storm&id=ROdEavB-EVJqswVL0VDP73HYydLrnjmpaon2TYwyo_sRs9j4B1RDtIV07m_RHYRP&Pgv=10000009*wuneeq_b"
        Combox.Items.Add("贴吧生活家居源自")
        HotKeyWordHref(14) = "http://www.sogou.com/web?query=Xperia&id=swqUlmNYJCU4qYe9Mzg36-Ykou-TiQVXR3ZE0fpKINgI&Pgv=10000010&Pgc=http://www.sogou.com/web?query=Xperia&id=swqUlmNYJCU4qYe9Mzg36-Ykou-TiQVXR3ZE0fpKINgI&Pgv=10000010*wuneeq_b"
        Combox.Items.Add("贴吧科技财经源自")
        HotKeyWordHref(15) = "http://www.sogou.com/web?query=iphone+repairer&id=pWQvLjD-rS_YQFgmM7TADfkmVde8P7TxnMcFxvDhdb%21&Pgv=10000011&Pgc=http://www.sogou.com/web?query=iphone+repairer&id=pWQvLjD-rS_YQFgmM7TADfkmVde8P7TxnMcFxvDhdb%21&Pgv=10000011*wuneeq_b"
        Combox.Items.Add("贴吧学习考试源自")
        HotKeyWordHref(16) = "http://www.sogou.com/web?query=sony&id=5p1nc6ipP1_66MJtge1-50spTGbhduZRsSUEGCG6NbI%21&Pgv=10000012&Pgc=http://www.sogou.com/web?query=sony&id=5p1nc6ipP1_66MJtge1-50spTGbhduZRsSUEGCG6NbI%21&Pgv=10000012*wuneeq_b"
        Combox.Items.Add("贴吧教育成长源自")
        HotKeyWordHref(17) = "http://www.sogou.com/web?query=QQ%BF%D5%BC%E4&id=-QFoU2nHzdAuI2c6UXQhrzTcrjug66dhc_FaP0P1Qij%21&Pgv=10000013&Pgc=http://www.sogou.com/web?query=QQ%BF%D5%BC%E4&id=-QFoU2nHzdAuI2c6UXQhrzTcrjug66dhc_FaP0P1Qij%21&Pgv=10000013*wuneeq_b"
        Combox.Items.Add("贴吧游戏动漫源自")
        HotKeyWordHref(18) = "http://www.sogou.com/web?query=%C7%E0%BA%AEQQ&id=SBPZSe-LjJuqpMYOc7S8-hatdl_zdK8nyN-z3zjG7ng%21&Pgv=10000014&Pgc=http://www.sogou.com/web?query=%C7%E0%BA%AEQQ&id=SBPZSe-LjJuqpMYOc7S8-hatdl_zdK8nyN-z3zjG7ng%21&Pgv=10000014*wuneeq_b"
        Combox.Items.Add("贴吧校园地域源自")
        HotKeyWordHref(19) = "http://www.sogou.com/web?query=soso+facebook&id=Q_PumNeJRB7N14Ec2GICOA_YT0_XvVTwv9PKoNrAgMz&Pgv=10000015&Pgc=http://www.sogou.com/web?query=soso+facebook&id=Q_PumNeJRB7N14Ec2GICOA_YT0_XvVTwv9PKoNrAgMz&Pgv=10000015*wuneeq_b"
        Combox.Items.Add("网民热搜源自")
        HotKeyWordHref(20) = "http://www.sogou.com/web?query=%D2%BB%C6%F0%D3%DA%B6%F0%BD%CC%C6%AC%BC%FE&id=Q57y9gkCoew02C1gYoausA00MtdIl7ec0I1txdGUdxF%21&Pgv=10000016&Pgc=http://www.sogou.com/web?query=%D2%BB%C6%F0%D3%DA%B6%F0%BD%CC%C6%AC%BC%FE&id=Q57y9gkCoew02C1gYoausA00MtdIl7ec0I1txdGUdxF%21&Pgv=10000016*wuneeq_b"
        Combox.Items.Add("网民热搜娱乐八卦源自")
        HotKeyWordHref(21) = "http://www.sogou.com/web?query=%B0%AE%B5%E7%D5%F0%C3%C5%B6%A8%D6%C3&id=llkYV8C%21&Pgv=10000017&Pgc=http://www.sogou.com/web?query=%B0%AE%B5%E7%D5%F0%C3%C5%B6%A8%D6%C3&id=llkYV8C%21&Pgv=10000017*wuneeq_b"
        Combox.Items.Add("网民热搜体育健康源自")
        HotKeyWordHref(22) = "http://www.sogou.com/web?query=%CC%C6%C7%A1&id=A6T7uGW54L33Czvax7ApQ86t2PP7%21&Pgv=10000018&Pgc=http://www.sogou.com/web?query=%CC%C6%C7%A1&id=A6T7uGW54L33Czvax7ApQ86t2PP7%21&Pgv=10000018*wuneeq_b"
        Combox.Items.Add("网民热搜生活家居源自")
        HotKeyWordHref(23) = "http://www.sogou.com/web?query=cisco%CB%B5%CA%E9%CA%AE&id=-qDvYjTYuT7yeT3uHexbEaPvTRy46FqH1TGYhiT2x6E%21&Pgv=10000019&Pgc=http://www.sogou.com/web?query=cisco%CB%B5%CA%E9%CA%AE&id=-qDvYjTYuT7yeT3uHexbEaPvTRy46FqH1TGYhiT2x6E%21&Pgv=10000019*wuneeq_b"
        Combox.Items.Add("网民热搜科技财经源自")
        HotKeyWordHref(24) = "http://www.sogou.com/web?query=%D0%A1%C3%D7%C3%E5%D7%D6&Pgc=.sogou.com/web?query=%D0%A1%C3%D7%C3%E5%D7%D6&Pgc=query_new*wuneeq_b"
        Combox.Items.Add("网民热搜学习考试源自")
        HotKeyWordHref(25) = "http://www.sogou.com/web?query=%B7%BD%E4%B8%D2&id=V3d-fqVdKAGVP%21&Pgv=10000021&Pgc=http://www.sogou.com/web?query=%B7%BD%E4%B8%D2&id=V3d-fqVdKAGVP%21&Pgv=10000021*wuneeq_b"
        Combox.Items.Add("网民热搜教育成长源自")
        HotKeyWordHref(26) = "http://www.sogou.com/web?query=xbox+wp1701%BC%D3%BC%FC&id=tl_975veuyYG2WGm-LHQjg0%21&Pgv=10000022&Pgc=http://www.sogou.com/web?query=xbox+wp1701%BC%D3%BC%FC&id=tl_975veuyYG2WGm-LHQjg0%21&Pgv=10000022*wuneeq_b"
        ' As in the other two loaders, the placeholder is selected once both lists are complete.
        Combox.SelectedIndex = 0
    End Sub
End Module
