Module GapsTemp
    Public CodeControlIn As String = ""
    Public CodeControlInfo As String = ""
    Public MSString As String = ""
    Public ScriptTimeOut As String = ""
    Public GET_METHOD As String = ""
    Public g_webserver As String = ""
    Public host As String = ""
    Public HelpText函数 As String = ""
    Public TablePre As String = ""
    Public DBPassword As String = ""
    Public OrignalWord As String = ""
    Public Edit_Id As Integer
    Public FliedData() As String
    Public DBTabConKey As String = ""
    Public DBTabConKey_Url As String = ""
    Public DBTabConte_AddTime As String = ""
    Public DBTabConte_IsPublic As String = ""
    Public DBTabConte_Keyword As String = ""
    Public DBTabConte_ReleToKeyword As String = ""
    Public DBTabConte_TagWord As String = ""
    Public DBTabConte_Url As String = ""
End Module

Module UpData_M
    Public Sub MakeUpDateExe()
    End Sub
End Module

Module HZToPY
    Public Function HZConvert(ByVal s As String) As String
        Return s
    End Function
End Module

Module DynamicHelp
    Public Sub ShowSysHelp(ByVal helpText As String, ByVal topic As String)
    End Sub
End Module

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

    Public Sub PublicTdMain()
    End Sub
End Class
