''' <summary>
''' Rewrites a text by finding its sentence-like pieces with the MSString pattern and, for about 30%
''' of them, deleting them when IsRegister is True or, when it is False, swapping in a random string
''' of letters and digits wrapped around GetRndWords output. Prefixes of CodeControlInfo are first
''' hidden behind numbered 〖f〗 markers. Each match is then swapped for an indexed placeholder, the
''' stored copies are edited and written back by index, and last the markers become prefixes of
''' CodeControlIn.
''' </summary>
Module RndSentenceDel

    Function GetDelRndSentence(ByVal Strin As String) As String
        On Error Resume Next
        Dim i, j, str As String, I_I, I_K, ArrLen, I_N As Long, N, N2 As Integer
        If Strin = "" Then GetDelRndSentence = "" : Exit Function
        ' Prefixes from 10 down to 2 characters become I_K followed by 〖f〗, longest first, so a
        ' long run is tagged before a shorter prefix can match inside it; for I_K = 3 the marker
        ' is 3〖f〗.
        For I_K = 10 To 2 Step -1
            Strin = Replace(Strin, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            Strin = Replace(Strin, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            Strin = Replace(Strin, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            Strin = Replace(Strin, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            Strin = Replace(Strin, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            Strin = Replace(Strin, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            Strin = Replace(Strin, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            Strin = Replace(Strin, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
        Next
        Application.DoEvents()

        Dim Ruler As String = MSString

        Dim Matchi As System.Text.RegularExpressions.Match
        Dim RuleExpressionV As System.Text.RegularExpressions.Regex

        Dim Matches As System.Text.RegularExpressions.MatchCollection = System.Text.RegularExpressions.Regex.Matches(Strin, Ruler, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        ArrLen = Matches.Count
        Dim NoSelected(Matches.Count - 1) As String

        I_I = 0
        Application.DoEvents()
        ' Timer counts seconds since midnight, and each loop below stops once more than 20 seconds
        ' have passed since asr.
        Dim asr As Integer = Microsoft.VisualBasic.DateAndTime.Timer
        ' With no matches the result is an empty string, not the input.
        If Matches.Count = 0 Then GetDelRndSentence = "" : Exit Function
        For Each Matchi In Matches
            If Microsoft.VisualBasic.DateAndTime.Timer - asr > 20 Then Exit For
            ' Only the first copy left is swapped, so each copy of a repeated sentence gets its own
            ' index.
            Strin = Replace(Strin, Matchi.Value, "" & CodeControlIn & "" & Format(I_I, CodeControlIn), 1, 1)
            NoSelected(I_I) = Matchi.Value
            I_I = I_I + 1
            Application.DoEvents()
            Sleep(50)
            Application.DoEvents()
        Next
        Dim RndNumber() As String = GetRndNum(Matches.Count)

        Dim RND_NUM, RND_NUMWords As Integer
        ' About 30% of the matches are edited, rounded down: 10 matches give 3, while 3 matches
        ' give Int(0.9) = 0, so the loop is skipped.
        RND_NUM = Int((UBound(RndNumber) + 1) * 0.3)
        If RND_NUM <> 0 Then
            For I_I = 0 To RND_NUM - 1
                Application.DoEvents()
                If Microsoft.VisualBasic.DateAndTime.Timer - asr > 20 Then Exit For
                If IsRegister = False Then
                    str = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
                    Randomize()
                    ' RND_NUMWords is a split point from 1 to 62 in the 62-character alphabet, and
                    ' GetRndWords is asked for 4 to 10 units; at 62 the Mid tail is empty.
                    RND_NUMWords = Int(Rnd * Len(str) + 1)
                    Randomize()
                    j = Left(str, RND_NUMWords) + GetRndWords(Int(Rnd * 7 + 4)) + Mid(str, RND_NUMWords + 1, Len(str) - RND_NUMWords)
                    ' The first RND_NUM entries of the GetRndNum list serve as indexes into
                    ' NoSelected, so they must lie in 0 to Matches.Count - 1.
                    NoSelected(CInt(RndNumber(I_I))) = j
                ElseIf IsRegister = True Then
                    NoSelected(CInt(RndNumber(I_I))) = ""
                End If
                Application.DoEvents()
                Sleep(50)
                Application.DoEvents()
            Next
        End If
        Application.DoEvents()
        asr = Microsoft.VisualBasic.DateAndTime.Timer
        ' Each placeholder gets back its own slot in NoSelected, whether or not that slot was
        ' edited.
        For I_N = 0 To Matches.Count - 1
            Strin = Replace(Strin, "" & CodeControlIn & "" & Format(I_N, CodeControlIn), NoSelected(I_N), 1, -1, CompareMethod.Binary)
        Next
        RuleExpressionV = Nothing
        For I_K = 10 To 2 Step -1
            Strin = Replace(Strin, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            Strin = Replace(Strin, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            Strin = Replace(Strin, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            Strin = Replace(Strin, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            Strin = Replace(Strin, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            Strin = Replace(Strin, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            Strin = Replace(Strin, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            Strin = Replace(Strin, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)

        Next
        GetDelRndSentence = Strin
    End Function

End Module
