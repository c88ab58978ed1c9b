<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.任务管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.新建任务ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.任务管理ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.任务日志ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.接口制作ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.新建采集接口ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.新建入库接口ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.同义词库管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.链轮配置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.链轮配置ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.开启链轮链接采集引擎ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.停止链轮链接采集引擎ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.全局设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.工具ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.修复任务列表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.测试采集网址ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.注册软件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.使用帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.检测版本ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.访问网站ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.网站公告ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.使用协议ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Button20 = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.MaskedTextBox2 = New System.Windows.Forms.MaskedTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button14 = New System.Windows.Forms.Button
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ClearList1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.显示程序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.访问网站ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.启动全部任务ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.停止全部任务ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpData = New System.Windows.Forms.Timer(Me.components)
        Me.EndLL = New System.Windows.Forms.Timer(Me.components)
        Me.LLTime = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.任务管理ToolStripMenuItem, Me.接口制作ToolStripMenuItem, Me.同义词库管理ToolStripMenuItem, Me.链轮配置ToolStripMenuItem, Me.全局设置ToolStripMenuItem, Me.工具ToolStripMenuItem, Me.注册软件ToolStripMenuItem, Me.帮助ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(735, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '任务管理ToolStripMenuItem
        '
        Me.任务管理ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建任务ToolStripMenuItem, Me.任务管理ToolStripMenuItem1, Me.任务日志ToolStripMenuItem})
        Me.任务管理ToolStripMenuItem.Name = "任务管理ToolStripMenuItem"
        Me.任务管理ToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.任务管理ToolStripMenuItem.Text = "任务管理"
        '
        '新建任务ToolStripMenuItem
        '
        Me.新建任务ToolStripMenuItem.Image = CType(resources.GetObject("新建任务ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.新建任务ToolStripMenuItem.Name = "新建任务ToolStripMenuItem"
        Me.新建任务ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.新建任务ToolStripMenuItem.Text = "新建任务"
        '
        '任务管理ToolStripMenuItem1
        '
        Me.任务管理ToolStripMenuItem1.Image = CType(resources.GetObject("任务管理ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.任务管理ToolStripMenuItem1.Name = "任务管理ToolStripMenuItem1"
        Me.任务管理ToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.任务管理ToolStripMenuItem1.Text = "任务管理"
        '
        '任务日志ToolStripMenuItem
        '
        Me.任务日志ToolStripMenuItem.Image = CType(resources.GetObject("任务日志ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.任务日志ToolStripMenuItem.Name = "任务日志ToolStripMenuItem"
        Me.任务日志ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.任务日志ToolStripMenuItem.Text = "任务日志"
        '
        '接口制作ToolStripMenuItem
        '
        Me.接口制作ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建采集接口ToolStripMenuItem, Me.新建入库接口ToolStripMenuItem})
        Me.接口制作ToolStripMenuItem.Name = "接口制作ToolStripMenuItem"
        Me.接口制作ToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.接口制作ToolStripMenuItem.Text = "接口制作"
        '
        '新建采集接口ToolStripMenuItem
        '
        Me.新建采集接口ToolStripMenuItem.Image = CType(resources.GetObject("新建采集接口ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.新建采集接口ToolStripMenuItem.Name = "新建采集接口ToolStripMenuItem"
        Me.新建采集接口ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.新建采集接口ToolStripMenuItem.Text = "新建采集接口"
        '
        '新建入库接口ToolStripMenuItem
        '
        Me.新建入库接口ToolStripMenuItem.Image = CType(resources.GetObject("新建入库接口ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.新建入库接口ToolStripMenuItem.Name = "新建入库接口ToolStripMenuItem"
        Me.新建入库接口ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.新建入库接口ToolStripMenuItem.Text = "新建入库接口"
        '
        '同义词库管理ToolStripMenuItem
        '
        Me.同义词库管理ToolStripMenuItem.Image = CType(resources.GetObject("同义词库管理ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.同义词库管理ToolStripMenuItem.Name = "同义词库管理ToolStripMenuItem"
        Me.同义词库管理ToolStripMenuItem.Size = New System.Drawing.Size(105, 20)
        Me.同义词库管理ToolStripMenuItem.Text = "同义词库管理"
        '
        '链轮配置ToolStripMenuItem
        '
        Me.链轮配置ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.链轮配置ToolStripMenuItem1, Me.开启链轮链接采集引擎ToolStripMenuItem, Me.停止链轮链接采集引擎ToolStripMenuItem})
        Me.链轮配置ToolStripMenuItem.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.链轮配置ToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.链轮配置ToolStripMenuItem.Name = "链轮配置ToolStripMenuItem"
        Me.链轮配置ToolStripMenuItem.Size = New System.Drawing.Size(135, 20)
        Me.链轮配置ToolStripMenuItem.Text = "【链轮】洽谈会配置"
        '
        '链轮配置ToolStripMenuItem1
        '
        Me.链轮配置ToolStripMenuItem1.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.链轮配置ToolStripMenuItem1.Name = "链轮配置ToolStripMenuItem1"
        Me.链轮配置ToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.链轮配置ToolStripMenuItem1.Text = "【链轮】洽谈会配置"
        '
        '开启链轮链接采集引擎ToolStripMenuItem
        '
        Me.开启链轮链接采集引擎ToolStripMenuItem.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.开启链轮链接采集引擎ToolStripMenuItem.Name = "开启链轮链接采集引擎ToolStripMenuItem"
        Me.开启链轮链接采集引擎ToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.开启链轮链接采集引擎ToolStripMenuItem.Text = "开启【链轮】链接采集引擎"
        '
        '停止链轮链接采集引擎ToolStripMenuItem
        '
        Me.停止链轮链接采集引擎ToolStripMenuItem.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.停止链轮链接采集引擎ToolStripMenuItem.Name = "停止链轮链接采集引擎ToolStripMenuItem"
        Me.停止链轮链接采集引擎ToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.停止链轮链接采集引擎ToolStripMenuItem.Text = "停止【链轮】链接采集引擎"
        '
        '全局设置ToolStripMenuItem
        '
        Me.全局设置ToolStripMenuItem.Image = CType(resources.GetObject("全局设置ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.全局设置ToolStripMenuItem.Name = "全局设置ToolStripMenuItem"
        Me.全局设置ToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.全局设置ToolStripMenuItem.Text = "全局设置"
        '
        '工具ToolStripMenuItem
        '
        Me.工具ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.修复任务列表ToolStripMenuItem, Me.测试采集网址ToolStripMenuItem})
        Me.工具ToolStripMenuItem.Name = "工具ToolStripMenuItem"
        Me.工具ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.工具ToolStripMenuItem.Text = "工具"
        '
        '修复任务列表ToolStripMenuItem
        '
        Me.修复任务列表ToolStripMenuItem.Name = "修复任务列表ToolStripMenuItem"
        Me.修复任务列表ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.修复任务列表ToolStripMenuItem.Text = "修复任务列表"
        '
        '测试采集网址ToolStripMenuItem
        '
        Me.测试采集网址ToolStripMenuItem.Name = "测试采集网址ToolStripMenuItem"
        Me.测试采集网址ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.测试采集网址ToolStripMenuItem.Text = "测试采集网址"
        '
        '注册软件ToolStripMenuItem
        '
        Me.注册软件ToolStripMenuItem.Image = CType(resources.GetObject("注册软件ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.注册软件ToolStripMenuItem.Name = "注册软件ToolStripMenuItem"
        Me.注册软件ToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.注册软件ToolStripMenuItem.Text = "注册软件"
        '
        '帮助ToolStripMenuItem
        '
        Me.帮助ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.使用帮助ToolStripMenuItem, Me.ToolStripMenuItem3, Me.检测版本ToolStripMenuItem, Me.ToolStripMenuItem4, Me.访问网站ToolStripMenuItem, Me.网站公告ToolStripMenuItem, Me.使用协议ToolStripMenuItem})
        Me.帮助ToolStripMenuItem.Name = "帮助ToolStripMenuItem"
        Me.帮助ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.帮助ToolStripMenuItem.Text = "帮助"
        '
        '使用帮助ToolStripMenuItem
        '
        Me.使用帮助ToolStripMenuItem.Name = "使用帮助ToolStripMenuItem"
        Me.使用帮助ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.使用帮助ToolStripMenuItem.Text = "使用帮助"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(115, 6)
        '
        '检测版本ToolStripMenuItem
        '
        Me.检测版本ToolStripMenuItem.Name = "检测版本ToolStripMenuItem"
        Me.检测版本ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.检测版本ToolStripMenuItem.Text = "检测版本"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(115, 6)
        '
        '访问网站ToolStripMenuItem
        '
        Me.访问网站ToolStripMenuItem.Name = "访问网站ToolStripMenuItem"
        Me.访问网站ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.访问网站ToolStripMenuItem.Text = "访问网站"
        '
        '网站公告ToolStripMenuItem
        '
        Me.网站公告ToolStripMenuItem.Name = "网站公告ToolStripMenuItem"
        Me.网站公告ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.网站公告ToolStripMenuItem.Text = "网站公告"
        '
        '使用协议ToolStripMenuItem
        '
        Me.使用协议ToolStripMenuItem.Name = "使用协议ToolStripMenuItem"
        Me.使用协议ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.使用协议ToolStripMenuItem.Text = "使用协议"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton1, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripSeparator1, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripSeparator2, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton10})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(735, 69)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(57, 66)
        Me.ToolStripButton7.Text = "返回首页"
        Me.ToolStripButton7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(57, 66)
        Me.ToolStripButton1.Text = "新建采集"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(57, 66)
        Me.ToolStripButton8.Text = "入库接口"
        Me.ToolStripButton8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(81, 66)
        Me.ToolStripButton9.Text = "同义词库"
        Me.ToolStripButton9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 69)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(81, 66)
        Me.ToolStripButton5.Text = "链轮配置"
        Me.ToolStripButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(81, 66)
        Me.ToolStripButton6.Text = "【链轮】开启"
        Me.ToolStripButton6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 69)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(81, 66)
        Me.ToolStripButton2.Text = "【链轮】暂停"
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(69, 66)
        Me.ToolStripButton3.Text = "开启全部"
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(57, 66)
        Me.ToolStripButton4.Text = "停止全部"
        Me.ToolStripButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(81, 66)
        Me.ToolStripButton10.Text = "客服在线"
        Me.ToolStripButton10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(3, 6)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(716, 268)
        Me.ListView1.StateImageList = Me.ImageList1
        Me.ListView1.TabIndex = 2
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "绿色.ico")
        Me.ImageList1.Images.SetKeyName(1, "黄色.ico")
        Me.ImageList1.Images.SetKeyName(2, "红色.ico")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.ItemSize = New System.Drawing.Size(66, 1)
        Me.TabControl1.Location = New System.Drawing.Point(0, 169)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(735, 380)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(727, 371)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "任务日志"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Button21)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 286)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(714, 77)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "任务管理"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label5.Location = New System.Drawing.Point(331, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "请稍后"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(9, 46)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(89, 25)
        Me.Button21.TabIndex = 8
        Me.Button21.Text = "检测链轮授权"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(199, 20)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(84, 51)
        Me.Button8.TabIndex = 7
        Me.Button8.Text = "开始全部"
        Me.Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(606, 18)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(91, 25)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "删除所有日志"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(514, 18)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(86, 25)
        Me.Button6.TabIndex = 5
        Me.Button6.Text = "停止所有任务"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(412, 18)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(96, 25)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "开始所有任务"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(328, 18)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(78, 25)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "删除任务"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(104, 46)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(89, 25)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "停止全部任务"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(104, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 25)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "启动全部任务"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(9, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(89, 25)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "新建任务"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button20)
        Me.TabPage2.Controls.Add(Me.ListBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(727, 371)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "操作记录"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(590, 338)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(129, 23)
        Me.Button20.TabIndex = 1
        Me.Button20.Text = "清空操作记录"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(3, 4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(716, 328)
        Me.ListBox1.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBox1)
        Me.TabPage3.Controls.Add(Me.Button19)
        Me.TabPage3.Controls.Add(Me.Button18)
        Me.TabPage3.Controls.Add(Me.Button11)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.RadioButton2)
        Me.TabPage3.Controls.Add(Me.RadioButton1)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.MaskedTextBox2)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Button14)
        Me.TabPage3.Controls.Add(Me.MaskedTextBox1)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.Button15)
        Me.TabPage3.Controls.Add(Me.Button16)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Button17)
        Me.TabPage3.Controls.Add(Me.ListView2)
        Me.TabPage3.Controls.Add(Me.Button10)
        Me.TabPage3.Controls.Add(Me.Button9)
        Me.TabPage3.Controls.Add(Me.ComboBox1)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 5)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(727, 371)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "网址日志"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 308)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(78, 16)
        Me.CheckBox1.TabIndex = 57
        Me.CheckBox1.Text = "全选/全否"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(642, 2)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(77, 23)
        Me.Button19.TabIndex = 56
        Me.Button19.Text = "倒序排列"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(562, 2)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(74, 23)
        Me.Button18.TabIndex = 55
        Me.Button18.Text = "批量删除"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(624, 80)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(95, 42)
        Me.Button11.TabIndex = 54
        Me.Button11.Text = "开始导出采集的网址"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button12)
        Me.GroupBox2.Controls.Add(Me.Button13)
        Me.GroupBox2.Location = New System.Drawing.Point(624, 137)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(95, 156)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "破解防盗链"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(6, 88)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(82, 51)
        Me.Button12.TabIndex = 3
        Me.Button12.Text = "使用帮助"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(6, 18)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(82, 52)
        Me.Button13.TabIndex = 2
        Me.Button13.Text = "立即破解防盗链"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(571, 307)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton2.TabIndex = 52
        Me.RadioButton2.Text = "否则"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(518, 307)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton1.TabIndex = 51
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "或者"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(588, 339)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "秒"
        '
        'MaskedTextBox2
        '
        Me.MaskedTextBox2.Location = New System.Drawing.Point(549, 334)
        Me.MaskedTextBox2.Mask = "##"
        Me.MaskedTextBox2.Name = "MaskedTextBox2"
        Me.MaskedTextBox2.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.MaskedTextBox2.Size = New System.Drawing.Size(33, 21)
        Me.MaskedTextBox2.TabIndex = 49
        Me.MaskedTextBox2.Text = "30"
        Me.MaskedTextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(526, 336)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 48
        Me.Label11.Text = "秒"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(475, 335)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(42, 22)
        Me.Button14.TabIndex = 47
        Me.Button14.Text = "删除"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(427, 335)
        Me.MaskedTextBox1.Mask = "##"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.MaskedTextBox1.Size = New System.Drawing.Size(42, 21)
        Me.MaskedTextBox1.TabIndex = 46
        Me.MaskedTextBox1.Text = "10"
        Me.MaskedTextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(368, 337)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "重试次数"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(275, 333)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(66, 22)
        Me.Button15.TabIndex = 44
        Me.Button15.Text = "移到最后"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(202, 332)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(66, 22)
        Me.Button16.TabIndex = 43
        Me.Button16.Text = "移到最前"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(114, 335)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 12)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "操作选择 >"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 335)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 12)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "实用操作辅助："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(212, 311)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(197, 12)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "采集失败的网址会在队列最后执行一次"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(624, 32)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(95, 42)
        Me.Button17.TabIndex = 39
        Me.Button17.Text = "保存列表至文件"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Location = New System.Drawing.Point(11, 30)
        Me.ListView2.MultiSelect = False
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(607, 271)
        Me.ListView2.TabIndex = 38
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(482, 2)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(74, 23)
        Me.Button10.TabIndex = 3
        Me.Button10.Text = "删除失败"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(400, 2)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(76, 23)
        Me.Button9.TabIndex = 2
        Me.Button9.Text = "删除成功"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(149, 4)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(245, 20)
        Me.ComboBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "请选择要查看的任务条"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.LinkLabel3)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.PictureBox3)
        Me.TabPage4.Controls.Add(Me.PictureBox2)
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.LinkLabel2)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.LinkLabel1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 5)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(727, 371)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "联系信息"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(550, 327)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(125, 12)
        Me.LinkLabel3.TabIndex = 8
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "点此访问讨论版论坛"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label4.Location = New System.Drawing.Point(526, 290)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 29)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "客户支持论坛"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(306, 282)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(216, 67)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(191, 45)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(139, 57)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(542, 18)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(469, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "service@mail.example"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(391, 91)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(72, 16)
        Me.LinkLabel2.TabIndex = 2
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "官方网站"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(214, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(161, 84)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "==============================" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "邮箱：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "==============================" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "客" & _
            "服Q群：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "=============================="
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(137, 91)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(72, 16)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "访问网站"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10000
        '
        'ClearList1
        '
        Me.ClearList1.Enabled = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.显示程序ToolStripMenuItem, Me.访问网站ToolStripMenuItem1, Me.ToolStripMenuItem1, Me.启动全部任务ToolStripMenuItem, Me.停止全部任务ToolStripMenuItem, Me.ToolStripMenuItem2, Me.退出ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(143, 126)
        '
        '显示程序ToolStripMenuItem
        '
        Me.显示程序ToolStripMenuItem.Name = "显示程序ToolStripMenuItem"
        Me.显示程序ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.显示程序ToolStripMenuItem.Text = "显示主程序"
        '
        '访问网站ToolStripMenuItem1
        '
        Me.访问网站ToolStripMenuItem1.Name = "访问网站ToolStripMenuItem1"
        Me.访问网站ToolStripMenuItem1.Size = New System.Drawing.Size(142, 22)
        Me.访问网站ToolStripMenuItem1.Text = "访问官方网站"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(139, 6)
        '
        '启动全部任务ToolStripMenuItem
        '
        Me.启动全部任务ToolStripMenuItem.Name = "启动全部任务ToolStripMenuItem"
        Me.启动全部任务ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.启动全部任务ToolStripMenuItem.Text = "开启所有任务"
        '
        '停止全部任务ToolStripMenuItem
        '
        Me.停止全部任务ToolStripMenuItem.Name = "停止全部任务ToolStripMenuItem"
        Me.停止全部任务ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.停止全部任务ToolStripMenuItem.Text = "停止开启任务"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(139, 6)
        '
        '退出ToolStripMenuItem
        '
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.退出ToolStripMenuItem.Text = "退出"
        '
        'UpData
        '
        Me.UpData.Enabled = True
        Me.UpData.Interval = 2000
        '
        'LLTime
        '
        Me.LLTime.Interval = 10000
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(3, 97)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(730, 71)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 4
        Me.PictureBox4.TabStop = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(735, 550)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "商务发布王"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
