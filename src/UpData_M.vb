Module UpData_M
    ''' <summary>
    ''' Starts the updater beside the program; every caller ends the program right after, so the
    ''' updater replaces it. Reached only when the vendor's host answers a newer version (never
    ''' here); no updater ships with this build, so a missing file is passed over.
    ''' </summary>
    Public Sub MakeUpDateExe()
        On Error Resume Next
        Shell(My.Application.Info.DirectoryPath & "\UpDate.exe", AppWinStyle.NormalFocus)
    End Sub
End Module
