<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpiderRules
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CharSetIndex As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

    'NOTE: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpiderRules))
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.CharSetIndex = New System.Windows.Forms.TextBox
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.Button11 = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.页码PageNumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.关键字KeyWordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 9)
        Me.Label1.Name = StringStore.Table.Decode(208832)
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = StringStore.Table.Decode(208848)
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(93, 5)
        Me.TextBox1.Name = StringStore.Table.Decode(208864)
        Me.TextBox1.Size = New System.Drawing.Size(336, 21)
        Me.TextBox1.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 32)
        Me.TabControl1.Name = StringStore.Table.Decode(208884)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(732, 481)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ComboBox3)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.CheckBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = StringStore.Table.Decode(208910)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(724, 456)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = StringStore.Table.Decode(208930)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(268, 428)
        Me.ComboBox3.Name = StringStore.Table.Decode(208950)
        Me.ComboBox3.Size = New System.Drawing.Size(415, 20)
        Me.ComboBox3.TabIndex = 8
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(142, 426)
        Me.Button5.Name = StringStore.Table.Decode(208972)
        Me.Button5.Size = New System.Drawing.Size(120, 23)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = StringStore.Table.Decode(208990)
        Me.Button5.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Location = New System.Drawing.Point(12, 430)
        Me.CheckBox5.Name = StringStore.Table.Decode(209006)
        Me.CheckBox5.Size = New System.Drawing.Size(132, 16)
        Me.CheckBox5.TabIndex = 5
        Me.CheckBox5.Text = StringStore.Table.Decode(209028)
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.TextBox12)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 342)
        Me.GroupBox5.Name = StringStore.Table.Decode(209050)
        Me.GroupBox5.Size = New System.Drawing.Size(710, 81)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = StringStore.Table.Decode(209072)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(579, 17)
        Me.Button1.Name = StringStore.Table.Decode(209098)
        Me.Button1.Size = New System.Drawing.Size(120, 54)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = StringStore.Table.Decode(209116)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(129, 17)
        Me.TextBox12.Multiline = True
        Me.TextBox12.Name = StringStore.Table.Decode(209142)
        Me.TextBox12.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox12.Size = New System.Drawing.Size(442, 54)
        Me.TextBox12.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 38)
        Me.Label14.Name = StringStore.Table.Decode(209164)
        Me.Label14.Size = New System.Drawing.Size(113, 12)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = StringStore.Table.Decode(209182)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Panel3)
        Me.GroupBox4.Controls.Add(Me.RadioButton4)
        Me.GroupBox4.Controls.Add(Me.RadioButton3)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 236)
        Me.GroupBox4.Name = StringStore.Table.Decode(209210)
        Me.GroupBox4.Size = New System.Drawing.Size(713, 101)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = StringStore.Table.Decode(209232)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.TextBox13)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Location = New System.Drawing.Point(70, 12)
        Me.Panel3.Name = StringStore.Table.Decode(209252)
        Me.Panel3.Size = New System.Drawing.Size(637, 83)
        Me.Panel3.TabIndex = 2
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(372, 5)
        Me.Button2.Name = StringStore.Table.Decode(209268)
        Me.Button2.Size = New System.Drawing.Size(247, 64)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = StringStore.Table.Decode(209286)
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(64, 1)
        Me.TextBox13.Multiline = True
        Me.TextBox13.Name = StringStore.Table.Decode(209320)
        Me.TextBox13.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox13.Size = New System.Drawing.Size(302, 69)
        Me.TextBox13.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 8)
        Me.Label15.Name = StringStore.Table.Decode(209342)
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = StringStore.Table.Decode(209360)
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(14, 51)
        Me.RadioButton4.Name = StringStore.Table.Decode(209372)
        Me.RadioButton4.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.Text = StringStore.Table.Decode(209400)
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(14, 19)
        Me.RadioButton3.Name = StringStore.Table.Decode(209412)
        Me.RadioButton3.Size = New System.Drawing.Size(41, 16)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = StringStore.Table.Decode(209440)
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.TextBox6)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 104)
        Me.GroupBox3.Name = StringStore.Table.Decode(209450)
        Me.GroupBox3.Size = New System.Drawing.Size(713, 126)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = StringStore.Table.Decode(209472)
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(381, 80)
        Me.TextBox7.Multiline = True
        Me.TextBox7.Name = StringStore.Table.Decode(209488)
        Me.TextBox7.Size = New System.Drawing.Size(206, 40)
        Me.TextBox7.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(344, 91)
        Me.Label8.Name = StringStore.Table.Decode(209508)
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = StringStore.Table.Decode(209524)
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(119, 80)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = StringStore.Table.Decode(209530)
        Me.TextBox6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox6.Size = New System.Drawing.Size(206, 40)
        Me.TextBox6.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 91)
        Me.Label7.Name = StringStore.Table.Decode(209550)
        Me.Label7.Size = New System.Drawing.Size(101, 12)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = StringStore.Table.Decode(209566)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.TextBox9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.TextBox8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Location = New System.Drawing.Point(9, 35)
        Me.Panel1.Name = StringStore.Table.Decode(209586)
        Me.Panel1.Size = New System.Drawing.Size(696, 38)
        Me.Panel1.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(585, 11)
        Me.Label11.Name = StringStore.Table.Decode(209602)
        Me.Label11.Size = New System.Drawing.Size(107, 12)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = StringStore.Table.Decode(209620)
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(372, 8)
        Me.TextBox9.Name = StringStore.Table.Decode(209644)
        Me.TextBox9.Size = New System.Drawing.Size(206, 21)
        Me.TextBox9.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(301, 11)
        Me.Label10.Name = StringStore.Table.Decode(209664)
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = StringStore.Table.Decode(209682)
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(92, 8)
        Me.TextBox8.Name = StringStore.Table.Decode(209696)
        Me.TextBox8.Size = New System.Drawing.Size(203, 21)
        Me.TextBox8.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 11)
        Me.Label9.Name = StringStore.Table.Decode(209716)
        Me.Label9.Size = New System.Drawing.Size(77, 12)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = StringStore.Table.Decode(209732)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LinkLabel1)
        Me.Panel2.Controls.Add(Me.TextBox11)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.TextBox10)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Location = New System.Drawing.Point(10, 34)
        Me.Panel2.Name = StringStore.Table.Decode(209748)
        Me.Panel2.Size = New System.Drawing.Size(693, 40)
        Me.Panel2.TabIndex = 2
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Image = CType(resources.GetObject(StringStore.Table.Decode(209764)), System.Drawing.Image)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(587, 8)
        Me.LinkLabel1.Name = StringStore.Table.Decode(209800)
        Me.LinkLabel1.Size = New System.Drawing.Size(27, 20)
        Me.LinkLabel1.TabIndex = 4
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = StringStore.Table.Decode(209824)
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox11.Location = New System.Drawing.Point(371, 8)
        Me.TextBox11.Name = StringStore.Table.Decode(209856)
        Me.TextBox11.Size = New System.Drawing.Size(205, 21)
        Me.TextBox11.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(300, 15)
        Me.Label13.Name = StringStore.Table.Decode(209878)
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = StringStore.Table.Decode(209896)
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox10.Location = New System.Drawing.Point(93, 11)
        Me.TextBox10.Name = StringStore.Table.Decode(209908)
        Me.TextBox10.Size = New System.Drawing.Size(200, 21)
        Me.TextBox10.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 15)
        Me.Label12.Name = StringStore.Table.Decode(209930)
        Me.Label12.Size = New System.Drawing.Size(77, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = StringStore.Table.Decode(209948)
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(15, 14)
        Me.RadioButton2.Name = StringStore.Table.Decode(209964)
        Me.RadioButton2.Size = New System.Drawing.Size(203, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = StringStore.Table.Decode(209992)
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(263, 14)
        Me.RadioButton1.Name = StringStore.Table.Decode(210026)
        Me.RadioButton1.Size = New System.Drawing.Size(143, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = StringStore.Table.Decode(210054)
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.CharSetIndex)
        Me.GroupBox2.Controls.Add(Me.LinkLabel2)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.CheckBox4)
        Me.GroupBox2.Controls.Add(Me.TextBox5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox2.Name = StringStore.Table.Decode(210078)
        Me.GroupBox2.Size = New System.Drawing.Size(712, 93)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = StringStore.Table.Decode(210100)
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.GreenYellow
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(442, 14)
        Me.Button4.Name = StringStore.Table.Decode(210116)
        Me.Button4.Size = New System.Drawing.Size(74, 21)
        Me.Button4.TabIndex = 14
        Me.Button4.Text = StringStore.Table.Decode(210134)
        Me.Button4.UseVisualStyleBackColor = False
        '
        'CharSetIndex
        '
        Me.CharSetIndex.Location = New System.Drawing.Point(312, 67)
        Me.CharSetIndex.Name = StringStore.Table.Decode(210146)
        Me.CharSetIndex.Size = New System.Drawing.Size(25, 21)
        Me.CharSetIndex.TabIndex = 13
        Me.CharSetIndex.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(566, 68)
        Me.LinkLabel2.Name = StringStore.Table.Decode(210174)
        Me.LinkLabel2.Size = New System.Drawing.Size(137, 12)
        Me.LinkLabel2.TabIndex = 12
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = StringStore.Table.Decode(210198)
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(458, 67)
        Me.ComboBox1.Name = StringStore.Table.Decode(210224)
        Me.ComboBox1.Size = New System.Drawing.Size(99, 20)
        Me.ComboBox1.TabIndex = 11
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(363, 70)
        Me.Label32.Name = StringStore.Table.Decode(210246)
        Me.Label32.Size = New System.Drawing.Size(89, 12)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = StringStore.Table.Decode(210264)
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(9, 69)
        Me.CheckBox4.Name = StringStore.Table.Decode(210282)
        Me.CheckBox4.Size = New System.Drawing.Size(120, 16)
        Me.CheckBox4.TabIndex = 9
        Me.CheckBox4.Text = StringStore.Table.Decode(210304)
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(401, 40)
        Me.TextBox5.Name = StringStore.Table.Decode(210324)
        Me.TextBox5.Size = New System.Drawing.Size(99, 21)
        Me.TextBox5.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(335, 43)
        Me.Label6.Name = StringStore.Table.Decode(210344)
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = StringStore.Table.Decode(210360)
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(234, 39)
        Me.TextBox4.Name = StringStore.Table.Decode(210372)
        Me.TextBox4.Size = New System.Drawing.Size(95, 21)
        Me.TextBox4.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(167, 43)
        Me.Label5.Name = StringStore.Table.Decode(210392)
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = StringStore.Table.Decode(210408)
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(67, 40)
        Me.TextBox3.Name = StringStore.Table.Decode(210420)
        Me.TextBox3.Size = New System.Drawing.Size(90, 21)
        Me.TextBox3.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 43)
        Me.Label4.Name = StringStore.Table.Decode(210440)
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = StringStore.Table.Decode(210456)
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(67, 14)
        Me.TextBox2.Name = StringStore.Table.Decode(210468)
        Me.TextBox2.Size = New System.Drawing.Size(361, 21)
        Me.TextBox2.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 17)
        Me.Label2.Name = StringStore.Table.Decode(210488)
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = StringStore.Table.Decode(210504)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = StringStore.Table.Decode(210516)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(724, 456)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = StringStore.Table.Decode(210536)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Button3)
        Me.GroupBox8.Controls.Add(Me.ComboBox2)
        Me.GroupBox8.Controls.Add(Me.WebBrowser1)
        Me.GroupBox8.Controls.Add(Me.Button11)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Location = New System.Drawing.Point(322, 5)
        Me.GroupBox8.Name = StringStore.Table.Decode(210556)
        Me.GroupBox8.Size = New System.Drawing.Size(396, 418)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = StringStore.Table.Decode(210578)
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(288, 14)
        Me.Button3.Name = StringStore.Table.Decode(210594)
        Me.Button3.Size = New System.Drawing.Size(64, 19)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = StringStore.Table.Decode(210612)
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(60, 14)
        Me.ComboBox2.Name = StringStore.Table.Decode(210624)
        Me.ComboBox2.Size = New System.Drawing.Size(222, 20)
        Me.ComboBox2.TabIndex = 4
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(9, 47)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = StringStore.Table.Decode(210646)
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(377, 362)
        Me.WebBrowser1.TabIndex = 3
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(353, 14)
        Me.Button11.Name = StringStore.Table.Decode(210672)
        Me.Button11.Size = New System.Drawing.Size(37, 19)
        Me.Button11.TabIndex = 2
        Me.Button11.Text = StringStore.Table.Decode(210692)
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 17)
        Me.Label22.Name = StringStore.Table.Decode(210700)
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = StringStore.Table.Decode(210718)
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.CheckBox1)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.TextBox18)
        Me.GroupBox7.Controls.Add(Me.TextBox16)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.TextBox17)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.TextBox15)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.TextBox14)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 262)
        Me.GroupBox7.Name = StringStore.Table.Decode(210730)
        Me.GroupBox7.Size = New System.Drawing.Size(308, 161)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = StringStore.Table.Decode(210752)
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(7, 116)
        Me.CheckBox1.Name = StringStore.Table.Decode(210768)
        Me.CheckBox1.Size = New System.Drawing.Size(252, 16)
        Me.CheckBox1.TabIndex = 15
        Me.CheckBox1.Text = StringStore.Table.Decode(210790)
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(137, 69)
        Me.Label33.Name = StringStore.Table.Decode(210832)
        Me.Label33.Size = New System.Drawing.Size(17, 24)
        Me.Label33.TabIndex = 14
        Me.Label33.Text = StringStore.Table.Decode(210850)
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 73)
        Me.Label34.Name = StringStore.Table.Decode(210862)
        Me.Label34.Size = New System.Drawing.Size(17, 24)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = StringStore.Table.Decode(210880)
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox18.Location = New System.Drawing.Point(159, 69)
        Me.TextBox18.Multiline = True
        Me.TextBox18.Name = StringStore.Table.Decode(210892)
        Me.TextBox18.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox18.Size = New System.Drawing.Size(104, 41)
        Me.TextBox18.TabIndex = 12
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox16.Location = New System.Drawing.Point(28, 69)
        Me.TextBox16.Multiline = True
        Me.TextBox16.Name = StringStore.Table.Decode(210914)
        Me.TextBox16.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox16.Size = New System.Drawing.Size(104, 41)
        Me.TextBox16.TabIndex = 11
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(222, 140)
        Me.Label21.Name = StringStore.Table.Decode(210936)
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = StringStore.Table.Decode(210954)
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(126, 136)
        Me.TextBox17.Name = StringStore.Table.Decode(210962)
        Me.TextBox17.Size = New System.Drawing.Size(90, 21)
        Me.TextBox17.TabIndex = 8
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 140)
        Me.Label20.Name = StringStore.Table.Decode(210984)
        Me.Label20.Size = New System.Drawing.Size(113, 12)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = StringStore.Table.Decode(211002)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 54)
        Me.Label19.Name = StringStore.Table.Decode(211024)
        Me.Label19.Size = New System.Drawing.Size(101, 12)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = StringStore.Table.Decode(211042)
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(267, 17)
        Me.Label18.Name = StringStore.Table.Decode(211062)
        Me.Label18.Size = New System.Drawing.Size(41, 36)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = StringStore.Table.Decode(211080)
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(159, 17)
        Me.TextBox15.Multiline = True
        Me.TextBox15.Name = StringStore.Table.Decode(211110)
        Me.TextBox15.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox15.Size = New System.Drawing.Size(104, 34)
        Me.TextBox15.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(138, 17)
        Me.Label17.Name = StringStore.Table.Decode(211132)
        Me.Label17.Size = New System.Drawing.Size(17, 12)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = StringStore.Table.Decode(211150)
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(28, 17)
        Me.TextBox14.Multiline = True
        Me.TextBox14.Name = StringStore.Table.Decode(211156)
        Me.TextBox14.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox14.Size = New System.Drawing.Size(104, 34)
        Me.TextBox14.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 17)
        Me.Label16.Name = StringStore.Table.Decode(211178)
        Me.Label16.Size = New System.Drawing.Size(17, 12)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = StringStore.Table.Decode(211196)
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button10)
        Me.GroupBox6.Controls.Add(Me.Button9)
        Me.GroupBox6.Controls.Add(Me.Button8)
        Me.GroupBox6.Controls.Add(Me.ListView2)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox6.Name = StringStore.Table.Decode(211202)
        Me.GroupBox6.Size = New System.Drawing.Size(310, 253)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = StringStore.Table.Decode(211224)
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(206, 72)
        Me.Button10.Name = StringStore.Table.Decode(211244)
        Me.Button10.Size = New System.Drawing.Size(71, 21)
        Me.Button10.TabIndex = 3
        Me.Button10.Text = StringStore.Table.Decode(211264)
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(205, 44)
        Me.Button9.Name = StringStore.Table.Decode(211276)
        Me.Button9.Size = New System.Drawing.Size(73, 21)
        Me.Button9.TabIndex = 2
        Me.Button9.Text = StringStore.Table.Decode(211294)
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(205, 17)
        Me.Button8.Name = StringStore.Table.Decode(211306)
        Me.Button8.Size = New System.Drawing.Size(73, 21)
        Me.Button8.TabIndex = 1
        Me.Button8.Text = StringStore.Table.Decode(211324)
        Me.Button8.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(5, 19)
        Me.ListView2.Name = StringStore.Table.Decode(211336)
        Me.ListView2.Size = New System.Drawing.Size(191, 224)
        Me.ListView2.TabIndex = 0
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(639, 519)
        Me.Button7.Name = StringStore.Table.Decode(211358)
        Me.Button7.Size = New System.Drawing.Size(100, 23)
        Me.Button7.TabIndex = 7
        Me.Button7.Text = StringStore.Table.Decode(211376)
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(519, 519)
        Me.Button6.Name = StringStore.Table.Decode(211384)
        Me.Button6.Size = New System.Drawing.Size(100, 23)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = StringStore.Table.Decode(211402)
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.页码PageNumToolStripMenuItem, Me.关键字KeyWordToolStripMenuItem})
        Me.ContextMenuStrip1.Name = StringStore.Table.Decode(211410)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(136, 48)
        '
        '页码PageNumToolStripMenuItem
        '
        Me.页码PageNumToolStripMenuItem.Name = StringStore.Table.Decode(211448)
        Me.页码PageNumToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.页码PageNumToolStripMenuItem.Text = StringStore.Table.Decode(211504)
        '
        '关键字KeyWordToolStripMenuItem
        '
        Me.关键字KeyWordToolStripMenuItem.Name = StringStore.Table.Decode(211530)
        Me.关键字KeyWordToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.关键字KeyWordToolStripMenuItem.Text = StringStore.Table.Decode(211588)
        '
        'SpiderRules
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(743, 551)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject(StringStore.Table.Decode(211616)), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = StringStore.Table.Decode(211640)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringStore.Table.Decode(211666)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
