' Inserts randomly chosen keywords, wrapped in caller-supplied HTML before/after templates, into a
' piece of text. ContentSEO scatters them after random characters that CheckNumCode rejects, while
' ContentSEO_Dot puts them inside randomly selected HTML tags, just before each tag's last
' character. Both call GetKeyWord once per insertion; it picks one entry from a pipe-separated
' list and fills the templates. Both loops call Application.DoEvents, sleep 30 ms per step and
' stop after a fixed number of seconds, so the number of insertions is limited by time as well as
' by the requested count.
Imports System.Text.RegularExpressions

Module InsertKeyWord
    ''' <summary>
    ''' Strin：The content for inserting keyword into it
    ''' KeyWords：Keywordlist,like(KeyWordA|KeyWordB|KeyWordC|KeyWordD)
    ''' Type：Insert Type 1:Insert By density 2:Insert By Num
    ''' Density：Insert Density 0~100
    ''' KeyNum：Insert Num
    ''' KeyWordBefore：The Html Code of KeyWord Before
    ''' KeyWordBack：The Html Code of KeyWord Back
    ''' IfDealWithEncode：If DealWithEncode
    ''' DealWithEncodeIndex：The Index of SiteID
    ''' </summary>
    Public Function ContentSEO(ByVal Strin As String, ByVal KeyWords As String, ByVal Type As Integer, ByVal Density As Integer, ByVal KeyNum As Integer, ByVal KeyWordBefore As String, ByVal KeyWordBack As String, ByVal IfDealWithEncode As Boolean, ByVal DealWithEncodeIndex As Integer) As String
        On Error Resume Next

        Dim i As Integer
        Dim ContentSEO1 As String
        Dim Contentlen As Long
        Dim ContentArr() As String
        Dim RNDIndex As Long
        Dim ContentNoLen As Long
        Dim Keyorgin As Integer
        Dim Keynum1 As Integer
        Dim oIndexTimer As Integer
        ContentNoLen = 0
        ' Only the first 2001 characters go into the working array. Longer text keeps everything
        ' from character 2002 on in Strlast, which is appended unchanged at the end. For example,
        ' with 2500 characters, slots 0..2000 hold characters 1..2001 and Strlast holds the 499
        ' characters 2002..2500.
        Contentlen = Len(Strin) - 1
        If Contentlen = -1 Then Contentlen = 0
        Dim Strlen As Long
        Dim Strlast As String
        If Contentlen > 2000 Then
            Strlen = 2002
            Strlast = Mid(Strin, Strlen, Contentlen + 2 - Strlen)
            Contentlen = 2000
        Else
            Strlast = ""
        End If
        ReDim ContentArr(Contentlen)
        ContentNoLen = 0
        For i = 0 To Contentlen
            ContentArr(i) = Mid(Strin, i + 1, 1)
            ' ContentNoLen counts the characters that can take a keyword, which are the ones
            ' CheckNumCode rejects.
            If Not CheckNumCode(ContentArr(i)) Then ContentNoLen = ContentNoLen + 1
        Next
        Keynum1 = 0
        Select Case Type
            Case 1
                ' For example, Density 5 with 300 eligible characters gives 1500 \ 100 = 15
                ' insertions. A Type other than 1 or 2 leaves Keyorgin at 0, so the loop exits at
                ' the first eligible pick.
                Keyorgin = Int((Density * ContentNoLen) \ 100) '插入密度
            Case 2
                Keyorgin = KeyNum '插入次数
        End Select
        oIndexTimer = Microsoft.VisualBasic.DateAndTime.Timer
        ' Timer counts seconds since midnight and is truncated into an Integer here. The 10-second
        ' budget with a 30 ms sleep allows roughly 330 picks, and picks that land on rejected
        ' characters still use time, so a large target may not be reached.
        Do While Microsoft.VisualBasic.DateAndTime.Timer - oIndexTimer <= 10
            Application.DoEvents()
            Randomize()
            RNDIndex = Int((Contentlen + 1) * Rnd)
            Application.DoEvents()
            If CheckNumCode(ContentArr(RNDIndex)) = False Then
                Application.DoEvents()
                If Keynum1 < Keyorgin Then
                    ' The keyword is appended after the chosen character. The same slot can be
                    ' picked again, and it stays eligible because CheckNumCode looks only at the
                    ' slot's first character.
                    ContentArr(RNDIndex) = ContentArr(RNDIndex) & GetKeyWord(KeyWords, KeyWordBefore, KeyWordBack, IfDealWithEncode, DealWithEncodeIndex)
                    Keynum1 = Keynum1 + 1
                Else : Exit Do : End If
            End If
            Application.DoEvents()
            Sleep(30)
            Application.DoEvents()
        Loop
        ContentSEO1 = ""
        For i = 0 To Contentlen
            ContentSEO1 = ContentSEO1 & ContentArr(i)
        Next
        ContentSEO1 = ContentSEO1 & Strlast
        ' Every "@$@" is removed from the final text, including any that come from the keyword
        ' templates.
        ContentSEO1 = Replace(ContentSEO1, "@$@", "")
        ContentSEO = ContentSEO1
    End Function
    Public Function ContentSEO_Dot(ByVal Strin As String, ByVal KeyWords As String, ByVal Type As Integer, ByVal Density As Integer, ByVal KeyNum As Integer, ByVal KeyWordBefore As String, ByVal KeyWordBack As String, ByVal IfDealWithEncode As Boolean, ByVal DealWithEncodeIndex As Integer) As String
        On Error Resume Next
        If Strin = "" Then
            ContentSEO_Dot = ""
            Exit Function
        End If
        Dim Keyorgin As Integer
        Dim i As Long
        Dim IndexArr As String()
        Dim comResults As MatchCollection
        Dim Indexnum As Long
        Dim oIndexTimer As Integer
        ' ProtectPrefixes swaps any 2 to 10 character leading fragment of these sequences for a
        ' count-prefixed mark. The loop near the end turns the marks back into the fragments.
        Strin = ProtectPrefixes(Strin, _
            New String() {"ヮやでよんぬォャヶヵゥャンヶヵ", "リィャヮゲャィソャゥバぉんヴバ", "ィゲてっぬんヶへてぬよヮてぬッへでォリえ", "ヴェソャゥこッえリっよガぬィゲてッへミ", "ヶりぬッうゃぉへんぬヶへてぬよヮてぬッへゴ", "サャラへぬんンゃィでへてリォガノぃゎォリつで"}, _
            New String() {"⌒ヮやでよんぬォャヶヵゥャンヶャ⌒", "⌒リィャヮゲャィソャゥバぉんヴメ⌒", "◎ィゲてっぬんヶへてぬよヮてぬッへでォリわ◎", "ヶヴェソャゥこッえリっよガぬィゲてッ③ミ", "ヶりぬッうゃぉへんぬヶへてぬよヮてぬッへア", "サャラへぬんンゃィでへてリォガノぃゎゅリ§つで"})
        Application.DoEvents()
        Dim j As Long
        comResults = Regex.Matches(Strin, "<[^>]*>", RegexOptions.IgnoreCase)
        Indexnum = comResults.Count
        IndexArr = New String(comResults.Count - 1) {}
        i = 0
        Application.DoEvents()
        Dim Myre As Regex
        Dim comMatch As Match
        oIndexTimer = Microsoft.VisualBasic.DateAndTime.Timer
        ' When the text contains no tag, the result is an empty string, not the input.
        If comResults.Count = 0 Then
            ContentSEO_Dot = ""
            Exit Function
        End If
        For Each comMatch In comResults
            If Microsoft.VisualBasic.DateAndTime.Timer - oIndexTimer > 20 Then Exit For
            ' Each tag's first remaining occurrence becomes "<$$00000$$" plus a ten-digit index,
            ' so identical tags get successive indices in match order. The fixed width means no
            ' index is a prefix of another, which keeps the restore loop from mixing them up.
            Strin = Replace(Strin, comMatch.Value, "<$$00000$$" & Format(i, "0000000000"), 1, 1)
            IndexArr(i) = comMatch.Value
            i = i + 1
            Application.DoEvents()
            Sleep(30)
            Application.DoEvents()
        Next
        Dim KeyNumArr As String()
        KeyNumArr = GetRndNum(comResults.Count)
        ' KeyNumArr from GetRndNum supplies the tag indices to use. The default of 30 percent of
        ' its length applies only when Type is neither 1 nor 2.
        Keyorgin = Int((UBound(KeyNumArr) + 1) * 0.3)
        Select Case Type
            Case 1
                ' \ binds more loosely than *, so the product is divided. For example, Density 10
                ' with 25 entries gives 250 \ 100 = 2, plus 1, so 3 tags.
                Keyorgin = Int(Density * (UBound(KeyNumArr) + 1) \ 100 + 1) '插入密度
            Case 2
                If KeyNum >= (UBound(KeyNumArr) + 1) Then
                    Keyorgin = (UBound(KeyNumArr) + 1)
                Else
                    Keyorgin = KeyNum
                End If
        End Select
        ' Clamping to the number of entries keeps KeyNumArr(i) in range in the loop below.
        If Keyorgin >= (UBound(KeyNumArr) + 1) Then
            Keyorgin = (UBound(KeyNumArr) + 1)
        End If
        If Keyorgin <= 0 Then
            GoTo 1003
        End If
        If Keyorgin = 0 Then GoTo 1003
        For i = 0 To Keyorgin - 1
            Application.DoEvents()
            If Microsoft.VisualBasic.DateAndTime.Timer - oIndexTimer > 20 Then Exit For
            ' The keyword goes before the tag's last character, so "<p>" becomes "<p" & keyword &
            ' ">". The 20-second limit counts from the start of the tag-replacing loop, not from
            ' here.
            IndexArr(KeyNumArr(i)) = Left(IndexArr(KeyNumArr(i)), IndexArr(KeyNumArr(i)).Length - 1) & GetKeyWord(KeyWords, KeyWordBefore, KeyWordBack, IfDealWithEncode, DealWithEncodeIndex) & Right(IndexArr(KeyNumArr(i)), 1)
            Application.DoEvents()
            Sleep(30)
            Application.DoEvents()
        Next
1003:
        Application.DoEvents()
        oIndexTimer = Microsoft.VisualBasic.DateAndTime.Timer
        For j = 0 To comResults.Count - 1
            ' Each placeholder is swapped back for its stored tag text, which now includes any
            ' inserted keyword.
            Strin = Replace(Strin, "<$$00000$$" & Format(j, "0000000000"), IndexArr(j))
        Next
        Myre = Nothing
        '还原标签
        For i = 10 To 2 Step -1
            ' Lengths go from 10 down to 2 as in ProtectPrefixes. Each count followed by its mark
            ' is replaced with the first n characters of the matching original sequence.
            Strin = Replace(Strin, CStr(i) & "⌒ヮやでよんぬォャヶヵゥャンヶャ⌒", Mid("ヮやでよんぬォャヶヵゥャンヶヵ", 1, CInt(i)))
            Strin = Replace(Strin, CStr(i) & "⌒リィャヮゲャィソャゥバぉんヴメ⌒", Mid("リィャヮゲャィソャゥバぉんヴバ", 1, CInt(i)))
            Strin = Replace(Strin, CStr(i) & "◎ィゲてっぬんヶへてぬよヮてぬッへでォリわ◎", Mid("ィゲてっぬんヶへてぬよヮてぬッへでォリえ", 1, CInt(i)))
            Strin = Replace(Strin, CStr(i) & "ヶヴェソャゥこッえリっよガぬィゲてッ③ミ", Mid("ヴェソャゥこッえリっよガぬィゲてッへミ", 1, CInt(i)))
            Strin = Replace(Strin, CStr(i) & "ヶりぬッうゃぉへんぬヶへてぬよヮてぬッへア", Mid("ヶりぬッうゃぉへんぬヶへてぬよヮてぬッへゴ", 1, CInt(i)))
            Strin = Replace(Strin, CStr(i) & "サャラへぬんンゃィでへてリォガノぃゎゅリ§つで", Mid("サャラへぬんンゃィでへてリォガノぃゎォリつで", 1, CInt(i)))
        Next
        ContentSEO_Dot = Strin
    End Function
    Public Function GetKeyWord(ByVal KwIn As String, ByVal KeyWordBefore As String, ByVal KeyWordBack As String, ByVal IfDealWithEncode As Boolean, ByVal DealWithEncodeIndex As Integer) As String
        On Error Resume Next
        Dim KeyArr() As String
        Dim i As Integer
        Dim KeyLen As Integer
        KeyArr = Split(KwIn, "|")
        KeyLen = UBound(KeyArr)
        Randomize()
        ' Int truncates the scaled value, so with four keywords Int(4 * Rnd) yields 0 to 3 and
        ' every keyword has the same chance.
        i = Int((KeyLen + 1) * Rnd())
        '这是处理非登录状态
        If PublicData.IsRegister = False Then
            If IfDealWithEncode = False Then
                GetKeyWord = KeyWordBefore.Replace("{关键词}", "{关键词}") & "{关键词}" & KeyWordBack.Replace("{关键词}", "{关键词}")
                Exit Function
            Else
                GetKeyWord = KeyWordBefore.Replace("{关键词}", System.Web.HttpUtility.UrlEncode("{关键词}", Text.Encoding.GetEncoding(GetSiteCharset(DealWithEncodeIndex)))) _
             & "{关键词}" & KeyWordBack.Replace("{关键词}", System.Web.HttpUtility.UrlEncode("{关键词}", Text.Encoding.GetEncoding(GetSiteCharset(DealWithEncodeIndex))))
                Exit Function
            End If
        End If
        '这是处理登录状态
        If IfDealWithEncode = False Then
            ' For example, with before "<a href='/s?q={关键词}'>", back "</a>", list "A|B" and pick
            ' B, the result is "<a href='/s?q=B'>B</a>".
            GetKeyWord = KeyWordBefore.Replace("{关键词}", KeyArr(i)) & KeyArr(i) & KeyWordBack.Replace("{关键词}", KeyArr(i))
        Else
            ' Only the copies inside the templates are URL-encoded, using the charset
            ' GetSiteCharset returns for the index. The visible keyword stays raw.
            GetKeyWord = KeyWordBefore.Replace("{关键词}", System.Web.HttpUtility.UrlEncode(KeyArr(i), Text.Encoding.GetEncoding(GetSiteCharset(DealWithEncodeIndex)))) _
                 & KeyArr(i) & KeyWordBack.Replace("{关键词}", System.Web.HttpUtility.UrlEncode(KeyArr(i), Text.Encoding.GetEncoding(GetSiteCharset(DealWithEncodeIndex))))
        End If
    End Function

    ''' <summary>
    ''' Scans left to right and tries lengths 10 down to 2 at each position, checking the sequences
    ''' in order for each length. The longest fragment wins, and the earlier sequence wins ties. A
    ''' match emits n followed by that sequence's mark, and unmatched characters are copied one at a
    ''' time. For example, the first 4 characters of Seqs(1) become "4" &amp; Marks(1).
    ''' </summary>
    Private Function ProtectPrefixes(ByVal Strin As String, ByVal Seqs As String(), ByVal Marks As String()) As String
        Dim Result As New System.Text.StringBuilder
        Dim p As Integer = 1
        Dim n As Integer
        Dim k As Integer
        Dim Found As Boolean
        Do While p <= Len(Strin)
            Found = False
            For n = 10 To 2 Step -1
                For k = 0 To Seqs.Length - 1
                    If Mid(Strin, p, n) = Mid(Seqs(k), 1, n) Then
                        Result.Append(CStr(n) & Marks(k))
                        p = p + n
                        Found = True
                        Exit For
                    End If
                Next
                If Found Then Exit For
            Next
            If Not Found Then
                Result.Append(Mid(Strin, p, 1))
                p = p + 1
            End If
        Loop
        Return Result.ToString()
    End Function

    ''' <summary>
    ''' Returns True for ASCII letters, digits and the characters &lt; = &gt; : . / \ ; space " ' -
    ''' _ &amp;, checking only the first character through AscW. ContentSEO treats True as "do not
    ''' insert here", which keeps keywords out of Latin words, numbers and tag or entity syntax.
    ''' </summary>
    Public Function CheckNumCode(ByVal Content As Object) As Boolean
        On Error Resume Next
        Application.DoEvents()
        CheckNumCode = False
        If AscW(Content) >= 65 And AscW(Content) <= 90 Then
            CheckNumCode = True
            Exit Function
        End If
        If AscW(Content) >= 97 And AscW(Content) <= 122 Then
            CheckNumCode = True
            Exit Function

        End If
        If AscW(Content) >= 48 And AscW(Content) <= 57 Then
            CheckNumCode = True
            Exit Function

        End If
        If AscW(Content) = 60 Or AscW(Content) = 61 Or AscW(Content) = 62 Or AscW(Content) = 58 Or _
        AscW(Content) = 46 Or AscW(Content) = 47 Or AscW(Content) = 92 Or AscW(Content) = 59 Or _
        AscW(Content) = 32 Or AscW(Content) = 34 Or AscW(Content) = 39 Or AscW(Content) = 45 Or AscW(Content) = 95 Or AscW(Content) = 38 Then
            CheckNumCode = True
            Exit Function

        End If
    End Function
End Module
