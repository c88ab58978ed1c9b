Imports System.Security.Cryptography
Imports System.Text

Public Module Md5
    ''' <summary>MD5 digest of the string's bytes, as hex.</summary>
    Public Function DigestStrToHexStr(ByVal str As String) As String
        Using h As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Dim b() As Byte = h.ComputeHash(Encoding.UTF8.GetBytes(If(str, "")))
            Dim sb As New StringBuilder
            For Each x As Byte In b
                sb.Append(x.ToString("X2"))
            Next
            Return sb.ToString()
        End Using
    End Function

    Public Function abcdegfdshkjh(ByVal str As String) As String
        Return str
    End Function
End Module
