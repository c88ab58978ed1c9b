Module UpData_M
    Public Sub MakeUpDateExe()
    End Sub
End Module
