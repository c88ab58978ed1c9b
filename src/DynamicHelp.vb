Public Module DynamicHelp
    Public HelpText函数 As String = ""

    Public Sub ShowSysHelp(ByVal helpText As String, ByVal topic As String)
    End Sub
End Module
