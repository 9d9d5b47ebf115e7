' Stand-in for System.Data.SqlClient (the SQL Server client) over SQLite (Mono.Data.Sqlite), for the
' host package's database. The server ("Data Source") is a folder: each company data file in it is
' reachable under the catalog name the host gives it, "HB" & file name & "_" & extension (0001.001 is
' HB0001_001), or under its own file name. The T-SQL that LorroVia sends runs after a few rewrites:
' table hints WITH (NOLOCK) are dropped, 'yyyy/MM/dd HH:mm:ss' date literals take the stored form
' 'yyyy-MM-dd HH:mm:ss', blanks before the closing % of a LIKE pattern are dropped (char(n) values are
' kept without their padding; '=' ignores trailing blanks through the columns' RTRIM collation), and
' an ORDER BY column that several joined tables have is qualified as in the select list. sysobjects
' is a view of the company database. Only the members that LorroVia calls.
Imports System.Collections
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlClient

    Public NotInheritable Class SqlConnection
        Inherits DbConnection

        Friend Inner As SqliteConnection
        Private _connectionString As String = ""
        Private _server As String = ""
        Private _catalog As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = value
                _server = ""
                _catalog = ""
                ' Keys are split on every ';' and '=' with no quoting, and unknown keys are
                ' skipped. The real SqlConnection throws ArgumentException for an unsupported
                ' keyword.
                For Each part As String In value.Split(";"c)
                    Dim pair() As String = part.Split(New Char() {"="c}, 2)
                    If pair.Length < 2 Then Continue For
                    Select Case pair(0).Replace(" ", "").ToLowerInvariant()
                        Case "datasource", "server", "address", "addr" : _server = pair(1).Trim()
                        Case "initialcatalog", "database" : _catalog = pair(1).Trim()
                    End Select
                Next
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return _server
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return _catalog
            End Get
        End Property

        ''' <summary>
        ''' The real SqlConnection reports the SQL Server version and throws while closed. This one
        ''' always returns the SQLite library version, open or not.
        ''' </summary>
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "SQLite " & SqliteConnection.SQLiteVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, Inner.State)
            End Get
        End Property

        ''' <summary>
        ''' The real Open throws when the connection is already open. This one builds a new SQLite
        ''' connection over Inner without closing the previous one. When several files in the folder
        ''' match the catalog, the last one listed wins.
        ''' </summary>
        Public Overrides Sub Open()
            If Not Directory.Exists(_server) Then Throw New InvalidOperationException("サーバー '" & _server & "' が見つかりません。")
            Dim file As String = Nothing
            For Each candidate As String In Directory.GetFiles(_server)
                Dim name As String = "HB" & Path.GetFileNameWithoutExtension(candidate) & "_" & Path.GetExtension(candidate).TrimStart("."c)
                If String.Equals(name, _catalog, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(Path.GetFileName(candidate), _catalog, StringComparison.OrdinalIgnoreCase) Then file = candidate
            Next
            If file Is Nothing Then Throw New InvalidOperationException("データベース '" & _catalog & "' を開けません。")
            Inner = New SqliteConnection("Data Source=" & file & ";Default Timeout=30")
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then Inner.Dispose()
            Inner = Nothing
        End Sub

        ''' <summary>
        ''' The real ChangeDatabase needs an open connection and throws otherwise. This one closes
        ''' and reopens whatever the state, so it also opens a closed connection.
        ''' </summary>
        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Close()
            _catalog = databaseName
            Open()
        End Sub

        ''' <summary>
        ''' The isolationLevel argument is ignored, and SQLite's default transaction is begun. The
        ''' real SqlConnection applies the requested level.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return New SqlTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCommand() With {.Connection = Me}
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public NotInheritable Class SqlTransaction
        Inherits DbTransaction

        Private ReadOnly _connection As SqlConnection
        Friend ReadOnly Inner As SqliteTransaction

        Friend Sub New(ByVal connection As SqlConnection, ByVal inner As SqliteTransaction)
            _connection = connection
            Me.Inner = inner
        End Sub

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

    Public NotInheritable Class SqlCommand
        Inherits DbCommand

        Private _connection As SqlConnection
        Private _transaction As SqlTransaction
        Private ReadOnly _parameters As New SqlParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As SqlConnection)
            Me.CommandText = commandText
            _connection = connection
        End Sub

        ''' <summary>
        ''' CommandTimeout is stored but never handed to the SQLite command. Only the connection's
        ''' Default Timeout=30 applies, whereas SqlClient enforces this value per command.
        ''' </summary>
        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = DirectCast(value, SqlConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _transaction
            End Get
            Set(ByVal value As DbTransaction)
                _transaction = DirectCast(value, SqlTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            ' The real SqlCommand returns a new SqlParameter here. This stub throws, so parameters
            ' must come through AddWithValue or Add.
            Throw New NotSupportedException()
        End Function

        ''' <summary>
        ''' Cancel and Prepare do nothing here, unlike SqlClient, which cancels a running command or
        ''' prepares it on the server.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>
        ''' The T-SQL of CommandText as SQLite runs it.
        ''' </summary>
        Public Shared Function Translate(ByVal sql As String) As String
            sql = Regex.Replace(sql, "\s*\bWITH\s*\(\s*NOLOCK\s*\)", "", RegexOptions.IgnoreCase)
            ' SqlClient sends CommandText to the server unchanged. Here '2024/1/5' becomes
            ' '2024-01-05 00:00:00': the missing time groups are empty, and Val of an empty string
            ' gives 0.
            sql = Regex.Replace(sql, "'(\d{4})/(\d{1,2})/(\d{1,2})(?: (\d{1,2}):(\d{2}):(\d{2}))?'",
                                Function(m) String.Format("'{0}-{1:00}-{2:00} {3:00}:{4:00}:{5:00}'", m.Groups(1).Value, CInt(m.Groups(2).Value), CInt(m.Groups(3).Value),
                                                          Val(m.Groups(4).Value), Val(m.Groups(5).Value), Val(m.Groups(6).Value)))
            sql = Regex.Replace(sql, "(\bLIKE\s+'[^']*?) +%'", "$1%'", RegexOptions.IgnoreCase)
            Dim orderBy As Match = Regex.Match(sql, "\bORDER\s+BY\s+([^;]*)", RegexOptions.IgnoreCase)
            Dim selectList As Match = Regex.Match(sql, "\bSELECT\b(.*?)\bFROM\b", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If orderBy.Success AndAlso selectList.Success Then
                Dim keys() As String = orderBy.Groups(1).Value.Split(","c)
                For i As Integer = 0 To keys.Length - 1
                    Dim key As Match = Regex.Match(keys(i), "^\s*(\w+)\b")
                    If Not key.Success OrElse keys(i).Contains(".") Then Continue For
                    Dim column As String = key.Groups(1).Value
                    If Regex.IsMatch(selectList.Groups(1).Value, "\bAS\s+" & column & "\b", RegexOptions.IgnoreCase) Then Continue For
                    Dim qualified As Match = Regex.Match(selectList.Groups(1).Value, "\b(\w+)\." & column & "\b(?!\s+AS\b)", RegexOptions.IgnoreCase)
                    If qualified.Success Then keys(i) = keys(i).Replace(column, qualified.Value)
                Next
                sql = sql.Substring(0, orderBy.Groups(1).Index) & String.Join(",", keys) & sql.Substring(orderBy.Groups(1).Index + orderBy.Groups(1).Length)
            End If
            Return sql
        End Function

        Private Function Prepared() As SqliteCommand
            If _connection Is Nothing OrElse _connection.Inner Is Nothing Then Throw New InvalidOperationException("接続が開かれていません。")
            Dim cmd As New SqliteCommand(Translate(CommandText), _connection.Inner)
            If _transaction IsNot Nothing Then cmd.Transaction = _transaction.Inner
            ' Only the name and value of each parameter reach SQLite, with Nothing sent as DBNull.
            ' DbType, Size and Direction are dropped, so output parameters never get a value back,
            ' unlike SqlClient.
            For Each parameter As DbParameter In _parameters
                cmd.Parameters.Add(New SqliteParameter(parameter.ParameterName, If(parameter.Value, DBNull.Value)))
            Next
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Prepared()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = Prepared()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return New SqlDataReader(Prepared().ExecuteReader(behavior))
        End Function
    End Class

    Public NotInheritable Class SqlDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As SqlConnection)
            SelectCommand = New SqlCommand(selectCommandText, selectConnection)
        End Sub
    End Class

    Public NotInheritable Class SqlParameter
        Inherits DbParameter

        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub

        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    Public NotInheritable Class SqlParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of DbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqlParameter
            Dim parameter As New SqlParameter(parameterName, value)
            _items.Add(parameter)
            Return parameter
        End Function

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _items
            End Get
        End Property

        Public Overrides ReadOnly Property IsFixedSize As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsSynchronized As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The real collection accepts only SqlParameter and throws for a null or foreign object.
        ''' This one takes any DbParameter.
        ''' </summary>
        Public Overrides Function Add(ByVal value As Object) As Integer
            _items.Add(DirectCast(value, DbParameter))
            Return _items.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each value As Object In values
                Add(value)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return _items.Contains(TryCast(value, DbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            DirectCast(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            ' An unknown name gives IndexOf -1 here, so List throws ArgumentOutOfRangeException.
            ' The real collection throws IndexOutOfRangeException naming the parameter.
            Return _items(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return _items.IndexOf(TryCast(value, DbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            _items.Insert(index, DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            _items.Remove(DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            _items(index) = value
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            _items(IndexOf(parameterName)) = value
        End Sub
    End Class

    ''' <summary>
    ''' The rows of a query, read through the SQLite reader.
    ''' </summary>
    Public NotInheritable Class SqlDataReader
        Inherits DbDataReader

        Private ReadOnly _reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            _reader = reader
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return _reader.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _reader.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _reader.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _reader.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _reader.RecordsAffected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return _reader(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _reader(name)
            End Get
        End Property

        Public Overrides Sub Close()
            _reader.Close()
        End Sub

        Public Overrides Function Read() As Boolean
            Return _reader.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return _reader.NextResult()
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return _reader.GetSchemaTable()
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return _reader.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return _reader.GetOrdinal(name)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return _reader.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return _reader.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return _reader.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Return _reader.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return _reader.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return _reader.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return _reader.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _reader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return _reader.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _reader.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return _reader.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return _reader.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return _reader.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return _reader.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return _reader.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return _reader.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return _reader.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return _reader.GetInt64(ordinal)
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return _reader.GetString(ordinal)
        End Function
    End Class

End Namespace
