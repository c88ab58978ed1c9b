''' <summary>
''' Fetches a web page and reduces it to its main block of content. GetAllPage detects the page's
''' charset, downloads it and passes the markup to extract_content. extract_content cleans the
''' markup with fixed patterns, rebuilds each matched image tag through ImgForce against the page
''' URL, then splits the result into rows. It keeps the rows where most characters survive tohtml's
''' removals, strips the joined result with tohtml, and returns a fixed fallback string when fewer
''' than 20 characters remain. SaveFile is separate and writes any string to a file.
''' </summary>
Module NewGetAllPage
    ' 获取整张页面

    Public Function GetAllPage(ByVal Url As String) As String
        Dim charset As String
        ' The detected charset is passed to WebGetHttp so the downloaded bytes are decoded with
        ' it.
        charset = GetCharSetAuto(Url)
        Dim html2 As String
        html2 = WebGetHttp(Url, charset, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188564), True, "", Nothing, "")

        Dim html3 As String
        html3 = extract_content(html2, Url)
        GetAllPage = html3
    End Function
    Public Function extract_content(ByVal html As String, ByVal ReferUrl As String) As String
        ' Any failing statement is skipped and execution continues with the next one, so a bad
        ' pattern or match leaves html as it was at that step.
        On Error Resume Next

        html = DealRubbish(html)

        Dim pat_title As String
        Dim pat_head As String
        Dim pat_js As String
        Dim pat_script As String
        Dim pat_script11 As String
        pat_head = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188574)
        pat_title = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188652)
        pat_script = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188728)
        pat_js = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188766)

        ' Script, title, head and the last pattern are removed first, so neither the image
        ' rewriting nor the row scoring sees them.
        html = System.Text.RegularExpressions.Regex.Replace(html, pat_script, "", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline)
        html = System.Text.RegularExpressions.Regex.Replace(html, pat_title, "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        html = System.Text.RegularExpressions.Regex.Replace(html, pat_head, "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        html = System.Text.RegularExpressions.Regex.Replace(html, pat_js, "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

        html = html.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188792), "")
        pat_script11 = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188810)
        html = System.Text.RegularExpressions.Regex.Replace(html, pat_script11, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188882), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim pat_scriptn As String
        Dim mc1 As System.Text.RegularExpressions.MatchCollection
        Dim m1 As System.Text.RegularExpressions.Match
        Dim cof As Integer
        cof = 0
        pat_scriptn = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188940)
        ' The matches are collected from html before the loop, so they are not affected by the
        ' replacements the loop makes.
        mc1 = System.Text.RegularExpressions.Regex.Matches(html, pat_scriptn, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        For Each m1 In mc1
            Dim strImg As String

            strImg = m1.Value.ToString()
            ' Replace swaps every occurrence of the matched text, so duplicates are handled on the
            ' first pass. An empty result from ImgForce deletes the tag.
            html = html.Replace(strImg, ImgForce(strImg, ReferUrl))
        Next
        html = System.Text.RegularExpressions.Regex.Replace(html, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188960), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(188990), System.Text.RegularExpressions.RegexOptions.IgnoreCase)

        html = html.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189012), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189024))
        html = html.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189048), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189060))
        html = html.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189086), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189100))
        html = html.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189126), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189140))

        Dim rows() As String
        ' Each row is scored on its own below, so this separator sets how finely the content is
        ' cut.
        rows = Split(html, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189166))
        Dim cntHtmlLen(), cntBodLen(), i As Integer
        ' cntRnt is a String array, so each ratio is stored as text and converted back to a number
        ' in the comparisons below.
        Dim cntRnt(), cntSrc() As String
        Dim rntBuf As String
        ReDim cntHtmlLen(UBound(rows))
        ReDim cntBodLen(UBound(rows))
        ReDim cntRnt(UBound(rows))
        ReDim cntSrc(UBound(rows))
        ' 对所有行检测
        For i = 0 To UBound(rows)
            ' 计算标签
            cntHtmlLen(i) = tohtml(rows(i)).Length
            ' 计算没有标签的文本长度
            cntBodLen(i) = rows(i).Length
            ' 计算比率
            If cntHtmlLen(i) > 20 Then
                ' The ratio is the share of the row left after tohtml, so it lies between 0 and 1.
                ' For example, 600 remaining of 1000 raw characters gives 0.6. A row with 20 or
                ' fewer remaining characters scores 0, which also avoids dividing by a zero
                ' length.
                cntRnt(i) = cntHtmlLen(i) / cntBodLen(i)
            Else
                cntRnt(i) = 0
            End If
            ' 保存这一行中的文本内容
            cntSrc(i) = rows(i)
        Next
        ' 进行列可靠性长度粗判
        rntBuf = ""
        For i = 0 To UBound(cntHtmlLen)
            ' A row is kept outright when its ratio is above 0.5 and more than 500 characters
            ' remain. With the example above, 600 > 500, so the row is kept.
            If cntRnt(i) > 0.5 And cntHtmlLen(i) > 500 Then
                rntBuf = rntBuf + cntSrc(i)
            ElseIf cntRnt(i) > 0.5 And cntHtmlLen(i) <= 500 Then
                ' 列可靠性不大于500时
                '' 看看附近的行是否可靠
                If i > 1 And i < UBound(cntHtmlLen) Then
                    '' 如果上下两行都是可靠的(文本长度大于200字，并且可靠性大于0.5)
                    '' 那么将这一行追加到内容rntBuf中
                    If cntHtmlLen(i - 1) > 200 And cntRnt(i - 1) > 0.5 And cntHtmlLen(i + 1) > 200 And cntRnt(i + 1) > 0.5 Then
                        ' A shorter row is kept only when both neighbours have more than 200
                        ' remaining characters and a ratio above 0.5. The i > 1 test means rows 0
                        ' and 1 and the last row never qualify this way.
                        rntBuf = rntBuf + cntSrc(i)
                    End If
                End If
            End If
        Next
        ' The kept rows are joined raw, so tohtml runs once more over the whole buffer.
        rntBuf = tohtml(rntBuf)
        rntBuf = rntBuf.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189224), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189236))
        rntBuf = rntBuf.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189242), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189254))
        ' When under 20 characters remain, the fixed fallback string is returned instead.
        If rntBuf.Length < 20 Then
            Dim fromat As String
            fromat = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189260)
            rntBuf = fromat
        End If

        Return rntBuf

    End Function
    Public Function ImgForce(ByVal strin As String, ByVal url As String) As String
        On Error Resume Next
        strin = strin.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189306), "")
        strin = strin.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189312), "")
        strin = strin.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189318), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189324))
        ' Which replacement runs depends on whether the tag contains one fixed substring.
        If InStr(strin, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189332)) <> 0 Then
            strin = strin.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189340), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189348))
        Else
            strin = strin.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189358), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189364))
        End If

        Do While InStr(strin, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189386)) <> 0
            strin = strin.Replace(ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189372), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189380))
        Loop
        Dim Href As String

        ' Only the first capture group of the first match is used. When nothing matches, Href is
        ' empty.
        Href = System.Text.RegularExpressions.Regex.Match(strin, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189394), System.Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).ToString
        If Not (Href = "") Then
            ' A relative or partial address is resolved against the page URL before the tag is
            ' rebuilt around it.
            Href = GetTotalUrl.HrefDeal(Href, url)
            strin = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189430) & Href & ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189460)
        Else
            ' A tag with no address yields an empty string, so extract_content drops it.
            strin = ""
        End If
        Return strin
    End Function
    Public Sub SaveFile(ByVal Path As String, ByVal str As String)

        ' File number 1 is fixed, so no other file may be open under that number at the same time.
        ' Output mode replaces any existing content.
        FileOpen(1, Path, OpenMode.Output)
        Try
            Print(1, str)
        Finally
            FileClose(1)
        End Try
    End Sub
    Public Function tohtml(ByVal s As String) As String

        On Error Resume Next
        ' Both patterns run with Multiline, so ^ and $ in them match at each line break and not
        ' only at the ends of the string.
        s = System.Text.RegularExpressions.Regex.Replace(s, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189476), "", System.Text.RegularExpressions.RegexOptions.Multiline)
        s = System.Text.RegularExpressions.Regex.Replace(s, ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(189538), "", System.Text.RegularExpressions.RegexOptions.Multiline)
        tohtml = s

    End Function
End Module
