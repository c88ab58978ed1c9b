Imports MachineCode
Module RegisteSub
    
    Public Function GetHardDiskInfo() As String  '获取硬盘序列号
        On Error Resume Next
        Dim a As New IDE
        Return a.GetHardDiskInfo()
    End Function
    Public Function Stripterminator(ByVal strString As String) As String
        On Error Resume Next
        Dim strStripped As String = strString
        strStripped = strStripped.Replace($"{vbCr}", "")
        strStripped = strStripped.Replace($"{vbLf}", "")
        strStripped = strStripped.Replace($"{Chr(0)}", "")
        Return strStripped
    End Function
    
    Public Function Computername() As String '生成机器码,该机器码由硬盘序列号通过MD5加密后转化为16进制数
        On Error Resume Next
        With GetHardDiskInfo()
            ' Builds the machine code from the disk info: MD5-hex it, append the fixed suffix,
            ' keep two of every four characters with qu2, append the disk info again, then MD5-hex
            ' the result.
            Return Md5.DigestStrToHexStr(qu2(Md5.DigestStrToHexStr(.ToString()) & "ECO8dAxFuP8Y8VDWW5") + GetHardDiskInfo)
        End With
    End Function
 
    Function dao(ByVal bbb As String) As String  '获得字符串反序
        On Error Resume Next
        Dim i As Integer, s As String = ""
        ' Prepends each character, so "abc" becomes "cba"; an empty string gives "".
        For i = 1 To Len(bbb)
            s = Mid(bbb, i, 1) & s
        Next
        dao = s
    End Function
    Function qu2(ByVal aaa As String) As String  '函数用于截取
        Dim i As Integer
        Dim s1 As String = ""
        ' Keeps characters 1-2, 5-6 and so on. "abcdefgh" gives "abef", and "abcde" gives "ab"
        ' plus the leftover "e".
        For i = 1 To Len(aaa) Step 4
            s1 = s1 & Mid(aaa, i, 2)
        Next i
        qu2 = s1
    End Function
     '下面函数主要用于加密
    Public Sub DoXor(ByRef msFileText As String)
        On Error Resume Next
        Dim x1 As Integer 'Unicode coded character
        Dim x2 As Integer 'Random value.
        Dim i As Long 'Loop counter.
  
        For i = 1 To Len(msFileText)
            x1 = AscW(Mid$(msFileText, i, 1))
            ' The output depends only on the generator state left by Initialize. The same seeding
            ' gives the same 0–127 stream, so a second pass under identical seeding undoes the
            ' XOR.
            x2 = Int(Rnd * 128)
            Mid$(msFileText, i, 1) = ChrW(x1 Xor x2)
        Next i
    End Sub
 
    Public Sub Initialize(ByVal vKeyString As String)
        On Error Resume Next
        Dim lngLoopCounter As Integer
        Dim intSeed As Integer
 
        ' Rnd(-1) resets the generator, so the final seed depends only on vKeyString.
        Randomize(Rnd(-1))
 
        For lngLoopCounter = 1 To Len(vKeyString)
            ' Each character feeds the previous Rnd value into the next seed. Assigning to an
            ' Integer rounds the fractional result.
            intSeed = Rnd(-Rnd * AscW(Mid$(vKeyString, lngLoopCounter, 1)))
            Randomize(intSeed)
        Next lngLoopCounter
    End Sub
 
    Public Function Hash(ByVal ET66 As String) As String
        On Error Resume Next
        Const k As String = "ECO8dAxFuP8Y8VDWW5"
        Dim s1 As String = ET66
        Dim kk As String
        kk = s1 & k
        ' Seeds from input plus suffix, scrambles that string, then reseeds from the scrambled
        ' text. Only the 18-character suffix is XORed and returned, so the output length never
        ' depends on the input.
        Initialize(kk)
        s1 = s1 & k
        DoXor(s1)
        kk = s1
        Initialize(kk)
        s1 = k
        DoXor(s1)
        Return s1
    End Function
    Public Function Hash2(ByVal ET55 As String) As String
        On Error Resume Next
        Const k As String = "ECO8dAxFuP8Y8VDWW5"
        Dim s1 As String = ET55
        ' Same steps as Hash, but on the MD5 hex of the input.
        s1 = Md5.DigestStrToHexStr(s1)
        Dim kk As String
        kk = s1 & k
        Initialize(kk)
        s1 = s1 & k
        DoXor(s1)
        kk = s1
        Initialize(kk)
        s1 = k
        DoXor(s1)
        Return s1
    End Function
End Module
