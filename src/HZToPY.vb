Module HZToPY
    Public Function HZConvert(ByVal s As String) As String
        Return s
    End Function
End Module
