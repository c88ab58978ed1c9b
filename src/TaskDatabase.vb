''' <summary>Names of the task database's tables and columns that the collector writes and the publisher reads.</summary>
Public Module TaskDatabase
    Public TablePre As String = ""
    Public DBPassword As String = ""
    Public OrignalWord As String = ""
    Public DBTabConte_AddTime As String = ""
    Public DBTabConte_IsPublic As String = ""
    Public DBTabConte_Keyword As String = ""
    Public DBTabConte_ReleToKeyword As String = ""
    Public DBTabConte_TagWord As String = ""
    Public DBTabConte_Url As String = ""
End Module
