' Works through the URLs in AllUrl by advancing CollStartedPos, and saves articles through ARs. In
' plain mode, each URL goes to CollSaveData as one article, together with the seed keyword and
' related keyword at the same position. In rewrite mode, a batch of seed pages is collected with
' CollSaveData_Ar. Their main-field text is then joined, passed through Pseudo_Original twice and
' cut into equal chunks, and each chunk is stored with one seed's URL, keywords and other fields.
' Both modes check TdStopFor, and when DealExistC is set they skip URLs that IsExist finds in ADb.
Imports System.Threading
Imports System.Web
Imports ADODB

Public Class MultiCollectTask
    Friend TaskIndexC As Integer
    ''' <summary>
    ''' Positions start at 1. SeedKeyWordC and RelateKeyWordC are read at the same positions, so all
    ''' three collections must stay aligned.
    ''' </summary>
    Friend AllUrl As New Collection
    Friend CollStartedPos As Integer
    Friend ADb As New Connection
    Friend ARs As Recordset
    Friend ContentTagsArC() As String
    Friend PagingStartC, PagingEndC, LinkStartC, LinkEndC, PagingConnectC, HttpCookieC As String
    Friend ListCharSetIndexC, CollectSpaceTimeC As Integer
    Friend DisSeedUrlC As Boolean
    Friend SeedKeyWordC, RelateKeyWordC As Collection
    Friend DealExistC As Boolean
    Friend ObjList As ListBox
    Friend TaskNameInside As String
    ''' <summary>
    ''' Counts URLs passed to a save call, not rows actually written.
    ''' </summary>
    Friend SuccessCount As Integer = 0
    Friend LimitMinOfArC As Boolean
    Friend MinNumOfArC As Integer
    Friend RndArticleC As Boolean
    Friend NumOfSeedArticleC, NumOfNewArticleC As Integer

    Public Sub CollectTdMain()
        On Error Resume Next
        While (CollStartedPos < AllUrl.Count)
            If TdStopFor(TaskIndexC) Then
                Exit Sub
            End If

            ' Rewrite mode. The else branch handles one URL per pass.
            If RndArticleC And SoftClass >= 4 Then


                '取伪原创
                Dim Idx(NumOfSeedArticleC - 1) As Integer
                Dim ContArr(NumOfSeedArticleC - 1)(), ContTagArr(NumOfSeedArticleC - 1)() As String
                Dim i, j As Integer
                i = 1
                ' i advances only when a seed is collected, so URLs skipped as existing use no
                ' slot. Running past the end of AllUrl leaves the method without writing anything
                ' from the partial batch.
                While i <= NumOfSeedArticleC
                    If TdStopFor(TaskIndexC) Then
                        Exit While
                    End If
                    CollStartedPos += 1
                    Idx(i - 1) = CollStartedPos
                    If Idx(i - 1) > AllUrl.Count Then
                        Exit Sub
                    End If
                    If DealExistC Then
                        If Not IsExist(AllUrl(Idx(i - 1)), ADb) Then
                            ListBox2Show(CStr(Now()) & TaskNameInside & "开始处理：" & AllUrl(Idx(i - 1)) & "  总采集成功条数：" & SuccessCount & "  ..", ObjList)
                            ' Below, ContArr(i - 1) is read as the seed's field names and
                            ' ContTagArr(i - 1) as the values at the same index.
                            CollSaveData_Ar(AllUrl(Idx(i - 1)), ContentTagsArC, PagingStartC, PagingEndC, LinkStartC, LinkEndC, PagingConnectC, HttpCookieC, ListCharSetIndexC, ARs, DisSeedUrlC, ContArr(i - 1), ContTagArr(i - 1))
                            i += 1
                            SuccessCount += 1
                            ' The pause of CollectSpaceTimeC seconds follows only collected URLs.
                            System.Threading.Thread.Sleep(CollectSpaceTimeC * 1000)
                        End If
                    Else
                        ListBox2Show(CStr(Now()) & TaskNameInside & "开始处理：" & AllUrl(Idx(i - 1)) & "  总采集成功条数：" & SuccessCount & "  ..", ObjList)
                        CollSaveData_Ar(AllUrl(Idx(i - 1)), ContentTagsArC, PagingStartC, PagingEndC, LinkStartC, LinkEndC, PagingConnectC, HttpCookieC, ListCharSetIndexC, ARs, DisSeedUrlC, ContArr(i - 1), ContTagArr(i - 1))
                        i += 1
                        SuccessCount += 1
                        System.Threading.Thread.Sleep(CollectSpaceTimeC * 1000)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                End While

                Dim ContString As String = ""
                ' Only values whose field name equals OrignalWord are joined, seed after seed,
                ' into the text that is rewritten.
                For i = 1 To NumOfSeedArticleC
                    For j = 0 To UBound(ContTagArr(i - 1))
                        If ContArr(i - 1)(j) <> "" And ContArr(i - 1)(j) = OrignalWord And ContTagArr(i - 1)(j) <> "" Then
                            ContString = ContString & ContTagArr(i - 1)(j)
                        End If
                    Next
                Next

                ContString = Pseudo_Original(ContString)
                ContString = Pseudo_Original(ContString)
                ' Each new article gets SLen \ NumOfNewArticleC characters, and the leftover
                ' characters at the end are dropped. With 1003 characters and 4 articles, article
                ' 1 takes characters 1 to 250, article 4 takes 751 to 1000, and the last 3 are
                ' lost.
                Dim SLen As Integer = ContString.Length
                For i = 1 To NumOfNewArticleC
                    Dim RelateKeyQuote(RelateKeyWordC.Count - 1) As String
                    Dim TmpString As String, SuccessWr As Boolean, y As Integer
                    ' With 3 seeds and 5 new articles, SeedI runs 0, 1, 2, 0, 1.
                    Dim SeedI As Integer = (i - 1) Mod NumOfSeedArticleC

                    ' Every article gets the whole related-keyword list, which is joined with '|'
                    ' into the tag field.
                    For y = 0 To RelateKeyWordC.Count - 1
                        RelateKeyQuote(y) = RelateKeyWordC(y + 1)
                    Next

                    '先取内容
                    TmpString = Mid(ContString, (SLen \ NumOfNewArticleC) * (i - 1) + 1, (SLen \ NumOfNewArticleC))

                    '判断是否成功录入
                    SuccessWr = True

                    ' The user's minimum is checked before the 〖分页〗 markers are removed, and the
                    ' fixed 100-character minimum after.
                    If LimitMinOfArC Then
                        If DealRubbish(TmpString).Length < MinNumOfArC Then
                            SuccessWr = False
                        End If
                    End If
                    TmpString = TmpString.Replace("〖分页〗", "")
                    If DealRubbish(TmpString).Length < 100 Then
                        SuccessWr = False
                    End If

                    ' New article i takes its URL, keywords and tagged fields from seed i, counted round the seeds.
                    For j = 0 To UBound(ContTagArr(SeedI))
                        ' A seed with any empty field name or value yields no article.
                        If ContArr(SeedI)(j) = "" Or ContTagArr(SeedI)(j) = "" Then
                            SuccessWr = False
                            Exit For
                        End If
                    Next

                    If SuccessWr Then

                        ARs.AddNew()
                        ARs.Fields(DBTabConte_Url).Value = AllUrl(Idx(SeedI))
                        ARs.Fields(DBTabConte_AddTime).Value = Now
                        ARs.Fields(DBTabConte_IsPublic).Value = False
                        ' Keywords are read at the seed's AllUrl position, which is held in Idx.
                        ARs.Fields(DBTabConte_Keyword).Value = SeedKeyWordC(Idx(SeedI)).ToString
                        ARs.Fields(DBTabConte_TagWord).Value = Join(RelateKeyQuote, "|")
                        ARs.Fields(DBTabConte_ReleToKeyword).Value = RelateKeyWordC(Idx(SeedI)).ToString

                        For j = 0 To UBound(ContTagArr(SeedI))
                            ' The OrignalWord field is left out here, because the rewritten chunk
                            ' in 自动内容 takes its place.
                            If ContArr(SeedI)(j) <> "" And ContArr(SeedI)(j) <> OrignalWord And ContTagArr(SeedI)(j) <> "" Then
                                ARs.Fields(ContArr(SeedI)(j)).Value = ContTagArr(SeedI)(j)
                            End If
                        Next
                        ARs.Fields("自动内容").Value = TmpString
                        ARs.Update()
                    End If

                Next
            Else

                CollStartedPos += 1
                Dim Url As Integer = CollStartedPos
                If Url > AllUrl.Count Then Exit Sub

                If DealExistC Then
                    If Not IsExist(AllUrl(Url), ADb) Then
                        ListBox2Show(CStr(Now()) & TaskNameInside & "开始处理：" & AllUrl(Url) & "  总采集成功条数：" & SuccessCount & "  ..", ObjList)
                        CollSaveData(AllUrl(Url), ContentTagsArC, PagingStartC, PagingEndC, LinkStartC, LinkEndC, PagingConnectC, HttpCookieC, ListCharSetIndexC, ARs, DisSeedUrlC, SeedKeyWordC(Url).ToString, RelateKeyWordC, RelateKeyWordC(Url).ToString, LimitMinOfArC, MinNumOfArC)
                        SuccessCount += 1
                        System.Threading.Thread.Sleep(CollectSpaceTimeC * 1000)
                    End If
                Else
                    ListBox2Show(CStr(Now()) & TaskNameInside & "开始处理：" & AllUrl(Url) & "  总采集成功条数：" & SuccessCount & "  ..", ObjList)
                    CollSaveData(AllUrl(Url), ContentTagsArC, PagingStartC, PagingEndC, LinkStartC, LinkEndC, PagingConnectC, HttpCookieC, ListCharSetIndexC, ARs, DisSeedUrlC, SeedKeyWordC(Url).ToString, RelateKeyWordC, RelateKeyWordC(Url).ToString, LimitMinOfArC, MinNumOfArC)
                    SuccessCount += 1
                    System.Threading.Thread.Sleep(CollectSpaceTimeC * 1000)
                End If
            End If
        End While
    End Sub

End Class
