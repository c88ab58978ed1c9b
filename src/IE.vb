''' <summary>
''' The rule editor's browser (SpiderRules Button1/Button2): it opens an address and shows the
''' page's source and the cookies the site set, to copy into a rule's cookie or post data.
''' A page source shown here, not a rendered page: Mono's WebBrowser control renders nothing.
''' </summary>
Public Class IE
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        Me.TextBox1.Location = New System.Drawing.Point(8, 8)
        Me.TextBox1.Size = New System.Drawing.Size(600, 21)
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TextBox1.Text = "http://"
        Me.Button1.Location = New System.Drawing.Point(614, 7)
        Me.Button1.Size = New System.Drawing.Size(60, 23)
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.Button1.Text = "转到"
        Me.TextBox3.Location = New System.Drawing.Point(8, 36)
        Me.TextBox3.Size = New System.Drawing.Size(666, 21)
        Me.TextBox3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TextBox3.ReadOnly = True
        Me.TextBox2.Location = New System.Drawing.Point(8, 64)
        Me.TextBox2.Size = New System.Drawing.Size(666, 440)
        Me.TextBox2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TextBox2.Multiline = True
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox2.WordWrap = False
        Me.TextBox2.ReadOnly = True
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBox1, Me.Button1, Me.TextBox3, Me.TextBox2})
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(682, 512)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "浏览器"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An error skips only the failing line. A bad address or a failed fetch therefore still
        ' reaches the last line, which enables the button again.
        On Error Resume Next
        Button1.Enabled = False
        ' A new container is made on each click, so TextBox3 shows only the cookies this fetch set
        ' for this address.
        Dim Cookies As New System.Net.CookieContainer
        TextBox2.Text = WebGetHttp(TextBox1.Text, GetCharSetAuto(TextBox1.Text), "GET", True, "", Cookies, "")
        TextBox3.Text = Cookies.GetCookieHeader(New Uri(TextBox1.Text))
        Button1.Enabled = True
    End Sub
End Class
