' Saves the rule editor's settings as an XML rule file in a SpiderRules folder beside the
' application, and tests the list-page settings by filling a combo box with the URLs they yield.
' SaveMoudle reads the form controls directly and writes one element per setting, with a comment
' before most of them. GetReferrSite checks the list-page inputs and then takes one of two paths.
' It either downloads a single page, trims it to a marked block, extracts and filters its links
' and can drop duplicates, or, with CheckBox4 checked, builds page URLs from the number range
' without fetching. Button5 and Button3 share this flow but fill different combo boxes.
Imports System.Net
Imports System.Xml

Partial Public Class SpiderRules
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox

#Region "保存规则"
    ''' <summary>
    ''' The file name comes from TextBox1, so saving under an existing rule name replaces that file.
    ''' Booleans and ComboBox1's index are turned into strings by WriteElementString's String
    ''' parameter, so they are stored as "True"/"False" and as a number.
    ''' </summary>
    Private Sub SaveMoudle()
        ' CreateDirectory does nothing when the folder already exists, so this is safe to run on
        ' every save.
        IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\SpiderRules")
        ' The writer is created before On Error Resume Next, so a failure to open the file reaches
        ' the caller; after that line, a failing write is skipped and the next one runs.
        Dim xmldoc As New XmlTextWriter(My.Application.Info.DirectoryPath & "\SpiderRules\" & TextBox1.Text & ".xml", Nothing)
        On Error Resume Next
        xmldoc.WriteStartDocument()
        xmldoc.Formatting = Formatting.Indented
        xmldoc.WriteStartElement("SpiderRuleSet")
        xmldoc.WriteComment("规则目录")
        xmldoc.WriteElementString("SpiderRuleName", TextBox1.Text)
        xmldoc.WriteComment("查找来源")
        xmldoc.WriteElementString("ListUrl", TextBox2.Text)
        xmldoc.WriteComment("开始页码")
        xmldoc.WriteElementString("StartPN", TextBox3.Text)
        xmldoc.WriteComment("结束页码")
        xmldoc.WriteElementString("EndPN", TextBox4.Text)
        xmldoc.WriteComment("页面增量")
        xmldoc.WriteElementString("PNSpace", TextBox5.Text)
        xmldoc.WriteComment("页面编码")
        ' The index is stored rather than the encoding's text, so a loader must fill ComboBox1 in
        ' the same item order for the index to mean the same encoding; no selection stores -1.
        xmldoc.WriteElementString("ListCharSetIndex", ComboBox1.SelectedIndex)
        xmldoc.WriteComment("自动编码")
        xmldoc.WriteElementString("DoHrefDirect", CheckBox4.Checked)
        xmldoc.WriteComment("采集模式")
        ' 1 is block mode and 2 link markers, as the readers take them. If neither radio button is
        ' checked, no HrefComeType element is written at all.
        If RadioButton2.Checked Then
            xmldoc.WriteElementString("HrefComeType", "1")
        ElseIf RadioButton1.Checked Then
            xmldoc.WriteElementString("HrefComeType", "2")
        End If
        xmldoc.WriteComment("开始标记")
        xmldoc.WriteElementString("MustContentStr", TextBox8.Text)
        xmldoc.WriteComment("结束标记")
        xmldoc.WriteElementString("MustNotContentStr", TextBox9.Text)
        xmldoc.WriteComment("开始标记")
        xmldoc.WriteElementString("ListUrlStratStr", TextBox10.Text)
        xmldoc.WriteComment("结束标记")
        xmldoc.WriteElementString("ListUrlEndStr", TextBox11.Text)
        xmldoc.WriteComment("开始标记")
        xmldoc.WriteElementString("PageRangeStrat", TextBox6.Text)
        xmldoc.WriteComment("结束标记")
        xmldoc.WriteElementString("PageRangeEnd", TextBox7.Text)
        xmldoc.WriteComment("请求类型")
        ' 1 is Get and 2 Post. As with HrefComeType, HttpType is left out when neither RadioButton3
        ' nor RadioButton4 is checked.
        If RadioButton3.Checked Then
            xmldoc.WriteElementString("HttpType", "1")
        ElseIf RadioButton4.Checked Then
            xmldoc.WriteElementString("HttpType", "2")
        End If
        xmldoc.WriteComment("Post项")
        xmldoc.WriteElementString("HttpPostData", TextBox13.Text)
        xmldoc.WriteComment("Cookie")
        xmldoc.WriteElementString("HttpCookie", TextBox12.Text)
        xmldoc.WriteComment("Cookie")
        xmldoc.WriteElementString("DealExist", CheckBox5.Checked)
        xmldoc.WriteComment("Href替代")
        ' With no rows in ListView2, TempStr stays empty and ContentTagsAr is written as an empty
        ' element.
        Dim TempStr As String = ""
        If ListView2.Items.Count > 0 Then
            For i As Integer = 0 To ListView2.Items.Count - 1
                ' Each row writes its eleven fields separated by "[|]" and ends in "[||]", the row
                ' separator; every row must have at least eleven subitems.
                TempStr &= ListView2.Items(i).SubItems(0).Text & "[|]" & ListView2.Items(i).SubItems(1).Text & "[|]" & ListView2.Items(i).SubItems(2).Text & "[|]" & ListView2.Items(i).SubItems(3).Text & "[|]" & ListView2.Items(i).SubItems(4).Text & "[|]" & ListView2.Items(i).SubItems(5).Text & "[|]" & ListView2.Items(i).SubItems(6).Text & "[|]" & ListView2.Items(i).SubItems(7).Text & "[|]" & ListView2.Items(i).SubItems(8).Text & "[|]" & ListView2.Items(i).SubItems(9).Text & "[|]" & ListView2.Items(i).SubItems(10).Text & "[||]"
            Next
            If TempStr.EndsWith("[||]") Then
                ' LSet to length minus 4 cuts off the last "[||]", so rows are only separated and
                ' not terminated. For example, "a[|]…[||]b[|]…[||]" becomes "a[|]…[||]b[|]…".
                TempStr = LSet(TempStr, TempStr.Length - 4)
            End If
        End If
        xmldoc.WriteElementString("ContentTagsAr", TempStr)
        xmldoc.WriteComment("域名")
        xmldoc.WriteElementString("PagingStart", TextBox14.Text)
        xmldoc.WriteComment("解析")
        xmldoc.WriteElementString("PagingEnd", TextBox15.Text)
        xmldoc.WriteComment("服务器")
        xmldoc.WriteElementString("LinkStart", TextBox16.Text)
        xmldoc.WriteComment("语言")
        xmldoc.WriteElementString("LinkEnd", TextBox18.Text)
        xmldoc.WriteComment("IIs启用")
        xmldoc.WriteElementString("DisSeedUrl", CheckBox1.Checked)
        xmldoc.WriteComment("MacAddress")
        xmldoc.WriteElementString("PagingConnect", TextBox17.Text)
        xmldoc.WriteElementString("Ver", ToBase64(Ver))
        ' Close ends the open SpiderRuleSet element and the document and releases the file.
        xmldoc.Close()
    End Sub
#End Region

#Region "特殊区域用到的按钮区"


    ''' <summary>
    ''' The button is disabled while the fetch runs, and DoEvents lets that repaint before the
    ''' blocking call. The first item is selected and the done message shown only when GetReferrSite
    ''' added at least one item.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error Resume Next
        Button5.Enabled = False
        Application.DoEvents()
        GetReferrSite(ComboBox3)
        If ComboBox3.Items.Count > 0 Then
            ComboBox3.SelectedIndex = 0
            MsgBox("采集完毕！", MsgBoxStyle.Information)
            ComboBox3.Focus()
        End If
        Button5.Enabled = True
    End Sub

    '爬虫前置操作用到的采集数据的函数
    Private Sub GetReferrSite(ByVal Combox As ComboBox)
        On Error Resume Next
        '前置操作段的代码，因为要重用，代码改成模块的方式，代码都直接拷过来的
        Dim GetBody As String
        ' The checks run in order and stop at the first failure: show a message, switch to the
        ' first tab, focus the field and return before Combox is cleared, so the old items stay.
        If TextBox2.Text = "" Then
            MsgBox("查找来源不能为空，请手动书写", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox2.Focus()
            Exit Sub
        ElseIf InStr(LCase(TextBox2.Text), "http://", CompareMethod.Binary) = 0 Then
            MsgBox("查找来源必须以http://开头，请手动修改", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox2.Focus()
            Exit Sub
        ElseIf TextBox3.Text = "" Then
            MsgBox("请输入开始页码!", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox3.Focus()
            Exit Sub
        ElseIf TextBox4.Text = "" Then
            MsgBox("请输入结束页码!", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TabControl1.SelectedIndex = 0
            TextBox4.Focus()
            Exit Sub
        ElseIf TextBox5.Text = "" Then
            MsgBox("请输入页码增量!", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            TextBox5.Focus()
            Exit Sub
        ElseIf ComboBox1.SelectedIndex = -1 Then
            MsgBox("请选择页面编码!", MsgBoxStyle.Critical)
            TabControl1.SelectedIndex = 0
            Exit Sub
        End If
        ' Marker mode (RadioButton1) needs both TextBox10 and TextBox11; block mode (RadioButton2)
        ' adds no checks of its own.
        If RadioButton1.Checked = True Then
            If TextBox10.Text = "" Then
                MsgBox("请设置标记!", MsgBoxStyle.Critical)
                TabControl1.SelectedIndex = 0
                TextBox10.Focus()
                Exit Sub
            ElseIf TextBox11.Text = "" Then
                MsgBox("请设置标记!", MsgBoxStyle.Critical)
                TabControl1.SelectedIndex = 0
                TextBox11.Focus()
                Exit Sub
            End If
        ElseIf RadioButton2.Checked = True Then
        End If
        ' Post mode needs post data; Get mode has no extra input to check.
        If RadioButton4.Checked = True Then
            If TextBox13.Text = "" Then
                MsgBox("请设置post数据!", MsgBoxStyle.Critical)
                TabControl1.SelectedIndex = 0
                TextBox13.Focus()
                Exit Sub
            End If
        End If

        ' Clearing happens only once every check has passed.
        Combox.Items.Clear()
        Dim ii As Integer
        If CheckBox4.Checked = False Then
            ' Only one page is fetched here, with the page token set to start page × increment.
            ' For example, start 2 and increment 10 fetch "[!page]" = 20.
            Dim Sear As String = TextBox2.Text.Replace("[!page]", CInt(TextBox3.Text) * CLng(TextBox5.Text))
            Dim OneChar As String = ComboBox1.Text
            ' For the automatic option, GetCharSetAuto picks the encoding from the URL before the
            ' page is fetched.
            If OneChar = "自动识别" Then
                OneChar = GetCharSetAuto(Sear)
            End If
            Application.DoEvents()
            If RadioButton3.Checked = True Then
                GetBody = WebGetModule.WebGetHttp(Sear, OneChar, "Get", True, "", CookieStrToContainer(TextBox12.Text, "http://www.sample.example/"), "")
            ElseIf RadioButton4.Checked = True Then
                GetBody = WebGetModule.WebGetHttp(Sear, OneChar, "Post", True, TextBox13.Text, CookieStrToContainer(TextBox12.Text, "http://www.sample.example/"), "")
            End If


            '这下面是块采集的代码
            If TextBox6.Text <> "" And TextBox7.Text <> "" Then
                ' InStr is 1-based and returns 0 on no match; an Integer compared with Nothing is
                ' compared with 0, so these tests mean "found" and "not found".
                Dim startnum As Integer = InStr(GetBody, TextBox6.Text, CompareMethod.Binary)
                Dim endnum As Integer
                If startnum <> Nothing Then
                    ' The end marker is searched from the start marker's position onward, so an
                    ' earlier copy of it is ignored.
                    endnum = InStr(startnum, GetBody, TextBox7.Text, CompareMethod.Binary)
                ElseIf startnum = Nothing Then
                    MsgBox("块采集的开始标记不匹配，请重新设置", MsgBoxStyle.Critical)
                    TextBox6.Focus()
                    Exit Sub
                End If
                If endnum = Nothing Then
                    MsgBox("块采集的结束标记不匹配，请重新设置", MsgBoxStyle.Critical)
                    TextBox7.Focus()
                    Exit Sub
                End If
                ' The slice keeps the start marker and stops just before the end marker. For a
                ' body "xxABcdEF" with markers "AB" and "EF", startnum is 3, endnum is 7, and
                ' Mid(GetBody, 3, 4) gives "ABcd".
                GetBody = Mid(GetBody, startnum, endnum - startnum)
            End If
            '这是块采集的代码，到上面结束

            Dim HrefList() As String
            ' Block mode strips every line break and space first, so tags written with different
            ' spacing or wrapping look the same to the href search.
            If RadioButton2.Checked = True Then
                '替换换行
                GetBody = GetBody.Replace(vbCrLf, "")
                GetBody = GetBody.Replace(vbLf, "")
                GetBody = GetBody.Replace(vbCr, "")
                '替换回车
                GetBody = GetBody.Replace(vbNewLine, "")
                '替换空格
                GetBody = GetBody.Replace(Chr(32), "")
                ' VB Collections are 1-based, which is why the loops below read from 1 to Count
                ' and index ResultArr with ii + 1.
                Dim ItemArr As New Collection
                Dim ResultArr As New Collection
                Dim GetAllSite() As String = CollectHref.GetHrefByRules("<a+href=""", """", GetBody, Sear, False)
                '第一次筛选
                If TextBox8.Text <> "" Then
                    ' The first filter keeps only links that pass MustContent with TextBox8, upper-cased
                    ' as the links are (and as the task's CollectHref does). An empty TextBox8 keeps every link.
                    For ii = 0 To UBound(GetAllSite)
                        If MustContent(GetAllSite(ii), UCase(TextBox8.Text)) = True Then
                            ItemArr.Add(GetAllSite(ii))
                        End If
                    Next
                Else
                    For ii = 0 To UBound(GetAllSite)
                        ItemArr.Add(GetAllSite(ii))
                    Next
                End If
                '第二次筛选
                If TextBox9.Text <> "" Then
                    ' The second filter keeps only links that pass MustNotContent with the
                    ' upper-cased TextBox9; an empty TextBox9 keeps all of them.
                    For ii = 1 To ItemArr.Count
                        If MustNotContent(ItemArr(ii), UCase(TextBox9.Text)) = True Then
                            ResultArr.Add(ItemArr(ii))
                        End If
                    Next
                Else
                    For ii = 1 To ItemArr.Count
                        ResultArr.Add(ItemArr(ii))
                    Next
                End If
                '放入数组
                If ResultArr.Count > 0 Then
                    ReDim HrefList(0 To ResultArr.Count - 1)
                    For ii = 0 To ResultArr.Count - 1
                        HrefList(ii) = ResultArr(ii + 1)
                    Next
                End If
            ElseIf RadioButton1.Checked = True Then
                ' Marker mode hands extraction to CollectHref.GetHrefByRules with the user's own
                ' markers, passing True where block mode passes False.
                HrefList = CollectHref.GetHrefByRules(TextBox10.Text, TextBox11.Text, GetBody, Sear, True)
            End If

            ' An unshown ListBox serves as an ordered set. It keeps the first copy of each link in
            ' its original order, so [a, b, a] becomes [a, b]. FindStringExact ignores letter
            ' case, so links that differ only in case also count as duplicates.
            If CheckBox5.Checked = True Then
                If HrefList IsNot Nothing Then
                    Dim ListArr As New ListBox
                    For ii = 0 To UBound(HrefList)
                        If ListArr.FindStringExact(HrefList(ii)) = -1 Then
                            ListArr.Items.Add(HrefList(ii))
                        End If
                    Next
                    ReDim HrefList(0 To ListArr.Items.Count - 1)
                    For ii = 0 To ListArr.Items.Count - 1
                        HrefList(ii) = ListArr.Items(ii)
                    Next
                End If
            End If
            If HrefList Is Nothing Then
                MsgBox("没有找到符合要求的数据!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            '这加到COMBOX里面去
            For ii = 0 To UBound(HrefList)
                Combox.Items.Add(HrefList(ii))
            Next

        ElseIf CheckBox4.Checked = True Then
            ' Without fetching anything, one URL is added for each page from start to end
            ' inclusive, with the token set to page × increment. For example, start 1, end 3 and
            ' increment 10 give 10, 20 and 30. A start above the end adds nothing.
            For ii = CInt(TextBox3.Text) To CInt(TextBox4.Text)
                Combox.Items.Add(TextBox2.Text.Replace("[!page]", ii * CLng(TextBox5.Text)))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as Button5_Click but fills ComboBox2.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Button3.Enabled = False
        Application.DoEvents()
        GetReferrSite(ComboBox2)
        If ComboBox2.Items.Count > 0 Then
            ComboBox2.SelectedIndex = 0
            MsgBox("采集完毕！", MsgBoxStyle.Information)
            ComboBox2.Focus()
        End If
        Button3.Enabled = True
    End Sub

#End Region


End Class
