Imports System.Xml

''' <summary>
''' One task's settings, saved as Tasks\(task name).xml in the element order ReadSet.ReadTaskSet_AR reads.
''' CopyTask, ReadSet and the main window's task list fill the controls below.
''' </summary>
Public Class TaskForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are created with the form and placed by InitializeComponent, and their numbers
    ''' don't follow the layout. LoadTask and Button2_Click are the map from each control to its
    ''' task field, so the two must change together.
    ''' </summary>
    Friend WithEvents CheckBox1 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox20 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox24 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox26 As New System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As New System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As New System.Windows.Forms.ComboBox
    ''' <summary>
    ''' NumericUpDown controls start with a range of 0 to 100. InitializeComponent raises most of
    ''' them to 100000 and sets 18 to 23 and 19 to 59, leaving 2, 5 and 7 at 100.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown4 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown5 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown6 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown7 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown8 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown9 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown10 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown11 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown12 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown13 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown14 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown15 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown16 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown17 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown18 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown19 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown20 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown21 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown22 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown23 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown24 As New System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown25 As New System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Radio buttons are grouped by the Panel that InitializeComponent puts them in, so checking
    ''' one clears only the others in its own panel. Each panel stores a single integer through
    ''' Which and Pick.
    ''' </summary>
    Friend WithEvents RadioButton1 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton23 As New System.Windows.Forms.RadioButton
    ''' <summary>
    ''' TextBox1's text is both the task name and the file name under Tasks. Saving under a changed
    ''' name writes a new file, and nothing here removes the old one.
    ''' </summary>
    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As New System.Windows.Forms.TextBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
    Friend WithEvents Button3 As New System.Windows.Forms.Button
    Friend WithEvents Button4 As New System.Windows.Forms.Button
    Friend WithEvents Button5 As New System.Windows.Forms.Button
    Friend WithEvents TabControl1 As New System.Windows.Forms.TabControl
    ''' <summary>
    ''' These two labels show the charset legend that FillLists builds, placed beside ComboBox5 and
    ''' ComboBox6.
    ''' </summary>
    Friend WithEvents LabelCharSet1 As New System.Windows.Forms.Label
    Friend WithEvents LabelCharSet2 As New System.Windows.Forms.Label

    ''' <summary>
    ''' The constructor sets up the layout and defaults first, then fills the file-based lists.
    ''' LoadTask can only run on a built instance, so when a listed task is edited it overwrites
    ''' these defaults wherever it has a value that fits.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        FillRules()
        ' FillLists also sets ComboBox5 and ComboBox6 to 0, the charset index a new task starts
        ' with.
        FillLists()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Dim P1 As TabPage = AddPage("采集")
        Dim P2 As TabPage = AddPage("标题与内容")
        Dim P3 As TabPage = AddPage("关键词插入")
        Dim P4 As TabPage = AddPage("发布")
        Dim P5 As TabPage = AddPage("计划与备注")
        Dim G As Panel

        '采集
        Lbl(P1, "任务名称", 10, 10) : Put(P1, TextBox1, Nothing, 110, 10, 220)
        Put(P1, CheckBox22, "启用采集", 10, 40, 0) : Put(P1, CheckBox17, "启用发布", 130, 40, 0)
        Lbl(P1, "采集规则", 10, 70) : Put(P1, ComboBox1, Nothing, 110, 70, 220) : Put(P1, Button4, "编辑规则", 340, 68, 90)
        Lbl(P1, "种子关键词", 10, 100) : Put(P1, TextBox9, Nothing, 110, 100, 220) : Put(P1, Button5, "采集关键词", 340, 98, 90)
        TextBox9.Multiline = True : TextBox9.ScrollBars = ScrollBars.Vertical : TextBox9.Height = 90
        Lbl(P1, "关联词来源", 10, 200) : Put(P1, ComboBox2, Nothing, 110, 200, 60) : Lbl(P1, "0百度 1搜狗 2搜搜 3谷歌中文 4谷歌英文 5百度知道", 180, 200)
        Lbl(P1, "关联深度", 10, 230) : Put(P1, ComboBox4, Nothing, 110, 230, 60) : Lbl(P1, "0二级 1三级", 180, 230)
        Lbl(P1, "采集线程数", 10, 260) : Put(P1, NumericUpDown10, Nothing, 110, 260, 60)
        Lbl(P1, "采集间隔(秒)", 190, 260) : Put(P1, NumericUpDown15, Nothing, 290, 260, 60)
        Put(P1, CheckBox19, "文章最少字数", 10, 290, 0) : Put(P1, NumericUpDown14, Nothing, 130, 290, 70)

        '标题与内容
        Lbl(P2, "标题处理", 10, 10)
        G = Group(P2, 110, 8, 420)
        Put(G, RadioButton1, "方式1", 0, 2, 0) : Put(G, RadioButton2, "方式2", 70, 2, 0) : Put(G, RadioButton21, "方式3", 140, 2, 0)
        Put(G, RadioButton3, "方式4", 210, 2, 0) : Put(G, RadioButton4, "方式5", 280, 2, 0)
        Lbl(P2, "标题关键词数", 10, 40) : Put(P2, NumericUpDown1, Nothing, 110, 40, 60)
        Lbl(P2, "关键词位置", 190, 40)
        Put(P2, CheckBox1, "位置1", 270, 40, 0) : Put(P2, CheckBox2, "位置2", 340, 40, 0) : Put(P2, CheckBox3, "位置3", 410, 40, 0)
        Put(P2, CheckBox4, "标题前加词", 10, 70, 0) : Put(P2, TextBox2, Nothing, 130, 70, 380)
        Lbl(P2, "固定词", 10, 100) : Put(P2, TextBox3, Nothing, 130, 100, 380)
        Put(P2, CheckBox5, "标题后加词", 10, 130, 0) : Put(P2, TextBox4, Nothing, 130, 130, 380)
        Put(P2, CheckBox6, "断句", 10, 165, 0) : Put(P2, CheckBox7, "同义词替换", 100, 165, 0)
        Put(P2, CheckBox8, "随机删句", 210, 165, 0) : Put(P2, CheckBox12, "随机翻译", 320, 165, 0)
        Put(P2, CheckBox16, "多篇合成", 10, 195, 0)
        Lbl(P2, "种子文章数", 110, 195) : Put(P2, NumericUpDown8, Nothing, 190, 195, 60)
        Lbl(P2, "生成文章数", 270, 195) : Put(P2, NumericUpDown9, Nothing, 350, 195, 60)

        '关键词插入
        Put(P3, CheckBox9, "标题插入正文", 10, 10, 0)
        G = Group(P3, 130, 8, 150) : Put(G, RadioButton5, "按密度", 0, 2, 0) : Put(G, RadioButton6, "按个数", 70, 2, 0)
        Lbl(P3, "密度%", 290, 10) : Put(P3, NumericUpDown2, Nothing, 335, 10, 55) : Lbl(P3, "个数", 400, 10) : Put(P3, NumericUpDown3, Nothing, 435, 10, 55)
        Put(P3, CheckBox10, "种子词插入正文", 10, 40, 0)
        G = Group(P3, 130, 38, 150) : Put(G, RadioButton8, "按密度", 0, 2, 0) : Put(G, RadioButton7, "按个数", 70, 2, 0)
        Lbl(P3, "密度%", 290, 40) : Put(P3, NumericUpDown5, Nothing, 335, 40, 55) : Lbl(P3, "个数", 400, 40) : Put(P3, NumericUpDown4, Nothing, 435, 40, 55)
        Put(P3, CheckBox11, "关联词插入正文", 10, 70, 0)
        G = Group(P3, 130, 68, 150) : Put(G, RadioButton10, "按密度", 0, 2, 0) : Put(G, RadioButton9, "按个数", 70, 2, 0)
        Lbl(P3, "密度%", 290, 70) : Put(P3, NumericUpDown7, Nothing, 335, 70, 55) : Lbl(P3, "个数", 400, 70) : Put(P3, NumericUpDown6, Nothing, 435, 70, 55)
        Lbl(P3, "插入方式", 10, 105)
        G = Group(P3, 130, 103, 150) : Put(G, RadioButton22, "方式1", 0, 2, 0) : Put(G, RadioButton23, "方式2", 70, 2, 0)
        Lbl(P3, "关键词样式", 10, 135)
        Put(P3, CheckBox13, "样式1", 130, 135, 0) : Put(P3, CheckBox14, "样式2", 200, 135, 0) : Put(P3, CheckBox15, "样式3", 270, 135, 0)
        Lbl(P3, "关键词前代码", 10, 165) : Put(P3, TextBox10, Nothing, 130, 165, 380)
        Lbl(P3, "关键词后代码", 10, 195) : Put(P3, TextBox11, Nothing, 130, 195, 380)
        Put(P3, CheckBox23, "关键词编码", 10, 225, 0) : Put(P3, ComboBox6, Nothing, 130, 225, 60) : Put(P3, LabelCharSet2, "", 200, 228, 0)

        '发布
        Lbl(P4, "发布模块", 10, 10) : Put(P4, ComboBox3, Nothing, 110, 10, 220)
        Lbl(P4, "网站根目录", 10, 40) : Put(P4, TextBox5, Nothing, 110, 40, 220)
        Lbl(P4, "栏目ID", 10, 70) : Put(P4, TextBox7, Nothing, 110, 70, 100)
        Lbl(P4, "Cookie", 10, 100) : Put(P4, TextBox6, Nothing, 110, 100, 400)
        Lbl(P4, "网站编码", 10, 130) : Put(P4, ComboBox5, Nothing, 110, 130, 60) : Put(P4, LabelCharSet1, "", 180, 133, 0)
        Lbl(P4, "内容格式", 10, 160)
        G = Group(P4, 110, 158, 200) : Put(G, RadioButton19, "方式1", 0, 2, 0) : Put(G, RadioButton18, "方式2", 70, 2, 0)
        Lbl(P4, "发布方式", 10, 190)
        G = Group(P4, 110, 188, 250) : Put(G, RadioButton11, "方式1", 0, 2, 0) : Put(G, RadioButton12, "方式2", 70, 2, 0) : Put(G, RadioButton13, "方式3", 140, 2, 0)
        Lbl(P4, "随机时间(秒)", 10, 220) : Put(P4, NumericUpDown11, Nothing, 110, 220, 70) : Lbl(P4, "至", 190, 220) : Put(P4, NumericUpDown12, Nothing, 215, 220, 70)
        Lbl(P4, "发布顺序", 10, 250)
        G = Group(P4, 110, 248, 270) : Put(G, RadioButton15, "顺序", 0, 2, 0) : Put(G, RadioButton20, "长关联词优先", 60, 2, 0) : Put(G, RadioButton14, "随机", 180, 2, 0)
        Lbl(P4, "随机数", 390, 250) : Put(P4, NumericUpDown21, Nothing, 440, 250, 70)
        Put(P4, CheckBox18, "打乱发布顺序", 10, 280, 0)
        Put(P4, CheckBox21, "限制发布数量", 150, 280, 0) : Put(P4, NumericUpDown13, Nothing, 270, 280, 70)
        Lbl(P4, "发布线程数", 10, 310) : Put(P4, NumericUpDown16, Nothing, 110, 310, 60)
        Lbl(P4, "发布间隔(秒)", 190, 310) : Put(P4, NumericUpDown17, Nothing, 290, 310, 60)
        Put(P4, CheckBox24, "插入链轮链接", 10, 340, 0)
        Lbl(P4, "链接数", 150, 340) : Put(P4, NumericUpDown22, Nothing, 200, 340, 60) : Lbl(P4, "至", 265, 340) : Put(P4, NumericUpDown23, Nothing, 290, 340, 60)
        Lbl(P4, "链接黑名单", 10, 370) : Put(P4, TextBox12, Nothing, 110, 370, 400)
        Lbl(P4, "文章前链接数", 10, 400) : Put(P4, NumericUpDown24, Nothing, 110, 400, 60)
        Lbl(P4, "文章后链接数", 190, 400) : Put(P4, NumericUpDown25, Nothing, 290, 400, 60)
        Put(P4, CheckBox25, "标题混入拼音", 10, 430, 0) : Put(P4, CheckBox26, "内容混入拼音", 150, 430, 0)

        '计划与备注
        Put(P5, CheckBox20, "启用任务计划", 10, 10, 0)
        G = Group(P5, 10, 40, 400) : G.Height = 60
        Put(G, RadioButton16, "每天定时", 0, 2, 0) : Put(G, NumericUpDown18, Nothing, 100, 0, 50) : Lbl(G, "时", 155, 0)
        Put(G, NumericUpDown19, Nothing, 180, 0, 50) : Lbl(G, "分", 235, 0)
        Put(G, RadioButton17, "每隔", 0, 32, 0) : Put(G, NumericUpDown20, Nothing, 100, 30, 60) : Lbl(G, "分钟", 165, 30)
        Lbl(P5, "任务备注", 10, 110) : Put(P5, TextBox8, Nothing, 10, 135, 500)
        TextBox8.Multiline = True : TextBox8.ScrollBars = ScrollBars.Vertical : TextBox8.Height = 180

        '范围与默认值
        For Each N As NumericUpDown In New NumericUpDown() {NumericUpDown1, NumericUpDown3, NumericUpDown4, NumericUpDown6, NumericUpDown8, NumericUpDown9, NumericUpDown10, NumericUpDown11, NumericUpDown12, NumericUpDown13, NumericUpDown14, NumericUpDown15, NumericUpDown16, NumericUpDown17, NumericUpDown20, NumericUpDown21, NumericUpDown22, NumericUpDown23, NumericUpDown24, NumericUpDown25}
            N.Maximum = 100000
        Next
        NumericUpDown18.Maximum = 23 : NumericUpDown19.Maximum = 59
        NumericUpDown10.Value = 1 : NumericUpDown16.Value = 1
        CheckBox22.Checked = True : CheckBox17.Checked = True
        For Each R As RadioButton In New RadioButton() {RadioButton1, RadioButton5, RadioButton8, RadioButton10, RadioButton22, RadioButton19, RadioButton11, RadioButton15, RadioButton16}
            R.Checked = True
        Next
        ComboBox2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5"}) : ComboBox2.Text = "0"
        ComboBox4.Items.AddRange(New Object() {"0", "1"}) : ComboBox4.Text = "0"

        TabControl1.Location = New Point(5, 5) : TabControl1.Size = New Size(550, 490)
        Put(Me, Button1, "复制任务设置", 10, 505, 110)
        Put(Me, Button2, "保存任务", 360, 505, 90)
        Put(Me, Button3, "取 消", 460, 505, 90)
        Me.Controls.Add(TabControl1)
        Me.ClientSize = New Size(560, 540)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "任务设置"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Pages appear in the order they are added, which is the order of the calls in
    ''' InitializeComponent.
    ''' </summary>
    Private Function AddPage(ByVal Caption As String) As TabPage
        Dim P As New TabPage(Caption)
        TabControl1.TabPages.Add(P)
        Return P
    End Function

    ''' <summary>
    ''' The panel is 24 pixels high. Radio buttons placed in it form one exclusive group apart from
    ''' every other panel, and their coordinates are relative to the panel, which is why small X and
    ''' Y values are passed with G.
    ''' </summary>
    Private Function Group(ByVal Parent As Control, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer) As Panel
        Dim G As New Panel
        G.Location = New Point(X, Y) : G.Size = New Size(W, 24)
        Parent.Controls.Add(G)
        Return G
    End Function

    ''' <summary>
    ''' A Caption of Nothing keeps the control's current text, so input boxes start empty. A
    ''' positive W fixes the width. With W 0, a Label sizes itself, and any other control takes its
    ''' measured caption width plus 24 pixels, so a caption measuring 60 pixels gives a width of 84.
    ''' </summary>
    Private Sub Put(ByVal Parent As Control, ByVal C As Control, ByVal Caption As String, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer)
        If Caption IsNot Nothing Then C.Text = Caption
        C.Location = New Point(X, Y)
        If W > 0 Then
            C.Width = W
        ElseIf TypeOf C Is Label Then
            C.AutoSize = True
        Else
            C.Width = TextRenderer.MeasureText(C.Text, C.Font).Width + 24
        End If
        Parent.Controls.Add(C)
    End Sub

    ''' <summary>
    ''' The label is moved 3 pixels down so its text lines up with the taller box placed at the same
    ''' Y. The label is not kept in a field.
    ''' </summary>
    Private Sub Lbl(ByVal Parent As Control, ByVal Caption As String, ByVal X As Integer, ByVal Y As Integer)
        Put(Parent, New Label, Caption, X, Y + 3, 0)
    End Sub

    ''' <summary>ComboBox1 lists the saved collection rules (SpiderRules\*.xml).</summary>
    Private Sub FillRules()
        ' Errors are ignored line by line. Dir with the pattern starts the search, and each Dir()
        ' with no argument returns the next match until it returns an empty string. The list order
        ' is the order Dir returns, and Button4_Click passes positions in that order on as
        ' indexes.
        On Error Resume Next
        Dim Filename As String
        ComboBox1.Items.Clear()
        Filename = Dir(My.Application.Info.DirectoryPath & "\SpiderRules\*.xml")
        Do Until Filename = ""
            ' Replace strips ".xml" from the name, so a rule file a.xml is listed as a.
            ComboBox1.Items.Add(Replace(Filename, ".xml", ""))
            Filename = Dir()
        Loop
    End Sub

    ''' <summary>
    ''' ComboBox3 lists the posting modules (Moudle\*.xml). ComboBox5 and ComboBox6 hold positions in
    ''' the charset list (PublicData.CharSet), which the labels beside them spell out.
    ''' </summary>
    Private Sub FillLists()
        ' Any error is skipped. The charset loop runs Math.Max(count, 1) times, so an empty
        ' PublicData.CharSet still offers index 0. The combos show 0-based indexes, while CharSet
        ' is read 1-based: with two entries X and Y the legend reads "0X 1Y " and both combos list
        ' 0 and 1.
        On Error Resume Next
        Dim Filename As String
        Dim i As Integer
        ComboBox3.Items.Clear()
        Filename = Dir(My.Application.Info.DirectoryPath & "\Moudle\*.xml")
        Do Until Filename = ""
            ComboBox3.Items.Add(Replace(Filename, ".xml", ""))
            Filename = Dir()
        Loop
        LabelCharSet1.Text = ""
        For i = 0 To Math.Max(PublicData.CharSet.Count, 1) - 1
            ComboBox5.Items.Add(CStr(i))
            ComboBox6.Items.Add(CStr(i))
            If i < PublicData.CharSet.Count Then LabelCharSet1.Text = LabelCharSet1.Text & i & PublicData.CharSet(i + 1) & " "
        Next
        ' Both combos index the same charset list, so the second legend is a copy of the first.
        LabelCharSet2.Text = LabelCharSet1.Text
        ComboBox5.Text = "0"
        ComboBox6.Text = "0"
    End Sub

    ''' <summary>Checks the Index-th of Boxes (1-based); any other Index checks none.</summary>
    Private Sub Pick(ByVal Index As Integer, ByVal ParamArray Boxes() As Object)
        ' Boxes are late-bound, so any control with a Checked property works. Index 0, which Which
        ' returns when nothing is checked, and any index past the end check nothing and leave the
        ' default from InitializeComponent. Checking a radio button clears the others in its
        ' panel.
        If Index >= 1 And Index <= Boxes.Length Then Boxes(Index - 1).Checked = True
    End Sub

    ''' <summary>The 1-based position of the first checked box, 0 when none is checked.</summary>
    Private Function Which(ByVal ParamArray Boxes() As Object) As Integer
        ' The position follows the argument order, not the control number. For example,
        ' Which(RadioButton1, RadioButton2, RadioButton21, RadioButton3, RadioButton4) returns 3
        ' for RadioButton21. With several boxes checked only the first counts, so the check box
        ' groups save a single choice.
        Dim i As Integer
        For i = 0 To UBound(Boxes)
            If Boxes(i).Checked Then Return i + 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Fills the form from a saved task (editing a listed task). Controls map as in CopyTask;
    ''' Param65 to Param72, past TaskNotes where ReadTaskSet stops, are read as ReadTaskSet_AR reads them.
    ''' </summary>
    Friend Sub LoadTask(ByVal TaskName As String)
        ' Under Resume Next, each failing assignment is skipped and that control keeps its
        ' default. NumericUpDown.Value throws outside its range, so a negative number, an hour
        ' above 23, a minute above 59, a density above 100 or any value above 100000 is dropped.
        On Error Resume Next
        Dim DoCollect, DoDataInfo, AddCustomWords1, AddCustomWords2, BrokenSentence, ReplaceWords, DelRndSentence, RndTranslate, RndArticle, TitleInContent, SeedKeyInContent, ReKeyInContent, RndPublicOrder, LimitNumOfPulic, LimitMinOfAr, DealWithEncode, DoTaskPlan As Boolean
        Dim SpiderName, SeedKeyWord, CustomWords1, FixWords, CustomWords2, DataInfoName, SiteRootFloder, Cookie, KeyWordBefore, KeyWordBack, TaskNotes As String
        Dim KeyWordType, KeyWordDepth, TitleDealType, NumOfKeyWord, PosOfKeyWord, NumOfSeedArticle, NumOfNewArticle, TitleInContentType, TitleInContentDensity, TitleInContentNum, SeedKeyInContentType, SeedKeyInContentDensity, SeedKeyInContentNum, ReKeyInContentType, ReKeyInContentDensity, ReKeyInContentNum, InsertType, FontChange, ClassId, SiteCharsetIndex, UBB, PublicType, RndTimeStart, RndTimeEnd, PublicRangeIndex, RndNumOfPulic, MaxNumOfPublic, TdOfSpider, SpiderTime, MinNumOfAr, TdOfDataInfo, DataInfoTime, DealWithEncodeIndex, TaskPlanType, TaskPlanFixHour, TaskPlanFixMinute, TaskPlanRndMinute As Integer
        ' Values come back through the locals passed here, in this argument order. The order has
        ' to match ReadTaskSet's parameters position by position.
        ReadSet.ReadTaskSet(TaskName, DoCollect, DoDataInfo, SpiderName, SeedKeyWord, KeyWordType, KeyWordDepth, TitleDealType, NumOfKeyWord, PosOfKeyWord, AddCustomWords1, CustomWords1, FixWords, AddCustomWords2, CustomWords2, BrokenSentence, ReplaceWords, DelRndSentence, RndTranslate, RndArticle, NumOfSeedArticle, NumOfNewArticle, TitleInContent, TitleInContentType, TitleInContentDensity, TitleInContentNum, SeedKeyInContent, SeedKeyInContentType, SeedKeyInContentDensity, SeedKeyInContentNum, ReKeyInContent, ReKeyInContentType, ReKeyInContentDensity, ReKeyInContentNum, InsertType, FontChange, DataInfoName, SiteRootFloder, ClassId, Cookie, SiteCharsetIndex, UBB, PublicType, RndTimeStart, RndTimeEnd, RndPublicOrder, PublicRangeIndex, RndNumOfPulic, LimitNumOfPulic, MaxNumOfPublic, TdOfSpider, SpiderTime, LimitMinOfAr, MinNumOfAr, TdOfDataInfo, DataInfoTime, KeyWordBefore, KeyWordBack, DealWithEncode, DealWithEncodeIndex, DoTaskPlan, TaskPlanType, TaskPlanFixHour, TaskPlanFixMinute, TaskPlanRndMinute, TaskNotes)
        TextBox1.Text = TaskName
        CheckBox22.Checked = DoCollect
        CheckBox17.Checked = DoDataInfo
        ComboBox1.Text = SpiderName
        TextBox9.Text = SeedKeyWord
        ' Integers become combo text by implicit conversion. The combos take text that is not
        ' among their items, so a saved 7 shows as 7.
        ComboBox2.Text = KeyWordType
        ComboBox4.Text = KeyWordDepth
        ' Each Pick lists its controls in the same order as the matching Which in Button2_Click,
        ' so a value saved as n checks the same control back. For the check box groups only that
        ' one box is checked on load.
        Pick(TitleDealType, RadioButton1, RadioButton2, RadioButton21, RadioButton3, RadioButton4)
        NumericUpDown1.Value = NumOfKeyWord
        Pick(PosOfKeyWord, CheckBox1, CheckBox2, CheckBox3)
        CheckBox4.Checked = AddCustomWords1
        TextBox2.Text = CustomWords1
        TextBox3.Text = FixWords
        CheckBox5.Checked = AddCustomWords2
        TextBox4.Text = CustomWords2
        CheckBox6.Checked = BrokenSentence
        CheckBox7.Checked = ReplaceWords
        CheckBox8.Checked = DelRndSentence
        CheckBox12.Checked = RndTranslate
        CheckBox16.Checked = RndArticle
        NumericUpDown8.Value = NumOfSeedArticle
        NumericUpDown9.Value = NumOfNewArticle
        CheckBox9.Checked = TitleInContent
        Pick(TitleInContentType, RadioButton5, RadioButton6)
        NumericUpDown2.Value = TitleInContentDensity
        NumericUpDown3.Value = TitleInContentNum
        CheckBox10.Checked = SeedKeyInContent
        Pick(SeedKeyInContentType, RadioButton8, RadioButton7)
        NumericUpDown5.Value = SeedKeyInContentDensity
        NumericUpDown4.Value = SeedKeyInContentNum
        CheckBox11.Checked = ReKeyInContent
        Pick(ReKeyInContentType, RadioButton10, RadioButton9)
        NumericUpDown7.Value = ReKeyInContentDensity
        NumericUpDown6.Value = ReKeyInContentNum
        Pick(InsertType, RadioButton22, RadioButton23)
        Pick(FontChange, CheckBox13, CheckBox14, CheckBox15)
        ComboBox3.Text = DataInfoName
        TextBox5.Text = SiteRootFloder
        TextBox7.Text = ClassId
        TextBox6.Text = Cookie
        ' The value is an index into PublicData.CharSet shown as text, not a charset name.
        ComboBox5.Text = SiteCharsetIndex
        Pick(UBB, RadioButton19, RadioButton18)
        Pick(PublicType, RadioButton11, RadioButton12, RadioButton13)
        NumericUpDown11.Value = RndTimeStart
        NumericUpDown12.Value = RndTimeEnd
        CheckBox18.Checked = RndPublicOrder
        Pick(PublicRangeIndex, RadioButton15, RadioButton20, RadioButton14)
        NumericUpDown21.Value = RndNumOfPulic
        CheckBox21.Checked = LimitNumOfPulic
        NumericUpDown13.Value = MaxNumOfPublic
        NumericUpDown10.Value = TdOfSpider
        NumericUpDown15.Value = SpiderTime
        CheckBox19.Checked = LimitMinOfAr
        NumericUpDown14.Value = MinNumOfAr
        NumericUpDown16.Value = TdOfDataInfo
        NumericUpDown17.Value = DataInfoTime
        TextBox10.Text = KeyWordBefore
        TextBox11.Text = KeyWordBack
        CheckBox23.Checked = DealWithEncode
        ComboBox6.Text = DealWithEncodeIndex
        CheckBox20.Checked = DoTaskPlan
        Pick(TaskPlanType, RadioButton16, RadioButton17)
        NumericUpDown18.Value = TaskPlanFixHour
        NumericUpDown19.Value = TaskPlanFixMinute
        NumericUpDown20.Value = TaskPlanRndMinute
        TextBox8.Text = TaskNotes
        ' ReadTaskSet_AR returns the saved fields as an array indexed by the number in each Param
        ' name, and only 65 to 72 are taken from it. If Params stays Nothing or is too short, each
        ' line below fails, is skipped and leaves the default.
        Dim Params() As String = Nothing
        ReadSet.ReadTaskSet_AR(TaskName, Params)
        ' The strings "True" and "False", as Button2_Click saves Checked, convert to Boolean, and
        ' numeric strings convert to the spinners' Decimal values.
        CheckBox24.Checked = Params(65)
        NumericUpDown22.Value = Params(66)
        NumericUpDown23.Value = Params(67)
        TextBox12.Text = Params(68)
        NumericUpDown24.Value = Params(69)
        NumericUpDown25.Value = Params(70)
        CheckBox25.Checked = Params(71)
        CheckBox26.Checked = Params(72)
    End Sub

    ''' <summary>
    ''' Saves Tasks\TextBox1.xml: element TaskSet with the 73 fields in ReadTaskSet_AR's order, each
    ''' control mapped as CopyTask maps it back; Param65 to Param72 are the link wheel links and
    ''' pinyin settings of the publishing tab.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only a blank name is refused. The untrimmed text names the file, so leading or trailing
        ' spaces end up in the file name.
        If Trim(TextBox1.Text) = "" Then
            MsgBox("请填写任务名称.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            ' CreateDirectory does nothing when Tasks already exists.
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Tasks")
            ' This constructor creates the file or replaces an existing one, so saving under an
            ' existing name overwrites that task. A name with characters not allowed in a path
            ' throws, and the Catch reports it.
            Dim W As New XmlTextWriter(My.Application.Info.DirectoryPath & "\Tasks\" & TextBox1.Text & ".xml", System.Text.Encoding.UTF8)
            W.Formatting = Formatting.Indented
            W.WriteStartDocument()
            W.WriteStartElement("TaskSet")
            ' Booleans and integers are written as text, True or False and digits, which LoadTask
            ' converts back. Element names and order must stay as they are, because ReadTaskSet_AR
            ' reads this order.
            W.WriteElementString("DoCollect", CheckBox22.Checked)
            W.WriteElementString("DoDataInfo", CheckBox17.Checked)
            W.WriteElementString("SpiderName", ComboBox1.Text)
            W.WriteElementString("SeedKeyWord", TextBox9.Text)
            W.WriteElementString("KeyWordType", ComboBox2.Text)
            W.WriteElementString("KeyWordDepth", ComboBox4.Text)
            ' Which writes 0 when no box in its group is checked. That can happen for the check
            ' box groups PosOfKeyWord and FontChange, where all boxes may be cleared.
            W.WriteElementString("TitleDealType", Which(RadioButton1, RadioButton2, RadioButton21, RadioButton3, RadioButton4))
            W.WriteElementString("NumOfKeyWord", CInt(NumericUpDown1.Value))
            W.WriteElementString("PosOfKeyWord", Which(CheckBox1, CheckBox2, CheckBox3))
            W.WriteElementString("AddCustomWords1", CheckBox4.Checked)
            W.WriteElementString("CustomWords1", TextBox2.Text)
            W.WriteElementString("FixWords", TextBox3.Text)
            W.WriteElementString("AddCustomWords2", CheckBox5.Checked)
            W.WriteElementString("CustomWords2", TextBox4.Text)
            W.WriteElementString("BrokenSentence", CheckBox6.Checked)
            W.WriteElementString("ReplaceWords", CheckBox7.Checked)
            W.WriteElementString("DelRndSentence", CheckBox8.Checked)
            W.WriteElementString("RndTranslate", CheckBox12.Checked)
            W.WriteElementString("RndArticle", CheckBox16.Checked)
            W.WriteElementString("NumOfSeedArticle", CInt(NumericUpDown8.Value))
            W.WriteElementString("NumOfNewArticle", CInt(NumericUpDown9.Value))
            W.WriteElementString("TitleInContent", CheckBox9.Checked)
            W.WriteElementString("TitleInContentType", Which(RadioButton5, RadioButton6))
            W.WriteElementString("TitleInContentDensity", CInt(NumericUpDown2.Value))
            W.WriteElementString("TitleInContentNum", CInt(NumericUpDown3.Value))
            W.WriteElementString("SeedKeyInContent", CheckBox10.Checked)
            W.WriteElementString("SeedKeyInContentType", Which(RadioButton8, RadioButton7))
            W.WriteElementString("SeedKeyInContentDensity", CInt(NumericUpDown5.Value))
            W.WriteElementString("SeedKeyInContentNum", CInt(NumericUpDown4.Value))
            W.WriteElementString("ReKeyInContent", CheckBox11.Checked)
            W.WriteElementString("ReKeyInContentType", Which(RadioButton10, RadioButton9))
            W.WriteElementString("ReKeyInContentDensity", CInt(NumericUpDown7.Value))
            W.WriteElementString("ReKeyInContentNum", CInt(NumericUpDown6.Value))
            W.WriteElementString("InsertType", Which(RadioButton22, RadioButton23))
            W.WriteElementString("FontChange", Which(CheckBox13, CheckBox14, CheckBox15))
            W.WriteElementString("DataInfoName", ComboBox3.Text)
            W.WriteElementString("SiteRootFloder", TextBox5.Text)
            W.WriteElementString("ClassId", TextBox7.Text)
            W.WriteElementString("Cookie", TextBox6.Text)
            W.WriteElementString("SiteCharsetIndex", ComboBox5.Text)
            W.WriteElementString("UBB", Which(RadioButton19, RadioButton18))
            W.WriteElementString("PublicType", Which(RadioButton11, RadioButton12, RadioButton13))
            W.WriteElementString("RndTimeStart", CInt(NumericUpDown11.Value))
            W.WriteElementString("RndTimeEnd", CInt(NumericUpDown12.Value))
            W.WriteElementString("RndPublicOrder", CheckBox18.Checked)
            W.WriteElementString("PublicRangeIndex", Which(RadioButton15, RadioButton20, RadioButton14))
            W.WriteElementString("RndNumOfPulic", CInt(NumericUpDown21.Value))
            W.WriteElementString("LimitNumOfPulic", CheckBox21.Checked)
            W.WriteElementString("MaxNumOfPublic", CInt(NumericUpDown13.Value))
            W.WriteElementString("TdOfSpider", CInt(NumericUpDown10.Value))
            W.WriteElementString("SpiderTime", CInt(NumericUpDown15.Value))
            W.WriteElementString("LimitMinOfAr", CheckBox19.Checked)
            W.WriteElementString("MinNumOfAr", CInt(NumericUpDown14.Value))
            W.WriteElementString("TdOfDataInfo", CInt(NumericUpDown16.Value))
            W.WriteElementString("DataInfoTime", CInt(NumericUpDown17.Value))
            W.WriteElementString("KeyWordBefore", TextBox10.Text)
            W.WriteElementString("KeyWordBack", TextBox11.Text)
            W.WriteElementString("DealWithEncode", CheckBox23.Checked)
            W.WriteElementString("DealWithEncodeIndex", ComboBox6.Text)
            W.WriteElementString("DoTaskPlan", CheckBox20.Checked)
            W.WriteElementString("TaskPlanType", Which(RadioButton16, RadioButton17))
            W.WriteElementString("TaskPlanFixHour", CInt(NumericUpDown18.Value))
            W.WriteElementString("TaskPlanFixMinute", CInt(NumericUpDown19.Value))
            W.WriteElementString("TaskPlanRndMinute", CInt(NumericUpDown20.Value))
            W.WriteElementString("TaskNotes", TextBox8.Text)
            ' The Param elements follow TaskNotes, and LoadTask reads them back from
            ' ReadTaskSet_AR by the number in their names.
            W.WriteElementString("Param65", CheckBox24.Checked)
            W.WriteElementString("Param66", CInt(NumericUpDown22.Value))
            W.WriteElementString("Param67", CInt(NumericUpDown23.Value))
            W.WriteElementString("Param68", TextBox12.Text)
            W.WriteElementString("Param69", CInt(NumericUpDown24.Value))
            W.WriteElementString("Param70", CInt(NumericUpDown25.Value))
            W.WriteElementString("Param71", CheckBox25.Checked)
            W.WriteElementString("Param72", CheckBox26.Checked)
            W.WriteEndElement()
            W.WriteEndDocument()
            ' Close writes out the buffered text and releases the file.
            W.Close()
        Catch ex As Exception
            MsgBox("保存任务失败：" & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        ' This line runs only after a complete write. A failed save returns from the Catch first,
        ' leaving the form open with its values so the user can try again.
        Commen.ReadTask(0)
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The dialog is kept off the taskbar, and this method waits until CopyTask closes.
        CopyTask.ShowInTaskbar = False
        CopyTask.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>Opens the selected collection rule for editing, then lists the rules again.</summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The name is read before FillRules clears the list and loses the selection, then put back
        ' afterwards. A typed name not in the list has SelectedIndex -1 and opens nothing. The
        ' index passed is the rule's position in the Dir order that FillRules listed it in.
        Dim RuleName As String = ComboBox1.Text
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        ReadSet.EditSpiderRules_ReadSet(ComboBox1.SelectedIndex)
        FillRules()
        ComboBox1.Text = RuleName
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The keyword window is modal like CopyTask and is kept off the taskbar.
        KeyWordCollect.ShowInTaskbar = False
        KeyWordCollect.ShowDialog()
    End Sub

    ''' <summary>
    ''' A form shown with ShowDialog is not disposed by closing, so this disposes it however it was
    ''' shown. The instance can't be shown again afterwards.
    ''' </summary>
    Private Sub TaskForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
End Class
