''' <summary>Link wheel database names and the record DataEdit edits.</summary>
Public Module LianLunData
    Public DBTabConKey As String = ""
    Public DBTabConKey_Url As String = ""
    Public Edit_Id As Integer
    Public FliedData() As String
End Module
