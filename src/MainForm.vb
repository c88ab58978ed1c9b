' Declares the main window's menu items, toolbar buttons, labels, picture boxes, link label and
' timers, and shuts down the whole application when the window closes. The controls are WithEvents
' fields, so methods of this class can attach to their events through Handles clauses. The close
' handler first hides NotifyIcon1 and then calls End. As a result, closing this form stops the
' entire process, including any other open forms and running threads, rather than closing only
' this window.
Imports System.Data.OleDb
Imports ADODB
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Web
Imports System.Threading.Thread


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any method of the class attach to these controls with a Handles clause
    ''' instead of wiring handlers by AddHandler.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents 使用帮助ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpData As System.Windows.Forms.Timer
    Friend WithEvents 检测版本ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 使用协议ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 工具ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 修复任务列表ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 任务日志ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents 网站公告ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 测试采集网址ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 链轮配置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 链轮配置ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 开启链轮链接采集引擎ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 停止链轮链接采集引擎ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndLL As System.Windows.Forms.Timer
    Friend WithEvents LLTime As System.Windows.Forms.Timer
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Runs once the form has finished closing; sender and e are not used.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' End halts the process at once and skips the normal disposal of the form and its
        ' components, so NotifyIcon1 is turned off here rather than left to that cleanup.
        Me.NotifyIcon1.Visible = False
        End
    End Sub
End Class
