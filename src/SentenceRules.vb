''' <summary>Markers and rules shared by sentence shuffling and random sentence deletion.</summary>
Public Module SentenceRules
    Public CodeControlIn As String = ""
    Public CodeControlInfo As String = ""
    Public MSString As String = ""
End Module
