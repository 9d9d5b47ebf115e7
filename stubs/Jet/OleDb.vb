' Stand-in for System.Data.OleDb with the Microsoft Jet 4.0 provider (Mono's OleDb only throws): the
' connection, command, reader, adapter, parameters and transaction the program uses, running the
' Jet SQL on the SQLite files of JetEngine. Only the members the program calls do real work; the
' rest of the ADO.NET base classes' abstract members are one-line fill-ins.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Friend Inner As SqliteConnection
        ' Files attached to Inner (full path, upper case -> schema name).
        Friend Attached As New Dictionary(Of String, String)

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Overrides Sub Open()
            If Inner IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Attached.Clear()
            Inner = JetEngine.OpenFile(JetEngine.DataSourceOf(_connectionString), True, Attached)
        End Sub

        Public Overrides Sub Close()
            If Inner Is Nothing Then Return
            Inner.Dispose()
            Inner = Nothing
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return DirectCast(BeginDbTransaction(IsolationLevel.ReadCommitted), OleDbTransaction)
        End Function

        ''' <summary>
        ''' In this stub the requested isolation level is ignored: every transaction is opened as
        ''' ReadCommitted and reports ReadCommitted. System.Data.OleDb passes the requested level to
        ''' the provider, and its transaction reports that level back.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            If Inner Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            ' A deferred transaction, so that another connection can still write until this one does.
            Return New OleDbTransaction(Me, Inner.BeginTransaction(IsolationLevel.ReadCommitted))
        End Function

        ' Tables: rows of TABLE_NAME and TABLE_TYPE (TABLE, LINK, SYSTEM TABLE), restricted by type.
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            If Inner Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            ' Only the Tables schema is served here, and only with TABLE_NAME and TABLE_TYPE. The
            ' library's GetOleDbSchemaTable accepts many schema GUIDs and returns more columns,
            ' such as TABLE_CATALOG, TABLE_SCHEMA and DESCRIPTION.
            If schema <> OleDbSchemaGuid.Tables Then Throw New NotSupportedException(schema.ToString())
            Dim dt As New DataTable("Tables")
            dt.Columns.Add("TABLE_NAME", GetType(String))
            dt.Columns.Add("TABLE_TYPE", GetType(String))
            Dim wanted As Object = If(restrictions IsNot Nothing AndAlso restrictions.Length > 3, restrictions(3), Nothing)
            For Each t As String() In JetEngine.TableList(Inner)
                If wanted Is Nothing OrElse String.Equals(CStr(wanted), t(1), StringComparison.OrdinalIgnoreCase) Then dt.Rows.Add(t(0), t(1))
            Next
            Return dt
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return JetEngine.DataSourceOf(_connectionString)
            End Get
        End Property
        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "04.00.0000"
            End Get
        End Property
        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub
        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand(Nothing, Me)
        End Function
    End Class

    Public Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly _connection As OleDbConnection
        Friend Inner As SqliteTransaction

        Friend Sub New(ByVal connection As OleDbConnection, ByVal inner As SqliteTransaction)
            _connection = connection
            Me.Inner = inner
        End Sub

        Public Overrides Sub Commit()
            If Inner Is Nothing Then Throw New InvalidOperationException("The transaction has already been committed or rolled back.")
            Inner.Commit()
            Inner = Nothing
        End Sub

        Public Overrides Sub Rollback()
            If Inner Is Nothing Then Throw New InvalidOperationException("The transaction has already been committed or rolled back.")
            Inner.Rollback()
            Inner = Nothing
        End Sub

        Public Shadows ReadOnly Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
        End Property
        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
        End Property
        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return IsolationLevel.ReadCommitted
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private _text As String = ""
        Private _connection As OleDbConnection
        Private _transaction As OleDbTransaction
        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            _text = If(cmdText, "")
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return _transaction
            End Get
            Set(ByVal value As OleDbTransaction)
                _transaction = value
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        ' The SQLite command for the statement: rewritten, with the first values bound to its ? markers.
        Private Function Build() As SqliteCommand
            If _connection Is Nothing OrElse _connection.Inner Is Nothing Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            JetEngine.AttachLinks(_connection.Inner, _connection.Attached)
            Dim markers As Integer
            Dim cm As New SqliteCommand(JetSql.Rewrite(_text, _connection.Inner, _connection.Attached, markers), _connection.Inner)
            If markers > _parameters.Count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            For i As Integer = 0 To markers - 1
                Dim p As OleDbParameter = _parameters(i)
                cm.Parameters.Add(New SqliteParameter() With {.Value = JetEngine.ToDbValue(p.Value, p.OleDbType)})
            Next
            ' Here, if the command has no transaction, or one from another connection, the
            ' statement simply runs outside any transaction. System.Data.OleDb instead throws
            ' InvalidOperationException when the connection has a pending local transaction and
            ' the command's Transaction is missing or belongs to a different connection.
            If _transaction IsNot Nothing AndAlso _transaction.Inner IsNot Nothing AndAlso _transaction.Connection Is _connection Then cm.Transaction = _transaction.Inner
            Return cm
        End Function

        ' The number of rows changed, or -1 for a statement that changes none, such as a SELECT.
        Public Overrides Function ExecuteNonQuery() As Integer
            Using cm As SqliteCommand = Build()
                Dim verb As String = JetSql.Verb(_text)
                If verb <> "INSERT" AndAlso verb <> "UPDATE" AndAlso verb <> "DELETE" Then
                    cm.ExecuteReader().Close()
                    Return -1
                End If
                Return cm.ExecuteNonQuery()
            End Using
        End Function

        ' The first column of the first row, or Nothing when there is no row.
        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = ExecuteReader()
                Return If(r.Read(), r.GetValue(0), Nothing)
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim cm As SqliteCommand = Build()
            Return New OleDbDataReader(cm, cm.ExecuteReader(), If((behavior And CommandBehavior.CloseConnection) <> 0, _connection, Nothing))
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property
        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _transaction
            End Get
            Set(ByVal value As DbTransaction)
                _transaction = DirectCast(value, OleDbTransaction)
            End Set
        End Property
        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' CommandTimeout and CommandType are stored but never read, so text given as
        ''' StoredProcedure or TableDirect still runs as plain SQL. Cancel and Prepare below also do
        ''' nothing. The library's command acts on all of these.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Public Overrides Sub Cancel()
        End Sub
        Public Overrides Sub Prepare()
        End Sub
    End Class

    ' A result as Jet names it: a name that a join gives twice is Table.Column. A date that an
    ' expression gives (Max, Last) is read back as a Date.
    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _command As SqliteCommand
        Private ReadOnly _reader As SqliteDataReader
        Private ReadOnly _closeConnection As OleDbConnection
        Private ReadOnly _names As String()

        Friend Sub New(ByVal command As SqliteCommand, ByVal reader As SqliteDataReader, ByVal closeConnection As OleDbConnection)
            _command = command
            _reader = reader
            _closeConnection = closeConnection
            ReDim _names(reader.FieldCount - 1)
            Dim seen As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To _names.Length - 1
                _names(i) = reader.GetName(i)
                seen(_names(i)) = If(seen.ContainsKey(_names(i)), seen(_names(i)), 0) + 1
            Next
            Dim schema As DataTable = Nothing
            For i As Integer = 0 To _names.Length - 1
                If seen(_names(i)) < 2 Then Continue For
                If schema Is Nothing Then schema = reader.GetSchemaTable()
                Dim table As String = Convert.ToString(schema.Rows(i)("BaseTableName"), CultureInfo.InvariantCulture)
                If table <> "" Then _names(i) = table & "." & _names(i)
            Next
        End Sub

        Public Overrides Function Read() As Boolean
            Return _reader.Read()
        End Function

        Public Overrides Sub Close()
            If _reader.IsClosed Then Return
            _reader.Close()
            _command.Dispose()
            If _closeConnection IsNot Nothing Then _closeConnection.Close()
        End Sub

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _reader.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _names.Length
            End Get
        End Property

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return _names(ordinal)
        End Function

        ' An exact name first, then the name after the table's dot (the first such column wins).
        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            For i As Integer = 0 To _names.Length - 1
                If String.Equals(_names(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            For i As Integer = 0 To _names.Length - 1
                If String.Equals(_names(i).Substring(_names(i).IndexOf("."c) + 1), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return _reader.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Dim v As Object = _reader.GetValue(ordinal)
            Dim d As Date
            If TypeOf v Is String AndAlso String.IsNullOrEmpty(_reader.GetDataTypeName(ordinal)) AndAlso
               Date.TryParseExact(CStr(v), JetEngine.DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            Return v
        End Function

        Public Overrides Function GetValues(ByVal values As Object()) As Integer
            Dim n As Integer = Math.Min(values.Length, _names.Length)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return _reader.GetFieldType(ordinal)
        End Function

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        ''' <summary>
        ''' These typed getters convert the value with Convert under the current culture, so a
        ''' column of another type gives a converted value. System.Data.OleDb's reader throws
        ''' InvalidCastException when the column's type does not match the getter.
        ''' </summary>
        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal), CultureInfo.CurrentCulture)
        End Function
        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return _reader.GetGuid(ordinal)
        End Function
        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _reader.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _reader.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return _reader.GetDataTypeName(ordinal)
        End Function
        Public Overrides Function GetSchemaTable() As DataTable
            Return _reader.GetSchemaTable()
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
        Public Overrides Function NextResult() As Boolean
            Return _reader.NextResult()
        End Function
        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _reader.HasRows
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _reader.RecordsAffected
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        ' The adapter opens its own connection from the string for each Fill.
        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Dim cm As OleDbCommand = TryCast(SelectCommand, OleDbCommand)
            ' Disposing this adapter also disposes its select command's connection when that
            ' connection is closed. The library's DbDataAdapter.Dispose does not dispose the
            ' connections of its commands.
            If disposing AndAlso cm IsNot Nothing AndAlso cm.Connection IsNot Nothing AndAlso cm.Connection.State = ConnectionState.Closed Then cm.Connection.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        ' The type the value is converted to when the statement runs.
        Public Property OleDbType As OleDbType = OleDbType.VarWChar
        Public Overrides Property Value As Object
        Public Overrides Property ParameterName As String = ""
        ''' <summary>
        ''' OleDbType and DbType are independent here, and ResetDbType does nothing. In
        ''' System.Data.OleDb, setting either one updates the other.
        ''' </summary>
        Public Overrides Property DbType As DbType = DbType.String
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Sub ResetDbType()
        End Sub
    End Class

    ' Positional: the names are kept but the order alone decides which ? a value fills.
    Public Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _list As New List(Of OleDbParameter)

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            _list.Add(value)
            Return value
        End Function

        Public Overloads Function Add(ByVal name As String, ByVal dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return _list(index)
            End Get
            Set(ByVal value As OleDbParameter)
                _list(index) = value
            End Set
        End Property

        Public Overrides Function Add(ByVal value As Object) As Integer
            _list.Add(DirectCast(value, OleDbParameter))
            Return _list.Count - 1
        End Function
        Public Overrides Sub Clear()
            _list.Clear()
        End Sub
        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return _list.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return _list.IndexOf(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            _list.Insert(index, DirectCast(value, OleDbParameter))
        End Sub
        Public Overrides Sub Remove(ByVal value As Object)
            _list.Remove(DirectCast(value, OleDbParameter))
        End Sub
        Public Overrides Sub RemoveAt(ByVal index As Integer)
            _list.RemoveAt(index)
        End Sub
        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            ' An unknown name makes IndexOf return -1, so List.RemoveAt throws
            ' ArgumentOutOfRangeException here. The library's collection throws
            ' IndexOutOfRangeException for a parameter name it does not contain.
            _list.RemoveAt(IndexOf(parameterName))
        End Sub
        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub
        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            DirectCast(_list, ICollection).CopyTo(array, index)
        End Sub
        Public Overrides Function GetEnumerator() As IEnumerator
            Return _list.GetEnumerator()
        End Function
        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return _list(index)
        End Function
        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            ' As with RemoveAt above, a missing name throws ArgumentOutOfRangeException from the
            ' list here, where the library throws IndexOutOfRangeException.
            Return _list(IndexOf(parameterName))
        End Function
        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            _list(index) = DirectCast(value, OleDbParameter)
        End Sub
        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            _list(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub
        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _list
            End Get
        End Property
    End Class

End Namespace
