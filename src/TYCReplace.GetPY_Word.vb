' Gives the upper-case pinyin initial of the first character of a string by finding which band of
' GB2312 codes its two-byte code falls in, and hands back the whole input unchanged when no band
' matches.
Partial Module TYCReplace

    Public Function GetPY_Word(ByVal strHZ As String) As String
        ' If any step fails, sHex keeps Nothing, which Visual Basic compares as an empty string,
        ' so it falls to Case Else and the input comes back as it was.
        On Error Resume Next
        Dim sHex As String
        ' The GB2312 code page (936) gives a Chinese character its two-byte code, e.g. 啊 gives
        ' "B0A1", whatever the system code page is. Only the first character of strHZ is looked at.
        sHex = BitConverter.ToString(System.Text.Encoding.GetEncoding(936).GetBytes(Left(strHZ, 1))).Replace("-", "")
        ' The four-digit hex strings are compared as text, which orders them the same way as their
        ' numbers; for example "B5C4" lies between "B4ED" and "B6E9", giving "D".
        Select Case sHex
            Case "B0A1" To "B0C4"
                GetPY_Word = "A"
                Exit Function
            ' Neighbouring bands share their end codes, and the first matching Case wins, so
            ' "B0C4" gives "A", not "B".
            Case "B0C4" To "B2C0"
                GetPY_Word = "B"
                Exit Function
            Case "B2C0" To "B4ED"
                GetPY_Word = "C"
                Exit Function
            Case "B4ED" To "B6E9"
                GetPY_Word = "D"
                Exit Function
            Case "B6E9" To "B7A1"
                GetPY_Word = "E"
                Exit Function
            Case "B7A1" To "B8C0"
                GetPY_Word = "F"
                Exit Function
            Case "B8C0" To "B9FD"
                GetPY_Word = "G"
                Exit Function
            Case "B9FD" To "BBF6"
                GetPY_Word = "H"
                Exit Function
            ' No band yields I, U or V; the codes run straight from H to J and from T to W.
            Case "BBF6" To "BFA5"
                GetPY_Word = "J"
                Exit Function
            Case "BFA5" To "C0AB"
                GetPY_Word = "K"
                Exit Function
            Case "C0AB" To "C2E7"
                GetPY_Word = "L"
                Exit Function
            Case "C2E7" To "C4C2"
                GetPY_Word = "M"
                Exit Function
            Case "C4C2" To "C5B5"
                GetPY_Word = "N"
                Exit Function
            Case "C5B5" To "C5BD"
                GetPY_Word = "O"
                Exit Function
            Case "C5BD" To "C6D9"
                GetPY_Word = "P"
                Exit Function
            Case "C6D9" To "C8BA"
                GetPY_Word = "Q"
                Exit Function
            Case "C8BA" To "C8F5"
                GetPY_Word = "R"
                Exit Function
            Case "C8F5" To "CBF9"
                GetPY_Word = "S"
                Exit Function
            Case "CBF9" To "CDD9"
                GetPY_Word = "T"
                Exit Function
            Case "CDD9" To "CEF3"
                GetPY_Word = "W"
                Exit Function
            Case "CEF3" To "D1B8"
                GetPY_Word = "X"
                Exit Function
            Case "D1B8" To "D4D0"
                GetPY_Word = "Y"
                Exit Function
            Case "D4D0" To "D7F9"
                GetPY_Word = "Z"
                Exit Function
            ' A single-byte character gives only two hex digits, such as "41", which sorts below
            ' "B0A1"; codes above "D7F9" also land here, and the whole of strHZ is returned, not
            ' just its first character.
            Case Else
                GetPY_Word = strHZ
                Exit Function
        End Select
    End Function


End Module
