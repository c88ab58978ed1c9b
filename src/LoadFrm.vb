Public Class LoadFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ProgressBar1 As New System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As New System.Windows.Forms.Label
End Class
