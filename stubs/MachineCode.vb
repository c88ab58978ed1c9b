' Stand-in for the disk-serial reader the licence code uses (a device query under Windows).
' It answers a fixed serial for this machine, read from /etc/machine-id where it exists.
Namespace Global.MachineCode
    Public Class IDE
        Public Function GetHardDiskInfo() As String
            Dim p As String = "/etc/machine-id"
            If System.IO.File.Exists(p) Then Return System.IO.File.ReadAllText(p).Trim()
            Return Environment.MachineName
        End Function
    End Class
End Namespace
