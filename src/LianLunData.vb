' The tests (assembly Tests) call the program's modules, which are Friend.

''' <summary>Link wheel database names and the record DataEdit edits.</summary>
Public Module LianLunData
    ' The engine adds rows to 关键词列表 and looks a link up in the column it writes.
    Public DBTabConKey As String = "关键词列表"
    Public DBTabConKey_Url As String = "来路关键词"
    ' ID of the tb2 record DataEdit edits, and its field values in DataEdit.ListBox1's order.
    Public Edit_Id As Integer
    Public FliedData() As String
End Module
