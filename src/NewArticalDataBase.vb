Public Class NewArticalDataBase
    Inherits System.Windows.Forms.Form

End Class
