Public Class TestCollect
    Inherits System.Windows.Forms.Form

End Class
