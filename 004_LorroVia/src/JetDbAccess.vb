' Wraps one Jet OLE DB connection to an Access database file, with one shared command and one data
' reader that are reused across calls. The constructor builds the connection string from the file
' path and opens the connection at once. Query or QueryAndRead, then Read, step through rows, and
' the typed getters read columns of the current row from that shared reader, turning database
' nulls into defaults. Execute and ExecuteScalar reuse the same command, and while a transaction
' from BeginTransaction is open they are enlisted in it until CommitTransaction or
' RollbackTransaction clears it. Most failures come back as False, -2 or Nothing, with the message
' left in myError. The ADOX methods list, link and delete tables through their own catalog
' connections and release the COM objects in Finally.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports ADOX

Public Class JetDbAccess
    Implements DbInterface, IDisposable


#Region "デストラクタとコンストラクタ"
    ''' <summary>
    ''' Disposeが既に呼ばれたか否かを保持する
    ''' </summary>
    Private disposedValue As Boolean = False
    ''' <summary>
    ''' オブジェクト開放のために呼ばれます
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Only the first call releases anything, because disposedValue is set after the check.
        ' When disposing is False, nothing is released, so managed objects are left to their own
        ' finalization.
        If Not Me.disposedValue Then
            If disposing Then
                Call CloseAndDispose()
            End If
        End If
        Me.disposedValue = True
    End Sub
    ''' <summary>
    ''' オブジェクト開放をするために呼ばれます
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Call Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(dbpath As String)
        ' The path is inserted as given, and Connect reads this same string back through
        ' myConnectString.
        _myConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + dbpath + ";"
        ' A failed open is not thrown here. myCon is left Nothing and the reason is kept in
        ' myError, so a caller must check myError or the results of later calls to notice the
        ' failure.
        Call Connect()
    End Sub
#End Region

#Region "専用フィールド"
    Private _myConnectString As String = Nothing
    Private myCon As OleDbConnection = Nothing
    ''' <summary>
    ''' Created by the field initializer, which runs before the constructor body, so Connect can
    ''' attach the connection to it. Query, Execute and ExecuteScalar all reuse this one command, so
    ''' its CommandText, Transaction and Parameters carry over from one call to the next.
    ''' </summary>
    Private myCommand As New OleDbCommand
    ''' <summary>
    ''' This is the only reader, opened by Query. Every typed getter reads the current row from it,
    ''' so they need a successful Query and a Read that returned True.
    ''' </summary>
    Private myReader As OleDbDataReader = Nothing
    ''' <summary>
    ''' Set by BeginTransaction and cleared by CommitTransaction or RollbackTransaction. While it is
    ''' not Nothing, it is attached to myCommand before each execution.
    ''' </summary>
    Private Tran As OleDbTransaction = Nothing
    Private _myError As String = ""
    ''' <summary>
    ''' Query and Execute set this before running the statement, so it shows the statement that
    ''' failed. ExecuteScalar and GetDataTable leave it unchanged.
    ''' </summary>
    Private _SqlString As String = ""
    ''' <summary>
    ''' Holds the result of the last Execute, including -2 after a failure. No other method changes
    ''' it.
    ''' </summary>
    Private _Count As Integer = 0
#End Region

#Region "パブリックフィールド"
    ''' <summary>
    ''' Parameters added here stay on the shared command for every following Query, Execute and
    ''' ExecuteScalar until the caller removes them.
    ''' </summary>
    Public ReadOnly Property Parameters As OleDbParameterCollection
        Get
            Return Me.myCommand.Parameters
        End Get
    End Property
    Public ReadOnly Property Count As Integer Implements DbInterface.Count
        Get
            Return _Count
        End Get
    End Property
    Public ReadOnly Property myConnectString As String Implements DbInterface.myConnectString
        Get
            Return _myConnectString
        End Get
    End Property
    Public ReadOnly Property myError As String Implements DbInterface.myError
        Get
            Return _myError
        End Get
    End Property
    Public ReadOnly Property SqlString As String Implements DbInterface.SqlString
        Get
            Return _SqlString
        End Get
    End Property
#End Region

#Region "パブリックメソッド"
    ''' <summary>
    ''' DBに接続する
    ''' </summary>
    ''' <returns></returns>
    Public Function Connect() As Boolean Implements DbInterface.Connect
        ' A reconnect disposes the previous connection first. myCommand is pointed at the new
        ' connection only after Open succeeds.
        If myCon IsNot Nothing Then
            myCon.Dispose()
        End If
        myCon = New OleDbConnection
        myCon.ConnectionString = myConnectString

        Try
            myCon.Open()
            myCommand.Connection = myCon
            Return True
        Catch ex As Exception
            ' Clearing myCon makes later calls that use it, such as BeginTransaction and
            ' GetDataTable, fail through their own Catch blocks.
            myCon = Nothing
            _myError = "接続エラーです" + vbCrLf
            _myError = _myError + "接続文字列=" + myConnectString + vbCrLf
            _myError = _myError + "システムのメッセージ=" + ex.Message + vbCrLf
            Return False
        End Try
    End Function
    ''' <summary>
    ''' トランザクション開始
    ''' </summary>
    ''' <returns></returns>
    Public Function BeginTransaction() As Boolean Implements DbInterface.BeginTransaction
        Try
            ' If myCon is Nothing, the exception is caught and False is returned. Only a fixed
            ' message is kept in this case, not the exception text.
            Tran = myCon.BeginTransaction()
            Return True
        Catch ex As Exception
            _myError = "トランザクション開始処理失敗"
            Return False
        End Try
    End Function
    ''' <summary>
    ''' トランザクションコミット
    ''' </summary>
    ''' <returns></returns>
    Public Function CommitTransaction() As Boolean Implements DbInterface.CommitTransaction
        Try
            ' With no open transaction, neither Return runs and the function ends with the Boolean
            ' default, False. myError is left as it was, for example after a commit without a
            ' begin.
            If Tran IsNot Nothing Then
                Tran.Commit()
                Return True
            End If
        Catch ex As Exception
            _myError = "トランザクションコミット失敗"
            Return False
        Finally
            ' Tran is cleared whether the commit succeeded or failed, so after a failed commit
            ' this object can no longer roll that transaction back.
            Tran = Nothing
        End Try
    End Function
    ''' <summary>
    ''' ロールバック
    ''' </summary>
    ''' <returns></returns>
    Public Function RollbackTransaction() As Boolean Implements DbInterface.RollbackTransaction
        Try
            ' Same flow as CommitTransaction. Without an open transaction the result is False and
            ' myError is unchanged.
            If Tran IsNot Nothing Then
                Tran.Rollback()
                Return True
            End If
        Catch ex As Exception
            _myError = "ロールバック失敗"
            Return False
        Finally
            Tran = Nothing
        End Try
    End Function
    ''' <summary>
    ''' DataTable取得
    ''' </summary>
    ''' <param name="SQL">SQL文</param>
    ''' <returns>DataTable</returns>
    Public Function GetDataTable(SQL As String, Optional tableName As String = "") As DataTable Implements DbInterface.GetDataTable
        Dim returnTable As New DataTable
        Try
            ' This adapter builds its own connection from the connection string instead of
            ' using myCon. The fill is therefore not part of any transaction begun on this
            ' object. If myCon is Nothing, the exception is caught and Nothing is returned
            ' with the message kept in myError.
            Using adapter As New OleDbDataAdapter(SQL, myCon.ConnectionString)
                adapter.Fill(returnTable)
                ' With an empty or missing tableName, the table keeps whatever name it already
                ' has.
                If String.IsNullOrEmpty(tableName) = False Then
                    returnTable.TableName = tableName
                End If
                Return returnTable
            End Using
        Catch ex As Exception
            _myError = ex.Message
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' OleDbDataReaderを取得する
    ''' </summary>
    ''' <param name="SQL">SQL文</param>
    ''' <returns>True:成功 False:失敗</returns>
    Public Function Query(SQL As String) As Boolean Implements DbInterface.Query
        _SqlString = SQL
        ' The reader must be closed before the shared command can execute again. A command that
        ' still has an open reader cannot run another statement.
        If myReader IsNot Nothing Then
            If myReader.IsClosed = False Then
                Call myReader.Close()
            End If
        End If

        myCommand.CommandText = SQL
        ' When the connection has a pending local transaction, the command must carry that
        ' transaction or execution fails.
        If Tran IsNot Nothing Then
            myCommand.Transaction = Tran
        End If

        Try
            ' A successful result means the statement ran. Rows are only reached through Read,
            ' which leaves the reader before the first row.
            myReader = myCommand.ExecuteReader()
            Return True
        Catch ex As Exception
            _myError = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 読み込みを行う
    ''' </summary>
    ''' <returns>True:読み込み成功 False:読み込み失敗</returns>
    Public Function Read() As Boolean Implements DbInterface.Read
        ' Read distinguishes a reader that was never created from one that has been closed. At the
        ' end of the rows, myReader.Read returns False without setting myError, so False alone
        ' does not separate "no more rows" from an error.
        If myReader IsNot Nothing Then
            If myReader.IsClosed = False Then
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
    ''' クエリを実行してReadを行う
    ''' </summary>
    ''' <param name="SQL">SQL文</param>
    ''' <returns>True False</returns>
    Public Function QueryAndRead(SQL As String) As Boolean Implements DbInterface.QueryAndRead
        ' Gives True only when the query ran and a first row exists, which leaves the reader on
        ' that row for the getters. An empty result gives False with myError unchanged.
        Dim ret As Boolean = Query(SQL)
        If ret = True Then
            ret = Read()
        End If
        Return ret
    End Function
    ''' <summary>
    ''' 更新系のSQLを実行する
    ''' </summary>
    ''' <param name="SQL"></param>
    ''' <returns>実行した処理数。失敗した場合は-2</returns>
    Public Function Execute(SQL As String) As Integer Implements DbInterface.Execute
        _SqlString = SQL


        ' cmd refers to the same object as myCommand, not a copy, so the Transaction, CommandText
        ' and Connection set here stay on the shared command.
        Dim cmd As OleDbCommand = myCommand
        If Tran IsNot Nothing Then
            cmd.Transaction = Tran
        End If
        cmd.CommandText = SQL
        ' The connection is assigned again on each call so the command follows the current myCon
        ' after a reconnect.
        cmd.Connection = myCon


        Dim result As Integer
        Try
            ' If a reader from Query is still open on this command, execution fails and is
            ' reported as -2. Call CloseReader first when mixing reads and updates.
            result = cmd.ExecuteNonQuery
        Catch ex As Exception
            ' -2 is used because it cannot be a real result of ExecuteNonQuery. For example, an
            ' UPDATE that changes 3 rows sets Count to 3, and a failing one sets Count to -2.
            result = -2
            _myError = ex.Message
        End Try
        _Count = result
        Return result
    End Function

    ''' <summary>
    ''' Unlike Execute, this method does not update SqlString or Count. It runs the statement on the
    ''' shared command under the same transaction rules.
    ''' </summary>
    Public Function ExecuteScalar(SQL As String) As Object Implements DbInterface.ExecuteScalar
        Dim cmd As OleDbCommand = myCommand
        If Tran IsNot Nothing Then
            cmd.Transaction = Tran
        End If
        cmd.CommandText = SQL
        cmd.Connection = myCon

        Dim r As Object
        Try
            ' An empty result set yields Nothing, the same as a failure, while a null in the first
            ' column comes back as DBNull.Value rather than Nothing.
            r = cmd.ExecuteScalar()
        Catch ex As Exception
            r = Nothing
            _myError = ex.Message
        End Try
        Return r
    End Function


    ''' <summary>
    ''' OleDbDataReaderからLong情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Public Function GetInt64(ByVal ColumnName As String) As Long Implements DbInterface.GetInt64
        Dim index As Integer
        Dim retInt As Int64 = 0
        index = 0
        ' GetOrdinal throws for an unknown column name, and this is not caught here. A reader that
        ' is Nothing or not on a row also throws. A database null returns 0, so it cannot be told
        ' apart from a stored 0.
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            retInt = 0
        Else
            ' Convert.ToInt64 rounds fractional values to the nearest even number. For example, a
            ' stored 2.5 gives 2 and 3.5 gives 4.
            retInt = Convert.ToInt64(myReader.GetValue(index))
        End If

        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからLong情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Public Function GetInt64(ByVal ColumnIndex As Integer) As Long Implements DbInterface.GetInt64
        Dim retInt As Int64 = 0

        ' The index overload skips the name lookup. An index outside the reader's columns throws
        ' and is not caught.
        If myReader.IsDBNull(ColumnIndex) = True Then
            retInt = 0
        Else
            retInt = Convert.ToInt64(myReader.GetValue(ColumnIndex))
        End If
        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからInt情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Public Function GetInt32(ByVal ColumnName As String) As Integer Implements DbInterface.GetInt32
        Dim index As Integer
        Dim retInt As Int32 = 0
        index = 0
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            retInt = 0
        Else
            ' A value outside the Int32 range, such as 3000000000, makes Convert.ToInt32 throw
            ' OverflowException, which is not caught. Fractional values round to the nearest even
            ' number, as in GetInt64.
            retInt = Convert.ToInt32(myReader.GetValue(index))
        End If

        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからInt情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Public Function GetInt32(ByVal ColumnIndex As Integer) As Integer Implements DbInterface.GetInt32
        Dim retInt As Integer = 0

        If myReader.IsDBNull(ColumnIndex) = True Then
            retInt = 0
        Else
            retInt = Convert.ToInt32(myReader.GetValue(ColumnIndex))
        End If
        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからDouble情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Public Function GetDouble(ColumnName As String) As Double Implements DbInterface.GetDouble
        Dim index As Integer
        Dim retInt As Double = 0
        index = 0
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            retInt = 0
        Else
            ' A text column is parsed with the current culture's number format, and text that does
            ' not parse throws.
            retInt = Convert.ToDouble(myReader.GetValue(index))
        End If

        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからDouble情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Public Function GetDouble(ColumnIndex As Integer) As Double Implements DbInterface.GetDouble
        Dim retInt As Double = 0

        If myReader.IsDBNull(ColumnIndex) = True Then
            retInt = 0
        Else
            retInt = Convert.ToDouble(myReader.GetValue(ColumnIndex))
        End If
        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからDecimal情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Public Function GetDecimal(ColumnName As String) As Decimal Implements DbInterface.GetDecimal
        Dim index As Integer
        Dim retInt As Decimal = Nothing
        index = 0
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            ' Assigning Nothing to a Decimal gives 0, so a null reads as 0D, just as in the
            ' integer getters.
            retInt = Nothing
        Else
            retInt = Convert.ToDecimal(myReader.GetValue(index))
        End If

        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからDecimal情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Public Function GetDecimal(ColumnIndex As Integer) As Decimal Implements DbInterface.GetDecimal
        Dim retInt As Decimal = Nothing

        If myReader.IsDBNull(ColumnIndex) = True Then
            retInt = Nothing
        Else
            retInt = Convert.ToDecimal(myReader.GetValue(ColumnIndex))
        End If
        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからInt情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Public Function GetNullable(ColumnName As String) As Integer? Implements DbInterface.GetNullable
        Dim index As Integer
        Dim retInt As Integer? = 0
        index = 0
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            ' Unlike GetInt32, a null comes back as Nothing, so 0 and null can be told apart.
            ' Non-null values are converted with the same rounding and overflow rules as GetInt32.
            retInt = Nothing
        Else
            retInt = Convert.ToInt32(myReader.GetValue(index))
        End If

        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからInt情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Public Function GetNullable(ColumnIndex As Integer) As Integer? Implements DbInterface.GetNullable
        Dim retInt As Integer? = 0

        If myReader.IsDBNull(ColumnIndex) = True Then
            retInt = Nothing
        Else
            retInt = Convert.ToInt32(myReader.GetValue(ColumnIndex))
        End If
        Return retInt
    End Function
    ''' <summary>
    ''' OleDbDataReaderからDate情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Public Function GetDateNullable(ColumnName As String) As Date? Implements DbInterface.GetDateNullable
        Dim index As Integer
        Dim retDate As Date? = Nothing
        index = 0
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            retDate = Nothing
        Else
            ' Convert.ToDateTime throws for text that is not a date, and that is not caught.
            ' GetDate returns Nothing in that case instead.
            retDate = Convert.ToDateTime(myReader.GetValue(index))
        End If

        Return retDate
    End Function
    ''' <summary>
    ''' OleDbDataReaderからDate情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Public Function GetDateNullable(ColumnIndex As Integer) As Date? Implements DbInterface.GetDateNullable
        Dim retDate As Date? = Nothing

        If myReader.IsDBNull(ColumnIndex) = True Then
            retDate = Nothing
        Else
            retDate = Convert.ToDateTime(myReader.GetValue(ColumnIndex))
        End If
        Return retDate
    End Function
    ''' <summary>
    ''' OleDbDataReaderから情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Public Function GetValue(ByVal ColumnName As String) As String Implements DbInterface.GetValue
        Dim index As Integer
        Dim retValue As String = ""
        index = 0
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            retValue = ""
        Else
            ' Numbers and dates are turned into text with the current culture. A null gives "",
            ' the same as an empty text value.
            retValue = myReader.GetValue(index).ToString()
        End If

        Return retValue
    End Function
    ''' <summary>
    ''' OleDbDataReaderから情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Public Function GetValue(ByVal ColumnIndex As Integer) As String Implements DbInterface.GetValue
        Dim retValue As String = ""

        If myReader.IsDBNull(ColumnIndex) = True Then
            retValue = ""
        Else
            retValue = myReader.GetValue(ColumnIndex).ToString()
        End If
        Return retValue
    End Function
    ''' <summary>
    ''' OleDbDataReaderからBool情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Public Function GetBoolean(ByVal ColumnName As String) As Boolean Implements DbInterface.GetBoolean
        Dim index As Integer
        Dim retValue As Boolean = False
        index = 0
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            retValue = False
        Else
            ' Only a value that is actually of type Boolean can give True. For example, an Integer
            ' column holding -1 or 1 gives False. The value is fetched twice, once for the type
            ' test and once for the cast.
            Return (TypeOf myReader.GetValue(index) Is Boolean AndAlso DirectCast(myReader.GetValue(index), Boolean))
        End If

        Return retValue
    End Function
    ''' <summary>
    ''' OleDbDataReaderからBool情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Public Function GetBoolean(ByVal ColumnIndex As Integer) As Boolean Implements DbInterface.GetBoolean
        Dim retValue As Boolean = False

        If myReader.IsDBNull(ColumnIndex) = True Then
            retValue = False
        Else
            Return (TypeOf myReader.GetValue(ColumnIndex) Is Boolean AndAlso DirectCast(myReader.GetValue(ColumnIndex), Boolean))
        End If
        Return retValue
    End Function
    ''' <summary>
    ''' OleDbDataReaderからDate?情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Function GetDate(ByVal ColumnName As String) As Nullable(Of DateTime) Implements DbInterface.GetDate
        Dim index As Integer
        Dim retDate As Nullable(Of DateTime) = Nothing
        index = 0
        index = myReader.GetOrdinal(ColumnName)

        If myReader.IsDBNull(index) = True Then
            retDate = Nothing
        Else
            ' The value goes through ToString and Date.TryParse instead of a direct cast, so
            ' unparsable text gives Nothing rather than an exception. The text round trip drops
            ' fractional seconds, for example 12:00:00.750 comes back as 12:00:00.
            Try
                Dim ret As Date
                If Date.TryParse(myReader.GetValue(index).ToString(), ret) = True Then
                    retDate = ret
                Else
                    retDate = Nothing
                End If
            Catch ex As Exception
                retDate = Nothing
                _myError = ex.Message
            End Try
        End If

        Return retDate
    End Function
    ''' <summary>
    ''' OleDbDataReaderからDate?情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Function GetDate(ByVal ColumnIndex As Integer) As Nullable(Of DateTime) Implements DbInterface.GetDate
        Dim retDate As Nullable(Of DateTime) = Nothing

        If myReader.IsDBNull(ColumnIndex) = True Then
            retDate = Nothing
        Else
            Try
                Dim ret As Date
                ' Same text round trip as the name overload. Any exception raised while reading
                ' the value is caught, and its message is kept in myError.
                If Date.TryParse(myReader.GetValue(ColumnIndex).ToString(), ret) = True Then
                    retDate = ret
                Else
                    retDate = Nothing
                End If
            Catch ex As Exception
                retDate = Nothing
                _myError = ex.Message
            End Try
        End If

        Return retDate
    End Function
    ''' <summary>
    ''' OleDbDataReaderからobject情報を取得する
    ''' </summary>
    ''' <param name="ColumnName">カラム名</param>
    ''' <returns>取得した値</returns>
    Function GetObject(ByVal ColumnName As String) As Object Implements DbInterface.GetObject
        Dim index As Integer = 0
        index = myReader.GetOrdinal(ColumnName)

        ' DBNull is turned into Nothing here, unlike ExecuteScalar, which returns DBNull.Value.
        ' Any other value is returned with the provider's own type.
        If myReader.IsDBNull(index) Then
            Return Nothing
        End If
        Return myReader.GetValue(index)
    End Function
    ''' <summary>
    ''' OleDbDataReaderからobject情報を取得する
    ''' </summary>
    ''' <param name="ColumnIndex">カラムインデックス</param>
    ''' <returns>取得した値</returns>
    Function GetObject(ByVal ColumnIndex As Integer) As Object Implements DbInterface.GetObject
        If myReader.IsDBNull(ColumnIndex) Then
            Return Nothing
        End If
        Return myReader.GetValue(ColumnIndex)
    End Function
    ''' <summary>
    ''' Accessデータベースのテーブルをリンクする
    ''' sourceMdbPath=リンク元データベース
    ''' </summary>
    ''' <returns>成功すればTrue</returns>
    Public Function TableLink(ByVal sourceMdbPath As String) As Boolean
        ' The catalog opens its own connection from the stored connection string, separate from
        ' myCon.
        Dim cat As New ADOX.Catalog()
        Dim tableList As New List(Of String)

        Try
            cat.ActiveConnection = _myConnectString
            ' Every user table and every link in the source is linked under the same name, and
            ' links in the source are linked again. If the source cannot be read, its message
            ' is thrown and kept in myError.
            tableList = GetTableName(sourceMdbPath)
            If tableList Is Nothing Then
                Throw New Exception(_myError)
            End If
            For Each tName As String In tableList
                Dim table As New ADOX.Table()
                table.Name = tName
                table.ParentCatalog = cat
                ' These provider properties must be set before Append, so that Jet creates a link
                ' to the remote table instead of an empty local table.
                table.Properties("Jet OLEDB:Create Link").Value = True
                table.Properties("Jet OLEDB:Link Datasource").Value = sourceMdbPath
                table.Properties("Jet OLEDB:Remote Table Name").Value = tName
                ' Append throws if a table with the same name already exists. Links appended
                ' before the failure stay in place, and the exception is rethrown after its
                ' message is stored.
                cat.Tables.Append(table)
            Next
            Return True
        Catch e As Exception
            _myError = e.Message
            Throw
        Finally
            ' Tables and ActiveConnection are released before the catalog that owns them. Each is
            ' released all the way down to a count of zero.
            FinalReleaseComObject(cat.Tables)
            FinalReleaseComObject(cat.ActiveConnection)
            FinalReleaseComObject(cat)
            If Not cat Is Nothing Then
                cat = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' 自身のデータベースに含まれるテーブル名を取得する
    ''' </summary>
    ''' <returns>テーブル名の入ったIList 取得に失敗したらNothing</returns>
    Public Function GetTableName() As List(Of String)
        Dim cat As New ADOX.Catalog()
        Dim returnList As New List(Of String)

        Try
            cat.ActiveConnection = _myConnectString

            For i As Integer = 0 To cat.Tables.Count - 1
                ' Only user tables and linked tables are kept. Other catalog types, such as system
                ' tables and views, are skipped. A database with no such tables gives an empty
                ' list, while a failure gives Nothing.
                If cat.Tables(i).Type = "TABLE" OrElse cat.Tables(i).Type = "LINK" Then
                    returnList.Add(cat.Tables(i).Name)
                End If
            Next
            Return returnList
        Catch e As Exception
            _myError = e.Message
            Return Nothing
        Finally
            FinalReleaseComObject(cat.Tables)
            FinalReleaseComObject(cat.ActiveConnection)
            FinalReleaseComObject(cat)
            If Not cat Is Nothing Then
                cat = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' 指定されたmdbのテーブル名を取得する
    ''' </summary>
    ''' <returns>テーブル名の入ったIList 取得に失敗したらNothing</returns>
    Public Function GetTableName(ByVal mdbPath As String) As List(Of String)
        Dim cat As New ADOX.Catalog()
        Dim returnList As New List(Of String)

        Try
            ' This connection string is built from mdbPath with the same provider, so the listed
            ' database can be any file, not this instance's own.
            cat.ActiveConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mdbPath
            For i As Integer = 0 To cat.Tables.Count - 1
                If cat.Tables(i).Type = "TABLE" OrElse cat.Tables(i).Type = "LINK" Then
                    returnList.Add(cat.Tables(i).Name)
                End If
            Next
            Return returnList
        Catch e As Exception
            _myError = e.Message
            Return Nothing

        Finally
            FinalReleaseComObject(cat.Tables)
            FinalReleaseComObject(cat.ActiveConnection)
            FinalReleaseComObject(cat)
            If Not cat Is Nothing Then
                cat = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' テーブルを削除する
    ''' </summary>
    ''' <param name="tableName">テーブル名のリスト(String)</param>
    Public Function DeleteTable(tableName As List(Of String)) As Boolean
        Dim cat As New ADOX.Catalog

        ' There is no Catch, so an unknown table name throws to the caller with myError unchanged.
        ' Tables deleted before that name stay deleted. An empty list returns True.
        Try
            cat.ActiveConnection = _myConnectString
            For Each item As String In tableName
                cat.Tables.Delete(item)
            Next
            Return True
        Finally
            FinalReleaseComObject(cat.Tables)
            FinalReleaseComObject(cat.ActiveConnection)
            FinalReleaseComObject(cat)
            If Not cat Is Nothing Then
                cat = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' リーダーを閉じる
    ''' </summary>
    Public Sub CloseReader() Implements DbInterface.CloseReader
        If myReader IsNot Nothing Then
            If myReader.IsClosed = False Then
                Call myReader.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' リーダーとコネクションを閉じる
    ''' </summary>
    Public Sub Close() Implements DbInterface.Close
        ' The objects stay allocated, but Query and Execute fail until Connect opens a new
        ' connection.
        If myReader IsNot Nothing Then
            If myReader.IsClosed = False Then
                Call myReader.Close()
            End If
        End If
        If myCon IsNot Nothing Then
            If myCon.State = ConnectionState.Open Then
                myCon.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' リーダーとコネクションを閉じてリソースを開放
    ''' </summary>
    Public Sub CloseAndDispose() Implements DbInterface.CloseAndDispose
        If myReader IsNot Nothing Then
            If myReader.IsClosed = False Then
                Call myReader.Close()
            End If
        End If
        If myCon IsNot Nothing Then
            If myCon.State = ConnectionState.Open Then
                Call myCon.Close()
            End If
            ' myCommand is disposed and cleared only when a connection object exists, so after a
            ' failed Connect the command is left as it is. Once it is cleared, Query and
            ' Parameters throw instead of returning a result.
            Call myCon.Dispose()
            Call myCommand.Dispose()
            myCommand = Nothing
            myReader = Nothing
            myCon = Nothing
        End If
    End Sub
    ''' <summary>
    ''' COMオブジェクトの解放
    ''' </summary>
    Private Sub FinalReleaseComObject(ByVal obj As Object)
        ' ReleaseComObject returns the remaining reference count, so the loop repeats until that
        ' count reaches zero. After that, other code holding the same wrapper can no longer use
        ' it.
        If Not obj Is Nothing AndAlso Marshal.IsComObject(obj) Then
            Do
            Loop While (Marshal.ReleaseComObject(obj) > 0)
        End If
    End Sub
    ''' <summary>
    ''' クラス名を返す
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function ToString() As String Implements DbInterface.ToString
        ' The same fixed text is returned whatever the connected file.
        Return "DBAccess"
    End Function
#End Region

End Class
