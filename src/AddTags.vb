Public Class AddTags
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListIndex As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As New System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As New System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As New System.Windows.Forms.ListBox
    Friend WithEvents CheckBox1 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As New System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As New System.Windows.Forms.CheckBox
End Class
