' Fetches one topic page over HTTP, splits it into pages when paging-link rules are given, and
' pulls each configured field out from between start and end markers. It then applies per-field
' removal and replacement rules. CollSaveData checks the result and writes it as a new row in the
' caller's recordset, plus a row in Historyinfo. CollSaveData_Ar runs the same pipeline but hands
' the field names and values back through ByRef arrays. Both follow the same order: charset
' choice, cookie container, WebGetHttp, GetPagingContent, then GetTagsContent for every field on
' every page. CheckTableName and CheckFieldsName prepare the PubData table, whose columns the
' insert addresses by field name.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports ADODB

Module CollectContent
    '单主题采集部分
    '收集数据
    Public Function CollSaveData(ByVal CollectUrl As String, ByVal ContentTagsArC() As String, ByVal PagingStartC As String, ByVal PagingEndC As String, ByVal LinkStratC As String, ByVal LinkEndC As String, ByVal PagingConnectC As String, ByVal HttpCookieC As String, ByVal ListCharSetIndexC As Integer, ByVal Rs As ADODB.Recordset, ByVal DisSeedUrl As Boolean, Optional ByVal SeedKeyWord_1 As String = "", Optional ByVal RelateKeyWord_1 As Collection = Nothing, Optional ByVal CollectKeyWord_1 As String = "", Optional ByVal LimitMinOfAr_1 As Boolean = False, Optional ByVal MinNumOfAr_1 As Integer = 0) As Object
        '采集内容并保存到数据库
        On Error Resume Next
        ' Under On Error Resume Next a failing statement is skipped and execution continues, so a
        ' failed fetch or a malformed rule does not raise; it shows up later as empty or stale
        ' values that the checks below may reject.
        Dim i, j, k As Integer
        Dim TagsNameAr(), TagsDataAr(), ContentStr As String, IfGetData As Boolean
        Dim ContentAr() As String, KeyWordAr(), TagsLimitAr() As String
        Dim PagingContentAr() As String, RowNum, ColNum As Integer
        Dim ContentArAr(,) As Object
        Dim CharSetStr As String
        Dim CookieContainerC As System.Net.CookieContainer
        ' The return value stays the empty string on every path; a successful run shows only as
        ' the new rows written through Rs.
        CollSaveData = ""
        ' An empty URL or a missing rule array ends the call before any request is made.
        If CollectUrl = "" Then Exit Function
        If ContentTagsArC Is Nothing = True Then Exit Function
        ' Each entry of ContentTagsArC defines one field, so RowNum is the last field index; three
        ' entries give RowNum 2.
        RowNum = UBound(ContentTagsArC)
        ReDim TagsNameAr(RowNum)
        ReDim TagsDataAr(RowNum)
        ' A charset setting of "All" means the charset is detected from the page URL with
        ' GetCharSetAuto instead of taken from the setting list.
        CharSetStr = GetSiteCharset(ListCharSetIndexC)
        If CharSetStr = "All" Then CharSetStr = GetCharSetAuto(CollectUrl)
        ' The cookie string is turned into a container for this URL, so the request carries the
        ' configured session cookies.
        CookieContainerC = CookieStrToContainer(HttpCookieC, CollectUrl)
        ContentStr = WebGetHttp(CollectUrl, CharSetStr, "GET", True, "", CookieContainerC, "")

        '将内容分页
        PagingContentAr = GetPagingContent(PagingStartC, PagingEndC, LinkStratC, LinkEndC, PagingConnectC, ContentStr, HttpCookieC, ListCharSetIndexC, CollectUrl, DisSeedUrl)

        ' Rows are pages and columns are fields; in joined-paging mode only row 0 is filled.
        ReDim ContentArAr(UBound(PagingContentAr), RowNum)

        ' Pages form the outer loop, so the field rules are split again for every page and each
        ' field is extracted once per page.
        For j = 0 To UBound(PagingContentAr)
            For i = 0 To RowNum
                '分解处理，并以一定规则连接
                TagsLimitAr = Split(ContentTagsArC(i), "[|]")
                ' A rule splits on "[|]" into at least 11 parts. Part 0 is the field name and 1
                ' and 2 are the start and end markers. Part 3 is the loop flag, 4 and 5 are the
                ' required and forbidden lists, and 6 is the LjContentGet flag. Part 7 is the
                ' removal list, 8 is the replacement list, 9 is the delete flag and 10 is the
                ' prefix/suffix pair.
                TagsNameAr(i) = TagsLimitAr(0)
                ' The page string is an array element passed ByRef. When part 9 asks
                ' GetTagsContent to delete matched blocks, the page text changes in place, so
                ' later fields on the same page search text with earlier blocks removed, and field
                ' order matters. Passing True for IfUcase keeps matching case-sensitive.
                TagsDataAr(i) = GetTagsContent(TagsLimitAr(1), TagsLimitAr(2), PagingContentAr(j), CollectUrl, True, TagsLimitAr(3), TagsLimitAr(4), TagsLimitAr(5), TagsLimitAr(9), TagsLimitAr(10))
                '处理内容
                If TagsLimitAr(6) Then
                    ' Part 6 is turned into a Boolean by late conversion, so it holds a value such
                    ' as True or False; when set, the extracted text goes through LjContentGet
                    ' with the page URL and mode 2.
                    TagsDataAr(i) = LjContentGet(TagsDataAr(i), CollectUrl, 2)
                End If
                '数据处理
                If TagsLimitAr(7) <> "" Then
                    ' Removal entries are separated by "@@@", and each entry is first removed
                    ' literally, marker text included, before any marker-driven processing.
                    KeyWordAr = Split(TagsLimitAr(7), "@@@")
                    For k = 0 To UBound(KeyWordAr)
                        TagsDataAr(i) = TagsDataAr(i).Replace(KeyWordAr(k), "")
                        If InStr(KeyWordAr(k), "{模式@=@2}") <> 0 Then
                            ' For an entry carrying this marker, the text before the first "@@"
                            ' and the text between the first and second "@@" are passed to
                            ' DealLabels.
                            TagsDataAr(i) = DealLabels(TagsDataAr(i), Split(KeyWordAr(k), "@@")(0), Split(KeyWordAr(k), "@@")(1))
                        End If
                        If InStr(KeyWordAr(k), "{模式@=@4}") <> 0 Then
                            ' Both ReplaceNum calls run one after the other on the same value,
                            ' with an empty second argument.
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), "", "{清除数字}")
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), "", "{保留数字}")
                        End If
                        If InStr(KeyWordAr(k), "{模式@=@101}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), "", "{强制清除标识}")
                        End If
                        If InStr(KeyWordAr(k), "{模式@=@102}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), "", "{强制保留标识}")
                        End If
                    Next
                End If
                If TagsLimitAr(8) <> "" Then
                    ' Replacement entries are separated by "@@@", and each has the form old|||new;
                    ' for example "foo|||bar" turns every "foo" in the value into "bar".
                    KeyWordAr = Split(TagsLimitAr(8), "@@@")
                    For k = 0 To UBound(KeyWordAr)
                        TagsDataAr(i) = TagsDataAr(i).Replace(Split(KeyWordAr(k), "|||")(0), Split(KeyWordAr(k), "|||")(1))
                        If InStr(KeyWordAr(k), "{转换@=@10}") <> 0 Then
                            ' For conversion markers, the second piece after splitting the entry
                            ' on "||" is passed to ReplaceNum along with the marker keyword.
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), Split(KeyWordAr(k), "||")(1), "{清除数字}")
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), Split(KeyWordAr(k), "||")(1), "{保留数字}")
                        End If
                        If InStr(KeyWordAr(k), "{转换@=@11}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), Split(KeyWordAr(k), "||")(1), "{强制清除标识}")
                        End If
                        If InStr(KeyWordAr(k), "{转换@=@12}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), Split(KeyWordAr(k), "||")(1), "{强制保留标识}")
                        End If
                    Next
                End If

                '合并分页后的结果
                If LinkStratC <> "" And LinkEndC <> "" Then
                    ' With paging links, every page's value is appended to row 0 followed by the
                    ' connector. Two pages giving "A" and "B" with connector "<br>" leave
                    ' "A<br>B<br>", trailing connector included.
                    ContentArAr(0, i) = ContentArAr(0, i) & TagsDataAr(i) & PagingConnectC
                Else
                    ' Without paging links GetPagingContent returns a single page, so j is 0 here
                    ' and row 0 still holds the value.
                    ContentArAr(j, i) = TagsDataAr(i)
                End If

            Next i
        Next j

        '若限制最小长度
        If LimitMinOfAr_1 Then
            ' The article just collected (the Content tag, its pages joined) is measured; when it
            ' is too short, the function ends before AddNew and nothing is stored.
            For i = 0 To RowNum
                ' The measured text is the joined row 0 value; with MinNumOfAr_1 = 200, a Content
                ' of 150 characters ends the call.
                If TagsNameAr(i) = "Content" And Len(ContentArAr(0, i)) < MinNumOfAr_1 Then
                    Exit Function
                End If
            Next
        End If

        ' Collection items are numbered from 1, so item i + 1 fills slot i. An empty or missing
        ' collection gives an empty array, and Join stores "".
        If RelateKeyWord_1 Is Nothing Then RelateKeyWord_1 = New Collection
        ReDim KeyWordAr(RelateKeyWord_1.Count - 1)
        For i = 0 To RelateKeyWord_1.Count - 1
            KeyWordAr(i) = RelateKeyWord_1(i + 1)
        Next

        '判断数据是否为完整的一条数据(忽略CollectUrl)
        IfGetData = True
        ' After the loops TagsDataAr holds each field's value from the last page only, not the
        ' joined text, so these checks judge the last page.
        For i = 0 To UBound(TagsDataAr)
            '若为内容，判断是否隐藏内容，若是则滤掉
            '判断条件，如果内容标识为空
            If TagsNameAr(i) = ("Content") Then
                ' Content passes only when its DealRubbish result has at least 100 characters and
                ' it contains no "&#"; 99 characters rejects the whole record.
                If DealRubbish(TagsDataAr(i)).Length < 100 Or InStr(TagsDataAr(i), "&#") <> 0 Then
                    IfGetData = False
                    Exit For
                End If
            End If
            '若一个标识为空
            If TagsNameAr(i) = "" Or DealRubbish(TagsDataAr(i)) = "" Then
                ' One field with an empty name or an empty cleaned value rejects the whole record,
                ' so nothing is written.
                IfGetData = False
                Exit For
            End If
        Next
        '写数据
        If IfGetData Then
            '打开数据库写数据
            Rs.AddNew()
            ' The fixed metadata columns are filled before the per-field columns, whose names come
            ' from the rules.
            Rs.Fields("CollectUrl").Value = CollectUrl '采集地址
            Rs.Fields("CollectDate").Value = Now() '采集时间
            Rs.Fields("IsPhoto").Value = False '是否有附件
            Rs.Fields("CollectSeed").Value = SeedKeyWord_1 '采集种子
            ' Related keywords are stored as one string; items "a" and "b" become "a@,@b".
            Rs.Fields("RelateKeyWord").Value = Join(KeyWordAr, "@,@") '相关关键字
            Rs.Fields("CollectKeyWord").Value = CollectKeyWord_1 '主关键字
            For i = 0 To UBound(TagsDataAr)
                If TagsNameAr(i) <> "" And DealRubbish(TagsDataAr(i)) <> "" Then
                    ' Each field is written to the column of the same name, which CheckFieldsName
                    ' can add; the stored value is row 0, the joined text in paging mode.
                    Rs.Fields(TagsNameAr(i)).Value = ContentArAr(0, i)
                End If
            Next
            ' The article row is committed before the history row is written on the same
            ' connection.
            Rs.Update()
            '记录采集历史，下次去重(IsExist)时查到
            Dim HistoryRs As New Recordset
            ' The condition 1=2 matches no rows, so the recordset opens empty with the Historyinfo
            ' columns and serves only for AddNew.
            HistoryRs.Open("select * from Historyinfo where 1=2", Rs.ActiveConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            HistoryRs.AddNew()
            HistoryRs.Fields("urlname").Value = CollectUrl
            HistoryRs.Fields("CDate").Value = Now()
            ' The history row pairs the collected URL with the time of collection.
            HistoryRs.Update()
            HistoryRs.Close()
        End If
    End Function

    '收集数据,只收集TagsNameAy、TagsDataAy
    Public Function CollSaveData_Ar(ByVal CollectUrl As String, ByVal ContentTagsArC() As String, ByVal PagingStartC As String, ByVal PagingEndC As String, ByVal LinkStratC As String, ByVal LinkEndC As String, ByVal PagingConnectC As String, ByVal HttpCookieC As String, ByVal ListCharSetIndexC As Integer, ByVal Rs As ADODB.Recordset, ByVal DisSeedUrl As Boolean, ByRef TagsName_1() As String, ByRef TagsData_1() As String) As Object
        '采集内容并返回数组
        On Error Resume Next
        ' Runs the same fetch, paging, extraction and cleanup steps as CollSaveData, but without
        ' the length and completeness checks and without touching Rs.
        Dim i, j, k As Integer
        Dim CollectKeyWord_1 As String
        Dim TagsNameAr(), TagsDataAr(), ContentStr As String, IfGetData As Boolean
        Dim ContentAr() As String, KeyWordAr()
        Dim PagingContentAr() As String, RowNum, ColNum As Integer
        Dim ContentArAr(,) As Object
        Dim CharSetStr, TagsLimitAr() As String
        Dim CookieContainerC As System.Net.CookieContainer
        ' As in CollSaveData, the return value is always the empty string; results come back
        ' through TagsName_1 and TagsData_1.
        CollSaveData_Ar = ""
        If CollectUrl = "" Then Exit Function
        If ContentTagsArC Is Nothing = True Then Exit Function
        RowNum = UBound(ContentTagsArC)
        ReDim TagsNameAr(RowNum)
        ReDim TagsDataAr(RowNum)
        CharSetStr = GetSiteCharset(ListCharSetIndexC)
        If CharSetStr = "All" Then CharSetStr = GetCharSetAuto(CollectUrl)
        CookieContainerC = CookieStrToContainer(HttpCookieC, CollectUrl)
        ContentStr = WebGetHttp(CollectUrl, CharSetStr, "GET", True, "", CookieContainerC, "")

        '将内容分页
        PagingContentAr = GetPagingContent(PagingStartC, PagingEndC, LinkStratC, LinkEndC, PagingConnectC, ContentStr, HttpCookieC, ListCharSetIndexC, CollectUrl, DisSeedUrl)
        ' The page-by-field array has the same layout as in CollSaveData.
        ReDim ContentArAr(UBound(PagingContentAr), RowNum)

        '处理内容
        For j = 0 To UBound(PagingContentAr)
            For i = 0 To RowNum
                '分解处理，并以一定规则连接
                TagsLimitAr = Split(ContentTagsArC(i), "[|]")
                TagsNameAr(i) = TagsLimitAr(0)
                ' The page element goes ByRef here as well, so deleting matched blocks changes the
                ' page text seen by later fields.
                TagsDataAr(i) = GetTagsContent(TagsLimitAr(1), TagsLimitAr(2), PagingContentAr(j), CollectUrl, True, TagsLimitAr(3), TagsLimitAr(4), TagsLimitAr(5), TagsLimitAr(9), TagsLimitAr(10))
                '处理内容
                If TagsLimitAr(6) Then
                    TagsDataAr(i) = LjContentGet(TagsDataAr(i), CollectUrl, 2)
                End If
                '数据处理
                If TagsLimitAr(7) <> "" Then
                    KeyWordAr = Split(TagsLimitAr(7), "@@@")
                    For k = 0 To UBound(KeyWordAr)
                        TagsDataAr(i) = TagsDataAr(i).Replace(KeyWordAr(k), "")
                        If InStr(KeyWordAr(k), "{模式@=@2}") <> 0 Then
                            TagsDataAr(i) = DealLabels(TagsDataAr(i), Split(KeyWordAr(k), "@@")(0), Split(KeyWordAr(k), "@@")(1))
                        End If
                        If InStr(KeyWordAr(k), "{模式@=@4}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), "", "{清除数字}")
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), "", "{保留数字}")
                        End If
                        If InStr(KeyWordAr(k), "{模式@=@101}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), "", "{强制清除标识}")
                        End If
                        If InStr(KeyWordAr(k), "{模式@=@102}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), "", "{强制保留标识}")
                        End If
                    Next
                End If
                If TagsLimitAr(8) <> "" Then
                    KeyWordAr = Split(TagsLimitAr(8), "@@@")
                    For k = 0 To UBound(KeyWordAr)
                        TagsDataAr(i) = TagsDataAr(i).Replace(Split(KeyWordAr(k), "|||")(0), Split(KeyWordAr(k), "|||")(1))
                        If InStr(KeyWordAr(k), "{转换@=@10}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), Split(KeyWordAr(k), "||")(1), "{清除数字}")
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), Split(KeyWordAr(k), "||")(1), "{保留数字}")
                        End If
                        If InStr(KeyWordAr(k), "{转换@=@11}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), Split(KeyWordAr(k), "||")(1), "{强制清除标识}")
                        End If
                        If InStr(KeyWordAr(k), "{转换@=@12}") <> 0 Then
                            TagsDataAr(i) = ReplaceNum(TagsDataAr(i), Split(KeyWordAr(k), "||")(1), "{强制保留标识}")
                        End If
                    Next
                End If
                '合并分页后的结果
                If LinkStratC <> "" And LinkEndC <> "" Then
                    ContentArAr(0, i) = ContentArAr(0, i) & TagsDataAr(i) & PagingConnectC
                    ' Copying the running join back makes TagsDataAr hold the full joined text
                    ' after the last page; without paging links it holds the single page value.
                    TagsDataAr(i) = ContentArAr(0, i)
                Else
                    ContentArAr(j, i) = TagsDataAr(i)
                End If

            Next i
        Next j

        ' The caller's arrays are replaced only here; an early exit on an empty URL or missing
        ' rules leaves them as they were.
        TagsName_1 = TagsNameAr
        TagsData_1 = TagsDataAr
        Exit Function

    End Function

    '将正文按页分段(分单页顺序采集,只用于单个主题采集)
    Public Function GetPagingContent(ByVal PagingStartC As String, ByVal PagingEndC As String, ByVal LinkStartC As String, ByVal LinkEndC As String, ByVal PagingConnectC As String, ByVal StrIn As String, ByVal HttpCookieC As String, ByVal ListCharSetIndexC As Integer, ByVal BasicUrl As String, ByVal DisSeedUrl As Boolean) As String()
        ' Returns one string of page HTML per page; callers take its UBound, so every exit path
        ' yields an array.
        On Error Resume Next
        Dim StartPos, EndPos, i As Integer, BqNum As Integer
        Dim PagingStr As String
        GetPagingContent = Nothing
        '若分页开始、结束都为空则返回原文
        If LinkStartC = "" Or LinkEndC = "" Then
            ' Without both link markers there is no paging, and the result is a single element
            ' holding the page text already fetched.
            GetPagingContent = Nothing
            ReDim GetPagingContent(0)
            GetPagingContent = New String() {StrIn}
            Exit Function
        End If
        PagingStr = StrIn
        '分页处理
        If PagingStartC <> "" And PagingEndC <> "" Then
            ' When both region markers are found, the link search is narrowed to the text between
            ' them. For example, in "xx[P]links[/P]" with "[P]" at 3, the end is found at 11, and
            ' Mid from 6 with length 11-3-3 = 5 gives "links".
            StartPos = InStr(PagingStr, PagingStartC)
            If StartPos <> 0 Then
                EndPos = InStr(StartPos + PagingStartC.Length, PagingStr, PagingEndC)
            End If
            If StartPos <> 0 And EndPos <> 0 Then
                PagingStr = Mid(PagingStr, StartPos + PagingStartC.Length, EndPos - StartPos - PagingStartC.Length)
            End If
        End If
        '分析页面链接
        GetPagingContent = GetHrefByRules(LinkStartC, LinkEndC, PagingStr, BasicUrl, False)
        ' A page without paging links is a single page.
        If GetPagingContent Is Nothing Then Return New String() {StrIn}

        '逐一采集分页内容
        If GetPagingContent Is Nothing = False Then
            ' From here the array of link URLs is replaced with the fetched HTML of those pages.
            Dim WebCharSet1 As String
            Dim WebCharSetList1 As String
            Dim TempUrl As String
            Dim DiscollectSourc As Boolean
            Dim MyCookieContainer As System.Net.CookieContainer
            ' When DisSeedUrl is set, only the linked pages are kept, each slot's URL overwritten
            ' by that page's HTML; the seed page is not included.
            If DisSeedUrl Then
                Dim NewStrAr() As String
                NewStrAr = GetPagingContent
                For i = 0 To UBound(GetPagingContent)
                    ' DoEvents keeps the form responsive between the blocking page fetches.
                    System.Windows.Forms.Application.DoEvents()
                    WebCharSet1 = GetSiteCharset(ListCharSetIndexC)
                    If WebCharSet1 = "All" Then WebCharSet1 = GetCharSetAuto(BasicUrl)
                    ' A cookie container is built for each page URL, so cookies scoped to that
                    ' host are sent.
                    MyCookieContainer = CookieStrToContainer(HttpCookieC, NewStrAr(i))
                    NewStrAr(i) = WebGetHttp(NewStrAr(i), WebCharSet1, "GET", True, "", MyCookieContainer, "")
                Next i

            Else
                Dim GetSourcUrl As String
                Dim NewStrAr() As String
                ' Otherwise the array is one longer: slot 0 is the seed page, fetched again from
                ' BasicUrl, and slots 1 to n are the links, so three links give four pages.
                ReDim NewStrAr(UBound(GetPagingContent) + 1)
                WebCharSet1 = GetSiteCharset(ListCharSetIndexC)
                If WebCharSet1 = "All" Then WebCharSet1 = GetCharSetAuto(BasicUrl)
                MyCookieContainer = CookieStrToContainer(HttpCookieC, GetPagingContent.GetValue(i))
                NewStrAr(0) = WebGetHttp(BasicUrl, WebCharSet1, "GET", True, "", MyCookieContainer, "")
                ' Link i - 1 fills slot i, keeping the seed page first and the links in the order
                ' GetHrefByRules returned them.
                For i = 1 To UBound(GetPagingContent) + 1
                    System.Windows.Forms.Application.DoEvents()
                    WebCharSet1 = GetSiteCharset(ListCharSetIndexC)
                    If WebCharSet1 = "All" Then WebCharSet1 = GetCharSetAuto(BasicUrl)
                    MyCookieContainer = CookieStrToContainer(HttpCookieC, GetPagingContent.GetValue(i - 1))
                    NewStrAr(i) = WebGetHttp(GetPagingContent.GetValue(i - 1), WebCharSet1, "GET", True, "", MyCookieContainer, "")
                Next i
                ' The fetched pages replace the link list as the return value.
                GetPagingContent = NewStrAr

            End If
        End If

    End Function

    '获取标识中间的内容
    Public Function GetTagsContent(ByVal StartStr As String, ByVal EndStr As String, ByRef TotalStr As String, ByVal BasicUrl As String, ByVal IfUcase As Boolean, ByVal IfLoop As Boolean, ByVal MustContentC As String, ByVal MustNotContentC As String, ByVal IfDelTags As Boolean, ByVal TagsAddStr As String) As String
        '当按开始、结束标识抓取成功但无内容时返回 String.Empty 
        On Error Resume Next
        Dim IntStartPoint, IntEndPoint As Integer
        Dim IntStartPointAr(), IntEndPointAr(), IntTotalStep As Integer
        Dim StrReturn As String, IntTempStep, DelStartPoint, DelEndPoint As Integer
        Dim IntTempPoint, IntTempPoint2, IntI, IntTempStep2 As Integer
        Dim EndPoint(), TagsStrAr(), StartStrAr(), EndStrAr() As String
        Dim IntStartPointTempAr(), IntEndPointTempAr(), StartPointTempAr(), EndPointTempAr(), EndPointJ(), IntEndPointEndStep As Integer, IntFullsStep As Integer
        Dim IfMustContent, IfMustNotContent As Boolean
        Dim StartStrAddStr, EndStrAddStr As String
        Dim SearchStr As String
        ' SearchStr is the copy that is searched and may be upper-cased; OrigStr keeps the input
        ' before any deletion, because the loop-mode positions refer to it.
        SearchStr = TotalStr
        Dim OrigStr As String = TotalStr
        StrReturn = ""
        ' TagsAddStr is a prefix and suffix separated by "@,@"; they wrap each accepted block in
        ' loop mode only.
        StartStrAddStr = Split(TagsAddStr, "@,@")(0)
        EndStrAddStr = Split(TagsAddStr, "@,@")(1)
        ' An empty page, marker or base URL returns an empty string at once.
        If SearchStr = "" Or StartStr = "" Or EndStr = "" Or BasicUrl = "" Then
            StrReturn = ""
            Return StrReturn
        End If
        ' IfUcase False upper-cases the page and both markers, so matching ignores case and the
        ' returned text comes from the upper-cased copy.
        If IfUcase = False Then
            SearchStr = UCase(SearchStr)
            StartStr = UCase(StartStr)
            EndStr = UCase(EndStr)
        End If
        ' A marker can be a chain of parts joined by "@@@", each searched after the previous one;
        ' "<div@@@class=a@@@>" matches "<div", then "class=a", then ">".
        StartStrAr = Split(StartStr, "@@@") '获取开始标识数组 
        EndStrAr = Split(EndStr, "@@@") '获取结束标识数组 
        ' If the last part of either chain occurs nowhere, no match is possible and the call
        ' returns at once.
        If InStr(SearchStr, StartStrAr(UBound(StartStrAr))) = 0 Or InStr(SearchStr, EndStrAr(UBound(EndStrAr))) = 0 Then
            StrReturn = ""
            Return StrReturn

        End If
        If IfLoop = False Then  '默认状态只取第一组
            '取第一组
            IntStartPoint = InStr(1, SearchStr, StartStrAr(0))
            ' The position of the first start part is kept for the deletion span; IntStartPoint
            ' ends at the last part.
            IntTempPoint = IntStartPoint
            If UBound(StartStrAr) > 0 And IntStartPoint <> 0 Then
                For IntTempStep = 1 To UBound(StartStrAr)
                    IntStartPoint = InStr(IntStartPoint + StartStrAr(IntTempStep - 1).Length, SearchStr, StartStrAr(IntTempStep))
                Next
            End If

            If IntStartPoint = 0 Then
                Return StrReturn
            End If

            ' The end chain is searched after the last start part; in the trace, "</div>" is
            ' searched from 14 and found at 16.
            IntEndPoint = InStr(IntStartPoint + StartStrAr(UBound(StartStrAr)).Length, SearchStr, EndStrAr(0))
            If UBound(EndStrAr) > 0 And IntEndPoint <> 0 Then
                For IntTempStep = 1 To UBound(EndStrAr)
                    IntEndPoint = InStr(IntEndPoint + EndStrAr(IntTempStep - 1).Length, SearchStr, EndStrAr(IntTempStep))
                Next
                IntTempPoint2 = IntEndPoint
            End If
            If IntEndPoint = 0 Then
                Return StrReturn
            End If
            '得出未处理内容
            StrReturn = Mid(SearchStr, IntStartPoint + StartStrAr(UBound(StartStrAr)).Length, IntEndPoint - IntStartPoint - StartStrAr(UBound(StartStrAr)).Length)
            ' Addresses in the block are rewritten against BasicUrl before the content checks run,
            ' so the checks see the rewritten text.
            StrReturn = GetTotalUrl.CheckSiteUrl(StrReturn, BasicUrl)
            '删除内容
            If IfDelTags Then
                If IntTempPoint <> 0 And IntTempPoint2 <> 0 Then
                    ' The cut runs from the first start part to the end of the last end part; in
                    ' the trace this is Mid from 1 with length 6 + 16 - 1 = 21, the whole element.
                    ' Replace removes every occurrence of that text, not only this one.
                    TotalStr = Replace(TotalStr, Mid(TotalStr, IntTempPoint, (EndStrAr(UBound(EndStrAr)).Length + IntTempPoint2 - IntTempPoint)), "")
                End If
            End If
            '内容是否符合规则验证
            ' Entries are separated by "@#@"; a match that fails a check gives "".
            If MustContentC <> "" Then
                ' Every required entry must occur; "a@#@b" needs both "a" and "b" in the block.
                For IntI = 0 To UBound(Split(MustContentC, "@#@"))
                    If InStr(StrReturn, Split(MustContentC, "@#@")(IntI)) = 0 Then
                        Return ""
                    End If
                Next
            End If
            '内容是否符合非规则验证
            If MustNotContentC <> "" Then
                ' A single occurrence of any forbidden entry rejects the block.
                For IntI = 0 To UBound(Split(MustNotContentC, "@#@"))
                    If InStr(StrReturn, Split(MustNotContentC, "@#@")(IntI)) <> 0 Then
                        Return ""
                    End If
                Next
            End If
            Return StrReturn
        End If
        '开始标识、结束标识分组，此处要考虑循环性抓数据
        IntStartPoint = 0

        ' The first pass only counts complete start-chain matches so the arrays can be sized; each
        ' new search begins one past the previous match's last part.
        Do
            '搜索开始标识
            IntTempPoint = InStr(IntStartPoint + 1, SearchStr, StartStrAr(0))
            '判断是否有子结构，若有则逐个对比
            If UBound(StartStrAr) > 0 And IntTempPoint <> 0 Then
                For IntTempStep = 1 To UBound(StartStrAr)
                    IntTempPoint = InStr(IntTempPoint + StartStrAr(IntTempStep - 1).Length, SearchStr, StartStrAr(IntTempStep))
                Next
            End If

            If IntTempPoint <> 0 Then
                IntTotalStep = IntTotalStep + 1
                IntStartPoint = IntTempPoint
            Else
                Exit Do
            End If
        Loop
        '生成数组
        ReDim IntStartPointAr(IntTotalStep - 1)
        ' A count of zero gives empty arrays, and the later loops then collect nothing, so an
        ' empty string is returned.
        ReDim IntEndPointAr(IntTotalStep - 1)
        ReDim EndPoint(IntTotalStep - 1)
        ReDim IntStartPointTempAr(IntTotalStep - 1)
        ReDim EndPointJ(IntTotalStep - 1)
        '遍历并生成数组
        IntStartPoint = 0
        IntI = 0
        ' The second pass repeats the same search, recording both where each match's first part
        ' begins (for deletion) and where its last part sits (for extraction).
        Do
            '搜索开始标识
            IntTempPoint = InStr(IntStartPoint + 1, SearchStr, StartStrAr(0))
            IntStartPointTempAr(IntI) = IntTempPoint
            '判断是否有子结构，若有则逐个对比
            If UBound(StartStrAr) > 0 And IntTempPoint <> 0 Then
                For IntTempStep = 1 To UBound(StartStrAr)
                    IntTempPoint = InStr(IntTempPoint + StartStrAr(IntTempStep - 1).Length, SearchStr, StartStrAr(IntTempStep))
                Next
            End If


            If IntTempPoint <> 0 Then
                IntStartPointAr(IntI) = IntTempPoint
                IntStartPoint = IntTempPoint
                IntI = IntI + 1
            Else
                Exit Do
            End If
        Loop
        ' IntI now holds the last index of the recorded starts.
        IntI = IntI - 1


        IntFullsStep = 0
        '生成结束数组
        For IntTempStep = 0 To IntI
            ' Each end chain is searched after its own start with no limit at the next start, so
            ' one end can close several starts and blocks can overlap.
            IntTempPoint = InStr(IntStartPointAr(IntTempStep) + StartStrAr(UBound(StartStrAr)).Length, SearchStr, EndStrAr(0))
            If UBound(EndStrAr) > 0 And IntTempPoint <> 0 Then
                For IntTempStep2 = 1 To UBound(EndStrAr)
                    IntTempPoint = InStr(IntTempPoint + EndStrAr(IntTempStep2 - 1).Length, SearchStr, EndStrAr(IntTempStep2))
                    ' EndPointJ records where the last end part begins, which sets the end of the
                    ' deletion span.
                    EndPointJ(IntFullsStep) = IntTempPoint
                Next
            End If
            If IntTempPoint <> 0 Then
                IntEndPointAr(IntFullsStep) = IntTempPoint
                IntFullsStep = IntFullsStep + 1
            Else
                ' The first start with no matching end stops the pass, and every later start is
                ' dropped.
                Exit For
            End If
        Next
        IntFullsStep = IntFullsStep - 1
        '截取文本
        '并逐个进行必须包含与必须不包含验证
        For IntTempStep = 0 To IntFullsStep
            ' Each block is cut with the same formula as in single mode, between the last start
            ' part and the first end match.
            EndPoint(IntTempStep) = Mid(SearchStr, IntStartPointAr(IntTempStep) + StartStrAr(UBound(StartStrAr)).Length, IntEndPointAr(IntTempStep) - IntStartPointAr(IntTempStep) - StartStrAr(UBound(StartStrAr)).Length)
            '删除内容
            If IfDelTags Then
                If IntStartPointTempAr(IntTempStep) <> 0 And EndPointJ(IntTempStep) <> 0 Then
                    ' The positions are those of the page as it came, so each block is read from
                    ' OrigStr: every cut before it has shortened TotalStr.
                    TotalStr = Replace(TotalStr, Mid(OrigStr, IntStartPointTempAr(IntTempStep), EndStrAr(UBound(EndStrAr)).Length + EndPointJ(IntTempStep) - IntStartPointTempAr(IntTempStep)), "")
                End If
            End If


            ' Both flags are reset for every block, so each block is judged on its own.
            IfMustContent = True
            IfMustNotContent = True
            '内容是否符合规则验证
            If MustContentC <> "" Then
                For IntI = 0 To UBound(Split(MustContentC, "@#@"))

                    If InStr(EndPoint(IntTempStep), Split(MustContentC, "@#@")(IntI)) = 0 Then
                        IfMustContent = False
                        Exit For
                    End If

                Next
            End If
            '内容是否符合非规则验证
            If MustNotContentC <> "" Then
                For IntI = 0 To UBound(Split(MustNotContentC, "@#@"))

                    If InStr(EndPoint(IntTempStep), Split(MustNotContentC, "@#@")(IntI)) <> 0 Then
                        IfMustNotContent = False
                        Exit For
                    End If

                Next
            End If

            If IfMustContent And IfMustNotContent Then
                ' Accepted blocks are concatenated with the wrapper; blocks "a" and "b" with
                ' TagsAddStr "<p>@,@</p>" give "<p>a</p><p>b</p>".
                StrReturn = StrReturn & StartStrAddStr & EndPoint(IntTempStep) & EndStrAddStr

            End If

        Next
        StrReturn = GetTotalUrl.CheckSiteUrl(StrReturn, BasicUrl) '补全地址
        Return StrReturn

    End Function

    '检查是否有表，若无则添加
    Public Sub CheckTableName(ByVal Adb As ADODB.Connection)
        Dim SqlStr As String
        Try
            ' The ALTER doubles as an existence test: when it throws, the Catch creates PubData
            ' with its full column set, ExtractContent included.
            Adb.Execute("ALTER Table PubData ADD COLUMN ExtractContent MEMO")
        Catch ex As Exception
            Adb.Execute("CREATE TABLE PubData (ID AUTOINCREMENT,DataClass Integer,CollectUrl Memo,CollectDate DateTime,Content Memo,InfoOutHref Memo,ClassIDUrl Memo,InfoTitle Memo,IsRead YesNo,TimeOut Integer,IsAuditing YesNo,Passport Memo,GroupName Memo,ListCharSetIndex Integer,NewsSource Memo,NewsContent Memo,IsImport YesNo,ImportHref Memo,IsPhoto YesNo,TimeOutRule Memo,CollectSeed Memo,RelateKeyWord Memo,CollectKeyWord Memo,ExtractContent Memo)")
        End Try
    End Sub
    '检查添加字段
    Public Sub CheckFieldsName(ByVal Adb As ADODB.Connection, ByVal FiledsName As String)
        Dim SqlStr As String
        Try
            ' Closing brackets are removed so the name stays inside the bracketed identifier, so
            ' "a]b" becomes column [ab]; any exception from the ALTER is swallowed.
            Adb.Execute("ALTER Table PubData ADD COLUMN [" & Replace(FiledsName, "]", "") & "] MEMO")
        Catch ex As Exception

        End Try
    End Sub

End Module
