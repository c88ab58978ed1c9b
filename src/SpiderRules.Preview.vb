Partial Public Class SpiderRules
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The page at ComboBox2 is fetched and split into paging parts, each ListView2 tag rule is
    ''' applied to every part, and the extracted texts are written into WebBrowser1 as a preview.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' A failing step is skipped and the next one runs, so the method still reaches the end and
        ' turns Button11 back on.
        On Error Resume Next
        Button11.Enabled = False
        Dim Charset As String = "", UrlText() As String, IDText() As String
        Dim i As Integer, j As Integer

        ' When the chosen charset equals the LanguageString(217044) entry, the real charset is
        ' detected from the ComboBox2 page.
        Charset = GetSiteCharset(ComboBox1.SelectedIndex)
        If Charset = LanguageString(217044) Then Charset = GetCharSetAuto(ComboBox2.Text)
        Dim MyCookie As System.Net.CookieContainer
        MyCookie = CookieStrToContainer(TextBox12.Text, ComboBox2.Text)

        Dim m_WebCode As String, Content() As String, c As Object(,), xc As Integer, SpiltArr() As String, SpiltArr2() As String

        '--- 取得一次地址
        m_WebCode = WebGetHttp(ComboBox2.Text, Charset, LanguageString(217056), True, "", MyCookie, "")

        ' These arrays have one slot per tag row and are rewritten for each paging part. After the
        ' loops they hold the last part's values.
        ReDim IDText(ListView2.Items.Count - 1)
        ReDim UrlText(ListView2.Items.Count - 1)
        Content = CollectContent.GetPagingContent(TextBox14.Text, TextBox15.Text, TextBox16.Text, TextBox18.Text, TextBox17.Text, m_WebCode, TextBox12.Text, ComboBox1.SelectedIndex, ComboBox2.Text, CheckBox1.Checked)

        ' c has one row per paging part and one column per tag row.
        ReDim c(UBound(Content), ListView2.Items.Count - 1)
        For i = 0 To UBound(Content)
            For j = 0 To ListView2.Items.Count - 1
                IDText(j) = ListView2.Items(j).SubItems(0).Text
                UrlText(j) = GetTagsContent(ListView2.Items(j).SubItems(1).Text, ListView2.Items(j).SubItems(2).Text, Content(i), ComboBox2.Text, True, ListView2.Items(j).SubItems(3).Text, ListView2.Items(j).SubItems(4).Text, ListView2.Items(j).SubItems(5).Text, ListView2.Items(j).SubItems(9).Text, "")

                '-------------------------------------- 内容过滤 -------------------------------------
                If ListView2.Items(j).SubItems(6).Text Then UrlText(j) = LjContentGet(UrlText(j), ComboBox2.Text, 2)
                '过滤内容
                If ListView2.Items(j).SubItems(7).Text <> "" Then
                    ' Subitem 7 lists filters. Each one is first removed as literal text, then
                    ' entries holding certain markers also run DealLabels or ReplaceNum.
                    SpiltArr = Split(ListView2.Items(j).SubItems(7).Text, LanguageString(217066))
                    For xc = 0 To UBound(SpiltArr)
                        UrlText(j) = UrlText(j).Replace(SpiltArr(xc), "")

                        If InStr(SpiltArr(xc), LanguageString(217080)) Then
                            UrlText(j) = DealLabels(UrlText(j), Split(SpiltArr(xc), LanguageString(217086))(0), Split(SpiltArr(xc), LanguageString(217092))(1))
                        End If

                        If InStr(SpiltArr(xc), LanguageString(217098)) Then
                            UrlText(j) = ReplaceNum(UrlText(j), "", LanguageString(217126))
                            UrlText(j) = ReplaceNum(UrlText(j), "", LanguageString(217172))
                        End If

                        If InStr(SpiltArr(xc), LanguageString(217218)) Then
                            UrlText(j) = ReplaceNum(UrlText(j), "", LanguageString(217240))
                        End If

                        If InStr(SpiltArr(xc), LanguageString(217292)) Then
                            UrlText(j) = ReplaceNum(UrlText(j), "", LanguageString(217308))
                        End If

                    Next
                End If
                '--- 批量替换
                If ListView2.Items(j).SubItems(8).Text <> "" Then
                    ' Subitem 8 lists replacements. Each entry is split into the text to find
                    ' (before the separator) and its replacement (after it).
                    SpiltArr2 = Split(ListView2.Items(j).SubItems(8).Text, LanguageString(217522))
                    For xc = 0 To UBound(SpiltArr2)
                        UrlText(j) = UrlText(j).Replace(Split(SpiltArr2(xc), LanguageString(217536))(0), Split(SpiltArr2(xc), LanguageString(217542))(1))

                        If InStr(SpiltArr2(xc), LanguageString(217548)) Then
                            UrlText(j) = ReplaceNum(UrlText(j), Split(SpiltArr2(xc), LanguageString(217578))(1), LanguageString(217584))
                            UrlText(j) = ReplaceNum(UrlText(j), Split(SpiltArr2(xc), LanguageString(217630))(1), LanguageString(217636))
                        End If

                        If InStr(SpiltArr2(xc), LanguageString(217682)) Then
                            UrlText(j) = ReplaceNum(UrlText(j), Split(SpiltArr2(xc), LanguageString(217706))(1), LanguageString(217712))
                        End If

                        If InStr(SpiltArr2(xc), LanguageString(217764)) Then
                            UrlText(j) = ReplaceNum(UrlText(j), Split(SpiltArr2(xc), LanguageString(217782))(1), LanguageString(217788))
                        End If
                    Next
                End If

                ' When both paging link markers are set, every part's text is appended to row 0
                ' followed by TextBox17. For example, parts "A" and "B" with joiner "<hr>" give
                ' "A<hr>B<hr>". Otherwise each part keeps its own row.
                If Not (TextBox16.Text = "") And Not (TextBox18.Text = "") Then
                    c(0, j) = c(0, j) & UrlText(j) & TextBox17.Text
                Else
                    c(i, j) = UrlText(j)
                End If
            Next
        Next

        Dim JsMethod As String = ""
        ' Only row 0 of c is shown. A tag row is skipped when its ID is empty or its last-part
        ' text is empty.
        For xc = 0 To UBound(UrlText)
            If Not (IDText(xc) = "") And Not (UrlText(xc) = "") Then
                JsMethod = JsMethod & LanguageString(218002) & IDText(xc) & LanguageString(218008) & c(0, xc) & LanguageString(218018)
            End If
        Next

        ' The document is reopened empty, so each preview replaces the previous one.
        WebBrowser1.Document.OpenNew(True)
        WebBrowser1.Document.Write(JsMethod)
        ' Mono's WebBrowser has no document; the browser form shows the text instead.
        If WebBrowser1.Document Is Nothing Then IE.TextBox2.Text = JsMethod : IE.Show()

        Button11.Enabled = True
    End Sub

End Class
