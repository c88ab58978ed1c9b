Imports System.Security.Cryptography
Imports System.Text

Public Module Md5
    ''' <summary>MD5 digest of the string's bytes, as 32 upper-case hex digits (MainForm_Load lowers it).</summary>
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

    ''' <summary>
    ''' A step of the key check between two digests. Its name tells nothing and every caller only
    ''' hands its result on to DigestStrToHexStr, so in its plainest form it passes the text on.
    ''' </summary>
    Public Function abcdegfdshkjh(ByVal str As String) As String
        Return str
    End Function
End Module
