''' <summary>
''' Names of the task database's tables and columns that the collector writes and the publisher
''' reads. Data\&lt;task&gt;\Data.mdb is written from Resource1.ModelData; its table PubData holds one
''' row a collected page: the columns below, one column a content tag (CheckFieldsName adds it),
''' "自动内容" (text built from several pages), pState (published) and RelateKeyLen (length of
''' CollectKeyWord, which the publisher orders by).
''' </summary>
Public Module TaskDatabase
    ' TablePre & "Data" is the table collected rows go to: PubData.
    Public TablePre As String = "Pub"
    ' The template carries no password.
    Public DBPassword As String = ""
    ' The content tag whose text several pages merge into "自动内容" (MultiCollectTask).
    Public OrignalWord As String = "Content"
    ' The same columns CollectContent.CollSaveData writes by name.
    Public DBTabConte_AddTime As String = "CollectDate"
    Public DBTabConte_IsPublic As String = "pState"
    Public DBTabConte_Keyword As String = "CollectSeed"
    Public DBTabConte_ReleToKeyword As String = "CollectKeyWord"
    Public DBTabConte_TagWord As String = "RelateKeyWord"
    Public DBTabConte_Url As String = "CollectUrl"
End Module
