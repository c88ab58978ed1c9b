''' <summary>The vendor's hosts and request values (not reachable here).</summary>
Public Module VendorHosts
    ' Sent as the Cookie/Cookie2 value of Regist's licence requests: ASP's default script timeout.
    Public ScriptTimeOut As String = "90"
    ' Product-info host; SelfMessage appends "/showlb.aspx?..." etc. (the vendor site of SelfMessage).
    Public g_webserver As String = "http://www.marketing-vendor.example"
    ' Second argument of WebGetHttp in MainForm.3.vb, "get" as its other callers pass it.
    Public GET_METHOD As String = "get"
    ' Upgrade host of SpiderRules.2.vb, which appends "Client_Version.asp?..." (its site there).
    Public host As String = "http://www.ixretra.example/"
End Module
