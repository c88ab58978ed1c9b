''' <summary>
''' Reorders the sentence-like pieces that the MSString pattern finds in a text. Pseudo_Original
''' hides CodeControlInfo prefixes behind numbered 〖f〗 markers and swaps each match for an indexed
''' placeholder, keeping the match in NoSelected. It then fills placeholder I_N with
''' NoSelected(RndNumber(I_N)), and last turns the markers into CodeControlIn prefixes. With no
''' matches, only the marker steps change the text.
''' </summary>
Module SentenceBreak

    Function Pseudo_Original(ByVal str As String)
        On Error Resume Next
        Dim i, j As String, I_I, I_K, ArrLen, I_N As Long, N, N2 As Integer
        ' Longest prefixes are tagged first, from 10 down to 2 characters, so a shorter prefix
        ' cannot break up a longer run; length 4 becomes 4〖f〗.
        For I_K = 10 To 2 Step -1
            str = Replace(str, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            str = Replace(str, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            str = Replace(str, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            str = Replace(str, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            str = Replace(str, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            str = Replace(str, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            str = Replace(str, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
            str = Replace(str, Mid(CodeControlInfo, 1, I_K), I_K & "〖f〗", 1)
        Next
        Application.DoEvents()

        Dim Ruler As String = MSString

        Dim Matchi As System.Text.RegularExpressions.Match
        Dim RuleExpressionV As System.Text.RegularExpressions.Regex

        Dim Matches As System.Text.RegularExpressions.MatchCollection = System.Text.RegularExpressions.Regex.Matches(str, Ruler, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        ArrLen = Matches.Count
        Dim NoSelected(Matches.Count - 1) As String

        I_I = 0
        Application.DoEvents()
        ' Both loops below stop after more than 20 seconds by Timer, which counts seconds since
        ' midnight.
        Dim asr As Integer = Microsoft.VisualBasic.DateAndTime.Timer
        For Each Matchi In Matches
            If Microsoft.VisualBasic.DateAndTime.Timer - asr > 20 Then Exit For
            ' Only the first copy left is swapped, so each copy of a repeated sentence gets its own
            ' index.
            str = Replace(str, Matchi.Value, "" & CodeControlIn & "" & Format(I_I, CodeControlIn), 1, 1)
            NoSelected(I_I) = Matchi.Value
            I_I = I_I + 1
            Application.DoEvents()
            Sleep(50)
            Application.DoEvents()
        Next
        ' The GetRndNum list is read as original sentence indexes, one per position, so its
        ' entries must lie in 0 to Matches.Count - 1.
        Dim RndNumber() As String = GetRndNum(Matches.Count)

        Dim RND_NUMWords As Integer
        Application.DoEvents()
        asr = Microsoft.VisualBasic.DateAndTime.Timer
        For I_N = 0 To Matches.Count - 1
            Application.DoEvents()
            If Microsoft.VisualBasic.DateAndTime.Timer - asr > 20 Then Exit For
            If IsRegister = False Then
                Dim _str As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
                Randomize()
                RND_NUMWords = Int(Rnd * Len(_str) + 1)
                Randomize()
                j = Left(_str, RND_NUMWords) + GetRndWords(Int(Rnd * 7 + 4)) + Mid(_str, RND_NUMWords + 1, Len(_str) - RND_NUMWords)
                ' Position I_N takes the sentence whose original index is RndNumber(I_N); with the
                ' list 2, 0, 1, the sentences A, B, C come out as C, A, B.
                str = Replace(str, "" & CodeControlIn & "" & Format(I_N, CodeControlIn), NoSelected(CLng(RndNumber(I_N))), 1, -1, CompareMethod.Binary)
            ElseIf IsRegister = True Then
                str = Replace(str, "" & CodeControlIn & "" & Format(I_N, CodeControlIn), NoSelected(CLng(RndNumber(I_N))), 1, -1, CompareMethod.Binary)

            End If
            Application.DoEvents()
            Sleep(50)
            Application.DoEvents()
        Next


        RuleExpressionV = Nothing

        ' Each n〖f〗 marker becomes the first n characters of CodeControlIn, again going from 10
        ' down to 2.
        For I_K = 10 To 2 Step -1
            str = Replace(str, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            str = Replace(str, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            str = Replace(str, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            str = Replace(str, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            str = Replace(str, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            str = Replace(str, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            str = Replace(str, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)
            str = Replace(str, "" & I_K & "〖f〗", Mid(CodeControlIn, 1, I_K), 1, -1, CompareMethod.Binary)

        Next
        Pseudo_Original = str
    End Function


End Module
