' Loads settings from XML files under the application folder into the caller's variables, into the
' shared PublicData store, or straight into the SpiderRules form. The files cover modules, tasks,
' spider rules and system settings. Each routine opens an XmlTextReader, enters a fixed root
' element and then calls ReadElementString once per child. The calls must follow the exact order
' in which the children appear in the file, because the reader only moves forward. Every routine
' runs under On Error Resume Next, so a missing file, element or bad value skips that statement
' and leaves its target unchanged. The spider-rule readers then compare a Base64-encoded "Ver"
' element with PublicData.Ver and end the process when the stored value is greater.
Imports System.Xml
Module ReadSet
    ''' <summary>
    ''' Fills the ByRef outputs from Moudle\&lt;MoudleFileName&gt;.xml, whose root is MoudleSet.
    ''' Only fields that read without error are overwritten, so the caller's earlier values survive
    ''' a missing file or element. PostRndAr is replaced only when its element holds text.
    ''' </summary>
    Public Sub ReadMoudleSet(ByVal MoudleFileName As String, ByRef PostBack As String, ByRef RefererBack As String, ByRef PostData As String, ByRef PostRndAr() As String, ByRef MoudleName As String, ByRef MoudleInfo As String, ByRef TimeFormat As String)
        ' Each failing statement below is skipped and execution continues with the next one. The
        ' same holds in every routine in this module, so no error ever reaches the caller.
        On Error Resume Next
        Dim XmlReader As New XmlTextReader(My.Application.Info.DirectoryPath + "\Moudle\" + MoudleFileName + ".xml")
        ' With no resolver, the reader does not fetch external DTDs or entities that the file
        ' refers to.
        XmlReader.XmlResolver = Nothing
        Dim TempStr As String
        ' Reads the opening MoudleSet tag and places the reader on its first child. If the root
        ' has another name, this call fails and the child reads that follow fail too.
        XmlReader.ReadStartElement("MoudleSet")
        PostBack = XmlReader.ReadElementString("PostBack")
        RefererBack = XmlReader.ReadElementString("RefererBack")
        PostData = XmlReader.ReadElementString("PostData")
        ' PostRndAr is read into a temporary before MoudleName because the reads must follow the
        ' element order in the file, not the order in which the values are used.
        TempStr = XmlReader.ReadElementString("PostRndAr")
        MoudleName = XmlReader.ReadElementString("MoudleName")
        ' An empty or missing element (Nothing compares equal to "" in VB) leaves the caller's
        ' array untouched rather than setting it to a one-element array holding "".
        If TempStr <> "" Then
            ' The whole four-character string "[||]" acts as the delimiter, so "a[||]b[||]c"
            ' becomes {"a", "b", "c"}.
            PostRndAr = Split(TempStr, "[||]")
        End If
        MoudleInfo = XmlReader.ReadElementString("MoudleInfo")
        TimeFormat = XmlReader.ReadElementString("TimeFormat")
        XmlReader.Close()
    End Sub
    ''' <summary>
    ''' Reads Tasks\&lt;TaskFileName&gt;.xml, with root TaskSet, into 65 ByRef variables in the same
    ''' order as the file's children. Boolean and Integer targets get the element text through VB's
    ''' implicit string conversion.
    ''' </summary>
    Public Sub ReadTaskSet(ByVal TaskFileName As String, ByRef DoCollect As Boolean, ByRef DoDataInfo As Boolean, ByRef SpiderName As String, ByRef SeedKeyWord As String, ByRef KeyWordType As Integer, ByRef KeyWordDepth As Integer, ByRef TitleDealType As Integer, ByRef NumOfKeyWord As Integer, ByRef PosOfKeyWord As Integer, ByRef AddCustomWords1 As Boolean, ByRef CustomWords1 As String, ByRef FixWords As String, ByRef AddCustomWords2 As Boolean, ByRef CustomWords2 As String, ByRef BrokenSentence As Boolean, ByRef ReplaceWords As Boolean, ByRef DelRndSentence As Boolean, ByRef RndTranslate As Boolean, ByRef RndArticle As Boolean, ByRef NumOfSeedArticle As Integer, ByRef NumOfNewArticle As Integer, ByRef TitleInContent As Boolean, ByRef TitleInContentType As Integer, ByRef TitleInContentDensity As Integer, ByRef TitleInContentNum As Integer, ByRef SeedKeyInContent As Boolean, ByRef SeedKeyInContentType As Integer, ByRef SeedKeyInContentDensity As Integer, ByRef SeedKeyInContentNum As Integer, ByRef ReKeyInContent As Boolean, ByRef ReKeyInContentType As Integer, ByRef ReKeyInContentDensity As Integer, ByRef ReKeyInContentNum As Integer, ByRef InsertType As Integer, ByRef FontChange As Integer, ByRef DataInfoName As String, ByRef SiteRootFloder As String, ByRef ClassId As Integer, ByRef Cookie As String, ByRef SiteCharsetIndex As Integer, ByRef UBB As Integer, ByRef PublicType As Integer, ByRef RndTimeStart As Integer, ByRef RndTimeEnd As Integer, ByRef RndPublicOrder As Boolean, ByRef PublicRangeIndex As Integer, ByRef RndNumOfPulic As Integer, ByRef LimitNumOfPulic As Boolean, ByRef MaxNumOfPublic As Integer, ByRef TdOfSpider As Integer, ByRef SpiderTime As Integer, ByRef LimitMinOfAr As Boolean, ByRef MinNumOfAr As Integer, ByRef TdOfDataInfo As Integer, ByRef DataInfoTime As Integer, ByRef KeyWordBefore As String, ByRef KeyWordBack As String, ByRef DealWithEncode As Boolean, ByRef DealWithEncodeIndex As Integer, ByRef DoTaskPlan As Boolean, ByRef TaskPlanType As Integer, ByRef TaskPlanFixHour As Integer, ByRef TaskPlanFixMinute As Integer, ByRef TaskPlanRndMinute As Integer, ByRef TaskNotes As String)
        On Error Resume Next
        Dim XmlReader As New XmlTextReader(My.Application.Info.DirectoryPath + "\Tasks\" + TaskFileName + ".xml")
        XmlReader.XmlResolver = Nothing
        XmlReader.ReadStartElement("TaskSet")
        ' A text such as "True" or "False" converts to Boolean here. Text that cannot convert
        ' raises an error, which is skipped, and DoCollect keeps its incoming value.
        DoCollect = XmlReader.ReadElementString("DoCollect")
        DoDataInfo = XmlReader.ReadElementString("DoDataInfo")
        SpiderName = XmlReader.ReadElementString("SpiderName")
        SeedKeyWord = XmlReader.ReadElementString("SeedKeyWord")
        ' Integer targets need numeric text. For example "3" becomes 3, while "" or "abc" fails
        ' and leaves the variable as it was.
        KeyWordType = XmlReader.ReadElementString("KeyWordType")
        KeyWordDepth = XmlReader.ReadElementString("KeyWordDepth")
        TitleDealType = XmlReader.ReadElementString("TitleDealType")
        NumOfKeyWord = XmlReader.ReadElementString("NumOfKeyWord")
        PosOfKeyWord = XmlReader.ReadElementString("PosOfKeyWord")
        AddCustomWords1 = XmlReader.ReadElementString("AddCustomWords1")
        CustomWords1 = XmlReader.ReadElementString("CustomWords1")
        FixWords = XmlReader.ReadElementString("FixWords")
        AddCustomWords2 = XmlReader.ReadElementString("AddCustomWords2")
        CustomWords2 = XmlReader.ReadElementString("CustomWords2")
        BrokenSentence = XmlReader.ReadElementString("BrokenSentence")
        ReplaceWords = XmlReader.ReadElementString("ReplaceWords")
        DelRndSentence = XmlReader.ReadElementString("DelRndSentence")
        RndTranslate = XmlReader.ReadElementString("RndTranslate")
        RndArticle = XmlReader.ReadElementString("RndArticle")
        NumOfSeedArticle = XmlReader.ReadElementString("NumOfSeedArticle")
        NumOfNewArticle = XmlReader.ReadElementString("NumOfNewArticle")
        TitleInContent = XmlReader.ReadElementString("TitleInContent")
        TitleInContentType = XmlReader.ReadElementString("TitleInContentType")
        TitleInContentDensity = XmlReader.ReadElementString("TitleInContentDensity")
        TitleInContentNum = XmlReader.ReadElementString("TitleInContentNum")
        SeedKeyInContent = XmlReader.ReadElementString("SeedKeyInContent")
        SeedKeyInContentType = XmlReader.ReadElementString("SeedKeyInContentType")
        SeedKeyInContentDensity = XmlReader.ReadElementString("SeedKeyInContentDensity")
        SeedKeyInContentNum = XmlReader.ReadElementString("SeedKeyInContentNum")
        ReKeyInContent = XmlReader.ReadElementString("ReKeyInContent")
        ReKeyInContentType = XmlReader.ReadElementString("ReKeyInContentType")
        ReKeyInContentDensity = XmlReader.ReadElementString("ReKeyInContentDensity")
        ReKeyInContentNum = XmlReader.ReadElementString("ReKeyInContentNum")
        InsertType = XmlReader.ReadElementString("InsertType")
        FontChange = XmlReader.ReadElementString("FontChange")
        DataInfoName = XmlReader.ReadElementString("DataInfoName")
        SiteRootFloder = XmlReader.ReadElementString("SiteRootFloder")
        ' ClassId is an Integer here, so its text must be numeric. ReadTaskSet_AR stores the same
        ' element as raw text instead.
        ClassId = XmlReader.ReadElementString("ClassId")
        Cookie = XmlReader.ReadElementString("Cookie")
        SiteCharsetIndex = XmlReader.ReadElementString("SiteCharsetIndex")
        UBB = XmlReader.ReadElementString("UBB")
        PublicType = XmlReader.ReadElementString("PublicType")
        RndTimeStart = XmlReader.ReadElementString("RndTimeStart")
        RndTimeEnd = XmlReader.ReadElementString("RndTimeEnd")
        RndPublicOrder = XmlReader.ReadElementString("RndPublicOrder")
        PublicRangeIndex = XmlReader.ReadElementString("PublicRangeIndex")
        RndNumOfPulic = XmlReader.ReadElementString("RndNumOfPulic")
        LimitNumOfPulic = XmlReader.ReadElementString("LimitNumOfPulic")
        MaxNumOfPublic = XmlReader.ReadElementString("MaxNumOfPublic")
        TdOfSpider = XmlReader.ReadElementString("TdOfSpider")
        SpiderTime = XmlReader.ReadElementString("SpiderTime")
        LimitMinOfAr = XmlReader.ReadElementString("LimitMinOfAr")
        MinNumOfAr = XmlReader.ReadElementString("MinNumOfAr")
        TdOfDataInfo = XmlReader.ReadElementString("TdOfDataInfo")
        DataInfoTime = XmlReader.ReadElementString("DataInfoTime")
        KeyWordBefore = XmlReader.ReadElementString("KeyWordBefore")
        KeyWordBack = XmlReader.ReadElementString("KeyWordBack")
        DealWithEncode = XmlReader.ReadElementString("DealWithEncode")
        DealWithEncodeIndex = XmlReader.ReadElementString("DealWithEncodeIndex")
        DoTaskPlan = XmlReader.ReadElementString("DoTaskPlan")
        TaskPlanType = XmlReader.ReadElementString("TaskPlanType")
        TaskPlanFixHour = XmlReader.ReadElementString("TaskPlanFixHour")
        TaskPlanFixMinute = XmlReader.ReadElementString("TaskPlanFixMinute")
        TaskPlanRndMinute = XmlReader.ReadElementString("TaskPlanRndMinute")
        ' TaskNotes is the last child this routine reads. Any later elements in the file, such as
        ' those ReadTaskSet_AR reads, are left unread.
        TaskNotes = XmlReader.ReadElementString("TaskNotes")
        XmlReader.Close()
    End Sub
    ''' <summary>
    ''' Reads the same task file as ReadTaskSet, plus eight more elements Param65 to Param72, into
    ''' one string array. The array index follows the element order, so slots 0 to 64 line up with
    ''' ReadTaskSet's parameters in order.
    ''' </summary>
    Public Sub ReadTaskSet_AR(ByVal TaskFileName As String, ByRef ReadArIn() As String)
        On Error Resume Next
        Dim XmlReader As New XmlTextReader(My.Application.Info.DirectoryPath + "\Tasks\" + TaskFileName + ".xml")
        XmlReader.XmlResolver = Nothing
        ' A bound of 72 gives 73 slots, numbered 0 to 72. A slot whose read or conversion fails
        ' stays Nothing.
        Dim TempAr(72) As String
        XmlReader.ReadStartElement("TaskSet")
        ' Sending the text through CBool or CInt and back to a string puts the value into a
        ' standard form. For example "true" becomes "True" and " 5" becomes "5". Text that does
        ' not convert leaves the slot as Nothing.
        TempAr(0) = CStr(CBool(XmlReader.ReadElementString("DoCollect")))
        TempAr(1) = CStr(CBool(XmlReader.ReadElementString("DoDataInfo")))
        TempAr(2) = XmlReader.ReadElementString("SpiderName")
        TempAr(3) = XmlReader.ReadElementString("SeedKeyWord")
        TempAr(4) = CStr(CInt(XmlReader.ReadElementString("KeyWordType")))
        TempAr(5) = CStr(CInt(XmlReader.ReadElementString("KeyWordDepth")))
        TempAr(6) = CStr(CInt(XmlReader.ReadElementString("TitleDealType")))
        TempAr(7) = CStr(CInt(XmlReader.ReadElementString("NumOfKeyWord")))
        TempAr(8) = CStr(CInt(XmlReader.ReadElementString("PosOfKeyWord")))
        TempAr(9) = CStr(CBool(XmlReader.ReadElementString("AddCustomWords1")))
        TempAr(10) = XmlReader.ReadElementString("CustomWords1")
        TempAr(11) = XmlReader.ReadElementString("FixWords")
        TempAr(12) = CStr(CBool(XmlReader.ReadElementString("AddCustomWords2")))
        TempAr(13) = XmlReader.ReadElementString("CustomWords2")
        TempAr(14) = CStr(CBool(XmlReader.ReadElementString("BrokenSentence")))
        TempAr(15) = CStr(CBool(XmlReader.ReadElementString("ReplaceWords")))
        TempAr(16) = CStr(CBool(XmlReader.ReadElementString("DelRndSentence")))
        TempAr(17) = CStr(CBool(XmlReader.ReadElementString("RndTranslate")))
        TempAr(18) = CStr(CBool(XmlReader.ReadElementString("RndArticle")))
        TempAr(19) = CStr(CInt(XmlReader.ReadElementString("NumOfSeedArticle")))
        TempAr(20) = CStr(CInt(XmlReader.ReadElementString("NumOfNewArticle")))
        TempAr(21) = CStr(CBool(XmlReader.ReadElementString("TitleInContent")))
        TempAr(22) = CStr(CInt(XmlReader.ReadElementString("TitleInContentType")))
        TempAr(23) = CStr(CInt(XmlReader.ReadElementString("TitleInContentDensity")))
        TempAr(24) = CStr(CInt(XmlReader.ReadElementString("TitleInContentNum")))
        TempAr(25) = CStr(CBool(XmlReader.ReadElementString("SeedKeyInContent")))
        TempAr(26) = CStr(CInt(XmlReader.ReadElementString("SeedKeyInContentType")))
        TempAr(27) = CStr(CInt(XmlReader.ReadElementString("SeedKeyInContentDensity")))
        TempAr(28) = CStr(CInt(XmlReader.ReadElementString("SeedKeyInContentNum")))
        TempAr(29) = CStr(CBool(XmlReader.ReadElementString("ReKeyInContent")))
        TempAr(30) = CStr(CInt(XmlReader.ReadElementString("ReKeyInContentType")))
        TempAr(31) = CStr(CInt(XmlReader.ReadElementString("ReKeyInContentDensity")))
        TempAr(32) = CStr(CInt(XmlReader.ReadElementString("ReKeyInContentNum")))
        TempAr(33) = CStr(CInt(XmlReader.ReadElementString("InsertType")))
        TempAr(34) = CStr(CInt(XmlReader.ReadElementString("FontChange")))
        TempAr(35) = XmlReader.ReadElementString("DataInfoName")
        TempAr(36) = XmlReader.ReadElementString("SiteRootFloder")
        ' ClassId is copied as raw text without numeric conversion, unlike the Integer fields
        ' around it.
        TempAr(37) = XmlReader.ReadElementString("ClassId")
        TempAr(38) = XmlReader.ReadElementString("Cookie")
        TempAr(39) = CStr(CInt(XmlReader.ReadElementString("SiteCharsetIndex")))
        TempAr(40) = CStr(CInt(XmlReader.ReadElementString("UBB")))
        TempAr(41) = CStr(CInt(XmlReader.ReadElementString("PublicType")))
        TempAr(42) = CStr(CInt(XmlReader.ReadElementString("RndTimeStart")))
        TempAr(43) = CStr(CInt(XmlReader.ReadElementString("RndTimeEnd")))
        TempAr(44) = CStr(CBool(XmlReader.ReadElementString("RndPublicOrder")))
        TempAr(45) = CStr(CInt(XmlReader.ReadElementString("PublicRangeIndex")))
        TempAr(46) = CStr(CInt(XmlReader.ReadElementString("RndNumOfPulic")))
        TempAr(47) = CStr(CBool(XmlReader.ReadElementString("LimitNumOfPulic")))
        TempAr(48) = CStr(CInt(XmlReader.ReadElementString("MaxNumOfPublic")))
        TempAr(49) = CStr(CInt(XmlReader.ReadElementString("TdOfSpider")))
        TempAr(50) = CStr(CInt(XmlReader.ReadElementString("SpiderTime")))
        TempAr(51) = CStr(CBool(XmlReader.ReadElementString("LimitMinOfAr")))
        TempAr(52) = CStr(CInt(XmlReader.ReadElementString("MinNumOfAr")))
        TempAr(53) = CStr(CInt(XmlReader.ReadElementString("TdOfDataInfo")))
        TempAr(54) = CStr(CInt(XmlReader.ReadElementString("DataInfoTime")))
        TempAr(55) = XmlReader.ReadElementString("KeyWordBefore")
        TempAr(56) = XmlReader.ReadElementString("KeyWordBack")
        TempAr(57) = CStr(CBool(XmlReader.ReadElementString("DealWithEncode")))
        TempAr(58) = CStr(CInt(XmlReader.ReadElementString("DealWithEncodeIndex")))
        TempAr(59) = CStr(CBool(XmlReader.ReadElementString("DoTaskPlan")))
        TempAr(60) = CStr(CInt(XmlReader.ReadElementString("TaskPlanType")))
        TempAr(61) = CStr(CInt(XmlReader.ReadElementString("TaskPlanFixHour")))
        TempAr(62) = CStr(CInt(XmlReader.ReadElementString("TaskPlanFixMinute")))
        TempAr(63) = CStr(CInt(XmlReader.ReadElementString("TaskPlanRndMinute")))
        TempAr(64) = XmlReader.ReadElementString("TaskNotes")
        ' Param65 to Param72 are expected only in files that carry these extra elements. In older
        ' files they fail to read and their slots stay Nothing.
        TempAr(65) = CStr(CBool(XmlReader.ReadElementString("Param65")))
        TempAr(66) = CStr(CInt(XmlReader.ReadElementString("Param66")))
        TempAr(67) = CStr(CInt(XmlReader.ReadElementString("Param67")))
        TempAr(68) = XmlReader.ReadElementString("Param68")
        TempAr(69) = CStr(CInt(XmlReader.ReadElementString("Param69")))
        TempAr(70) = CStr(CInt(XmlReader.ReadElementString("Param70")))
        TempAr(71) = CStr(CBool(XmlReader.ReadElementString("Param71")))
        TempAr(72) = CStr(CBool(XmlReader.ReadElementString("Param72")))
        ' The assignment always runs, even if the file never opened. The caller therefore always
        ' receives a 73-element array.
        ReadArIn = TempAr
        XmlReader.Close()
    End Sub
    ''' <summary>
    ''' Reads SpiderRules\&lt;TaskNameR&gt;.xml, with root SpiderRuleSet, into the ByRef outputs in
    ''' file order. It then checks the stored version, which may end the program before the reader
    ''' is closed.
    ''' </summary>
    Public Sub ReadSpiderRulesSet(ByVal TaskNameR As String, ByRef ListUrlR As String, ByRef StartPNR As Integer, ByRef EndPNR As Integer, ByRef PNSpaceR As Integer, ByRef ListCharSetIndexR As Integer, ByRef DoHrefDirectR As Boolean, ByRef HrefComeTypeR As Integer, ByRef MustContentStrR As String, ByRef MustNotContentStrR As String, ByRef ListUrlStratStrR As String, ByRef ListUrlEndStrR As String, ByRef PageRangeStratR As String, ByRef PageRangeEndR As String, ByRef HttpTypeR As Integer, ByRef HttpPostDataR As String, ByRef HttpCookieR As String, ByRef DealExistR As Boolean, ByRef ContentTagsArR() As String, ByRef PagingStartR As String, ByRef PagingEndR As String, ByRef LinkStartR As String, ByRef LinkEndR As String, ByRef DisSeedUrlR As String, ByRef PagingConnectR As String)
        On Error Resume Next
        Dim XmlReader As New XmlTextReader(My.Application.Info.DirectoryPath + "\SpiderRules\" + TaskNameR + ".xml")
        XmlReader.XmlResolver = Nothing
        Dim TempA As String = ""
        XmlReader.ReadStartElement("SpiderRuleSet")
        ' The rule name is not returned, but reading it is still required to move the reader past
        ' SpiderRuleName onto ListUrl.
        Dim RuleName As String = XmlReader.ReadElementString("SpiderRuleName")
        ListUrlR = XmlReader.ReadElementString("ListUrl")
        StartPNR = XmlReader.ReadElementString("StartPN")
        EndPNR = XmlReader.ReadElementString("EndPN")
        PNSpaceR = XmlReader.ReadElementString("PNSpace")
        ListCharSetIndexR = XmlReader.ReadElementString("ListCharSetIndex")
        DoHrefDirectR = XmlReader.ReadElementString("DoHrefDirect")
        HrefComeTypeR = XmlReader.ReadElementString("HrefComeType")
        MustContentStrR = XmlReader.ReadElementString("MustContentStr")
        MustNotContentStrR = XmlReader.ReadElementString("MustNotContentStr")
        ListUrlStratStrR = XmlReader.ReadElementString("ListUrlStratStr")
        ListUrlEndStrR = XmlReader.ReadElementString("ListUrlEndStr")
        PageRangeStratR = XmlReader.ReadElementString("PageRangeStrat")
        PageRangeEndR = XmlReader.ReadElementString("PageRangeEnd")
        HttpTypeR = XmlReader.ReadElementString("HttpType")
        HttpPostDataR = XmlReader.ReadElementString("HttpPostData")
        HttpCookieR = XmlReader.ReadElementString("HttpCookie")
        DealExistR = XmlReader.ReadElementString("DealExist")
        ' TempA starts as "", so if this read fails the split below is skipped and ContentTagsArR
        ' keeps the caller's array.
        TempA = XmlReader.ReadElementString("ContentTagsAr")
        If TempA <> "" Then
            ContentTagsArR = Split(TempA, "[||]")
        End If
        PagingStartR = XmlReader.ReadElementString("PagingStart")
        PagingEndR = XmlReader.ReadElementString("PagingEnd")
        LinkStartR = XmlReader.ReadElementString("LinkStart")
        LinkEndR = XmlReader.ReadElementString("LinkEnd")
        DisSeedUrlR = XmlReader.ReadElementString("DisSeedUrl")
        PagingConnectR = XmlReader.ReadElementString("PagingConnect")
        ' The Ver element is the last child read. Its text is Base64 and is decoded before it is
        ' compared.
        Dim BufferVer As String = XmlReader.ReadElementString("Ver")
        Dim BufferVerB As String = Commen.DecodeBase64(BufferVer)
        ' When the decoded version compares greater than PublicData.Ver, End stops the whole
        ' application at once. Close and the caller's remaining code never run.
        If BufferVerB > PublicData.Ver Then
            End
        End If
        XmlReader.Close()
    End Sub
    ''' <summary>
    ''' Fills the SpiderRules form controls from the rule file chosen in TaskForm.ComboBox1 at
    ''' SelectIndex, then opens the form modally in edit mode. Controls are set in the same order
    ''' the elements appear in the file.
    ''' </summary>
    Public Sub EditSpiderRules_ReadSet(ByVal SelectIndex As Integer)
        On Error Resume Next
        ' The combo item's text is used as the file name, so items must match rule file names
        ' without the ".xml" extension.
        Dim TaskFileName As String = TaskForm.ComboBox1.Items.Item(SelectIndex)
        Dim XmlReader As New XmlTextReader(My.Application.Info.DirectoryPath + "\SpiderRules\" + TaskFileName + ".xml")
        XmlReader.XmlResolver = Nothing
        Dim TempSA() As String
        Dim TempSStr As String
        XmlReader.ReadStartElement("SpiderRuleSet")
        SpiderRules.TextBox1.Text = XmlReader.ReadElementString("SpiderRuleName")
        SpiderRules.TextBox2.Text = XmlReader.ReadElementString("ListUrl")
        SpiderRules.TextBox3.Text = XmlReader.ReadElementString("StartPN")
        SpiderRules.TextBox4.Text = XmlReader.ReadElementString("EndPN")
        SpiderRules.TextBox5.Text = XmlReader.ReadElementString("PNSpace")
        SpiderRules.CharSetIndex.Text = XmlReader.ReadElementString("ListCharSetIndex")
        SpiderRules.CheckBox4.Checked = XmlReader.ReadElementString("DoHrefDirect")
        ' HrefComeType 1 checks RadioButton2 and 2 checks RadioButton1. Any other value, or a
        ' failed read, leaves both buttons as they were.
        Dim TempI As Integer = XmlReader.ReadElementString("HrefComeType")
        If TempI = 1 Then
            SpiderRules.RadioButton2.Checked = True
        ElseIf TempI = 2 Then
            SpiderRules.RadioButton1.Checked = True
        End If
        SpiderRules.TextBox8.Text = XmlReader.ReadElementString("MustContentStr")
        SpiderRules.TextBox9.Text = XmlReader.ReadElementString("MustNotContentStr")
        SpiderRules.TextBox10.Text = XmlReader.ReadElementString("ListUrlStratStr")
        SpiderRules.TextBox11.Text = XmlReader.ReadElementString("ListUrlEndStr")
        SpiderRules.TextBox6.Text = XmlReader.ReadElementString("PageRangeStrat")
        SpiderRules.TextBox7.Text = XmlReader.ReadElementString("PageRangeEnd")
        ' HttpType 1 checks RadioButton3 and 2 checks RadioButton4. Other values leave both
        ' buttons unchanged.
        Dim TempT As Integer = XmlReader.ReadElementString("HttpType")
        If TempT = 1 Then
            SpiderRules.RadioButton3.Checked = True
        ElseIf TempT = 2 Then
            SpiderRules.RadioButton4.Checked = True
        End If
        SpiderRules.TextBox13.Text = XmlReader.ReadElementString("HttpPostData")
        SpiderRules.TextBox12.Text = XmlReader.ReadElementString("HttpCookie")
        SpiderRules.CheckBox5.Checked = XmlReader.ReadElementString("DealExist")
        TempSStr = ""
        TempSStr = XmlReader.ReadElementString("ContentTagsAr")
        ' The list is cleared before it is filled, so loading a rule again does not add its
        ' content tags a second time.
        SpiderRules.ListView2.Items.Clear()
        If TempSStr <> "" Then
            ' Records are separated by "[||]", and the fields within a record by "[|]". Each
            ' record becomes one ListView row.
            TempSA = Split(TempSStr, "[||]")
            Dim n As Integer
            For n = 0 To UBound(TempSA)
                ' A new 11-slot array is built for each record, one slot per ListView column.
                Dim TempUArray(10) As String
                ' Each field re-splits the record and takes one index. A record with fewer than 11
                ' fields raises an error at the first missing index, which is skipped, so that
                ' slot and later ones stay Nothing.
                TempUArray(0) = Split(TempSA(n), "[|]")(0)
                TempUArray(1) = Split(TempSA(n), "[|]")(1)
                TempUArray(2) = Split(TempSA(n), "[|]")(2)
                TempUArray(3) = Split(TempSA(n), "[|]")(3)
                TempUArray(4) = Split(TempSA(n), "[|]")(4)
                TempUArray(5) = Split(TempSA(n), "[|]")(5)
                TempUArray(6) = Split(TempSA(n), "[|]")(6)
                TempUArray(7) = Split(TempSA(n), "[|]")(7)
                TempUArray(8) = Split(TempSA(n), "[|]")(8)
                TempUArray(9) = Split(TempSA(n), "[|]")(9)
                TempUArray(10) = Split(TempSA(n), "[|]")(10)
                ' The first array element becomes the item text and the rest become its subitems,
                ' in column order.
                Dim viewItem = New ListViewItem(TempUArray)
                SpiderRules.ListView2.Items.Add(viewItem)
            Next
        End If
        SpiderRules.TextBox14.Text = XmlReader.ReadElementString("PagingStart")
        SpiderRules.TextBox15.Text = XmlReader.ReadElementString("PagingEnd")
        SpiderRules.TextBox16.Text = XmlReader.ReadElementString("LinkStart")
        SpiderRules.TextBox18.Text = XmlReader.ReadElementString("LinkEnd")
        SpiderRules.CheckBox1.Checked = XmlReader.ReadElementString("DisSeedUrl")
        SpiderRules.TextBox17.Text = XmlReader.ReadElementString("PagingConnect")
        Dim BufferVer As String = XmlReader.ReadElementString("Ver")
        Dim BufferVerB As String = Commen.DecodeBase64(BufferVer)
        ' Same version gate as in ReadSpiderRulesSet. A newer stored version ends the application
        ' before the form is shown.
        If BufferVerB > PublicData.Ver Then
            End
        End If
        XmlReader.Close()
        ' The window caption is built from the rule name just loaded into TextBox1.
        SpiderRules.Text = "蜘蛛[" + SpiderRules.TextBox1.Text + "]的采集规则"
        SpiderRules.Button6.Text = "修改"
        SpiderRules.ShowInTaskbar = False
        ' ShowDialog blocks until the form closes, so the call does not return while editing is in
        ' progress.
        SpiderRules.ShowDialog()
    End Sub
    ''' <summary>
    ''' Loads three system-wide values from System\Total.xml, with root system, into PublicData.
    ''' Each value is read in file order.
    ''' </summary>
    Public Sub ReadTotalSet()
        On Error Resume Next
        Dim XmlReader As New XmlTextReader(My.Application.Info.DirectoryPath + "\System\Total.xml")
        XmlReader.XmlResolver = Nothing
        XmlReader.ReadStartElement("system")
        ' The target field's type decides how the text converts. A failed conversion leaves the
        ' earlier PublicData value in place.
        PublicData.InvalidDays = XmlReader.ReadElementString("InvalidDays")
        PublicData.KeyWordSplitTime = XmlReader.ReadElementString("KeyWordSplitTime")
        PublicData.KeyWordSpitStr = XmlReader.ReadElementString("KeyWordSpitStr")
        XmlReader.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds six parallel PublicData collections from the single LLSetStr element in
    ''' System\LianLun.xml.
    ''' </summary>
    Public Sub ReadLianLunSet()
        On Error Resume Next
        Dim XmlReader As New XmlTextReader(My.Application.Info.DirectoryPath + "\System\LianLun.xml")
        XmlReader.XmlResolver = Nothing
        XmlReader.ReadStartElement("LianLun")
        Dim TempS As String = XmlReader.ReadElementString("LLSetStr")
        ' The reader is closed as soon as the only value is read. Parsing happens on the string
        ' alone.
        XmlReader.Close()
        ' All six collections are replaced every time, even if the file could not be read. Callers
        ' then see empty collections rather than entries left from an earlier load.
        PublicData.LLUrl = New Collection
        PublicData.LLHerfRules = New Collection
        PublicData.LLTitleRules = New Collection
        PublicData.LLUrlFormat = New Collection
        PublicData.LLDays = New Collection
        PublicData.LLBlackList = New Collection
        ' If the read failed, TempS is Nothing, which VB treats as equal to "", so no records are
        ' added.
        If TempS <> "" Then
            ' Each "[||]"-separated record carries six "[|]"-separated fields. For example
            ' "u[|]h[|]t[|]f[|]7[|]b" adds "u" to LLUrl and "7" to LLDays.
            Dim TempSA() As String = Split(TempS, "[||]")
            Dim n As Integer
            For n = 0 To UBound(TempSA)
                ' The six collections are filled side by side, so position k in each one belongs
                ' to record k. Every record needs all six fields to keep the collections aligned.
                PublicData.LLUrl.Add(Split(TempSA(n), "[|]")(0))
                PublicData.LLHerfRules.Add(Split(TempSA(n), "[|]")(1))
                PublicData.LLTitleRules.Add(Split(TempSA(n), "[|]")(2))
                PublicData.LLUrlFormat.Add(Split(TempSA(n), "[|]")(3))
                PublicData.LLDays.Add(Split(TempSA(n), "[|]")(4))
                PublicData.LLBlackList.Add(Split(TempSA(n), "[|]")(5))
            Next
        End If
    End Sub
End Module
