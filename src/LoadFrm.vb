''' <summary>The splash shown while MainForm_Load runs: a progress bar and the current step.</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class LoadFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MainForm_Load sets Maximum to 8 and steps Value from 2 to 8 during startup.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 40)
        Me.ProgressBar1.Size = New System.Drawing.Size(360, 20)
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(360, 20)
        Me.Label1.Text = "正在启动..."
        Me.ClientSize = New System.Drawing.Size(384, 76)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "商务营销王"
        Me.ResumeLayout(False)
    End Sub
End Class
