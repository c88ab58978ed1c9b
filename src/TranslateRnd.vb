Imports System.Text.RegularExpressions

Module TranslateRnd

    Public Function RndSentenceTran(ByVal Strin As String) As String
        On Error Resume Next

        Dim a As String, b As String
        Dim s As Long
        Dim str() As String

        If Strin = "" Then RndSentenceTran = "": Exit Function

        '在翻译前先把数字先替换
        For s = 10 To 2 Step -1
            ' Longer runs go first, so "一二三" becomes "3丸" before a shorter prefix like "一二" can
            ' split it; the restore loop below undoes this in the same order.
            Strin = Replace(Strin, Mid("一二三四五六七八九", 1, s), CStr(s) & "丸")
            Strin = Replace(Strin, Mid("壹貳参肆伍陆柒捌玖", 1, s), CStr(s) & "souta")
            Strin = Replace(Strin, Mid("０１２３４５６７８９", 1, s), CStr(s) & "gokeixa")
            Strin = Replace(Strin, Mid("0123456789", 1, s), CStr(s) & "sany")
            Strin = Replace(Strin, Mid("౦౧౨౩౪౫౬౭౮౯", 1, s), CStr(s) & "takatta")
            Strin = Replace(Strin, Mid("༠༡༢༣༤༥༦༧༨༩", 1, s), CStr(s) & "nanochi")
        Next s

        System.Windows.Forms.Application.DoEvents()

        Dim times As Long
        Dim myc As MatchCollection
        ' Only runs of eight Latin words joined by single spaces become candidates for
        ' translation.
        myc = Regex.Matches(Strin, "[a-zA-Z]+ [a-zA-Z]+ [a-zA-Z]+ [a-zA-Z]+ [a-zA-Z]+ [a-zA-Z]+ [a-zA-Z]+ [a-zA-Z]+", RegexOptions.IgnoreCase)
        times = myc.Count
        Dim mychara(myc.Count - 1) As String
        Dim j As Long
        j = 0
        Dim startT As Integer
        Dim Obj As Regex
        System.Windows.Forms.Application.DoEvents()
        startT = DateAndTime.Timer
        ' With no such run, the result is an empty string, not the input.
        If myc.Count = 0 Then RndSentenceTran = "": Exit Function
        Dim chara As Match
        For Each chara In myc
            If DateAndTime.Timer - startT > 20 Then
                Exit For
            End If
            ' Replace swaps every copy of the phrase, so duplicates share one placeholder.
            Strin = Replace(Strin, chara.Value, "&th" & Format(j, "00"))
            mychara(j) = chara.Value
            j = j + 1
            System.Windows.Forms.Application.DoEvents()
            Sleep(50)
            System.Windows.Forms.Application.DoEvents()
        Next

        str = GetRndNum(myc.Count)
        Dim x As Integer, h As Integer
        ' About 30% of the phrases are translated, rounded down: 7 phrases give 2, and fewer than
        ' 4 give none.
        x = Int((UBound(str) + 1) * 0.3)
        If x <> 0 Then
            For s = 0 To x - 1
                System.Windows.Forms.Application.DoEvents()
                If DateAndTime.Timer - startT > 20 Then
                    Exit For
                End If
                If IsRegister = False Then
                    a = "曾经，我曾经对自己说，让我一辈子只爱你一个人。然而我不知道，我错得有多么可怕，当心的一角早已慢慢倾向了另外一方。那么曾经，是否你说的那些话都是谎言呢"
                    Randomize()
                    h = Int(Rnd() * Len(a) + 1)
                    Randomize()
                    b = Left(a, h) & GetRndWords(Int(Rnd() * 7 + 4)) & Mid(a, h + 1, Len(a) - h)
                    ' str(s) indexes mychara, so the translated text lands in the slot its
                    ' placeholder restores from.
                    mychara(str(s)) = Google_Pseudo_Original(mychara(str(s)))
                ElseIf IsRegister = True Then
                    mychara(str(s)) = Google_Pseudo_Original(mychara(str(s)))
                End If
                System.Windows.Forms.Application.DoEvents()
                Sleep(50)
                System.Windows.Forms.Application.DoEvents()
            Next s


        End If

        System.Windows.Forms.Application.DoEvents()
        startT = DateAndTime.Timer
        For s = 0 To myc.Count - 1
            Strin = Replace(Strin, "&th" & Format(s, "00"), mychara(s))
        Next s
        Obj = Nothing
        For s = 10 To 2 Step -1
            Strin = Replace(Strin, CStr(s) & "丸", Mid("一二三四五六七八九", 1, s))
            Strin = Replace(Strin, CStr(s) & "souta", Mid("壹貳参肆伍陆柒捌玖", 1, s))
            Strin = Replace(Strin, CStr(s) & "gokeixa", Mid("０１２３４５６７８９", 1, s))
            Strin = Replace(Strin, CStr(s) & "sany", Mid("0123456789", 1, s))
            Strin = Replace(Strin, CStr(s) & "takatta", Mid("౦౧౨౩౪౫౬౭౮౯", 1, s))
            Strin = Replace(Strin, CStr(s) & "nanochi", Mid("༠༡༢༣༤༥༦༧༨༩", 1, s))
        Next s
        RndSentenceTran = Strin

    End Function


    Public Function Google_Pseudo_Original(ByVal Str As String)
        On Error Resume Next
        Dim mychara() As String
        Dim regexObj As Regex
        Dim myc As MatchCollection
        Dim c As String
        Dim sHttpOut As String
        Dim wz1 As Integer, wz2 As Integer
        Dim url As String
        Dim lngs As Long
        Dim tmp As String
        Dim cookies As System.Net.CookieContainer

        Dim orig As String
        orig = Str

        ' Each tag is shielded with a placeholder before the text is sent, so only the text is
        ' translated.
        myc = Regex.Matches(Str, "(?'word'<[^<>]+>)", RegexOptions.IgnoreCase)
        If myc.Count <> 0 Then
            ReDim mychara(myc.Count - 1)
            lngs = 0
            Dim start As Integer
            start = DateAndTime.Timer
            Dim chara As Match
            For Each chara In myc
                System.Windows.Forms.Application.DoEvents()
                If DateAndTime.Timer - start > 20 Then
                    Exit For
                End If
                Str = Replace(Str, chara.Value, "&th" & Format(lngs, "00"))
                mychara(lngs) = chara.Value
                lngs = lngs + 1
            Next
        End If
        regexObj = Nothing
        ' The query is GB2312-encoded to match the ie/oe parameters; hl switches between English
        ' and Chinese for the return trip.
        url = "http://translate.google.cn/translate_t?text=" & System.Web.HttpUtility.UrlEncode(Str, System.Text.Encoding.GetEncoding("GB2312")) & "&ie=GB2312&oe=GB2312&hl=en"
        cookies = Nothing
        sHttpOut = WebGetModule.WebGetHttp(url, "GB2312", "", True, "", cookies, "")
        ' The result is the text after the 29-character result marker, up to the next tag.
        wz1 = InStr(sHttpOut, "<Div id=result_box dir=""ltr"">")
        wz2 = InStr(wz1 + 29, sHttpOut, "<")
        sHttpOut = Mid(sHttpOut, wz1 + 29, wz2 - wz1 - 29)
        url = "http://translate.google.cn/translate_t?text=" & System.Web.HttpUtility.UrlEncode(sHttpOut, System.Text.Encoding.GetEncoding("GB2312")) & "&ie=GB2312&oe=GB2312&hl=zh-CN"
        cookies = Nothing
        tmp = WebGetModule.WebGetHttp(url, "GB2312", "", True, "", cookies, "")
        wz1 = InStr(tmp, "<Div id=result_box dir=""ltr"">")
        wz2 = InStr(wz1 + 29, tmp, "<")
        tmp = Mid(tmp, wz1 + 29, wz2 - wz1 - 29)
        c = Replace(tmp, vbCrLf, "")
        c = Replace(c, " ", "")
        ' Spaces and line breaks are ignored in the length check. A 30-character input that comes
        ' back as 9 characters (ratio 3.3) is discarded in favour of the original, and so is an
        ' empty result, whose ratio is infinite.
        If Len(orig) / Len(c) > 3 Then
            Google_Pseudo_Original = orig
            Exit Function
        End If

        ' Placeholders are restored only if the translator kept at least one "&th" marker.
        If InStr(tmp, "&th") <> 0 Then
            For lngs = 0 To UBound(mychara)
                tmp = Replace(tmp, "&th" & Format(lngs, "00"), mychara(lngs))
            Next
        End If
        Google_Pseudo_Original = tmp

    End Function
End Module
