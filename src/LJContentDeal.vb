' Cleans fetched HTML into article text built from paragraph and line-break markup. GetRobotMeg
' deletes tags, attributes and symbols through ordered regex lists. It then passes the text to
' GetTotalUrl.CheckSiteUrl and to GetImageUrl, and finishes with a mode-specific pass. In mode 2
' the text is split at "[PaGe]" markers, each segment is scored by GetPr, and segments with a
' negative score are dropped. Every long regex loop calls DoEvents, and some also call
' PublicData.Sleep, so the Windows Forms message loop keeps running while the text is processed.
Imports System.Text.RegularExpressions
Module LJContentDeal
    ''' <summary>
    ''' The result is whatever NewGetAllPage.extract_content returns for the input and the referring
    ''' URL; RobotLevel is accepted but never passed on, so it changes nothing here.
    ''' </summary>
    Public Function LjContentGet(ByVal InputStr As String, ByVal ReferUrl As String, Optional ByVal RobotLevel As Integer = 2) As String
        '这是主函数
        Dim OutPutStr As String
        OutPutStr = NewGetAllPage.extract_content(InputStr, ReferUrl)
        LjContentGet = OutPutStr
    End Function
    ''' <summary>
    ''' RobotLevel 1 flattens tables into paragraph and line-break markup, and RobotLevel 2 keeps
    ''' only "[PaGe]" segments that GetPr scores at zero or above. Any other value gets only the
    ''' shared cleanup before and after that branch.
    ''' </summary>
    Public Function GetRobotMeg(ByVal InputStr As String, ByVal RobotLevel As Integer, ByVal ReferUrl As String) As String
        ' Under On Error Resume Next a statement that throws is skipped and processing continues,
        ' so a partly cleaned string can be returned.
        On Error Resume Next
        Dim OutPutStr As String
        If InputStr.Replace("<BR>", "").Replace("<br>", "") = "" Then
            GetRobotMeg = ""
            Exit Function
        End If
        ' Each pattern is applied in order and replaced by the same-index entry of ReplaceWith, so
        ' earlier patterns decide what later ones can still match. For example "[PaGe][PaGe]x"
        ' becomes "[PaGe]x", and the following pattern then deletes other bracketed tokens while
        ' keeping "[PaGe]".
        Dim ReplaceName() As String = {"<[^img].[^<>]*[^tr]>", "<\/[^><]+>", _
        "class=[^><]*", " id=[a-zA-Z""" & Chr(39) & "]+[^><]*", "style=[^><]*", _
        "script=[^><]*", "\[PaGe\](?=\[PaGe\])", "\[(?!PaGe\])\/*[^><\[\]]+\]", "<object[\w\W]*</object>", "<!--[^><]*-->", _
        "<title[\w\W]*</title>", "<meta[\w\W]*>", "<select[\s\S]*<\/select>", _
        "<tbody>", "<\/tbody>", "<h3>", "<\/h3>", "<h2>", "<\/h2>", "<h4>", "<\/h4>", "<h5>", "<\/h5>", _
        "<Table[^>]*>", "<\/Table>", "<TR[^>]*>", "<\/tr>", "<td[^><]*>", ".<\/td>", _
        "<style[^><]*>", "<\/style>", "<font[^><]*>", "<\/font>", "FACE=[^><]*", _
        "<Embed>[\w\W]*<\/Embed>", "<\/div>", "<DIV[^><]*>", "<\/DIV>", "<dd[^><]*>", "<\/dd>", _
        "<\/dl>", "<span>", "<\/span>", " ", "\s+", "<li>", "<\/li>", "<b>", "<\/b>", _
        "<i>", "<\/i>", "<strong>", "<\/strong>", "&nbsp;", Chr(161), Chr(162), Chr(163), Chr(169), "(&nbsp;)*"}
        Dim ReplaceWith() As String = {"", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", ""}
        ' This list starts by removing every tag and is applied only to the scratch copy PrText,
        ' to test whether a segment has any visible text left.
        Dim PrReplaceName() As String = {"<[^><]*>", "<\/[^><]+>", _
        "class=[^><]*", " id=[a-zA-Z""" & Chr(39) & "]+[^><]*", "style=[^><]*", _
        "script=[^><]*", "\[\/*[^><]+\]", "<object[\w\W]*</object>", "<!--[^><]*-->", _
        "<title[\w\W]*</title>", "<meta[\w\W]*>", "<select[\s\S]*<\/select>", "<img[^><]*>", _
        "<h3>", "<\/h3>", "<h2>", "<\/h2>", "<h4>", "<\/h4>", "<h5>", "<\/h5>", "FACE=[^><]*", _
        "<Embed>[\w\W]*<\/Embed>", "<\/div>", "<DIV[^><]*>", "<\/DIV>", "<dd[^><]*>", "<\/dd>", _
        "<\/dl>", "<span>", "<\/span>", " ", "\s+", "<li>", "<\/li>", "<b>", "<\/b>", _
        "<i>", "<\/i>", "<strong>", "<\/strong>", "&nbsp;", Chr(161), Chr(162), Chr(163), Chr(169), "&nbsp;", "(&nbsp;)*"}
        Dim PrReplaceWith() As String = {"", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", ""}
        ' These pairs drop table structure, turn closing tags and attributed p tags into "<P>",
        ' and turn br tags with attributes into "<BR>".
        Dim TableReplace() As String = {"<Table[^>]*>", "<\/Table>", "<TR[^>]*>", "<\/tr>", "<td[^><]*>", ".<\/td>", "<\/p>", "<p[^><]+>", _
        "<br\/[^><]+>", "<br[^><]+>"}
        Dim TableWith() As String = {"", "", "", "", "", "", "<P>", "<P>", "<BR>", "<BR>"}
        Dim SpliterStr() As String = {"", "", "", " ", "", "‖", "·", "…", "®", Chr(161), Chr(162), Chr(163), Chr(169), ""}
        OutPutStr = InputStr
        For i = 0 To UBound(ReplaceName)
            ' Processing messages around a 20 ms sleep for every pattern keeps the window
            ' responsive, but each call then takes at least 20 ms per pattern.
            System.Windows.Forms.Application.DoEvents()
            PublicData.Sleep(20)
            System.Windows.Forms.Application.DoEvents()
            OutPutStr = Regex.Replace(OutPutStr, ReplaceName(i), ReplaceWith(i), RegexOptions.IgnoreCase)
        Next i
        ' The referring URL is used here and nowhere else in this function.
        OutPutStr = GetTotalUrl.CheckSiteUrl(OutPutStr, ReferUrl)
        OutPutStr = GetImageUrl(OutPutStr)
        OutPutStr = Regex.Replace(OutPutStr, "(&#8203;;)", "", RegexOptions.IgnoreCase)
        If RobotLevel = 1 Then
            ' The pattern is greedy, so it deletes everything from the first "<span>" to the last
            ' "</span>".
            OutPutStr = Regex.Replace(OutPutStr, "<span>[\w\W]*<\/span>", "", RegexOptions.IgnoreCase)
            For i = 0 To UBound(TableReplace)
                OutPutStr = Regex.Replace(OutPutStr, TableReplace(i), TableWith(i), RegexOptions.IgnoreCase)
            Next i
            ' A line break after each closing paragraph puts one paragraph on each line.
            OutPutStr = Regex.Replace(OutPutStr, "<\/P>", "</P>" + vbCrLf, RegexOptions.IgnoreCase)
        ElseIf RobotLevel = 2 Then
            Dim PaGeStr() As String
            ' The binary comparison needs the exact case "[PaGe]", and any text before the first
            ' marker becomes segment 0.
            PaGeStr = Split(OutPutStr, "[PaGe]", , CompareMethod.Binary)
            ' LiText, PrText and PrValue are parallel arrays indexed by segment number.
            Dim LiText() As String = New String(UBound(PaGeStr)) {}
            Dim PrText() As String = New String(UBound(PaGeStr)) {}
            Dim PrValue() As Integer = New Integer(UBound(PaGeStr)) {}
            For i = 0 To UBound(PaGeStr)
                LiText(i) = PaGeStr(i)
                PrText(i) = PaGeStr(i)
                For ix = 0 To UBound(PrReplaceName)
                    System.Windows.Forms.Application.DoEvents()
                    PublicData.Sleep(20)
                    System.Windows.Forms.Application.DoEvents()
                    PrText(i) = Regex.Replace(PrText(i), PrReplaceName(ix), PrReplaceWith(ix), RegexOptions.IgnoreCase)
                Next ix
                ' Images are also stripped, so a segment that holds only images counts as empty.
                PrText(i) = Regex.Replace(PrText(i), "<img[\s\S]*?>", "", RegexOptions.IgnoreCase)
                ' An empty segment gets -1 without being scored. Otherwise GetPr scores the
                ' original segment with its markup, not the stripped copy.
                If PrText(i) <> "" Then
                    PrValue(i) = GetPr(LiText(i))
                Else
                    PrValue(i) = -1
                End If
            Next i
            Dim newPaGeStr As String() = New String(UBound(LiText)) {}
            For i = 0 To UBound(LiText)
                ' A rejected segment becomes an empty string but keeps its slot, so Join still
                ' writes its markers. The final loop then drops it.
                If PrValue(i) >= 0 Then
                    newPaGeStr(i) = LiText(i)
                Else
                    newPaGeStr(i) = ""
                End If
            Next i
            OutPutStr = Join(newPaGeStr, "[PaGe]")
            OutPutStr = Regex.Replace(OutPutStr, "<div[^><]*>", "", RegexOptions.IgnoreCase)
            For ix = 0 To UBound(SpliterStr)
                System.Windows.Forms.Application.DoEvents()
                OutPutStr = Regex.Replace(OutPutStr, SpliterStr(ix), ReplaceWith(ix), RegexOptions.IgnoreCase)
            Next ix
            ' After resplitting, any segment that trims to empty is skipped, and each kept segment
            ' gets "[PaGe]" before it and two "<BR>" after it. For example "a[PaGe] [PaGe]b"
            ' becomes "[PaGe]a<BR><BR>[PaGe]b<BR><BR>".
            PaGeStr = Split(OutPutStr, "[PaGe]", , CompareMethod.Binary)
            OutPutStr = ""
            For i = 0 To UBound(PaGeStr)
                If Trim(PaGeStr(i)) <> "" Then
                    OutPutStr = OutPutStr & "[PaGe]" & PaGeStr(i) & "<BR><BR>"
                End If
            Next i
        End If
        OutPutStr = OutPutStr.Replace("<div>", "")
        OutPutStr = OutPutStr.Replace("<DIV>", "")
        OutPutStr = OutPutStr.Replace("<P></div>", "")
        OutPutStr = OutPutStr.Replace("</P></DIV>", "</P>")
        OutPutStr = OutPutStr.Replace("</P><DIV>", "</P>")
        OutPutStr = OutPutStr.Replace("<br></DIV>", "")
        OutPutStr = OutPutStr.Replace("<BR></DIV>", "")
        OutPutStr = OutPutStr.Replace("<div>", "")
        OutPutStr = OutPutStr.Replace("</center><br></DIV>", "</center>")
        OutPutStr = OutPutStr.Replace("</DIV>", "")
        OutPutStr = OutPutStr.Replace("`", "")
        OutPutStr = OutPutStr.Replace("<div></div></BR><BR>", "")
        OutPutStr = OutPutStr.Replace("<p><span></span></p><BR><BR>", "")
        OutPutStr = OutPutStr.Replace("<BR></div>", "")
        OutPutStr = OutPutStr.Replace("<DIV></div>", "")
        ' Each pass cuts from "<Body" to three characters past the first ">" that follows the next
        ' "</". Replace then removes every identical copy of that text.
        If InStr(OutPutStr, "<body") <> 0 Then
            Do While InStr(OutPutStr, "</Body>") <> 0
                Dim startloc As Integer
                Dim endloc As Integer
                startloc = InStr(OutPutStr, "<Body")
                endloc = InStr(startloc + 1, OutPutStr, "</", CompareMethod.Binary)
                endloc = InStr(endloc, OutPutStr, ">", CompareMethod.Binary)
                Dim SaveText As String
                SaveText = Mid(OutPutStr, startloc, endloc - startloc + 4)
                OutPutStr = OutPutStr.Replace(SaveText, "")
            Loop
        End If
        GetRobotMeg = OutPutStr
    End Function
    ''' <summary>
    ''' Each tag that contains a name=value pair is replaced by the name of its first such pair. For
    ''' example '&lt;img src="a.jpg" alt=x&gt;' becomes "&lt;src&gt;", and tags without such pairs
    ''' stay unchanged.
    ''' </summary>
    Public Function GetImageUrl(ByVal Subject As String) As String
        On Error Resume Next
        Dim matches As MatchCollection
        Dim match As Match
        ' The tags are collected from the unmodified input, so later replacements don't change
        ' which tags are visited.
        matches = Regex.Matches(Subject, "<[^><]+>", RegexOptions.IgnoreCase)
        For Each match In matches
            Dim ImageName As String = ""
            ImageName = match.Value
            ImageName = Replace(ImageName, "<", "")
            ImageName = Replace(ImageName, ">", "")
            Dim matchesx As MatchCollection
            Dim matchx As Match
            matchesx = Regex.Matches(ImageName, "(\w*)=([\x22\x27]*[\w-/\.\:\?\=\&%#]+[\x22\x27]*\s*)", RegexOptions.IgnoreCase)
            For Each matchx In matchesx
                System.Windows.Forms.Application.DoEvents()
                ' After the first replacement the original tag text is gone, so later pairs of the
                ' same tag find nothing to replace. Identical tags elsewhere are all rewritten at
                ' once.
                Subject = Replace(Subject, match.Value, "<" + matchx.Groups(1).ToString + ">")
            Next
        Next
        Return Subject
    End Function
    ''' <summary>
    ''' Returns a score for an HTML fragment, where a negative score means reject. Visible text of
    ''' 10 characters or fewer scores -10. Otherwise the score is +2 if the text is over 200
    ''' characters, plus each pattern's match count times its weight. For example, 250 visible
    ''' characters with 2 images and 3 "&lt;br&gt;" score 2 + 2×5 + 3×0 = 12.
    ''' </summary>
    Public Function GetPr(ByVal CellStr As String) As Integer
        'PR排序
        On Error Resume Next
        Dim ExceptStr As String
        Dim PrValue As Integer
        Dim ChangeStr As String
        Dim PrRegx() As String = {"<img.{1,300}?>", "<form.{1,1500}?>", _
        "<input.{1,300}?>", "<textarea.{1,300}?>", "<select.{1,1500}?>", _
        "<option.{1,1500}?>", "请在这里输入您的内容", "<br>"}
        ' These weights are index-aligned with PrRegx: images +5, forms -1, inputs -2, textareas
        ' +1, selects -1, options 0, the placeholder text -3 and "<br>" 0.
        Dim PrRatio() As Integer = {5, -1, -2, 1, -1, 0, -3, 0}
        Dim ReplaceStr() As String = {"<[^><]*>", "<\/[^><]+>", _
            "class=[^><]*", " id=[a-zA-Z""" & Chr(39) & "]+[^><]*", "style=[^><]*", _
             "script=[^><]*", "\[\/*[^><]+\]", "<\!--[\s\S]*?-->", "<script[\s\S]*<\/script>", _
            "<title[\s\S]*<\/title>", "<meta[\s\S]*>", "<select[\s\S]*<\/select>", "<img[^><]*>", _
       "<h3>", "<\/h3>", "<h2>", "<\/h2>", "<h4>", "<\/h4>", "<h5>", "<\/h5>", "FACE=[^><]*", _
        "<Embed>[\w\W]*<\/Embed>", "<\/div>", "<DIV[^><]*>", "<\/DIV>", "<dd[^><]*>", "<\/dd>", _
        "<\/dl>", "<span>", "<\/span>", " ", "\s+", "<li>", "<\/li>", "<b>", "<\/b>", _
        "<i>", "<\/i>", "<strong>", "<\/strong>", "&nbsp;", Chr(161), Chr(162), Chr(163), Chr(169), "&nbsp;$"}
        Dim ReplaceWith() As String = {"", "", _
            "", "", "", _
            "", "", "", "", "", _
            "", "", "", "", "", "", _
            "", "", "", "", "", _
            "", "", "", "", "", _
            "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
        ChangeStr = CellStr
        ' ExceptStr is the fully stripped text used for length tests, while ChangeStr keeps the
        ' markup for pattern counting.
        ExceptStr = ChangeStr
        For i = 0 To UBound(ReplaceStr)
            System.Windows.Forms.Application.DoEvents()
            ExceptStr = Regex.Replace(ExceptStr, ReplaceStr(i), ReplaceWith(i), RegexOptions.IgnoreCase)
        Next i
        ExceptStr = Regex.Replace(ExceptStr, "(&#8203;;)", "", RegexOptions.IgnoreCase)
        PrValue = 0
        If ExceptStr.Length > 10 Then
            If ExceptStr.Length > 200 Then
                PrValue = PrValue + 2
            End If
            For i = 0 To UBound(PrRegx)
                Dim matches As MatchCollection = Regex.Matches(ChangeStr, PrRegx(i), RegexOptions.IgnoreCase)
                Dim MatchesCount As Integer = matches.Count
                If PrRegx(i) = "<form.{1,1500}?>" And MatchesCount > 0 Then
                ElseIf PrRegx(i) = "<option.{1,1500}?>" And MatchesCount > 0 Then
                    Dim SelectMathces As MatchCollection
                    SelectMathces = Regex.Matches(ChangeStr, "<select[\s\S]*<\/select>", RegexOptions.IgnoreCase)
                    Dim SelectText As String
                    SelectText = SelectMathces.Item(1).Groups(1).ToString
                    For ix = 0 To UBound(ReplaceStr)
                        System.Windows.Forms.Application.DoEvents()
                        SelectText = Regex.Replace(SelectText, ReplaceStr(ix), ReplaceWith(ix), RegexOptions.IgnoreCase)
                    Next ix
                    Dim SelectTextNoTag As String
                    SelectTextNoTag = Regex.Replace(SelectText, "<[^><]*>", "")
                    Dim SelectTimes As Integer
                    ' CInt rounds half to even, so a select text of 30 characters inside 60
                    ' visible characters gives 1.5, which rounds to 2. Three options then count as
                    ' 3×2×10 = 60.
                    SelectTimes = CInt((SelectTextNoTag.Length / ExceptStr.Length) + 1)
                    MatchesCount = MatchesCount * SelectTimes * 10
                End If
                PrValue = PrValue + MatchesCount * PrRatio(i)
            Next i
        Else
            PrValue = PrValue - 10
        End If
        ' The link-density penalty runs only for scores of zero or above, and only when there are
        ' more than two short anchors. The text is split at every tag and every "&nbsp;". Each
        ' non-empty piece of 25 characters or fewer counts -1, a piece over 70 characters resets
        ' the counter to 10, and other pieces count +1.
        If PrValue >= 0 Then
            Dim Rstr As String
            Rstr = Regex.Replace(ChangeStr, "<[^><]*>|&nbsp;", "<BR>", RegexOptions.IgnoreCase)
            Dim ComeText() As String = Split(Rstr, "<BR>")
            Dim matchesPr1 As MatchCollection = Regex.Matches(ChangeStr, "(<a[^>]*>.{1,150}?<\/a>)", RegexOptions.IgnoreCase)
            If matchesPr1.Count > 2 Then
                Dim mMinValue As Integer = 0
                For i = 0 To UBound(ComeText)
                    Dim ProText As String
                    ProText = ComeText(i)
                    For ix = 0 To UBound(ReplaceStr)
                        System.Windows.Forms.Application.DoEvents()
                        ProText = Regex.Replace(ProText, ReplaceStr(ix), ReplaceWith(ix), RegexOptions.IgnoreCase)
                    Next ix
                    ProText = Regex.Replace(ProText, "<img[^><]*>", "")
                    If ProText <> "" Then
                        Dim TextLen As Integer
                        TextLen = ProText.Length
                        If TextLen <= 25 Then
                            mMinValue = mMinValue - 1
                        ElseIf TextLen > 70 Then
                            mMinValue = 10
                        Else
                            mMinValue = mMinValue + 1
                        End If
                    End If
                Next i
                ' Only a negative counter lowers the score; for example, five pieces of 10
                ' characters subtract 5.
                If mMinValue < 0 Then
                    PrValue = PrValue + mMinValue
                End If
            End If
        End If
        Return PrValue
    End Function
End Module
