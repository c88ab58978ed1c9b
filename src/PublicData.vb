Imports System.Threading

''' <summary>
''' The program's globals, and managed versions of the Windows calls it declared (no Windows DLL
''' is loaded here).
''' </summary>
Public Module PublicData
    Public SoftName As String = "商务营销王"
    Public Ver As String = "1.0"
    Public IsRegister As Boolean = False
    Public SoftClass As Integer = 0
    Public UserAgent As String = ""
    Public CharSet As New Collection
    Public Suid As Double
    Public GGuid_Cn As String = ""
    Public GGuid_En As String = ""

    ' System\Total.xml
    Public InvalidDays As Integer = 0
    Public KeyWordSplitTime As Integer = 0
    Public KeyWordSpitStr As String = ""

    ' Tasks and their stop flags, one slot a listed task.
    Public TdTask(0) As Thread
    Public TdStopFor(0) As Boolean
    Public StopFor As Boolean = False

    ' Link wheel settings (System\LianLun.xml) and engine.
    Public LLUrl As New Collection
    Public LLHerfRules As New Collection
    Public LLTitleRules As New Collection
    Public LLUrlFormat As New Collection
    Public LLDays As New Collection
    Public LLBlackList As New Collection
    Public LLAddUrl As New ListBox
    Public LLStop As Boolean = False
    Public TdLLEngineMain As Thread

    ' Keyword collection.
    Public HotKeyWordHref() As String
    Public SplitFlag As String = ""

    ' URL list tab: list position to row id.
    Public DataIds As New Collection

    ' Link wheel licence and its database.
    ' LevelFile is the link wheel's key file beside the program; LevelNum1-3 are fillers stripped
    ' from its text. write and yonghu are the licence host's answers to a=canshu (trial over) and
    ' a=yonghu (full user).
    Public LevelFile As String = "\System\Level.key"
    Public LevelNum1 As String = ""
    Public LevelNum2 As String = ""
    Public LevelNum3 As String = ""
    Public write As String = "canshu"
    Public yonghu As String = "yonghu"
    ' cnusr & program folder & database opens the link wheel database (highpower).
    Public cnusr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
    Public database As String = "\database\LianLun.mdb"
    ' The link wheel database's file name under database\ (关键词列表, highpower, tb2).
    Public DataBaseName As String = "LianLun.mdb"

    Public Const WM_KEYDOWN As Integer = &H100
    Public Const WM_KEYUP As Integer = &H101

    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        Thread.Sleep(dwMilliseconds)
    End Sub

    ''' <summary>
    ''' Hands lpFile to the desktop's opener (xdg-open). Answers as ShellExecute does: above 32 when
    ''' started, 2 (file not found) when there is nothing to open or no opener.
    ''' </summary>
    Public Function ShellExecute(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        If lpFile = "" Then Return 2
        Try
            Process.Start(New ProcessStartInfo("xdg-open", """" & lpFile & """") With {.UseShellExecute = False})
            Return 33
        Catch
            Return 2
        End Try
    End Function

    ''' <summary>
    ''' Delivers a key message to the control whose handle is hwnd: releasing the space key
    ''' (WM_KEYUP, 32) on a button clicks it, as Windows does. The click runs on the control's thread.
    ''' </summary>
    Public Function SendMessage(ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim c As Control = Control.FromHandle(New IntPtr(hwnd))
        If c Is Nothing OrElse wMsg <> WM_KEYUP OrElse wParam <> 32 OrElse Not TypeOf c Is ButtonBase Then Return 0
        Dim click As MethodInvoker = Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
        If c.InvokeRequired Then c.Invoke(click) Else click()
        Return 0
    End Function
End Module
