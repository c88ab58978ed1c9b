Imports System.Linq

''' <summary>Main window: the key check, the URL list tab, the global settings.</summary>
Public Class MainWindowTests
    ''' <summary>
    ''' Tasks, regist2.ini and System\Total.xml are all looked up under the folder of the program's
    ''' assembly.
    ''' </summary>
    Private Shared ReadOnly AppDir As String = Path.GetDirectoryName(GetType(MainForm).Assembly.Location)

    Private Shared Function Ctl(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks b and closes every message box it opens; returns how many there were.</summary>
    Friend Shared Function ClickClosingBoxes(b As Button) As Integer
        Dim n As Integer = 0
        ' A Windows Forms timer ticks on this thread. It keeps ticking while a message box is up,
        ' because the box runs its own message loop, so it can close the box and let PerformClick
        ' return.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' OpenForms is copied first because closing a form changes it
                               ' during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().Name = "MessageBoxForm" Then n += 1 : f.Close()
                               Next
                           End Sub
        t.Start()
        b.PerformClick()
        ' The timer is stopped and disposed before returning, so it cannot close boxes opened
        ' after this click.
        t.Stop()
        t.Dispose()
        Return n
    End Function

    ''' <summary>Writes Tasks\<name>.dll, a URL list with rows 1..rows, shows the main window on it.</summary>
    Private Shared Function ShowList(name As String, rows As Integer) As MainForm
        Directory.CreateDirectory(Path.Combine(AppDir, "Tasks"))
        Dim db As String = Path.Combine(AppDir, "Tasks", name & ".dll")
        File.WriteAllBytes(db, New Byte() {})
        Dim c As New ADODB.Connection
        c.Open("Data Source=" & db)
        c.Execute("create table SendEmail (id integer primary key, Url text, OK yesno default 0)")
        c.Execute("with recursive n(i) as (select 1 union all select i + 1 from n where i < " & rows & ") insert into SendEmail (id, Url) select i, 'http://127.0.0.1/' || i from n")
        c.Close()
        Dim f As New MainForm
        f.Show()
        ' DoEvents lets the window finish loading before tab 2 is chosen. Choosing the list's name
        ' in ComboBox1 then loads the list, and the second DoEvents lets it fill.
        Application.DoEvents()
        Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 2
        Dim box As ComboBox = Ctl(Of ComboBox)(f, "ComboBox1")
        box.SelectedIndex = box.Items.IndexOf(name)
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub DropList(f As Form, name As String)
        f.Dispose()
        File.Delete(Path.Combine(AppDir, "Tasks", name & ".dll"))
    End Sub

    Private Shared Function Ids(f As Form) As String
        ' The ids are joined in display order from ListView2's first column, as in "5,4,3".
        Return String.Join(",", Ctl(Of ListView)(f, "ListView2").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
    End Function

    <Fact>
    Public Sub DigestStrToHexStrIsMd5Hex()
        ' The digest comes back in uppercase hex, checked on abc and on the empty string.
        Assert.Equal("900150983CD24FB0D6963F7D28E17F72", Md5.DigestStrToHexStr("abc"))
        Assert.Equal("D41D8CD98F00B204E9800998ECF8427E", Md5.DigestStrToHexStr(""))
    End Sub

    <Fact>
    Public Sub ComputernameIsStable()
        Dim a As String = RegisteSub.Computername()
        ' The value must be 32 uppercase hex digits and the same on a second call.
        Assert.Matches("^[0-9A-F]{32}$", a)
        Assert.Equal(a, RegisteSub.Computername())
    End Sub

    <Fact>
    Public Sub KeyCheckRefusesMadeUpKey()
        Dim regFile As String = Path.Combine(AppDir, "regist2.ini")
        ' The file is deleted first, so its absence after each click shows that the refused key
        ' was not saved.
        File.Delete(regFile)
        Dim f As New Regist
        Try
            f.Show()
            Application.DoEvents()
            ' An empty key and a well-formed but made-up one must each bring exactly one message
            ' box, leave the program unregistered and keep the form open.
            For Each key As String In {"", "0123456789ABCDEF0123456789ABCDEF"}
                Ctl(Of TextBox)(f, "PasswordTextBox").Text = key
                Assert.Equal(1, ClickClosingBoxes(Ctl(Of Button)(f, "OK")))
                Assert.False(PublicData.IsRegister)
                Assert.False(File.Exists(regFile))
                Assert.True(f.Visible)
            Next
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub GoPageStaysWithinPages()
        ' 250 rows at 100 per page give three pages, the last holding ids 201 to 250. Page 9 is
        ' pulled back to 3 and page 0 to 1. On the last page Button15 stays put, and Button16 goes
        ' back one page, starting at id 101.
        Dim f As MainForm = ShowList("分页", 250)
        Try
            Dim page As MaskedTextBox = Ctl(Of MaskedTextBox)(f, "MaskedTextBox2")
            Dim view As ListView = Ctl(Of ListView)(f, "ListView2")
            Assert.Equal(100, view.Items.Count)
            page.Text = "9"
            Ctl(Of Button)(f, "Button14").PerformClick()
            Assert.Equal(3, CInt(page.Text))
            Assert.Equal(50, view.Items.Count)
            Assert.Equal("201", view.Items(0).Text)
            Ctl(Of Button)(f, "Button15").PerformClick()
            Assert.Equal(3, CInt(page.Text))
            Ctl(Of Button)(f, "Button16").PerformClick()
            Assert.Equal(2, CInt(page.Text))
            Assert.Equal("101", view.Items(0).Text)
            page.Text = "0"
            Ctl(Of Button)(f, "Button14").PerformClick()
            Assert.Equal(1, CInt(page.Text))
            Assert.Equal(100, view.Items.Count)
            Assert.Equal(100, CInt(PublicData.DataIds(100)))
        Finally
            DropList(f, "分页")
        End Try
    End Sub

    <Fact>
    Public Sub MarkingDeletesCheckedRowsAfterReverse()
        Dim f As MainForm = ShowList("标记", 5)
        Try
            ' Button19 reverses the order, so items 0 and 1 are ids 5 and 4. After Button13
            ' deletes them without a message box, the list is back in ascending order.
            Ctl(Of Button)(f, "Button19").PerformClick()
            Assert.Equal("5,4,3,2,1", Ids(f))
            Dim view As ListView = Ctl(Of ListView)(f, "ListView2")
            view.Items(0).Checked = True
            view.Items(1).Checked = True
            Assert.Equal(0, ClickClosingBoxes(Ctl(Of Button)(f, "Button13")))
            Assert.Equal("1,2,3", Ids(f))
            ' The file itself, and not only the list, must hold the three remaining rows.
            Dim c As New ADODB.Connection
            c.Open("Data Source=" & Path.Combine(AppDir, "Tasks", "标记.dll"))
            Dim rs As New ADODB.Recordset
            rs.Open("select * from SendEmail", c)
            Assert.Equal(3, rs.RecordCount)
            c.Close()
        Finally
            DropList(f, "标记")
        End Try
    End Sub

    <Fact>
    Public Sub ClearLogEmptiesIt()
        Dim f As New MainForm
        Try
            f.Show()
            Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
            Ctl(Of ListBox)(f, "ListBox1").Items.Add("记录")
            Ctl(Of Button)(f, "Button20").PerformClick()
            Assert.Equal(0, Ctl(Of ListBox)(f, "ListBox1").Items.Count)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub GlobalSettingsSaveAndReadBack()
        Dim xml As String = Path.Combine(AppDir, "System", "Total.xml")
        ' The settings file is kept here and written back in Finally, then read again, so later
        ' tests see the old settings.
        Dim before As String = File.ReadAllText(xml)
        Dim f As New TotalSet
        Try
            f.Show()
            Ctl(Of TextBox)(f, "TextBox1").Text = "7"
            Ctl(Of TextBox)(f, "TextBox2").Text = "3"
            Ctl(Of TextBox)(f, "TextBox3").Text = "|"
            Ctl(Of Button)(f, "Button1").PerformClick()
            Assert.False(f.Visible)
            ' The shared fields are cleared, so their values after ReadTotalSet can only come from
            ' the saved file.
            PublicData.InvalidDays = 0 : PublicData.KeyWordSplitTime = 0 : PublicData.KeyWordSpitStr = ""
            ReadSet.ReadTotalSet()
            Assert.Equal(7, PublicData.InvalidDays)
            Assert.Equal(3, PublicData.KeyWordSplitTime)
            Assert.Equal("|", PublicData.KeyWordSpitStr)
        Finally
            f.Dispose()
            File.WriteAllText(xml, before)
            ReadSet.ReadTotalSet()
        End Try
    End Sub
End Class
