' Wraps one SQL Server connection, one reused SqlCommand and at most one open SqlDataReader behind
' DbInterface, so callers run SQL text and read rows through typed getters. The constructor opens
' the connection at once. Query stores a reader that Read advances, and the Get methods read the
' current row of that reader. Execute, ExecuteScalar and each new Query first close any reader
' still open, so a new command never starts while an earlier reader is open on the same
' connection. BeginTransaction stores a transaction that Query, Execute and ExecuteScalar attach
' to the command until Commit or Rollback clears it, and database errors in these calls come back
' as a return value plus a message in myError.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

''' <summary>
''' SQL Server用のDataAccess
''' </summary>
''' <remarks></remarks>
Public Class SqlDbAccess

    Implements DbInterface
    Implements IDisposable

    ''' <summary>
    ''' Public field that is also read through the myConnectString property, and Connect reads it
    ''' there. Changing it before calling Connect again points the next connection elsewhere.
    ''' </summary>
    Public _myConnectString As String = Nothing

    ''' <summary>
    ''' Stays Nothing after a failed Connect and after CloseAndDispose, so BeginTransaction then
    ''' hits an exception and returns False.
    ''' </summary>
    Private myCon As SqlConnection = Nothing

    ''' <summary>
    ''' One command object shared by Query, Execute and ExecuteScalar, and each call overwrites its
    ''' CommandText. Parameters added through the Parameters property stay on it for every later
    ''' call, because nothing here removes them.
    ''' </summary>
    Private myCommand As New SqlCommand()


    ''' <summary>
    ''' Reader from the latest Query. The getters all read its current row, so they need a
    ''' successful Query followed by a Read that returned True.
    ''' </summary>
    Private myReader As SqlDataReader = Nothing

    ''' <summary>
    ''' Set by BeginTransaction and cleared by Commit or Rollback. While it is set, Query, Execute
    ''' and ExecuteScalar attach it to the shared command.
    ''' </summary>
    Private Tran As SqlTransaction = Nothing

    ''' <summary>
    ''' Holds the message of the latest failure only. No successful call resets it, so check a
    ''' method's return value before trusting this text.
    ''' </summary>
    Public _myError As String = ""
    ''' <summary>
    ''' Set by Query and Execute. ExecuteScalar leaves the previous text in place.
    ''' </summary>
    Public _SqlString As String = ""
    ''' <summary>
    ''' Set only by Execute: the affected row count, or -2 after a failure.
    ''' </summary>
    Public _Count As Integer = 0

    Public ReadOnly Property Parameters() As System.Data.SqlClient.SqlParameterCollection
        Get
            Return myCommand.Parameters
        End Get
    End Property

    Public ReadOnly Property Count() As Integer Implements DbInterface.Count
        Get
            Return _Count
        End Get
    End Property
    ''' <summary>
    ''' 接続文字列
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property myConnectString() As String Implements DbInterface.myConnectString
        Get
            Return _myConnectString
        End Get
    End Property
    ''' <summary>
    ''' エラーメッセージ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property myError() As String Implements DbInterface.myError
        Get
            Return _myError
        End Get

    End Property
    ''' <summary>
    ''' 最後に実行したSQL
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SqlString() As String Implements DbInterface.SqlString
        Get
            Return _SqlString
        End Get
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="connectString">接続文字列</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal connectString As String)

        _myConnectString = connectString
        ' The Boolean from Connect is discarded here, so a failed connection shows up only through
        ' myError and through later calls that fail.
        Me.Connect()

    End Sub
    ''' <summary>
    ''' 接続処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Connect() As Boolean Implements DbInterface.Connect


        ' A new connection object is built on every call.
        myCon = New SqlConnection()
        myCon.ConnectionString = myConnectString
        Try
            myCon.Open()
            ' The command is bound to the connection only after Open succeeds. Execute and
            ' ExecuteScalar rebind it themselves, but Query relies on this assignment.
            myCommand.Connection = myCon
            Return True
        Catch ex As Exception
            ' Connection failure is reported only by the return value and myError. The server
            ' name is copied into the message.
            myCon = Nothing
            _myError = "接続エラーです" & vbCrLf
            _myError &= "接続先=" & New SqlConnectionStringBuilder(myConnectString).DataSource & vbCrLf
            _myError &= "システムのメッセージ=" & ex.Message & vbCrLf
            Return False
        End Try
    End Function

    Public Function BeginTransaction() As Boolean Implements DbInterface.BeginTransaction
        Try
            ' If Connect failed, myCon is Nothing and the resulting exception is caught here, so
            ' the method returns False with a message.
            Tran = myCon.BeginTransaction
            Return True
        Catch ex As Exception
            _myError = "トランザクション開始処理失敗"
            Return False
        End Try
    End Function

    Public Function CommitTransaction() As Boolean Implements DbInterface.CommitTransaction

        Try
            ' When no transaction is open, the Try block falls through and the function returns
            ' the default False without changing myError. For example, a second Commit after a
            ' successful one returns False.
            If Not Tran Is Nothing Then
                Tran.Commit()
                Return True
            End If
        Catch ex As Exception
            _myError = "トランザクションコミット失敗"
            Return False
        Finally
            ' Tran is cleared on success and on failure alike, so statements after any Commit
            ' attempt run outside a transaction until BeginTransaction is called again.
            Tran = Nothing
        End Try

    End Function

    Public Function RollbackTransaction() As Boolean Implements DbInterface.RollbackTransaction
        Try
            If Not Tran Is Nothing Then
                Tran.Rollback()
                Return True
            End If
        Catch ex As Exception
            _myError = "ロールバック失敗"
            Return False
        Finally
            ' As in CommitTransaction, Tran is cleared whatever the outcome, and a call with no
            ' open transaction returns False.
            Tran = Nothing
        End Try

    End Function

    ''' <summary>
    ''' SQL文による直接の取得
    ''' </summary>
    ''' <param name="SQL"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDataTable(ByVal SQL As String, Optional ByVal tableName As String = "") As DataTable Implements DbInterface.GetDataTable

        Dim myTbl As New DataTable

        Try
            ' This path does not set _SqlString or attach Tran. Any failure returns Nothing and
            ' sets myError.
            Using adp As New SqlDataAdapter(SQL, myCon)
                ' Fill loads every row into memory, so the table stays usable after the connection
                ' closes. This method does not close a reader left open by Query.
                adp.Fill(myTbl)
                ' An empty tableName keeps the default name that DataTable assigns.
                If Not String.IsNullOrEmpty(tableName) Then
                    myTbl.TableName = tableName
                End If
                Return myTbl
            End Using
        Catch ex As Exception
            _myError = ex.Message
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' SQL文の実行
    ''' </summary>
    ''' <param name="SQL"></param>
    ''' <remarks></remarks>
    Public Function Query(ByVal SQL As String) As Boolean Implements DbInterface.Query

        ' The SQL is recorded before it runs, so after a False return SqlString shows the
        ' statement that failed.
        _SqlString = SQL

        ' Only one reader is kept. Any rows still unread from the previous query are lost when it
        ' closes here.
        If Not myReader Is Nothing AndAlso Not myReader.IsClosed Then
            myReader.Close()
        End If
        myCommand.CommandText = SQL
        If Not Tran Is Nothing Then
            myCommand.Transaction = Tran
        End If

        Try
            ' On success the reader sits before the first row, so Read must return True before any
            ' getter is used.
            myReader = myCommand.ExecuteReader()
            Return True
        Catch ex As Exception
            _myError = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' データの取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Read() As Boolean Implements DbInterface.Read

        ' The two failures get different messages: Query never ran, or the reader was closed by
        ' CloseReader, Close or a later Execute or ExecuteScalar. A False from myReader.Read
        ' itself means there are no more rows, and myError is left unchanged.
        If Not myReader Is Nothing Then
            If Not myReader.IsClosed Then
                Return myReader.Read()
            Else
                _myError = "Reader は閉じられています"
                Return False
            End If
        Else
            _myError = "Query が一度も実行されていません"
            Return False
        End If


    End Function
    ''' <summary>
    ''' 指定したSQL文を実行して、データを取得
    ''' </summary>
    ''' <param name="SQL"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function QueryAndRead(ByVal SQL As String) As Boolean Implements DbInterface.QueryAndRead

        ' Returns True only when the query ran and produced at least one row, and it leaves the
        ' reader on that row. A SELECT matching no rows returns False, and myError keeps whatever
        ' it held before.
        Dim Success As Boolean = Me.Query(SQL)
        If Success Then
            Success = Me.Read
        End If
        Return Success
    End Function

    ''' <summary>
    ''' SQLを実行（Insert,Update,Deleteなど）
    ''' </summary>
    ''' <param name="SQL"></param>
    ''' <remarks></remarks>
    Public Function Execute(ByVal SQL As String) As Integer Implements DbInterface.Execute

        ' Closes the reader for the same reason as Query: the shared connection then carries only
        ' this command.
        If Not myReader Is Nothing Then
            If Not myReader.IsClosed Then
                myReader.Close()
            End If
        End If
        Dim wk_SQL As String
        _SqlString = SQL
        With myCommand
            If Not Tran Is Nothing Then
                .Transaction = Tran
            End If
            wk_SQL = SQL
            .CommandText = wk_SQL
            ' The command is rebound to the current connection on each call, so this path works
            ' even after the command was bound elsewhere.
            .Connection = myCon

            Try
                Dim ret As Integer = .ExecuteNonQuery()
                .Dispose()
                ' The value is the affected row count from ExecuteNonQuery, for example 3 for an
                ' UPDATE touching three rows. The value -2 marks an exception, which keeps it
                ' apart from the -1 that ExecuteNonQuery gives for statements such as SELECT.
                _Count = ret
                Return ret
            Catch ex As Exception
                _myError = ex.Message
                .Dispose()
                _Count = -2
                Return -2
            End Try
        End With

    End Function

    ''' <summary>
    ''' 値１つだけ取得する場合に使用(Count等)
    ''' </summary>
    ''' <param name="SQL"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExecuteScalar(ByVal SQL As String) As Object Implements DbInterface.ExecuteScalar

        ' Any open reader is closed first, as in Execute.
        If Not myReader Is Nothing Then
            If Not myReader.IsClosed Then
                myReader.Close()
            End If
        End If
        Dim wk_SQL As String

        With myCommand
            If Not Tran Is Nothing Then
                .Transaction = Tran
            End If

            wk_SQL = SQL
            .CommandText = wk_SQL
            .Connection = myCon
            Try
                ' Returns the first column of the first row. Nothing comes back both when there
                ' are no rows and on failure, while a SQL NULL in that cell comes back as
                ' DBNull.Value.
                Dim ret As Object = .ExecuteScalar()
                .Dispose()
                Return ret
            Catch ex As Exception
                _myError = ex.Message
                .Dispose()
                Return Nothing
            End Try


        End With
    End Function

    ''' <summary>
    ''' Column-name getters resolve the name with GetOrdinal, which throws for an unknown name. No
    ''' getter catches errors from myReader, so each one needs the reader positioned by a Read that
    ''' returned True. NULL becomes 0, and Convert.ToInt64 accepts other numeric types, rounding a
    ''' decimal 2.5 to 2.
    ''' </summary>
    Public Function GetInt64(ByVal ColumnName As String) As Int64 Implements DbInterface.GetInt64
        Dim wk_Int64 As Int64 = 0
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Int64 = 0
        Else
            wk_Int64 = Convert.ToInt64(myReader.GetValue(ColumnIndex))
        End If

        Return wk_Int64
    End Function

    ''' <summary>
    ''' Index overload with the same NULL-to-0 rule. ColumnIndex is zero-based in the SELECT list.
    ''' </summary>
    Public Function GetInt64(ByVal ColumnIndex As Integer) As Int64 Implements DbInterface.GetInt64
        Dim wk_Int64 As Int64 = 0
        If myReader.IsDBNull(ColumnIndex) Then
            wk_Int64 = 0
        Else
            wk_Int64 = Convert.ToInt64(myReader.GetValue(ColumnIndex))
        End If

        Return wk_Int64

    End Function

    ''' <summary>
    ''' Convert.ToInt32 throws for values outside the Int32 range, for example a bigint 3000000000,
    ''' and nothing here catches it.
    ''' </summary>
    Public Function GetInt32(ByVal ColumnName As String) As Integer Implements DbInterface.GetInt32
        Dim wk_Int32 As Integer = 0
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Int32 = 0
        Else
            wk_Int32 = Convert.ToInt32(myReader.GetValue(ColumnIndex))
        End If

        Return wk_Int32


    End Function

    ''' <summary>
    ''' NULL becomes 0 here as in the name overload, so a NULL cell and a stored 0 look the same to
    ''' the caller.
    ''' </summary>
    Public Function GetInt32(ByVal ColumnIndex As Integer) As Integer Implements DbInterface.GetInt32
        Dim wk_Int32 As Integer = 0
        If myReader.IsDBNull(ColumnIndex) Then
            wk_Int32 = 0
        Else
            wk_Int32 = Convert.ToInt32(myReader.GetValue(ColumnIndex))
        End If

        Return wk_Int32

    End Function

    ''' <summary>
    ''' A decimal or integer column is converted to Double, and a NULL becomes 0.
    ''' </summary>
    Public Function GetDouble(ByVal ColumnName As String) As Double Implements DbInterface.GetDouble
        Dim wk_Dbl As Double = 0
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Dbl = 0
        Else
            wk_Dbl = Convert.ToDouble(myReader.GetValue(ColumnIndex))
        End If

        Return wk_Dbl


    End Function

    Public Function GetDouble(ByVal ColumnIndex As Integer) As Double Implements DbInterface.GetDouble
        Dim wk_Dbl As Double = 0
        If myReader.IsDBNull(ColumnIndex) Then
            wk_Dbl = 0
        Else
            wk_Dbl = Convert.ToDouble(myReader.GetValue(ColumnIndex))
        End If

        Return wk_Dbl
    End Function

    ''' <summary>
    ''' A new Decimal starts at zero, and a NULL cell likewise yields 0.
    ''' </summary>
    Public Function GetDecimal(ByVal ColumnName As String) As Decimal Implements DbInterface.GetDecimal
        Dim wk_Dec As New Decimal
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Dec = 0
        Else
            wk_Dec = Convert.ToDecimal(myReader.GetValue(ColumnIndex))
        End If

        Return wk_Dec


    End Function

    Public Function GetDecimal(ByVal ColumnIndex As Integer) As Decimal Implements DbInterface.GetDecimal
        Dim wk_Dec As New Decimal
        If myReader.IsDBNull(ColumnIndex) Then
            wk_Dec = 0
        Else
            wk_Dec = Convert.ToDecimal(myReader.GetValue(ColumnIndex))
        End If

        Return wk_Dec
    End Function

    ''' <summary>
    ''' Unlike the numeric getters, NULL yields Nothing instead of 0, so callers can tell a missing
    ''' value from zero. The non-null value relies on VB's implicit conversion from Object to
    ''' Integer?.
    ''' </summary>
    Public Function GetNullable(ByVal ColumnName As String) As Integer? Implements DbInterface.GetNullable
        Dim wk_Nullable As Integer? = 0
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Nullable = Nothing
        Else
            wk_Nullable = myReader.GetValue(ColumnIndex)
        End If

        Return wk_Nullable


    End Function

    Public Function GetNullable(ByVal ColumnIndex As Integer) As Integer? Implements DbInterface.GetNullable

        Dim wk_Nullable As Integer? = 0

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Nullable = Nothing
        Else
            wk_Nullable = myReader.GetValue(ColumnIndex)
        End If

        Return wk_Nullable
    End Function

    ''' <summary>
    ''' NULL becomes an empty string, so it cannot be told apart from an empty text column. Other
    ''' values use ToString, which formats dates and numbers by the current culture.
    ''' </summary>
    Public Function GetValue(ByVal ColumnName As String) As String Implements DbInterface.GetValue
        Dim wk_Value As String = ""
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Value = ""
        Else
            wk_Value = myReader.GetValue(ColumnIndex).ToString()
        End If

        Return wk_Value

    End Function

    Public Function GetValue(ByVal ColumnIndex As Integer) As String Implements DbInterface.GetValue
        Dim wk_Value As String = ""

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Value = ""
        Else
            wk_Value = myReader.GetValue(ColumnIndex).ToString
        End If

        Return wk_Value

    End Function

    ''' <summary>
    ''' Only a value that is already Boolean, such as a SQL Server bit column, yields its own value.
    ''' NULL and any other type, such as an int 1 or the text "true", yield False.
    ''' </summary>
    Public Function GetBoolean(ByVal ColumnName As String) As Boolean Implements DbInterface.GetBoolean
        Dim wk_Bool As Boolean = False
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Bool = False
        Else
            If TypeOf myReader.GetValue(ColumnIndex) Is Boolean Then
                Return DirectCast(myReader.GetValue(ColumnIndex), Boolean)
            Else
                Return False
            End If
        End If

        Return wk_Bool


    End Function

    Public Function GetBoolean(ByVal ColumnIndex As Integer) As Boolean Implements DbInterface.GetBoolean

        Dim wk_Bool As Boolean = False

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Bool = False
        Else
            If TypeOf myReader.GetValue(ColumnIndex) Is Boolean Then
                Return DirectCast(myReader.GetValue(ColumnIndex), Boolean)
            Else
                Return False
            End If
        End If

        Return wk_Bool
    End Function

    ''' <summary>
    ''' The value is turned into text and parsed back with Date.TryParse in the current culture. A
    ''' datetime column round-trips this way, and a text column holding a parseable date is also
    ''' accepted. Text that fails to parse yields Nothing without setting myError.
    ''' </summary>
    Public Function GetDate(ByVal ColumnName As String) As Date? Implements DbInterface.GetDate
        Dim wk_Date? As Date = Nothing
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Date = Nothing
        Else

            Try
                Dim d As Date
                If Date.TryParse(myReader.GetValue(ColumnIndex).ToString, d) Then
                    wk_Date = d
                    Exit Try
                Else
                    wk_Date = Nothing
                End If

            Catch ex As Exception
                wk_Date = Nothing
                _myError = ex.Message
            End Try
        End If

        Return wk_Date

    End Function

    ''' <summary>
    ''' The index overload follows the same text round-trip and parse rules as the name overload.
    ''' </summary>
    Public Function GetDate(ByVal ColumnIndex As Integer) As Date? Implements DbInterface.GetDate
        Dim wk_Date As Date? = Nothing
        If myReader.IsDBNull(ColumnIndex) Then
            wk_Date = Nothing
        Else
            Try
                Dim d As Date
                If Date.TryParse(myReader.GetValue(ColumnIndex).ToString, d) Then
                    wk_Date = d
                    Exit Try
                Else
                    wk_Date = Nothing
                End If

            Catch ex As Exception
                wk_Date = Nothing
                _myError = ex.Message
            End Try
        End If

        Return wk_Date

    End Function

    ''' <summary>
    ''' NULL becomes Nothing rather than DBNull.Value, so callers test the result with Is Nothing.
    ''' </summary>
    Public Function GetObject(ByVal ColumnName As String) As Object Implements DbInterface.GetObject
        Dim wk_obj As Object
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_obj = Nothing
        Else
            wk_obj = myReader.GetValue(ColumnIndex)
        End If

        Return wk_obj

    End Function

    Public Function GetObject(ByVal ColumnIndex As Integer) As Object Implements DbInterface.GetObject
        Dim wk_obj As Object

        If myReader.IsDBNull(ColumnIndex) Then
            wk_obj = Nothing
        Else
            wk_obj = myReader.GetValue(ColumnIndex)
        End If

        Return wk_obj

    End Function
    ''' <summary>
    ''' Unlike GetDate, there is no text round-trip and no catch. The raw value is converted to Date
    ''' directly, and any conversion error reaches the caller.
    ''' </summary>
    Public Function GetDateNullable(ByVal ColumnName As String) As Date? Implements DbInterface.GetDateNullable
        Dim wk_Date As Date? = Nothing
        Dim ColumnIndex As Integer = 0

        ColumnIndex = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Date = Nothing
        Else
            wk_Date = myReader.GetValue(ColumnIndex)
        End If

        Return wk_Date

    End Function
    Public Function GetDateNullable(ByVal ColumnIndex As Integer) As Date? Implements DbInterface.GetDateNullable
        Dim wk_Date As Date? = Nothing

        If myReader.IsDBNull(ColumnIndex) Then
            wk_Date = Nothing
        Else
            wk_Date = myReader.GetValue(ColumnIndex)
        End If

        Return wk_Date

    End Function
    ''' <summary>
    ''' Closes the reader and the connection but keeps the objects and any Tran in place. A later
    ''' Connect can therefore open a new connection for this instance.
    ''' </summary>
    Public Sub Close() Implements DbInterface.Close
        If Not myReader Is Nothing Then
            If Not myReader.IsClosed Then myReader.Close()
        End If

        If Not myCon Is Nothing Then
            If myCon.State = ConnectionState.Open Then myCon.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes only the reader, and the connection stays open for further commands.
    ''' </summary>
    Public Sub CloseReader() Implements DbInterface.CloseReader
        If Not myReader Is Nothing Then
            If Not myReader.IsClosed Then myReader.Close()
        End If


    End Sub

    Public Sub CloseAndDispose() Implements DbInterface.CloseAndDispose
        If Not myReader Is Nothing Then
            If Not myReader.IsClosed Then myReader.Close()
        End If


        ' Tran is disposed before the connection closes. Disposing a transaction that was never
        ' committed rolls back its work.
        If Not Tran Is Nothing Then Tran.Dispose()

        If Not myCon Is Nothing Then

            If myCon.State = ConnectionState.Open Then myCon.Close()

            myCon.Dispose()
            myCommand.Dispose()
            ' With the command gone, a later Connect hits an exception inside its Try block and
            ' returns False.
            myCommand = Nothing
            myReader = Nothing
            myCon = Nothing

        End If
    End Sub


    Public Overrides Function ToString() As String Implements DbInterface.ToString
        ' Returns a fixed label whatever the connection is.
        Return "DBAccess"
    End Function
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Managed cleanup runs only when disposing is True. The flag becomes True either
                ' way, so any repeated call does nothing.
                Me.CloseAndDispose()
            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Visual Basic によって追加されたコードは、破棄可能なパターンを正しく実装することです。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。 クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        ' No finalizer is declared in this class, so this call matters only for a derived class
        ' that adds one.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
