' Stand-in for the program's hidden strings. The original reads its own texts, names and
' separators through these calls from an encoded table that is not part of this build. Every
' call here answers an empty string: no plain text is recovered and nothing is decoded, so what
' rests on these texts (some labels, some synonym lists, some help targets) shows or finds nothing.
Namespace ECo8dAxFuP8Y8VDWW5
    Public Class g
        Public Shared Function Ygi2Fh0hm(ByVal n As Integer) As String
            Return ""
        End Function
    End Class
End Namespace

Namespace StringStore
    Public Class Table
        Public Shared Function Decode(ByVal n As Integer) As String
            Return ""
        End Function
    End Class
End Namespace

Public Class EncryptedStrings
    Public Shared Function GetString(ByVal n As Integer) As String
        Return ""
    End Function
    Public Shared Function Decrypt(ByVal n As Integer) As String
        Return ""
    End Function
End Class

Namespace StringDecoder
    Public Class Strings
        Public Shared Function Decode(ByVal n As Integer) As String
            Return ""
        End Function
    End Class
End Namespace

Public Class EncodedText
    Public Shared Function Decode(ByVal n As Integer) As String
        Return ""
    End Function
End Class

Public Class siteChange
    Public Shared Function GetText(ByVal n As Integer) As String
        Return ""
    End Function
End Class

Public Module gConstant
    Public ___0 As String = ""
    Public ___1 As String = ""
    Public ___2 As String = ""
    Public ___3 As String = ""
    Public ___4 As String = ""
    Public ___5 As String = ""
    Public ___6 As String = ""
    Public ___7 As String = ""
    Public ___8 As String = ""
    Public ___9 As String = ""
    Public ___10 As String = ""
    Public ___11 As String = ""
    Public ___12 As String = ""
    Public ___13 As String = ""
    Public ___14 As String = ""
    Public ___15 As String = ""
    Public ___16 As String = ""
    Public ___17 As String = ""
    Public ___18 As String = ""
    Public ___19 As String = ""
    Public ___20 As String = ""
    Public ___21 As String = ""
    Public ___22 As String = ""
    Public ___23 As String = ""
    Public ___24 As String = ""
    Public ___25 As String = ""
    Public ___26 As String = ""
    Public ___27 As String = ""
    Public ___28 As String = ""
    Public ___29 As String = ""
    Public ___30 As String = ""
    Public ___31 As String = ""
    Public ___32 As String = ""
    Public ___33 As String = ""
    Public ___34 As String = ""
    Public ___35 As String = ""
    Public ___36 As String = ""
    Public ___37 As String = ""
    Public ___38 As String = ""
    Public ___39 As String = ""
End Module

Public Module HiddenLanguage
    Public Function LanguageString(ByVal n As Integer) As String
        Return ""
    End Function
End Module
