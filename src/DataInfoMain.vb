Public Class DataInfoMain
    Inherits System.Windows.Forms.Form

End Class
