Imports System.Data.Common

''' <summary>
''' Base of MsMdb and MsSql. The derived class assigns the provider's connection, command and
''' adapter, then calls Connect. One command and at most one open reader are shared by every call,
''' as in JetDbAccess. Failures are not thrown: they return -2, Nothing or False and keep the
''' message in MyError.
''' </summary>
Public MustInherit Class DBBase
    Implements IDisposable

    ''' <summary>
    ''' Holds the connection string the derived class sets; Connect copies it onto the connection
    ''' before opening.
    ''' </summary>
    Protected _ConnectionString As String = ""
    Protected _Connection As DbConnection
    Protected _Command As DbCommand
    Protected _Adapter As DbDataAdapter
    ''' <summary>
    ''' The one reader shared by QueryAndRead, Read and GetString. Each method that runs the shared
    ''' command calls CloseReader first, so a reader left open by an earlier query is closed before
    ''' the next command runs.
    ''' </summary>
    Private _Reader As DbDataReader
    ''' <summary>
    ''' Set by BeginTransaction and cleared by EndTransaction. If it is still set when Dispose runs,
    ''' Dispose rolls it back.
    ''' </summary>
    Private _Transaction As DbTransaction
    Private _MyError As String = ""

    ''' <summary>
    ''' The message of the most recent failure.
    ''' </summary>
    Public ReadOnly Property MyError() As String
        Get
            Return _MyError
        End Get
    End Property

    ''' <summary>
    ''' DBに接続する
    ''' </summary>
    Public Function Connect() As Boolean
        Try
            ' The string must be assigned before Open. The command gets the connection only after
            ' Open succeeds, so a failed Connect leaves _Command with no connection.
            _Connection.ConnectionString = _ConnectionString
            _Connection.Open()
            _Command.Connection = _Connection
            Return True
        Catch ex As Exception
            _MyError = "接続エラーです" & vbCrLf & "システムのメッセージ=" & ex.Message
            Return False
        End Try
    End Function

    Public Function BeginTransaction() As Boolean
        Try
            _Transaction = _Connection.BeginTransaction()
            ' Because every call shares _Command, every statement run after this line belongs to
            ' the transaction until it is committed or rolled back.
            _Command.Transaction = _Transaction
            Return True
        Catch ex As Exception
            _MyError = "トランザクション開始処理失敗"
            Return False
        End Try
    End Function

    Public Function CommitTransaction() As Boolean
        Return EndTransaction(True)
    End Function

    Public Function RollbackTransaction() As Boolean
        Return EndTransaction(False)
    End Function

    Private Function EndTransaction(ByVal commit As Boolean) As Boolean
        ' Without an open transaction this returns False and leaves MyError as it was, so MyError
        ' may still show an older failure.
        If _Transaction Is Nothing Then Return False
        Try
            If commit Then _Transaction.Commit() Else _Transaction.Rollback()
            Return True
        Catch ex As Exception
            _MyError = If(commit, "トランザクションコミット失敗", "ロールバック失敗")
            Return False
        Finally
            ' The transaction is cleared even when Commit or Rollback throws, so the next
            ' BeginTransaction starts from a clean state.
            _Transaction = Nothing
            _Command.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' クエリを実行してReadを行う。行が無いか失敗した場合はFalse
    ''' </summary>
    Public Function QueryAndRead(ByVal sql As String) As Boolean
        CloseReader()
        Try
            _Command.CommandText = sql
            _Reader = _Command.ExecuteReader()
        Catch ex As Exception
            _MyError = ex.Message
            Return False
        End Try
        ' Returns the first Read. False here means either no rows or a failure; when there are no
        ' rows, MyError is not updated.
        Return Read()
    End Function

    Public Function Read() As Boolean
        If _Reader Is Nothing OrElse _Reader.IsClosed Then
            _MyError = "Query が一度も実行されていません"
            Return False
        End If
        Return _Reader.Read()
    End Function

    Public Function GetString(ByVal columnName As String) As String
        ' Reads the current row, so QueryAndRead or Read must have returned True first. DBNull
        ' becomes "", and other values use ToString (for example, 12 gives "12").
        Dim value As Object = _Reader(columnName)
        Return If(value Is DBNull.Value, "", value.ToString())
    End Function

    ''' <summary>
    ''' 更新系のSQLを実行する。失敗した場合は-2
    ''' </summary>
    Public Function Execute(ByVal sql As String) As Integer
        CloseReader()
        Try
            _Command.CommandText = sql
            ' ExecuteNonQuery returns -1 for statements that report no row count, so -2 is used to
            ' mark a failure apart from that.
            Return _Command.ExecuteNonQuery()
        Catch ex As Exception
            _MyError = ex.Message
            Return -2
        End Try
    End Function

    ''' <summary>
    ''' 先頭行の先頭列を返す。失敗した場合はNothing
    ''' </summary>
    Public Function ExecuteScalar(ByVal sql As String) As Object
        CloseReader()
        Try
            _Command.CommandText = sql
            ' ExecuteScalar also returns Nothing for an empty result, so Nothing does not always
            ' mean a failure. Check MyError as well.
            Return _Command.ExecuteScalar()
        Catch ex As Exception
            _MyError = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' DataTable取得。失敗した場合はNothing
    ''' </summary>
    Public Function GetDataTable(ByVal sql As String, ByVal tableName As String) As DataTable
        CloseReader()
        Dim table As New DataTable
        Try
            _Command.CommandText = sql
            ' The adapter uses the shared command, so Fill runs inside any open transaction.
            _Adapter.SelectCommand = _Command
            _Adapter.Fill(table)
            If Not String.IsNullOrEmpty(tableName) Then table.TableName = tableName
            Return table
        Catch ex As Exception
            _MyError = ex.Message
            Return Nothing
        End Try
    End Function

    Private Sub CloseReader()
        If _Reader IsNot Nothing AndAlso Not _Reader.IsClosed Then _Reader.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseReader()
        If _Transaction IsNot Nothing Then _Transaction.Rollback()
        ' The adapter and command are disposed before the connection they use.
        _Adapter.Dispose()
        _Command.Dispose()
        _Connection.Dispose()
        GC.SuppressFinalize(Me)
    End Sub
End Class
