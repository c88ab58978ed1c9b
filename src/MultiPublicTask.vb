Imports System.Threading

''' <summary>
''' Posts a task's collected rows through a posting module (入库接口). Several threads run
''' PublicTdMain on this one instance; PublicedPos is their shared cursor into IDs.
''' </summary>
Public Class MultiPublicTask
    Friend TaskIndexC As Integer
    Friend ADb As ADODB.Connection
    Friend ClassIdC, CookieC, PostBackC, PostDataC, RefererBackC, SiteRootFloderC, TimeFormatC, TaskNameInside As String
    Friend IDs() As Integer
    Friend LimitNumOfPulicC As Boolean
    Friend MaxNumOfPublicC As Integer
    Friend PostRndArC() As String
    Friend PublicedPos As Integer
    Friend SiteCharsetIndexC, UBBC, PublicTypeC, RndTimeEndC, RndTimeStartC, DataInfoTimeC As Integer
    Friend ObjList As ListBox
    Friend TitleDealTypeC, NumOfKeyWordC, PosOfKeyWordC As Integer
    Friend AddCustomWords1C, AddCustomWords2C As Boolean
    Friend CustomWords1C, FixWordsC, CustomWords2C As String
    Friend BrokenSentenceC, ReplaceWordsC, DelRndSentenceC, RndTranslateC, RndArticleC As Boolean
    Friend NumOfSeedArticleC, NumOfNewArticleC As Integer
    Friend TitleInContentC, SeedKeyInContentC, ReKeyInContentC As Boolean
    Friend TitleInContentTypeC, TitleInContentDensityC, TitleInContentNumC As Integer
    Friend SeedKeyInContentTypeC, SeedKeyInContentDensityC, SeedKeyInContentNumC As Integer
    Friend ReKeyInContentTypeC, ReKeyInContentDensityC, ReKeyInContentNumC As Integer
    Friend InsertTypeC, FontChangeC As Integer
    Friend KeyWordBeforeC, KeyWordBackC As String
    Friend DealWithEncodeC As Boolean
    Friend DealWithEncodeIndexC As Integer
    Friend OpenSprocketC As Boolean
    Friend HrefUpNumC, HrefDownNumC As Integer
    Friend HrefBlacklistC As String
    Friend ArcFrontNumC, ArcBackNumC As Integer
    Friend TitleRndPYC, ContentRndPYC As Boolean

    ''' <summary>
    ''' Takes ids in turn until IDs runs out, the task is stopped or the cap is reached. Each row gets
    ''' its title and content made with the task's switches, then the module's PostData is posted
    ''' with these placeholders filled, each URL-encoded in the site's charset:
    ''' [!title] [!content] [!classid] [!time] (now in TimeFormatC) [!seedkey] [!relatekey]
    ''' [!tagkey] and [!rnd] (one of the module's random values, drawn for each post). A row is
    ''' marked published only when the site answers: WebGetHttp gives "" for an error, an HTTP
    ''' error status or no answer.
    ''' </summary>
    Public Sub PublicTdMain()
        On Error Resume Next
        Dim Pos, i As Integer
        Dim Rs As New ADODB.Recordset
        Dim Title, Content, SeedKey, RelateKey, TagKey, KeyWords, Tmp, PostStr, Url, Referer, Back As String
        Dim Cookies As System.Net.CookieContainer
        Dim Charset As String = GetSiteCharset(SiteCharsetIndexC)
        If Charset = "All" Then Charset = GetCharSetAuto(SiteRootFloderC & PostBackC)

        Rs.Open("Select * from [PubData]", ADb, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Do
            If TdStopFor(TaskIndexC) Then Exit Do
            Pos = Interlocked.Increment(PublicedPos) - 1
            If Pos > UBound(IDs) Then Exit Do
            ' Counts the rows taken, so an unregistered copy (cap 8) deals with its first 8 only.
            If LimitNumOfPulicC And Pos >= MaxNumOfPublicC Then Exit Do

            Rs.MoveFirst()
            Do While Not Rs.EOF
                If Rs.Fields("id").Value = IDs(Pos) Then Exit Do
                Rs.MoveNext()
            Loop
            If Rs.EOF Then Continue Do

            ' The title is the collected column InfoTitle, the content the OrignalWord tag column.
            Title = Rs.Fields("InfoTitle").Value.ToString
            If RndArticleC Then
                Content = Rs.Fields("自动内容").Value.ToString
            Else
                Content = Rs.Fields(OrignalWord).Value.ToString
            End If
            SeedKey = Rs.Fields(DBTabConte_Keyword).Value.ToString
            RelateKey = Rs.Fields(DBTabConte_ReleToKeyword).Value.ToString
            TagKey = Rs.Fields(DBTabConte_TagWord).Value.ToString
            ' Related keyword first, then the tag words, each once.
            Dim KeyList As New List(Of String)
            For Each Tmp In Split(RelateKey & "|" & TagKey, "|")
                If Tmp <> "" And Not KeyList.Contains(Tmp) Then KeyList.Add(Tmp)
            Next
            KeyWords = Join(KeyList.ToArray, "|")
            ListBox2Show(Now & " 任务【" & TaskNameInside & "】正在处理:" & Title, ObjList)

            '标题: 1 keeps it, 2 puts NumOfKeyWordC keywords before (PosOfKeyWordC 1) or after it,
            '3 makes it of the keywords only; FixWordsC joins the pieces.
            Dim TitleKeys As String = ""
            For i = 0 To Math.Min(NumOfKeyWordC, KeyList.Count) - 1
                TitleKeys = TitleKeys & IIf(i = 0, "", FixWordsC) & KeyList(i)
            Next
            If TitleKeys <> "" Then
                If TitleDealTypeC = 2 Then
                    If PosOfKeyWordC = 1 Then Title = TitleKeys & FixWordsC & Title Else Title = Title & FixWordsC & TitleKeys
                ElseIf TitleDealTypeC = 3 Then
                    Title = TitleKeys
                End If
            End If
            ' Custom words: one of the "|"-separated words, before (1) and after (2) the title.
            Randomize()
            If AddCustomWords1C And CustomWords1C <> "" Then Title = Split(CustomWords1C, "|")(Int(Rnd() * (UBound(Split(CustomWords1C, "|")) + 1))) & Title
            If AddCustomWords2C And CustomWords2C <> "" Then Title = Title & Split(CustomWords2C, "|")(Int(Rnd() * (UBound(Split(CustomWords2C, "|")) + 1)))

            '内容: a step that gives "" (nothing it could work on) leaves the content as it was.
            If BrokenSentenceC Then
                ListBox2Show(Now & " 任务【" & TaskNameInside & "】打乱句子", ObjList)
                Tmp = SentenceBreak.Pseudo_Original(Content) : If Tmp <> "" Then Content = Tmp
            End If
            If ReplaceWordsC Then
                ListBox2Show(Now & " 任务【" & TaskNameInside & "】同义词替换", ObjList)
                Tmp = TYCReplace.RePlaceWordsMain(Content) : If Tmp <> "" Then Content = Tmp
            End If
            If DelRndSentenceC Then
                ListBox2Show(Now & " 任务【" & TaskNameInside & "】随机删句", ObjList)
                Tmp = RndSentenceDel.GetDelRndSentence(Content) : If Tmp <> "" Then Content = Tmp
            End If
            If RndTranslateC Then
                ListBox2Show(Now & " 任务【" & TaskNameInside & "】随机翻译", ObjList)
                Tmp = TranslateRnd.RndSentenceTran(Content) : If Tmp <> "" Then Content = Tmp
            End If
            ' Keywords go in anywhere in the text (InsertTypeC 2: into its tags), by density (type 1)
            ' or by count (type 2); in the text they are styled (FontChangeC 1 bold, 2 italic,
            ' 3 underlined) inside KeyWordBeforeC/KeyWordBackC.
            Dim KeyBefore As String = KeyWordBeforeC, KeyBack As String = KeyWordBackC
            If FontChangeC >= 1 And FontChangeC <= 3 And InsertTypeC <> 2 Then
                KeyBefore = KeyWordBeforeC & "<" & Mid("biu", FontChangeC, 1) & ">"
                KeyBack = "</" & Mid("biu", FontChangeC, 1) & ">" & KeyWordBackC
            End If
            Dim KeyIn() As Boolean = {TitleInContentC, SeedKeyInContentC, ReKeyInContentC}
            Dim KeyText() As String = {Title, SeedKey, KeyWords}
            Dim KeyType() As Integer = {TitleInContentTypeC, SeedKeyInContentTypeC, ReKeyInContentTypeC}
            Dim KeyDensity() As Integer = {TitleInContentDensityC, SeedKeyInContentDensityC, ReKeyInContentDensityC}
            Dim KeyNum() As Integer = {TitleInContentNumC, SeedKeyInContentNumC, ReKeyInContentNumC}
            For i = 0 To 2
                If KeyIn(i) And KeyText(i) <> "" Then
                    ListBox2Show(Now & " 任务【" & TaskNameInside & "】插入关键词:" & KeyText(i), ObjList)
                    If InsertTypeC = 2 Then
                        Tmp = InsertKeyWord.ContentSEO_Dot(Content, KeyText(i), KeyType(i), KeyDensity(i), KeyNum(i), KeyBefore, KeyBack, DealWithEncodeC, DealWithEncodeIndexC)
                    Else
                        Tmp = InsertKeyWord.ContentSEO(Content, KeyText(i), KeyType(i), KeyDensity(i), KeyNum(i), KeyBefore, KeyBack, DealWithEncodeC, DealWithEncodeIndexC)
                    End If
                    If Tmp <> "" Then Content = Tmp
                End If
            Next
            ' Content format: 1 HTML as it is, 2 UBB.
            If UBBC = 2 Then Content = Basic.HTML2UBB(Content)
            If OpenSprocketC Then
                ListBox2Show(Now & " 任务【" & TaskNameInside & "】插入链轮链接", ObjList)
                Tmp = LLRelete.LLContentDeal_M(Content, KeyWords, HrefUpNumC, HrefDownNumC, HrefBlacklistC)
                If Tmp <> "" Then Content = Tmp
                If ArcFrontNumC > 0 Then Content = Join(LLRelete.GetLLUrlByNum(ArcFrontNumC, HrefBlacklistC), "<br>") & "<br>" & Content
                If ArcBackNumC > 0 Then Content = Content & "<br>" & Join(LLRelete.GetLLUrlByNum(ArcBackNumC, HrefBlacklistC), "<br>")
            End If
            If TitleRndPYC Then Title = HzToPyMain.TitleRndPY_Detail(Title)
            If ContentRndPYC Then Content = HzToPyMain.ContentRndPY_Detail(Content)

            '发布
            PostStr = PostDataC
            PostStr = PostStr.Replace("[!title]", GetUrlEncode(Title, Charset))
            PostStr = PostStr.Replace("[!content]", GetUrlEncode(Content, Charset))
            PostStr = PostStr.Replace("[!classid]", GetUrlEncode(ClassIdC, Charset))
            PostStr = PostStr.Replace("[!time]", GetUrlEncode(Basic.GetTime(Now, TimeFormatC), Charset))
            PostStr = PostStr.Replace("[!seedkey]", GetUrlEncode(SeedKey, Charset))
            PostStr = PostStr.Replace("[!relatekey]", GetUrlEncode(RelateKey, Charset))
            PostStr = PostStr.Replace("[!tagkey]", GetUrlEncode(TagKey, Charset))
            If PostRndArC IsNot Nothing Then PostStr = PostStr.Replace("[!rnd]", GetUrlEncode(PostRndArC(Int(Rnd() * (UBound(PostRndArC) + 1))), Charset))
            Url = SiteRootFloderC & PostBackC
            Referer = ""
            If RefererBackC <> "" Then Referer = SiteRootFloderC & RefererBackC
            Cookies = CookieStrToContainer(CookieC, Url)
            Back = WebGetModule.WebGetHttp(Url, Charset, "POST", True, PostStr, Cookies, Referer)

            If Back <> "" Then
                Rs.Fields(DBTabConte_IsPublic).Value = True
                Rs.Update()
                ListBox2Show(Now & " 任务【" & TaskNameInside & "】发布成功:" & Title, ObjList)
            Else
                ListBox2Show(Now & " 任务【" & TaskNameInside & "】发布失败:" & Title, ObjList)
            End If

            ' PublicTypeC 2 waits a random RndTimeStartC to RndTimeEndC seconds, else DataInfoTimeC.
            Dim WaitTime As Integer = DataInfoTimeC
            If PublicTypeC = 2 Then WaitTime = Int(Rnd() * (RndTimeEndC - RndTimeStartC + 1)) + RndTimeStartC
            For i = 1 To WaitTime * 10
                If TdStopFor(TaskIndexC) Then Exit For
                Sleep(100)
            Next
        Loop
        Rs.Close()
    End Sub
End Class
