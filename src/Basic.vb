' Shared string, URL, file and database helpers for a content-collecting program: substring checks
' against pipe-separated lists, regex removal or replacement of labels, conversion between bracket
' markup and HTML, control-character cleanup, and a duplicate check against a Historyinfo table.
' Almost every routine starts with On Error Resume Next, so a failing step is skipped and the
' function returns whatever its result held at that point. IsExist reads PublicData.InvalidDays,
' so that setting must be set before it is called. KillSelf writes and launches a script and then
' ends the process.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Text.Encoding
Imports System.IO
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Text.RegularExpressions
Imports fx = Microsoft.VisualBasic.FileSystem
Imports mdb = Microsoft.VisualBasic.DateAndTime
Imports vs = Microsoft.VisualBasic.Strings
Imports vi = Microsoft.VisualBasic.Information
Imports sys = System.Windows.Forms.Application

Module Basic
    ''' <summary>
    ''' Returns True only when every pipe-separated item of CheckStr occurs in ContentIn and stops
    ''' at the first missing one; "a|b" against "abc" fails on "b". For a non-empty ContentIn, an
    ''' empty item such as the middle of "a||b" always counts as found.
    ''' </summary>
    Public Function MustContent(ContentIn As String, CheckStr As String) As Boolean
        On Error Resume Next
        MustContent = True
        Dim CheckArr() As String, m As Integer
        CheckArr = Split(CheckStr, "|")
        For m = 0 To UBound(CheckArr)
            If InStr(ContentIn, CheckArr(m)) = 0 Then
                MustContent = False
                Exit Function
            End If
        Next m
    End Function

    ''' <summary>
    ''' Returns True only when no item occurs and stops at the first hit. Because an empty item
    ''' counts as found in non-empty content, a trailing pipe such as "a|" makes the result False.
    ''' </summary>
    Public Function MustNotContent(ContentIn As String, CheckStr As String) As Boolean
        On Error Resume Next
        MustNotContent = True
        Dim CheckArr() As String, m As Integer
        CheckArr = Split(CheckStr, "|")
        For m = 0 To UBound(CheckArr)
            If InStr(ContentIn, CheckArr(m)) <> 0 Then
                MustNotContent = False
                Exit Function
            End If
        Next m
    End Function

    ''' <summary>
    ''' Resets the attributes to Normal, clearing flags such as read-only. Errors such as a missing
    ''' path are ignored.
    ''' </summary>
    Public Sub SetFileNormal(PathName As String)
        On Error Resume Next
        System.IO.File.SetAttributes(PathName, FileAttributes.Normal)
    End Sub

    Public Function DealLabels(DealStr As String, DealStart As String, DealEnd As String) As String
        On Error Resume Next
        Dim regexObj As Regex
        Dim matchs As MatchCollection
        Dim ok As Match
        Dim Strin As String
        Strin = DealStr.ToString()
        ' Only backslashes in DealStart and DealEnd are escaped, so any other regex metacharacters
        ' in them keep their meaning. The group needs at least one character and accepts no angle
        ' brackets, so with "<!--" and "-->" the text "a<!--x-->b" becomes "ab".
        matchs = Regex.Matches(Strin, Replace(DealStart, "\", "\\") & "(.[^<>]*?)" & Replace(DealEnd, "\", "\\"), RegexOptions.IgnoreCase)
        DealLabels = ""
        For Each ok In matchs
            ' Plain text Replace removes every copy of the matched text, including copies that the
            ' regex did not match separately.
            Strin = Replace(Strin, ok.Value, "")
        Next
        DealLabels = Strin
B:      regexObj = Nothing
    End Function

    '正则替换内容页面
    Public Function ReplaceNum(WebContent As String, ToStr As String, DealRules As String) As String
        ' When WebContent is empty or nothing matches, the function exits before assigning a
        ' result, so callers receive Nothing rather than the original text.
        On Error Resume Next
        '=========================================================
        '返回String
        '功能:正则过滤 标签
        '所有变量均为传入变量
        '========================================================
        If WebContent = "" Then Exit Function
        Dim regexObj As Regex
        Dim matchs As MatchCollection
        Dim ok As Match
        Dim matchCount As Integer
        Dim Strin As String = WebContent
        matchs = Regex.Matches(Strin, DealRules, RegexOptions.IgnoreCase)
        matchCount = matchs.Count
        If matchCount = 0 Then Exit Function '没有匹配项
        For Each ok In matchs
            ' String.Replace is literal, so group references such as $1 in ToStr are not expanded.
            Strin = Strin.Replace(ok.Value, ToStr)
        Next ok
        ReplaceNum = Strin
B:      regexObj = Nothing
    End Function

    Public Function CheckTrueUrl(UrlIn As String) As Boolean
        On Error Resume Next
        Dim Ens As String = "http://|ed2k://|.html|.htm|.shtm|.php|.shtml|.asp|.aspx|.jsp|" & UCase("lorbeRio.com")
        Dim CheckCode() As String = Split(Ens, "|")
        Dim Count As Integer
        CheckTrueUrl = False
        For Count = 0 To UBound(CheckCode)
            If InStr(LCase(UrlIn), CheckCode(Count)) <> 0 Then
                CheckTrueUrl = True
                Exit Function
            End If
        Next Count
    End Function
    '返回false表示 合法url
    '返回true 表示非法url，跳过
    '检测重复
    Public Function IsExist(PageUrl As String, Cdb As Connection) As Boolean
        ' The URL is quoted with doubled apostrophes. If no row exists, the result is False. If
        ' InvalidDays is non-zero, a row at least that many days old by CDate is deleted and the
        ' URL is treated as new. For example, with a limit of 7, a row 8 days old is removed and
        ' the result is False. If InvalidDays is zero, any row means True.
        On Error Resume Next
        Dim rsex As New Recordset
        Dim SqlStr$
        SqlStr = "select * from Historyinfo where urlname='" & Replace(PageUrl, "'", "''") & "'"
        rsex.Open(SqlStr, Cdb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        If rsex.EOF And rsex.BOF Then
            IsExist = False
        ElseIf PublicData.InvalidDays <> 0 Then
            If mdb.DateDiff(Microsoft.VisualBasic.DateInterval.Day, rsex.Fields("CDate").Value, mdb.Now, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) >= PublicData.InvalidDays Then
                rsex.Delete()
                rsex.Update()
                IsExist = False
            Else
                IsExist = True
            End If
        ElseIf PublicData.InvalidDays = 0 Then
            IsExist = True
        End If
        rsex.Close()
        rsex = Nothing
    End Function

    '获取时间
    Public Function GetTime(TimeIn, TimeFormatIn)
        ' Fills the tokens without zero padding, so a minute of 7 gives "7". "{M}" needs a closing
        ' brace, so it never consumes "{MI}".
        On Error Resume Next
        GetTime = Replace(TimeFormatIn, "{Y}", CStr(mdb.Year(TimeIn)))
        GetTime = Replace(GetTime, "{M}", CStr(mdb.Month(TimeIn)))
        GetTime = Replace(GetTime, "{D}", CStr(mdb.Day(TimeIn)))
        GetTime = Replace(GetTime, "{H}", CStr(mdb.Hour(TimeIn)))
        GetTime = Replace(GetTime, "{MI}", CStr(mdb.Minute(TimeIn)))
    End Function

    Public Function UBB2HTML(ByVal Ret As String) As String
        ' An empty input returns Nothing. Captured content may not contain angle brackets, so a
        ' tag pair enclosing HTML is left unconverted. Link text in [url=...] may not contain
        ' square brackets. [media] needs numeric width and height.
        On Error Resume Next
        Dim s As String
        s = Ret
        If s = "" Then Exit Function
        s = s.Replace("[BR]", ControlChars.CrLf)
        s = s.Replace("[br]", ControlChars.CrLf)
        s = Regex.Replace(s, "\[p\](.[^<>]*?)\[\/p\]", "<p>$1</p>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[b\](.[^<>]*?)\[\/b\]", "<b>$1</b>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[u\](.[^<>]*?)\[\/u\]", "<u>$1</u>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[i\](.[^<>]*?)\[\/i\]", "<i>$1</i>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[font\=(.[^<>]*?)\](.[^<>]*?)\[\/font\]", "<font face=""$1"">$2</font>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[color\=(.[^<>]*?)\](.[^<>]*?)\[\/color\]", "<font color=""$1"">$2</font>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[email\](.[^<>]*?)\[\/email\]", "<a href=""mailto://$1"">$1</a>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[url\](.[^<>]*?)\[\/url\]", "<a href=""$1"" target=""_blank"">$1</a>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[url\=(.[^<>]*?)\](.[^\[\]]*?)\[\/url\]", "<a href=""$1"" target=""_blank"">$2</a>", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "\[media\=([\d]+?)\,([\d]+?)\](.[^<>]*?)\[\/media\]", "<object name=""objMPlayer"" classid=""CLSID:22D6F312-B0F6-11D0-94AB-0080C74C7E95"" id=""objMPlayer"" width=""$1"" height=""$2"" vspace=""0"" hspace=""0""><param name=""AutoStart"" value=""0"" /><param name=""Enabled"" value=""-1"" /><param name=""Filename"" value=""$3"" /><param name=""ShowStatusBar"" value=""1"" /><PARAM NAME=""AutoSize"" VALUE=""-1""><embed src=""$3"" type=""application/x-mplayer2"" name=""MPlayer1"" autostart=""0"" id=""MPlayer1"" width=""$1"" height=""$2""></embed></object>", RegexOptions.IgnoreCase)
        Return s
    End Function
    '将html转换为ubb
    Public Function HTML2UBB(ByVal Ret As String) As String
        On Error Resume Next
        Dim s As String
        s = Ret
        If s = "" Then Exit Function
        ' CRLF pairs are handled first so each pair becomes one [BR]. Then lone line feeds are
        ' dropped and lone carriage returns become [BR].
        s = s.Replace(Chr(13) & Chr(10), "[BR]")
        s = s.Replace(Chr(10), "")
        s = s.Replace(Chr(13), "[BR]")
        ' A paragraph whose body has no nested tags is deleted with its text, not converted.
        s = Regex.Replace(s, "<p.[^<>]*?>(.[^<>]*?)<\/p>", "", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<(\/?)b>", "[$1b]", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<(\/?)i>", "[$1i]", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<(\/?)u>", "[$1u]", RegexOptions.IgnoreCase)
        ' The size rule runs first, so a font tag with a size attribute is converted to [size]
        ' before the face and color rules can see it.
        s = Regex.Replace(s, "<font.[^<>]*?size=""([\d]+?)(.[^<>]*?)"">(.[^<>]*?)<\/font>", "[size=$1]$3[/size]", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<font.[^<>]*?face=""(.[^<>]*?)"">(.[^<>]*?)<\/font>", "[font=$1]$2[/font]", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<font.[^<>]*?color=""(.[^<>]*?)"">(.[^<>]*?)<\/font>", "[color=$1]$2[/color]", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<div.[^<>]*?align=""(.[^<>]*?)"">(.[^<>]*?)<\/div>", "[align=$1]$2[/align]", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<a.[^<>]*?href=""mailto://(.[^<>]*?)"">(.[^\[\]]*?)<\/a>", "[email=$1]$2[/email]", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<a.[^<>]*?href=""(.[^<>]*?)"".*?>(.[^<>]*?)<\/a>", "[url=$1]$2[/url]", RegexOptions.IgnoreCase)
        ' The dimensioned image form runs first and needs width, height and src in that order. Any
        ' remaining img tags fall through to the plain [img] rule.
        s = Regex.Replace(s, "<img.[^<>]*?width=""([\d]+?)"".[^<>]*?height=""([\d]+?)"".[^<>]*?src=""(.[^<>]*?)"".[^<>]*?>", "[img=$1,$2]$3[/img]", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<img.[^<>]*?src=""(.[^<>]*?)"".[^<>]*?>", "[img]$1[/img]", RegexOptions.IgnoreCase)
        Return s
    End Function
    '对一些编码进行转换，过滤脏字符
    Public Function DealRubbish(ByVal RubbishIn As String) As String
        ' Deletes character codes 0 to 12 and 14 to 31, keeping only carriage return (13), so tabs
        ' and line feeds are removed. Full-width spaces become normal spaces, and runs of spaces
        ' are halved in repeated passes until one remains. Three spaces become two and then one.
        ' DoEvents keeps the UI responsive during these loops.
        On Error Resume Next
        Dim DealStr As String = RubbishIn
        Dim CharCode As Integer
        Dim TmpStr As String
        If DealStr = "" Then DealRubbish = "" : Exit Function
        For CharCode = 0 To 12
            DealStr = DealStr.Replace(Chr(CharCode), "")
        Next CharCode
        For CharCode = 14 To 31
            DealStr = DealStr.Replace(Chr(CharCode), "")
        Next CharCode
        While InStr(DealStr, ChrW(12288)) <> 0 '将全角空格转换为半角空格
            Application.DoEvents()
            DealStr = DealStr.Replace(ChrW(12288), " ")
        End While
        While InStr(DealStr, "  ") <> 0
            Application.DoEvents()
            DealStr = DealStr.Replace("  ", " ")
        End While
        DealRubbish = DealStr
    End Function
    '自杀 这段excle宏 代码不用删除。
    Sub KillSelf()
        ' Writes Update.vbs beside the executable. The script keeps deleting the executable while
        ' it exists, so it retries until End has closed this process and released the file. It
        ' uses file number 1, which must not already be open.
        On Error Resume Next
        Dim BatStr As String
        BatStr = My.Application.Info.DirectoryPath
        If (Right(BatStr, 1) <> "\") Then
            BatStr = BatStr & "\"
        End If
        FileOpen(1, BatStr & "Update.vbs", OpenMode.Output)
        Print(1, "set fso=createobject(""scripting.filesystemobject"")")
        Print(1, "do while fso.fileexists(""" & BatStr & My.Application.Info.AssemblyName & ".exe"")")
        Print(1, "fso.deletefile(""" & BatStr & My.Application.Info.AssemblyName & ".exe" & """)")
        Print(1, "loop")
        FileClose(1)
        SetFileNormal(BatStr & "Update.vbs")
        Shell("wscript.exe " & BatStr & "Update.vbs")
        End
    End Sub
    Function GetUrlEncode(ByVal Strin As String, Code As String) As String
        ' The encoding is looked up by name. With no error handler here, an unknown name raises an
        ' exception to the caller.
        GetUrlEncode = UrlEncode(Strin, GetEncoding(Code))
    End Function

End Module
