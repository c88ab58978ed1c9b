Imports System.Net
Imports System.Net.Sockets
Imports ADODB

''' <summary>
''' The task database through the program's own code: written from Resource1.ModelData and
''' opened as MultiTdTask opens it, then used by Basic.IsExist and by CollectContent's table
''' checks and collector.
''' </summary>
Public Class DatabaseTests
    ''' <summary>
    ''' Copies the template database bytes into Data\&lt;task&gt;\Data.mdb, overwriting any earlier
    ''' copy, and opens it with the program's password. The caller owns the connection and must
    ''' close it before the folder can be deleted.
    ''' </summary>
    Private Shared Function NewTaskDb(ByVal task As String) As Connection
        Directory.CreateDirectory(Path.Combine(My.Application.Info.DirectoryPath, "Data", task))
        File.WriteAllBytes(Path.Combine(My.Application.Info.DirectoryPath, "Data", task, "Data.mdb"), My.Resources.Resource1.ModelData)
        Dim cc As New Connection
        ' 3 is adUseClient, so recordsets opened on this connection use client-side cursors and
        ' report RecordCount.
        cc.CursorLocation = 3
        cc.Open("Data Source=" & My.Application.Info.DirectoryPath & "\Data\" & task & "\Data.mdb" & ";provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Jet OLEDB:Database Password=" & DBPassword)
        Return cc
    End Function

    <Fact>
    Public Sub IsExistFindsStoredPagesAndDropsExpiredOnes()
        Dim cc As Connection = NewTaskDb("dbtest_history")
        Try
            Dim rs As New Recordset
            ' adOpenStatic with adLockOptimistic (3, 3) gives a recordset that AddNew and Update
            ' can write through.
            rs.Open("Historyinfo", cc, 3, 3)
            ' The single quote in this URL means the lookups below must still find a stored
            ' address that contains one.
            rs.AddNew() : rs.Fields("urlname").Value = "http://127.0.0.1/it's.html" : rs.Fields("CDate").Value = Now : rs.Update()
            rs.AddNew() : rs.Fields("urlname").Value = "http://127.0.0.1/old.html" : rs.Fields("CDate").Value = Now.AddDays(-10) : rs.Update()
            rs.Close()
            ' With InvalidDays at 0, age does not matter: both stored rows are found and an
            ' unstored URL is not.
            PublicData.InvalidDays = 0
            Assert.True(Basic.IsExist("http://127.0.0.1/it's.html", cc))
            Assert.True(Basic.IsExist("http://127.0.0.1/old.html", cc))
            Assert.False(Basic.IsExist("http://127.0.0.1/new.html", cc))
            ' At 5 days the row dated 10 days back is past the limit and is reported missing,
            ' while the fresh row is still found.
            PublicData.InvalidDays = 5
            Assert.True(Basic.IsExist("http://127.0.0.1/it's.html", cc))
            Assert.False(Basic.IsExist("http://127.0.0.1/old.html", cc))
            PublicData.InvalidDays = 0
            ' Back at 0 the old row is still missing, so the call at 5 days removed it from
            ' Historyinfo rather than only skipping it.
            Assert.False(Basic.IsExist("http://127.0.0.1/old.html", cc))
        Finally
            PublicData.InvalidDays = 0
            cc.Close()
            Directory.Delete(Path.Combine(My.Application.Info.DirectoryPath, "Data", "dbtest_history"), True)
        End Try
    End Sub

    ' What MultiTdTask.StartTask does before it collects, under its On Error Resume Next.
    Private Shared Sub CheckTables(ByVal cc As Connection, ByVal field As String)
        ' Errors are ignored line by line, so a failing CheckTableName does not skip
        ' CheckFieldsName, and neither one fails the test.
        On Error Resume Next
        CollectContent.CheckTableName(cc)
        CollectContent.CheckFieldsName(cc, field)
    End Sub

    <Fact>
    Public Sub CollectedRowOutlivesSecondTableCheckAndReadsBackUnpublished()
        ' Port 0 lets the system pick a free port; the listener is stopped at once so HttpListener
        ' can take that port.
        Dim port As New TcpListener(IPAddress.Loopback, 0)
        port.Start()
        Dim url As String = "http://127.0.0.1:" & CType(port.LocalEndpoint, IPEndPoint).Port & "/"
        port.Stop()
        Dim server As New HttpListener
        server.Prefixes.Add(url)
        server.Start()
        ' Every request gets the same UTF-8 page, whatever its path. server.Close in Finally makes
        ' GetContext throw HttpListenerException, which ends the loop.
        Dim serve As New Threading.Thread(Sub()
                                              Try
                                                  Do
                                                      Dim ctx As HttpListenerContext = server.GetContext()
                                                      Dim page As Byte() = Text.Encoding.UTF8.GetBytes("<html><h1>采集标题</h1></html>")
                                                      ctx.Response.OutputStream.Write(page, 0, page.Length)
                                                      ctx.Response.Close()
                                                  Loop
                                              Catch ex As HttpListenerException
                                              End Try
                                          End Sub)
        serve.IsBackground = True
        serve.Start()
        ' Fields are separated by [|]: the first names the PubData column to fill, and the next
        ' two are the markers before and after the value.
        Dim tag As String = "标题[|]<h1>[|]</h1>[|]False[|][|][|]False[|][|][|]False[|]@,@"
        Dim cc As Connection = NewTaskDb("dbtest_collect")
        Try
            ' This runs before the first save so PubData has the 标题 column, and it runs again
            ' afterward to show that a second check leaves the saved row in place.
            CheckTables(cc, "标题")
            Dim rs As New Recordset
            ' The never-true condition gives an empty but writable recordset with the table's
            ' columns, and CollSaveData adds its row to it.
            rs.Open("select * from PubData where 1=2", cc, 3, 3)
            ' The charset list as MainForm_Load reads it; the page is utf-8.
            If PublicData.CharSet.Count = 0 Then
                For Each line As String In Text.Encoding.UTF8.GetString(My.Resources.Resource1.LianLun).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                    PublicData.CharSet.Add(line)
                Next
            End If
            ' The index passed on is one less than the 1-based Collection position of utf-8. If
            ' utf-8 is the third entry, the loop stops at 2; if it is absent, the Collection index
            ' runs out of range and throws.
            Dim utf8 As Integer = 0
            While PublicData.CharSet(utf8 + 1) <> "utf-8"
                utf8 += 1
            End While
            CollectContent.CollSaveData(url & "a.html", New String() {tag}, "", "", "", "", "", "", utf8, rs, False, "种子", New Collection, "主词", False, 0)
            rs.Close()
            CheckTables(cc, "标题")
            ' The publisher's query (MultiTdTask).
            rs.Open("Select * from [PubData] where [pState]= False order by rnd(3*iif(pstate,1,1)-" & Rnd() & ")", cc, 3, 3)
            ' Exactly one unpublished row shows that the second check neither removed nor
            ' duplicated it.
            Assert.Equal(1, rs.RecordCount)
            Assert.Equal("采集标题", rs.Fields("标题").Value)
            Assert.Equal(url & "a.html", rs.Fields("CollectUrl").Value)
            Assert.Equal(Today, CDate(rs.Fields("CollectDate").Value).Date)
            rs.Close()
            ' Without the related-keyword collection the row gets none (the rule's filter texts
            ' used to be stored as its related keywords).
            rs.Open("select * from PubData where 1=2", cc, 3, 3)
            CollectContent.CollSaveData(url & "b.html", New String() {"标题[|]<h1>[|]</h1>[|]False[|][|][|]False[|]无关[|][|]False[|]@,@"}, "", "", "", "", "", "", utf8, rs, False)
            ' CollSaveData leaves the new row current in rs, so its fields are read without
            ' reopening the recordset.
            Assert.Equal(url & "b.html", rs.Fields("CollectUrl").Value)
            ' Appending an empty string turns a Null field into "", so both Null and an empty
            ' value pass.
            Assert.Equal("", rs.Fields("RelateKeyWord").Value & "")
            rs.Close()
        Finally
            cc.Close()
            server.Close()
            Directory.Delete(Path.Combine(My.Application.Info.DirectoryPath, "Data", "dbtest_collect"), True)
        End Try
    End Sub
End Class
