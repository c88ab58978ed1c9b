Public Class LianLunSet
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListView1 As New System.Windows.Forms.ListView
    Friend WithEvents Button7 As New System.Windows.Forms.Button
End Class
