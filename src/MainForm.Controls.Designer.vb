Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents ClearList1 As System.Windows.Forms.Timer
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents 任务管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新建任务ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 任务管理ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 接口制作ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新建采集接口ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新建入库接口ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 同义词库管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全局设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 注册软件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 访问网站ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 显示程序ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 访问网站ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 启动全部任务ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 停止全部任务ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 退出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
