''' <summary>Markers and rules shared by sentence shuffling and random sentence deletion.</summary>
Public Module SentenceRules
    ' A sentence is swapped for CodeControlIn & Format(index, CodeControlIn), e.g. "〖ⓢ〗0000〖ⓢ〗0007".
    ' Text that already holds a 2 to 10 character start of CodeControlInfo is set aside first, as
    ' its length and "〖f〗" (e.g. "3〖f〗"), a form that text such as "#2f4f4f" does not hold; so
    ' both must start alike.
    Public CodeControlIn As String = "〖ⓢ〗0000"
    Public CodeControlInfo As String = "〖ⓢ〗0000"
    ' One sentence: text up to and including its closing mark, never across a tag or a line.
    Public MSString As String = "[^。！？!?\r\n<>]+[。！？!?]+"
End Module
