Partial Module TYCReplace
    ''' <summary>
    ''' Word_2_A_Word writes this comma between a pair and its replacement when the pair's first
    ''' character files under Q.
    ''' </summary>
    Public CHR_COMMA As String = ","
    ''' <summary>
    ''' Word_4_A_Word writes this comma between a four-character word and its replacement when the
    ''' first character files under L.
    ''' </summary>
    Public CHECK_CSV_DOUHAO As String = ","
    ''' <summary>
    ''' Word_4_A_Word writes this bar as the separator for four-character words whose first
    ''' character files under X.
    ''' </summary>
    Public PYObjectCodeSplit As String = "|"
    ''' <summary>
    ''' These one-letter strings run A, Z, B, C and on to Y. U and V are absent, so they are the
    ''' same 24 letters ListLetter can return.
    ''' </summary>
    Public c_Word As String = "A"
    Public c_Word_0 As String = "Z"
    Public c_Word_2 As String = "B"
    Public c_Word_3 As String = "C"
    Public c_Word_4 As String = "D"
    Public c_Word_5 As String = "E"
    Public c_Word_6 As String = "F"
    Public c_Word_7 As String = "G"
    Public c_Word_8 As String = "H"
    Public c_Word_9 As String = "I"
    Public c_Word_10 As String = "J"
    Public c_Word_11 As String = "K"
    Public c_Word_12 As String = "L"
    Public c_Word_13 As String = "M"
    Public c_Word_14 As String = "N"
    Public c_Word_15 As String = "O"
    Public c_Word_16 As String = "P"
    Public c_Word_17 As String = "Q"
    Public c_Word_18 As String = "R"
    Public c_Word_19 As String = "S"
    Public c_Word_20 As String = "T"
    Public c_Word_21 As String = "W"
    Public c_Word_22 As String = "X"
    Public c_Word_23 As String = "Y"
    ''' <summary>
    ''' Word_2_A_Word writes Short_Line1 between a pair and its replacement when the first character
    ''' files under A. All fifty of these fields hold a single hyphen.
    ''' </summary>
    Public Short_Line1 As String = "-"
    Public Short_Line2 As String = "-"
    Public Short_Line3 As String = "-"
    Public Short_Line4 As String = "-"
    Public Short_Line5 As String = "-"
    Public Short_Line6 As String = "-"
    Public Short_Line7 As String = "-"
    Public Short_Line8 As String = "-"
    Public Short_Line9 As String = "-"
    Public Short_Line10 As String = "-"
    Public Short_Line11 As String = "-"
    Public Short_Line12 As String = "-"
    Public Short_Line13 As String = "-"
    Public Short_Line14 As String = "-"
    Public Short_Line15 As String = "-"
    Public Short_Line16 As String = "-"
    Public Short_Line17 As String = "-"
    Public Short_Line18 As String = "-"
    Public Short_Line19 As String = "-"
    Public Short_Line20 As String = "-"
    Public Short_Line21 As String = "-"
    Public Short_Line22 As String = "-"
    Public Short_Line23 As String = "-"
    Public Short_Line24 As String = "-"
    Public Short_Line25 As String = "-"
    Public Short_Line26 As String = "-"
    Public Short_Line27 As String = "-"
    Public Short_Line28 As String = "-"
    Public Short_Line29 As String = "-"
    Public Short_Line30 As String = "-"
    Public Short_Line31 As String = "-"
    Public Short_Line32 As String = "-"
    Public Short_Line33 As String = "-"
    Public Short_Line34 As String = "-"
    Public Short_Line35 As String = "-"
    Public Short_Line36 As String = "-"
    Public Short_Line37 As String = "-"
    Public Short_Line38 As String = "-"
    Public Short_Line39 As String = "-"
    Public Short_Line40 As String = "-"
    Public Short_Line41 As String = "-"
    Public Short_Line42 As String = "-"
    Public Short_Line43 As String = "-"
    Public Short_Line44 As String = "-"
    Public Short_Line45 As String = "-"
    Public Short_Line46 As String = "-"
    Public Short_Line47 As String = "-"
    Public Short_Line48 As String = "-"
    Public Short_Line49 As String = "-"
    Public Short_Line50 As String = "-"
    ''' <summary>
    ''' PYAM to PYZM cover all 26 capital letters, U and V included, unlike the 24 letters the list
    ''' names use.
    ''' </summary>
    Public PYAM As String = "A"
    Public PYBM As String = "B"
    Public PYCM As String = "C"
    Public PYDM As String = "D"
    Public PYEM As String = "E"
    Public PYFM As String = "F"
    Public PYGM As String = "G"
    Public PYHM As String = "H"
    Public PYIM As String = "I"
    Public PYJM As String = "J"
    Public PYKM As String = "K"
    Public PYLM As String = "L"
    Public PYMM As String = "M"
    Public PYNM As String = "N"
    Public PYOM As String = "O"
    Public PYPM As String = "P"
    Public PYQM As String = "Q"
    Public PYRM As String = "R"
    Public PYSM As String = "S"
    Public PYTM As String = "T"
    Public PYUM As String = "U"
    Public PYVM As String = "V"
    Public PYWM As String = "W"
    Public PYXM As String = "X"
    Public PYYM As String = "Y"
    Public PYZM As String = "Z"
    ''' <summary>
    ''' Both fields hold the same relative location of the synonym database, written with a leading
    ''' backslash.
    ''' </summary>
    Public DataFileName As String = "\System\TYC.mdb"
    Public DataFileRelPath As String = "\System\TYC.mdb"
    ''' <summary>
    ''' 原词 names the original-word column and 替换词 the replacement column. Every WordField,
    ''' TwoWordField, FourWordField, PinyinField and LengthField below holds 原词, and every
    ''' ReplaceField, TwoReplaceField and FourReplaceField holds 替换词.
    ''' </summary>
    Public FourReplaceField As String = "替换词"
    Public FourWordField As String = "原词"
    ''' <summary>
    ''' InitialA to InitialZ hold the same 24 letters as the list names, with no U or V.
    ''' </summary>
    Public InitialA As String = "A"
    Public InitialB As String = "B"
    Public InitialC As String = "C"
    Public InitialD As String = "D"
    Public InitialE As String = "E"
    Public InitialF As String = "F"
    Public InitialG As String = "G"
    Public InitialH As String = "H"
    Public InitialI As String = "I"
    Public InitialJ As String = "J"
    Public InitialK As String = "K"
    Public InitialL As String = "L"
    Public InitialM As String = "M"
    Public InitialN As String = "N"
    Public InitialO As String = "O"
    Public InitialP As String = "P"
    Public InitialQ As String = "Q"
    Public InitialR As String = "R"
    Public InitialS As String = "S"
    Public InitialT As String = "T"
    Public InitialW As String = "W"
    Public InitialX As String = "X"
    Public InitialY As String = "Y"
    Public InitialZ As String = "Z"
    Public LengthField As String = "原词"
    ''' <summary>
    ''' These are the messages for a missing synonym database file and for a database with no
    ''' records.
    ''' </summary>
    Public NoDataFileText As String = "找不到同义词库文件"
    Public NoRecordText As String = "同义词库中没有记录"
    Public PinyinField As String = "原词"
    Public ReplaceField0 As String = "替换词"
    Public ReplaceFieldA As String = "替换词"
    Public ReplaceFieldB As String = "替换词"
    Public ReplaceFieldC As String = "替换词"
    Public ReplaceFieldD As String = "替换词"
    Public ReplaceFieldE As String = "替换词"
    Public ReplaceFieldF As String = "替换词"
    Public ReplaceFieldG As String = "替换词"
    Public ReplaceFieldH As String = "替换词"
    Public ReplaceFieldI As String = "替换词"
    Public ReplaceFieldJ As String = "替换词"
    Public ReplaceFieldK As String = "替换词"
    Public ReplaceFieldL As String = "替换词"
    Public ReplaceFieldM As String = "替换词"
    Public ReplaceFieldN As String = "替换词"
    Public ReplaceFieldO As String = "替换词"
    Public ReplaceFieldP As String = "替换词"
    Public ReplaceFieldQ As String = "替换词"
    Public ReplaceFieldR As String = "替换词"
    Public ReplaceFieldS As String = "替换词"
    Public ReplaceFieldT As String = "替换词"
    Public ReplaceFieldW As String = "替换词"
    Public ReplaceFieldX As String = "替换词"
    Public ReplaceFieldY As String = "替换词"
    Public ReplaceFieldZ As String = "替换词"
    ''' <summary>
    ''' The query reads every row and column of the table 同义词 and asks for no order, so rows arrive
    ''' in whatever order the database gives.
    ''' </summary>
    Public ReplaceQuery As String = "select * from 同义词"
    ''' <summary>
    ''' Separator0 to SeparatorZ all hold "-&gt;". Word_2_A_Word writes the same text for letter N,
    ''' and Word_4_A_Word writes it for letter C.
    ''' </summary>
    Public Separator0 As String = "->"
    Public SeparatorA As String = "->"
    Public SeparatorB As String = "->"
    Public SeparatorC As String = "->"
    Public SeparatorD As String = "->"
    Public SeparatorE As String = "->"
    Public SeparatorF As String = "->"
    Public SeparatorG As String = "->"
    Public SeparatorH As String = "->"
    Public SeparatorI As String = "->"
    Public SeparatorJ As String = "->"
    Public SeparatorK As String = "->"
    Public SeparatorL As String = "->"
    Public SeparatorM As String = "->"
    Public SeparatorN As String = "->"
    Public SeparatorO As String = "->"
    Public SeparatorP As String = "->"
    Public SeparatorQ As String = "->"
    Public SeparatorR As String = "->"
    Public SeparatorS As String = "->"
    Public SeparatorT As String = "->"
    Public SeparatorW As String = "->"
    Public SeparatorX As String = "->"
    Public SeparatorY As String = "->"
    Public SeparatorZ As String = "->"
    Public TwoReplaceField As String = "替换词"
    Public TwoWordField As String = "原词"
    Public WordField0 As String = "原词"
    Public WordFieldA As String = "原词"
    Public WordFieldB As String = "原词"
    Public WordFieldC As String = "原词"
    Public WordFieldD As String = "原词"
    Public WordFieldE As String = "原词"
    Public WordFieldF As String = "原词"
    Public WordFieldG As String = "原词"
    Public WordFieldH As String = "原词"
    Public WordFieldI As String = "原词"
    Public WordFieldJ As String = "原词"
    Public WordFieldK As String = "原词"
    Public WordFieldL As String = "原词"
    Public WordFieldM As String = "原词"
    Public WordFieldN As String = "原词"
    Public WordFieldO As String = "原词"
    Public WordFieldP As String = "原词"
    Public WordFieldQ As String = "原词"
    Public WordFieldR As String = "原词"
    Public WordFieldS As String = "原词"
    Public WordFieldT As String = "原词"
    Public WordFieldW As String = "原词"
    Public WordFieldX As String = "原词"
    Public WordFieldY As String = "原词"
    Public WordFieldZ As String = "原词"
End Module

Partial Module TYCReplace
    ''' <summary>
    ''' Files a two-character pair into Word_2_<initial of the first character>_<initial of the
    ''' second>, the list CheckWords_2_<first> searches for it, written with the separator that
    ''' piece splits its entries by.
    ''' </summary>
    Public Sub Word_2_A_Word(ByVal word As String, ByVal replacement As String)
        ' Mid returns an empty string past the end of the word, so a one-character word gets its
        ' second letter from ListLetter on an empty string.
        Dim F As String = ListLetter(Mid(word, 1, 1)), S As String = ListLetter(Mid(word, 2, 1))
        Dim Sep As String
        ' Only the first letter chooses the separator; the second letter only picks the list.
        ' Example: letters Q and A send the entry to Word_2_Q_A as word & "," & replacement.
        Select Case F
            Case "A" : Sep = Short_Line1
            Case "C" : Sep = "|~"
            Case "D" : Sep = "/"
            Case "E" : Sep = "|||"
            Case "F", "I" : Sep = "|"
            Case "G" : Sep = "[|||d0t]"
            ' The piece reads the replacement after vbLf & "=", which vbCrLf & "=" ends with.
            Case "J" : Sep = vbCrLf & "="
            ' ListLetter returns 0 for a first character that has no list letter of its own. Such
            ' pairs go to Word_2_0_<second> and are written with "=".
            Case "M", "P", "0" : Sep = "="
            Case "N" : Sep = "->"
            Case "O" : Sep = "@@"
            Case "Q" : Sep = CHR_COMMA
            Case "R" : Sep = "☆"
            ' S and W read the word before the first and the replacement after the second.
            Case "S" : Sep = "||" & "|@|"
            Case "T" : Sep = "﹌"
            Case "W" : Sep = "$$" & "||"
            Case "Z" : Sep = "㎡@HX*^&㎡"
            ' B, H, K, L, X and Y read letters and separators through hidden strings.
            Case Else : Sep = "|"
        End Select
        ' WordList finds the target list by field name. The module must therefore declare a public
        ' Collection field for every first and second letter pair a word can produce, or the
        ' lookup finds nothing to add to.
        WordList("Word_2_" & F & "_" & S).Add(word & Sep & replacement)
    End Sub

    ''' <summary>
    ''' Files a four-character pair into Word_4_<initial of the first character>_<initial of the
    ''' fourth>, the list CheckWords_4_<first> searches for it, written with that piece's separator.
    ''' </summary>
    Public Sub Word_4_A_Word(ByVal word As String, ByVal replacement As String)
        ' The first and fourth characters choose the list; the two middle characters don't affect
        ' where the word goes. Example: letters E and T send the entry to Word_4_E_T as word & " "
        ' & replacement.
        Dim F As String = ListLetter(Mid(word, 1, 1)), L As String = ListLetter(Mid(word, 4, 1))
        Dim Sep As String
        Select Case F
            Case "C" : Sep = "->"
            Case "E" : Sep = " "
            Case "F" : Sep = "{|}"
            Case "H" : Sep = "|*|"
            Case "I" : Sep = vbTab
            Case "J" : Sep = "/"
            Case "L" : Sep = CHECK_CSV_DOUHAO
            Case "O" : Sep = "★"
            Case "S"
                ' CheckWords_4_S reads list number k (A = 1 ... Z = 24, 0 = 25) by "๕" and 2k - 1 in
                ' Thai digits before the replacement's separator "๕" and 2k.
                Dim k As Integer = InStr("ABCDEFGHIJKLMNOPQRSTWXYZ0", L)
                Sep = "๕" & ThaiDigits(2 * k - 1) & "๕" & ThaiDigits(2 * k)
            Case "T" : Sep = "="
            Case "X" : Sep = PYObjectCodeSplit
            Case "Z" : Sep = "#"
            ' D, M and 0 read theirs through hidden strings; G and Y compare with "".
            Case Else : Sep = "|"
        End Select
        ' The lookup rule is the same as in Word_2_A_Word: a public Collection field must exist
        ' for every pair of first and fourth letters.
        WordList("Word_4_" & F & "_" & L).Add(word & Sep & replacement)
    End Sub

    ' The letter a list name carries for one character: its pinyin initial where CheckWords and
    ' its pieces have a list for it, else 0.
    Private Function ListLetter(ByVal ch As String) As String
        ' Anything other than a single listed capital becomes 0. That includes an empty result, a
        ' result of several letters, U and V.
        Dim L As String = GetPY_Word(ch)
        ' The length test is needed because InStr finds an empty string at position 1 and finds a
        ' run such as "ST" inside the letter string. Without the test, both would pass as list
        ' letters.
        If Len(L) = 1 AndAlso InStr("ABCDEFGHIJKLMNOPQRSTWXYZ", L) > 0 Then Return L
        Return "0"
    End Function

    ''' <summary>
    ''' This uses reflection on the module's own type. GetField matches the name case-sensitively
    ''' among public fields, and GetValue(Nothing) works because module fields are shared. A field
    ''' of another type fails the cast.
    ''' </summary>
    Private Function WordList(ByVal name As String) As Collection
        Return CType(GetType(TYCReplace).GetField(name).GetValue(Nothing), Collection)
    End Function

    ''' <summary>
    ''' Each decimal digit of n is written as the Thai digit at U+0E50 plus that digit, keeping the
    ''' digit order. Example: 49 becomes ๔๙. Word_4_A_Word only passes values from 1 to 50.
    ''' </summary>
    Private Function ThaiDigits(ByVal n As Integer) As String
        Dim t As String = ""
        For Each c As Char In CStr(n)
            t &= ChrW(&HE50 + AscW(c) - AscW("0"c))
        Next
        Return t
    End Function
End Module
