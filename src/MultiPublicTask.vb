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
