Public Class IE
    Inherits System.Windows.Forms.Form

End Class
