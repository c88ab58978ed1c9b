''' <summary>
''' The rule editor's help: HelpText函数 holds one section a topic, each begun by a line
''' "[topic]"; ShowSysHelp shows the section of a topic.
''' </summary>
Public Module DynamicHelp
    Public HelpText函数 As String =
        "[蜘蛛]" & vbCrLf &
        "列表页地址以 http:// 打头，页码处写 [!page]（右键菜单可插入），按关键词采集时写 [!relatekey]；" &
        "从开始页码到结束页码，每页的页码为页码×页面增量。" & vbCrLf &
        "页面编码选「自动识别」时由页面自身判定。勾选「直接采集列表页」时列表页本身即为采集目标。" & vbCrLf &
        "「浏览」打开网页查看源码与网站设置的 Cookie，可复制到 Cookie 与 Post 数据中。" & vbCrLf &
        "[蜘蛛规则]" & vbCrLf &
        "区域采集：取列表页（或开始、结束标记之间）各链接，链接须包含「必须包含」的每一项、不得包含「不得包含」的任何一项，多项以 | 分隔（按大写比较）。" & vbCrLf &
        "链接标记：取开始、结束标记之间的文字作为链接。" & vbCrLf &
        "内容标签：每个标签按开始、结束标记截取正文页的一段，存入任务数据库中与标签同名的列；名为 Content 的标签不足100字时整条不存。" & vbCrLf &
        "分页：在分页区域开始、结束之间按链接开始、结束取各分页地址，各页内容以连接符相连。" & vbCrLf

    Public Sub ShowSysHelp(ByVal helpText As String, ByVal topic As String)
        Dim StartAt As Integer = InStr(helpText, "[" & topic & "]" & vbCrLf)
        If StartAt = 0 Then Exit Sub
        Dim Section As String = Mid(helpText, StartAt + Len(topic) + 4)
        If InStr(Section, vbCrLf & "[") <> 0 Then Section = Left(Section, InStr(Section, vbCrLf & "["))
        MsgBox(Section, MsgBoxStyle.Information, topic)
    End Sub
End Module
