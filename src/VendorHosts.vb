''' <summary>The vendor's hosts and request values (not reachable here).</summary>
Public Module VendorHosts
    Public ScriptTimeOut As String = ""
    Public g_webserver As String = ""
    Public GET_METHOD As String = ""
    Public host As String = ""
End Module
