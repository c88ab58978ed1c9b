Module GetTotalUrl
    ''' <summary>
    ''' ReplaceHtml fills these with raw tag segments, with index i matching marker i. CheckSiteUrl1
    ''' overwrites each entry with its rewritten form, so ReplaceHtml must run before it.
    ''' </summary>
    Public LeftHref() As String, LeftIMG() As String

    Public Function CheckSiteUrl(ByVal Content As String, ByVal Href As String)
        On Error Resume Next
        ' Loops because a single Replace pass turns "<  a" only into "< a". Afterwards every tag
        ' name follows its "<" directly, so the patterns below can find "<base".
        While InStr(Content, "< ") <> 0
            Application.DoEvents()
            Content = Replace(Content, "< ", "<")
        End While
        Dim NewContents As String
        NewContents = Content
        Dim Matchs As System.Text.RegularExpressions.MatchCollection, Match As System.Text.RegularExpressions.Match
        Dim MatchStr As String
        Dim sMatchs As System.Text.RegularExpressions.MatchCollection
        Dim sMatch As System.Text.RegularExpressions.Match
        ' Without Singleline, . does not cross a line break, so a match reaches at most to the end
        ' of its line.
        Matchs = System.Text.RegularExpressions.Regex.Matches(Content, "<base.*href.*=.*([.\s\S]*?)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Matchs.Count > 0 Then
            For Each Match In Matchs
                MatchStr = ""
                MatchStr = Match.Value
                ' Angle brackets are stripped so the inner pattern works on the attribute text
                ' alone.
                MatchStr = Replace(MatchStr, "<", "")
                MatchStr = Replace(MatchStr, ">", "")
                sMatchs = System.Text.RegularExpressions.Regex.Matches(MatchStr, "href.*=.*([.\s\S]*?) |href.*=.*([.\s\S]*?)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                For Each sMatch In sMatchs
                    Application.DoEvents()
                    ' Replace swaps every copy of the matched text in Content, not just this one,
                    ' for a new anchor tag whose href is the HrefDeal result.
                    Content = Replace(Content, Match.Value, "<a href=""" & HrefDeal(sMatch.Groups(1).ToString(), Href) & """>")
                Next
            Next
        End If
        ' The first alternative needs a space after the value; the second needs a closing >.
        Matchs = System.Text.RegularExpressions.Regex.Matches(Content, "src.*=.*([.\s\S]*?) |src.*=.*([.\s\S]*?)>", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Matchs.Count > 0 Then
            For Each Match In Matchs
                MatchStr = ""
                MatchStr = Match.Value
                MatchStr = Replace(MatchStr, "<", "")
                MatchStr = Replace(MatchStr, ">", "")
                sMatchs = System.Text.RegularExpressions.Regex.Matches(MatchStr, "src.*=.*([.\s\S]*?) |src.*=.*([.\s\S]*?)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                For Each sMatch In sMatchs
                    Application.DoEvents()
                    Content = Replace(Content, Match.Value, "src=""" & HrefDeal(sMatch.Groups(1).ToString(), Href) & """>")
                Next
            Next
        End If
        Return Content
    End Function

    ''' <summary>
    ''' Untyped parameters make Content and Href late-bound Objects. Empty Content exits before any
    ''' return value is set, so the caller gets Nothing.
    ''' </summary>
    Public Function CheckSiteUrl1(ByVal Content, ByVal Href)
        On Error Resume Next
        If Content = "" Then Exit Function
        ' Replace with vbTextCompare matches HREF, Href and similar spellings and writes back
        ' lower case, so the case-sensitive searches for "href=" and "src=" in GetHref find them.
        Content = Replace(Content, "href", "href", 1, -1, vbTextCompare) '把大写的A转成小写
        Content = Replace(Content, "src", "src", 1, -1, vbTextCompare) '把大写的A转成小写
        Application.DoEvents()
        ' Cuts each "<a " segment that ends at the given style text into LeftHref and leaves a
        ' numbered marker in its place. The second call does the same for single-quoted markup and
        ' refills LeftHref.
        Content = ReplaceHtml(Content, "<a ", """", "') "" style="" CURSOR :  'hand'; TEXT-DECORATION : none """)
        Application.DoEvents()
        Content = ReplaceHtml(Content, "<a ", "'", "') ' style=' CURSOR :  'hand'; TEXT-DECORATION : none '")
        If InStr(Content, "<a ") <> 0 Then
            Dim i As Integer
            ' Each stored segment is rewritten by GetHref in href mode and substituted where
            ' "$LeftHref" plus its zero-padded index, such as $LeftHref002, appears.
            For i = 0 To UBound(LeftHref)
                Application.DoEvents()
                LeftHref(i) = GetHref(LeftHref(i), Href, "6")
                Content = Replace(Content, "$LeftHref" & Format(i, "000"), LeftHref(i))
            Next
        End If
        If InStr(Content, "<img ") <> 0 Then
            Dim i As Integer
            ' The same for image segments, using src mode and $LeftIMG markers.
            For i = 0 To UBound(LeftIMG)
                Application.DoEvents()
                LeftIMG(i) = GetHref(LeftIMG(i), Href, "5")
                Content = Replace(Content, "$LeftIMG" & Format(i, "000"), LeftIMG(i))
            Next
        End If
        Return Content
    End Function

    ''' <summary>
    ''' Resolves the quoted URL inside one tag segment. It finds href= or src= according to Type,
    ''' cuts out the value, resolves it with HrefDeal against MudiHref and writes the result back
    ''' into the segment.
    ''' </summary>
    Private Function GetHref(ByVal Href, ByVal MudiHref, ByVal Type)
        On Error Resume Next
        ' Loops because one pass removes only one space from each gap.
        While InStr(Href, "href= ") <> 0
            Application.DoEvents()
            Href = Replace(Href, "href= ", "href=")
        End While
        Href = Replace(Href, "href ='", "href='") '英文的'会出现错误，但是出现的概率少
        Href = Replace(Href, "href ='", "href='") '英文的'会出现错误，但是出现的概率少
        Href = Replace(Href, "href ='", "href='") '英文的'会出现错误，但是出现的概率少
        Href = Replace(Href, "href ='", "href='") '英文的'会出现错误，但是出现的概率少
        Href = Replace(Href, "href ='", "href='") '英文的'会出现错误，但是出现的概率少
        Dim TempV As Object, TempV1 As String
        Dim Num As Long, TempV2 As Object
        Select Case Type
            Case "6"
                Num = 6
                TempV = InStr(1, Href, "href=")
                ' For <a href="x.htm">, href= starts at 4 and the value at 4+6=10. The closing
                ' quote is searched for from 13 and found at 15, so Mid below takes 15-4-6=5
                ' characters, giving x.htm. Starting at TempV+9 skips the first three characters
                ' of the value.
                TempV2 = InStr(TempV + Num + 3, Href, """")
            Case "5"
                Num = 5
                TempV = InStr(1, Href, "src=")
                TempV2 = InStr(TempV + Num + 3, Href, """")
        End Select
        TempV1 = Mid(Href, TempV + Num, TempV2 - TempV - Num)
        ' Every copy of the value, in any case, is first swapped for a placeholder, so the cleaned
        ' and resolved value can be put back with one Replace.
        Href = Replace(Href, TempV1, "<$LeftHref", 1, -1, vbTextCompare)
        ' Quotes and > are removed only from the copy that is resolved.
        TempV1 = Replace(TempV1, "'", "")
        TempV1 = Replace(TempV1, ">", "")
        TempV1 = Replace(TempV1, """", "")
        TempV1 = HrefDeal(TempV1, MudiHref)
        Href = Replace(Href, "<$LeftHref", TempV1)
        ' Removes a space between a closing quote and >.
        Href = Replace(Href, """ >", """>")
        Href = Replace(Href, """>", """>")
        Href = Replace(Href, "' >", "'>")
        Href = Replace(Href, "'>", "'>")
        Return Href
    End Function

    Public Function HrefDeal(ByVal PrimitiveUrl As String, ByVal ConsultUrl As String)
        On Error Resume Next
        'PrimitiveUrl=底部链接
        'ConsultUrl =URL地址
        Dim GetWebSiteArray, GetWebSiteArray1
        Dim i As Integer
        If Left(LCase(ConsultUrl), 7) <> "http://" Then
            ConsultUrl = "http://" & ConsultUrl
        End If
        ConsultUrl = Replace(ConsultUrl, "::www", "://www")
        ConsultUrl = Replace(ConsultUrl, "::", "://")
        PrimitiveUrl = Replace(PrimitiveUrl, "::", "://")
        If Right(ConsultUrl, 1) <> "/" Then
            If InStr(ConsultUrl, "/") > 0 Then
                If InStr(Right(ConsultUrl, Len(ConsultUrl) - InStrRev(ConsultUrl, "/")), ".") <= 0 Then
                    ConsultUrl = ConsultUrl + "/"
                End If
            Else
                ConsultUrl = ConsultUrl + "/"
            End If
        End If
        GetWebSiteArray = Split(ConsultUrl, "/")

        Dim Href As String
        If LCase(Left(PrimitiveUrl, 7)) = "http://" Then
            ' An absolute link keeps its address, with the scheme replaced by the $1 placeholder
            ' that is restored at the end.
            Href = Replace(PrimitiveUrl, "http://", "$1")
        ElseIf Left(PrimitiveUrl, 1) = "/" Then
            Href = GetWebSiteArray(0) & "//" & GetWebSiteArray(2) & PrimitiveUrl
        ElseIf Left(PrimitiveUrl, 2) = "./" Then
            ' Drops ./ and appends the rest to the base directory, cutting the base after its last
            ' / when it doesn't end in one.
            PrimitiveUrl = Right(PrimitiveUrl, Len(PrimitiveUrl) - 2)
            If Right(ConsultUrl, 1) = "/" Then
                Href = ConsultUrl + PrimitiveUrl
            Else
                Href = Left(ConsultUrl, InStrRev(ConsultUrl, "/")) + PrimitiveUrl
            End If
        ElseIf Left(PrimitiveUrl, 3) = "../" Then
            Dim PrimitiveTemporary, ij
            While Left(PrimitiveUrl, 3) = "../"
                PrimitiveUrl = Right(PrimitiveUrl, Len(PrimitiveUrl) - 3)
                PrimitiveTemporary = PrimitiveTemporary + 1
            End While
            For ij = 0 To UBound(GetWebSiteArray) - 1 - PrimitiveTemporary
                If Href <> "" Then
                    Href = Href & "/" & GetWebSiteArray(ij)
                Else
                    Href = GetWebSiteArray(ij)
                End If
            Next
            Href = Href & "/" & PrimitiveUrl
        ElseIf InStr(PrimitiveUrl, "./") > 0 Then '带了子目录/不能改
            GetWebSiteArray1 = Split(PrimitiveUrl, "./")
            ' When the part before the first ./ contains a /, the link is taken as host plus path
            ' and prefixed with the placeholder; otherwise it is relative to the base directory.
            If InStr(GetWebSiteArray1(0), "/") > 0 Then
                If Right(PrimitiveUrl, 1) = "/" Then
                    Href = "$1" & PrimitiveUrl
                Else
                    If InStr(GetWebSiteArray1(UBound(GetWebSiteArray1) - 1), ".") > 0 Then
                        Href = "$1" & PrimitiveUrl
                    Else
                        Href = "$1" & PrimitiveUrl & "/"
                    End If
                End If
            Else
                If Right(ConsultUrl, 1) = "/" Then
                    Href = ConsultUrl + PrimitiveUrl
                Else
                    Href = Left(ConsultUrl, InStrRev(ConsultUrl, "/")) + PrimitiveUrl
                End If
            End If
        ElseIf InStr(PrimitiveUrl, "/") > 0 Then '费第一线
            If Right(ConsultUrl, 1) = "/" Then
                If Right(LCase(PrimitiveUrl), 3) = ".gif" Or Right(LCase(PrimitiveUrl), 3) = ".htm" Or Right(LCase(PrimitiveUrl), 3) = ".png" Or Right(LCase(PrimitiveUrl), 3) = ".asp" Then
                    Href = "$1" & PrimitiveUrl & "/"
                Else
                    Href = ConsultUrl + PrimitiveUrl
                End If
            Else
                If Right(LCase(PrimitiveUrl), 3) = ".gif" Or Right(LCase(PrimitiveUrl), 3) = ".htm" Or Right(LCase(PrimitiveUrl), 3) = ".png" Or Right(LCase(PrimitiveUrl), 3) = ".asp" Then
                    Href = "$1" & PrimitiveUrl & "/"
                Else
                    Href = Left(ConsultUrl, InStrRev(ConsultUrl, "/")) & "/" & PrimitiveUrl
                End If
            End If
        Else
            ' A bare name is appended to the base directory and given a trailing /.
            If Right(ConsultUrl, 1) = "/" Then
                Href = ConsultUrl + PrimitiveUrl + "/"
            Else
                Href = Left(ConsultUrl, InStrRev(ConsultUrl, "/")) + "/" + PrimitiveUrl + "/"
            End If
        End If
        ' Drops one leading /, collapses every // to /, then widens :/ back to :// to repair the
        ' scheme separator that the collapse also hit.
        If Left(Href, 1) = "/" Then Href = Right(Href, Len(Href) - 1)
        If Href <> "" Then
            Href = Replace(Href, "//", "/")
            Href = Replace(Href, ":/", "://")
        End If
        Href = Replace(Href, "http//", "http://")
        ' "$1" above stands for the "http://" the address begins with.
        Href = Replace(Href, "$1", "http://")
        HrefDeal = Href
    End Function

    ''' <summary>
    ''' Cuts out each segment running from HtmlLabels to the first LabelsLast after it. Segments go
    ''' into LeftHref only for exactly "&lt;a " and into LeftIMG only for exactly "&lt;img ", and
    ''' each is replaced by ReplaceLabels plus a three-digit index. Any other label returns the
    ''' content unchanged.
    ''' </summary>
    Public Function ReplaceHtml(ByVal Content As String, ByVal HtmlLabels As String, ByVal ReplaceLabels As String, ByVal LabelsLast As String)
        On Error Resume Next
        Dim TContent As String
        Dim EvilUrlNumber, LabelPosition, i As Integer
        Dim NumberSD(1000) As Long
        Dim NumberED(1000) As Long
        TContent = Content
        EvilUrlNumber = 0
        Erase NumberSD
        ReDim NumberSD(1000)
        Dim SDNmber As Long
        SDNmber = 0
        Do
            ' Compare mode 1 is text comparison, so the label matches in any case. Each search
            ' starts one character past the previous hit.
            LabelPosition = InStr(EvilUrlNumber + 1, TContent, HtmlLabels, 1)
            If LabelPosition <> 0 Then
                NumberSD(SDNmber) = LabelPosition
                EvilUrlNumber = LabelPosition
                SDNmber = SDNmber + 1
            ElseIf LabelPosition = 0 Then
                Exit Do
            End If
        Loop
        ' SDNmber now holds the last used index, or -1 when the label never occurs.
        SDNmber = SDNmber - 1
        Erase NumberED
        ReDim NumberED(1000)
        Dim EDNumber As Long
        EDNumber = 0
        For i = 0 To SDNmber
            ' The end search starts at each start position and stops at the first start with no
            ' end after it, so only the starts before that one get segments.
            LabelPosition = InStr(NumberSD(i), TContent, LabelsLast, 1)
            If LabelPosition <> 0 Then
                NumberED(EDNumber) = LabelPosition
                EDNumber = EDNumber + 1
            ElseIf LabelPosition = 0 Then
                Exit For
            End If
        Next i
        EDNumber = EDNumber - 1
        If EDNumber >= 0 Then
            If HtmlLabels = "<a " Then
                ReDim LeftHref(EDNumber)
                Dim TL, NL As Integer
                For i = 0 To EDNumber
                    TL = 1 '</a-Len
                    ' For <a href="x">A</a> with end text </a>, a start of 1 and an end of 14 take
                    ' 14-1+4=17 characters, which is the whole element.
                    LeftHref(i) = Mid(TContent, NumberSD(i), NumberED(i) - NumberSD(i) + Len(LabelsLast))
                Next i
                For i = 0 To EDNumber
                    ' Every copy of a segment, in any case, becomes its marker. With ReplaceLabels
                    ' set to $LeftHref, two links become $LeftHref000 and $LeftHref001.
                    TContent = Replace(TContent, LeftHref(i), ReplaceLabels & Format(i, "000"), 1, -1, vbTextCompare)
                Next i
            ElseIf HtmlLabels = "<img " Then
                ReDim LeftIMG(EDNumber)
                Dim TL, NL
                For i = 0 To EDNumber
                    LeftIMG(i) = Mid(TContent, NumberSD(i), NumberED(i) - NumberSD(i) + Len(LabelsLast))
                Next i
                For i = 0 To EDNumber
                    TContent = Replace(TContent, LeftIMG(i), ReplaceLabels & Format(i, "000"), 1, -1, vbTextCompare)
                Next
            End If
        End If
        Return TContent
    End Function
End Module
