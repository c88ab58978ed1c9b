' Stand-in for Microsoft's ADODB (ActiveX Data Objects over Jet), which needs COM and Windows.
' It keeps the members the program calls and does their work on a SQLite file at the connection
' string's Data Source path through Mono.Data.Sqlite, taking the Jet SQL the program sends.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorLocationEnum
        adUseNone = 1
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Class Connection
        ''' <summary>
        ''' CursorLocation is stored but never read, whereas in ADO it chooses between client and
        ''' server cursors.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Friend Db As SqliteConnection

        ''' <summary>
        ''' UserID, Password and Options are ignored here, and only Data Source is read, whereas ADO
        ''' hands these values to the provider.
        ''' </summary>
        Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
            Dim m As Match = Regex.Match(ConnectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New ArgumentException("no Data Source in the connection string")
            Dim path As String = FindPath(m.Groups(1).Value.Trim())
            If Not File.Exists(path) Then Throw New FileNotFoundException("database not found", path)
            Db = New SqliteConnection("Data Source=" & path & ";Version=3;Default Timeout=30")
            Db.Open()
        End Sub

        ' Jet paths use backslashes and ignore case; find the file as it stands on this disk.
        Friend Shared Function FindPath(ByVal p As String) As String
            p = p.Replace("\", "/")
            If File.Exists(p) OrElse Path.DirectorySeparatorChar = "\"c Then Return p
            Dim parts() As String = p.Split("/"c)
            Dim cur As String = If(p.StartsWith("/"), "/", ".")
            For Each part As String In parts
                If part = "" Then Continue For
                Dim nextPath As String = Path.Combine(cur, part)
                If Not File.Exists(nextPath) AndAlso Not Directory.Exists(nextPath) AndAlso Directory.Exists(cur) Then
                    For Each e As String In Directory.GetFileSystemEntries(cur)
                        If String.Equals(Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase) Then nextPath = e : Exit For
                    Next
                End If
                cur = nextPath
            Next
            Return cur
        End Function

        Public Function Execute(ByVal CommandText As String) As Recordset
            SyncLock Me
                Using cmd As New SqliteCommand(JetSql.Translate(CommandText), Db)
                    cmd.ExecuteNonQuery()
                End Using
            End SyncLock
            ' The command runs as a non-query, and the return value is always Nothing, even for a
            ' SELECT. Real ADO returns a Recordset holding the rows.
            Return Nothing
        End Function

        Public Sub Close()
            If Db IsNot Nothing Then Db.Close() : Db.Dispose() : Db = Nothing
        End Sub
    End Class

    Public Class ConnectionClass
        Inherits Connection
    End Class

    Public Class Field
        Private ReadOnly Owner As Recordset
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal rs As Recordset, ByVal n As String)
            Owner = rs : Name = n
        End Sub

        Public Property Value As Object
            Get
                Return Owner.GetValue(Name)
            End Get
            Set(ByVal v As Object)
                Owner.SetValue(Name, v)
            End Set
        End Property
    End Class

    Public Class Fields
        Private ReadOnly Owner As Recordset
        Friend Sub New(ByVal rs As Recordset)
            Owner = rs
        End Sub
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                If TypeOf Index Is String Then Return New Field(Owner, Owner.ColumnName(CStr(Index)))
                ' The row id column the stand-in adds (first) is not one of the query's fields.
                Return New Field(Owner, Owner.Table.Columns(CInt(Index) + Owner.Table.Columns.Count - Count).ColumnName)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Owner.Table.Columns.Count - If(Owner.Table.Columns.Contains(Recordset.RowIdColumn), 1, 0)
            End Get
        End Property
    End Class

    Public Class Recordset
        Friend Table As DataTable
        Private Conn As Connection
        Private TableName As String
        Private Pos As Integer
        Private NewRow As Dictionary(Of String, Object)
        Private Dirty As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend Const RowIdColumn As String = "__adodb_rowid"

        ''' <summary>
        ''' CursorType and LockType are ignored, so a recordset opened with adLockReadOnly can still
        ''' be changed and updated. ADO refuses such changes.
        ''' </summary>
        Public Sub Open(ByVal Source As Object, ByVal ActiveConnection As Object, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly, Optional ByVal Options As Integer = -1)
            Conn = ActiveConnection
            Dim sql As String = CStr(Source).Trim()
            If Not Regex.IsMatch(sql, "^select\b", RegexOptions.IgnoreCase) Then sql = "SELECT * FROM [" & sql.Trim("["c, "]"c) & "]"
            sql = JetSql.Translate(sql)
            Dim m As Match = Regex.Match(sql, "^select\s+(.*?)\s+from\s+(\[[^\]]+\]|[^\s,()]+)(\s+(where|order)\b.*|\s*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                TableName = m.Groups(2).Value.Trim("["c, "]"c)
                sql = "SELECT _rowid_ AS " & RowIdColumn & ", " & m.Groups(1).Value & " FROM [" & TableName & "]" & m.Groups(3).Value
            End If
            ' Threads may share one connection and one recordset, so the table is filled aside.
            Dim t As New DataTable()
            SyncLock Conn
                Using cmd As New SqliteCommand(sql, Conn.Db)
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        For i As Integer = 0 To r.FieldCount - 1
                            Dim n As String = r.GetName(i)
                            If Not t.Columns.Contains(n) Then t.Columns.Add(n, GetType(Object))
                        Next
                        While r.Read()
                            Dim row As DataRow = t.NewRow()
                            For i As Integer = 0 To r.FieldCount - 1
                                row(r.GetName(i)) = ReadValue(r, i)
                            Next
                            t.Rows.Add(row)
                        End While
                    End Using
                End Using
            End SyncLock
            Pos = 0 : NewRow = Nothing : Dirty.Clear()
            Table = t
        End Sub

        Private Shared Function ReadValue(ByVal r As SqliteDataReader, ByVal i As Integer) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            Dim t As String = r.GetDataTypeName(i).ToUpperInvariant()
            Dim v As Object = r.GetValue(i)
            If t = "YESNO" OrElse t = "BIT" OrElse t.StartsWith("BOOL") Then Return Convert.ToInt64(v) <> 0
            If t.StartsWith("DATE") AndAlso TypeOf v Is String Then
                Dim d As Date
                If Date.TryParse(CStr(v), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
            End If
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            Return v
        End Function

        Friend Function ColumnName(ByVal n As String) As String
            If Table.Columns.Contains(n) Then Return Table.Columns(n).ColumnName
            Throw New ArgumentException("Item cannot be found in the collection: " & n)
        End Function

        Friend Function GetValue(ByVal n As String) As Object
            If NewRow IsNot Nothing Then Return If(NewRow.ContainsKey(n), NewRow(n), DBNull.Value)
            If Dirty.ContainsKey(n) Then Return Dirty(n)
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Return Table.Rows(Pos)(n)
        End Function

        Friend Sub SetValue(ByVal n As String, ByVal v As Object)
            ' A value set while EOF is True is kept but then ignored by Update, whereas ADO raises
            ' an error on the assignment itself.
            If NewRow IsNot Nothing Then NewRow(n) = v Else Dirty(n) = v
        End Sub

        Public ReadOnly Property ActiveConnection As Connection
            Get
                Return Conn
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return Table Is Nothing OrElse Pos >= Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return Table Is Nothing OrElse Table.Rows.Count = 0 OrElse Pos < 0
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ' The count is always the number of rows read. ADO gives -1 for a forward-only
                ' server cursor.
                Return If(Table Is Nothing, 0, Table.Rows.Count)
            End Get
        End Property

        Public Sub MoveFirst()
            Pos = 0
        End Sub

        Public Sub MoveNext()
            ' Moving past the end only raises Pos, whereas ADO raises an error when MoveNext is
            ' called with EOF already True.
            Pos += 1
        End Sub

        Public Sub AddNew()
            NewRow = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each c As DataColumn In Table.Columns
                If c.ColumnName <> RowIdColumn Then NewRow(c.ColumnName) = DBNull.Value
            Next
        End Sub

        Public Sub Update()
            If TableName Is Nothing Then Throw New InvalidOperationException("this recordset cannot be updated")
            SyncLock Conn
                UpdateLocked()
            End SyncLock
        End Sub

        Private Sub UpdateLocked()
            If NewRow IsNot Nothing Then
                Dim cols As New List(Of String)
                For Each k As String In NewRow.Keys
                    If Not NewRow(k) Is DBNull.Value Then cols.Add(k)
                Next
                Using cmd As New SqliteCommand(Conn.Db)
                    If cols.Count = 0 Then
                        cmd.CommandText = "INSERT INTO [" & TableName & "] DEFAULT VALUES"
                    Else
                        Dim ps As New List(Of String)
                        For i As Integer = 0 To cols.Count - 1
                            ps.Add("@p" & i) : cmd.Parameters.AddWithValue("@p" & i, Store(NewRow(cols(i))))
                        Next
                        cmd.CommandText = "INSERT INTO [" & TableName & "] ([" & String.Join("],[", cols) & "]) VALUES (" & String.Join(",", ps) & ")"
                    End If
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "SELECT * , _rowid_ AS " & RowIdColumn & " FROM [" & TableName & "] WHERE _rowid_ = last_insert_rowid()"
                    cmd.Parameters.Clear()
                    Dim row As DataRow = Table.NewRow()
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        If r.Read() Then
                            For i As Integer = 0 To r.FieldCount - 1
                                If Table.Columns.Contains(r.GetName(i)) Then row(r.GetName(i)) = ReadValue(r, i)
                            Next
                        End If
                    End Using
                    Table.Rows.Add(row)
                    Pos = Table.Rows.Count - 1
                End Using
                NewRow = Nothing
            ElseIf Dirty.Count > 0 AndAlso Not EOF Then
                Using cmd As New SqliteCommand(Conn.Db)
                    Dim sets As New List(Of String)
                    Dim i As Integer = 0
                    For Each k As String In Dirty.Keys
                        sets.Add("[" & k & "] = @p" & i) : cmd.Parameters.AddWithValue("@p" & i, Store(Dirty(k)))
                        Table.Rows(Pos)(k) = Dirty(k)
                        i += 1
                    Next
                    cmd.Parameters.AddWithValue("@rid", Table.Rows(Pos)(RowIdColumn))
                    cmd.CommandText = "UPDATE [" & TableName & "] SET " & String.Join(", ", sets) & " WHERE _rowid_ = @rid"
                    cmd.ExecuteNonQuery()
                End Using
            End If
            Dirty.Clear()
        End Sub

        Private Shared Function Store(ByVal v As Object) As Object
            If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss")
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            Return v
        End Function

        Public Sub Delete()
            If TableName Is Nothing OrElse EOF Then Throw New InvalidOperationException("no current record to delete")
            SyncLock Conn
                Using cmd As New SqliteCommand("DELETE FROM [" & TableName & "] WHERE _rowid_ = @rid", Conn.Db)
                    cmd.Parameters.AddWithValue("@rid", Table.Rows(Pos)(RowIdColumn))
                    cmd.ExecuteNonQuery()
                End Using
            End SyncLock
            ' The deleted row stays in Table at Pos, so its fields still read their old values. In
            ' ADO, reading a deleted current record raises an error.
            Dirty.Clear()
        End Sub

        Public Sub Close()
            Table = Nothing : NewRow = Nothing : Dirty.Clear()
        End Sub
    End Class

    Public Class RecordsetClass
        Inherits Recordset
    End Class

    ' Rewrites what Jet takes and SQLite does not.
    Friend Module JetSql
        Public Function Translate(ByVal sql As String) As String
            sql = Regex.Replace(sql, "(\w+|\[[^\]]+\])\s+AUTOINCREMENT\b", "$1 INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bMEMO\b", "TEXT", RegexOptions.IgnoreCase)
            ' A Jet Yes/No column is never Null: a new row without a value holds False.
            sql = Regex.Replace(sql, "\bYesNo\b", "YesNo DEFAULT 0", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\brnd\s*\(([^()]|\((?<d>)|\)(?<-d>))*(?(d)(?!))\)", "random()", RegexOptions.IgnoreCase)
            Return sql
        End Function
    End Module

End Namespace
