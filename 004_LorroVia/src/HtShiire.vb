' Stores rows holding an input date, terminal, slip number and date, staff, warehouse, supplier
' and product codes, quantity, unit price and amount in the Jet database file LINK.dat. Each
' instance works on either t_HtShi or the temporary TMP_SHIIRE, chosen once at construction. The
' properties act as a row buffer: Add and Edit write them out as literal SQL, and Read(id) fills
' them back in. Every statement runs through one DbInterface, and a non-empty db.myError after a
' call is raised as an exception, so methods return True or throw. Transactions, Close and Dispose
' all act on that same connection.
Imports Common
#Region "履歴データ仕入(t_HtShi)"
Public Class HtShiire
    Implements IHtInterfase
    Implements IDisposable
    ''' <summary>
    ''' Single connection used by every method, including the transaction calls, so statements
    ''' issued between BeginTransaction and Commit or RollBack all go through this one db object.
    ''' </summary>
    Dim db As DbInterface
    ''' <summary>
    ''' Evaluated as a field initializer, before the constructor body opens the connection; DBFolder
    ''' must already end with a path separator for the file name to join correctly.
    ''' </summary>
    Dim dbPath As String = SettingsMain.Setting.DBFolder & "LINK.dat"
#Region "フィールドプロパティ"
    ''' <summary>
    ''' Properties left as Nothing are written as SQL Null by Add and Edit; Read(id) overwrites all
    ''' of them when a row is found.
    ''' </summary>
    Property InputDate As Nullable(Of Date)
    Property TerminalNo As String
    Property DenNo As Nullable(Of Integer)
    Property DenDate As Nullable(Of Date)
    Property TantoCode As String
    Property ShiireCode As String
    Property SyohinCode As String
    Property SoukoCode As String
    Property Suryo As Nullable(Of Double)
    Property Tanka As Nullable(Of Decimal)
    Property Kingaku As Nullable(Of Decimal)
#End Region
    ''' <summary>
    ''' Only Table maps to t_HtShi; Temp, and any other value cast to this enum, falls through to
    ''' TMP_SHIIRE.
    ''' </summary>
    Enum TableType As Integer
        Temp = 0
        Table = 1
    End Enum
    Dim TableName As String
    ''' <summary>
    ''' Opens the connection and fixes TableName for the life of the instance, so working on both
    ''' tables needs two instances.
    ''' </summary>
    Public Sub New(ByVal type As TableType)
        db = New JetDbAccess(dbPath)
        If type = TableType.Table Then
            TableName = "t_HtShi"
        Else
            TableName = "TMP_SHIIRE"
        End If
    End Sub
    ''' <summary>
    ''' Message left by the last db call; every method below treats a non-empty value as failure.
    ''' </summary>
    Function Err() As String
        Return db.myError
    End Function
    Function BeginTransaction() As Boolean
        Return db.BeginTransaction
    End Function

    Function Commit() As Boolean
        Return db.CommitTransaction
    End Function
    Function RollBack() As Boolean
        Return db.RollbackTransaction
    End Function
    ''' <summary>
    ''' Inserts one row built from the properties; returns True on success and never returns False,
    ''' because any error is thrown.
    ''' </summary>
    Function Add() As Boolean
        Try
            ' The values appended below must follow this column list, which puts 倉庫CD before
            ' 仕入先CD, unlike the property declarations.
            Dim strSQL As String = "INSERT INTO " & TableName & " ([INPUTDATE],[端末ID],[伝票番号],[日付],[担当CD],[倉庫CD],[仕入先CD],[商品CD],[数量],[単価],[金額]) VALUES("
            ' Dates are wrapped in # as Jet date literals, built from the Date's default string
            ' form.
            strSQL += If(InputDate Is Nothing, "Null,", "#" & InputDate & "#,")
            ' Strings are single-quoted with embedded quotes doubled, so O'Neil becomes 'O''Neil'.
            strSQL += If(TerminalNo IsNot Nothing, "'" & TerminalNo.Replace("'", "''") & "',", "Null,")
            strSQL += If(DenNo Is Nothing, "Null,", DenNo & ",")
            strSQL += If(DenDate Is Nothing, "Null,", "#" & DenDate & "#,")
            strSQL += If(TantoCode IsNot Nothing, "'" & TantoCode.Replace("'", "''") & "',", "Null,")
            strSQL += If(SoukoCode IsNot Nothing, "'" & SoukoCode.Replace("'", "''") & "',", "Null,")
            strSQL += If(ShiireCode IsNot Nothing, "'" & ShiireCode.Replace("'", "''") & "',", "Null,")
            strSQL += If(SyohinCode IsNot Nothing, "'" & SyohinCode.Replace("'", "''") & "',", "Null,")
            strSQL += If(Suryo Is Nothing, "Null,", Suryo.ToString & ",")
            strSQL += If(Tanka Is Nothing, "Null,", Tanka.ToString & ",")
            ' The last value carries no trailing comma, so the list closes cleanly at the ")"
            ' below.
            strSQL += If(Kingaku Is Nothing, "Null", Kingaku.ToString)
            strSQL += ")"
            db.Execute(strSQL)
            ' Success is judged from db.myError rather than from Execute's return value.
            If String.IsNullOrEmpty(db.myError) Then
                Return True
            Else
                Throw New Exception(db.myError)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace intact.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Overwrites every column of the row with this ID, so properties left Nothing clear their
    ''' columns; call Read(id) first to change only some fields. An id of 0 or below throws before
    ''' any SQL runs.
    ''' </summary>
    Function Edit(ByVal id As Integer) As Boolean
        If id > 0 Then
            Try
                Dim strSQL As String = "UPDATE " & TableName & " SET "
                strSQL += "INPUTDATE=" & If(InputDate Is Nothing, "Null,", "#" & InputDate & "#,")
                strSQL += "端末ID=" & If(TerminalNo IsNot Nothing, "'" & TerminalNo.Replace("'", "''") & "',", "Null,")
                strSQL += "伝票番号=" & If(DenNo Is Nothing, "Null,", DenNo & ",")
                strSQL += "日付=" & If(DenDate Is Nothing, "Null,", "#" & DenDate & "#,")
                strSQL += "担当CD=" & If(TantoCode IsNot Nothing, "'" & TantoCode.Replace("'", "''") & "',", "Null,")
                strSQL += "倉庫CD=" & If(SoukoCode IsNot Nothing, "'" & SoukoCode.Replace("'", "''") & "',", "Null,")
                strSQL += "仕入先CD=" & If(ShiireCode IsNot Nothing, "'" & ShiireCode.Replace("'", "''") & "',", "Null,")
                strSQL += "商品CD=" & If(SyohinCode IsNot Nothing, "'" & SyohinCode.Replace("'", "''") & "',", "Null,")
                strSQL += "数量=" & If(Suryo Is Nothing, "Null,", Suryo & ",")
                strSQL += "単価=" & If(Tanka Is Nothing, "Null,", Tanka & ",")
                strSQL += "金額=" & If(Kingaku Is Nothing, "Null", Kingaku.ToString)
                ' Success depends only on db.myError, not on how many rows the WHERE clause
                ' matched.
                strSQL += " WHERE ID =" & id
                db.Execute(strSQL)
                If String.IsNullOrEmpty(db.myError) Then
                    Return True
                Else
                    Throw New Exception(db.myError)
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception("指定されたIDが不正です。(edit)")
        End If
    End Function

    ''' <summary>
    ''' Removes the single row with this ID; a non-positive id throws without touching the table.
    ''' </summary>
    Function Delete(ByVal id As Integer) As Boolean
        If id > 0 Then
            Try
                Dim strSQL As String = "DELETE FROM " & TableName & " WHERE ID =" & id
                db.Execute(strSQL)
                If String.IsNullOrEmpty(db.myError) Then
                    Return True
                Else
                    Throw New Exception(db.myError)
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception("指定されたIDが不正です。(Delete)")
        End If
    End Function
    ''' <summary>
    ''' Interface member that removes every row from the table chosen at construction.
    ''' </summary>
    Function Delete() As Boolean Implements IHtInterfase.Delete
        Try
            Dim strSQL As String = "DELETE FROM " & TableName
            db.Execute(strSQL)
            If String.IsNullOrEmpty(db.myError) Then
                Return True
            Else
                Throw New Exception(db.myError)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When no row has this ID, the properties keep their previous values, and the result is still
    ''' True if myError is empty.
    ''' </summary>
    Function Read(ByVal id As Integer) As Boolean
        If id > 0 Then
            Try
                Dim strSQL As String = "SELECT * FROM " & TableName & " WHERE ID =" & id
                ' Execute's result is used as a row count; only a positive count loads the fields.
                If db.Execute(strSQL) > 0 Then
                    InputDate = db.GetDateNullable("INPUTDATE")
                    TerminalNo = db.GetValue("端末ID")
                    DenNo = db.GetInt32("伝票番号")
                    DenDate = db.GetDate("日付")
                    TantoCode = db.GetValue("担当CD")
                    SoukoCode = db.GetValue("倉庫CD")
                    ShiireCode = db.GetValue("仕入先CD")
                    SyohinCode = db.GetValue("商品CD")
                    ' Numeric columns are converted through CommonUtil helpers into the nullable
                    ' types of the properties.
                    Suryo = CommonUtil.NullableDouble(db.GetValue("数量"))
                    Tanka = CommonUtil.NullableDecimal(db.GetValue("単価"))
                    Kingaku = CommonUtil.NullableDecimal(db.GetValue("金額"))
                End If
                If String.IsNullOrEmpty(db.myError) Then
                    Return True
                Else
                    Throw New Exception(db.myError)
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception("指定されたIDが不正です。(Delete)")
        End If
    End Function

    ''' <summary>
    ''' Returns every row of the current table as a DataTable and leaves the properties untouched.
    ''' </summary>
    Function Read() As DataTable
        Try
            Dim bsql = "SELECT * FROM " & TableName & ";"
            Dim ds = db.GetDataTable(bsql, "")
            If String.IsNullOrEmpty(db.myError) Then
                Return ds
            Else
                Throw New Exception(db.myError)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Appends all rows of the current table, main or temporary, to t_HtShi_Bk. Because the INSERT
    ''' has no column list, the rows go in by position, so the backup table needs the same column
    ''' layout. The source rows remain, so clearing them takes a separate Delete().
    ''' </summary>
    Function DataBackUp() As Boolean Implements IHtInterfase.DataBackUp
        Try
            Dim strSQL = "INSERT INTO [t_HtShi_Bk] SELECT [" & TableName & "].* FROM [" & TableName & "];"
            db.Execute(strSQL)
            If String.IsNullOrEmpty(db.myError) Then
                Return True
            Else
                Throw New Exception(db.myError)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Closes the connection without setting disposedValue, so a later Dispose calls
    ''' CloseAndDispose again.
    ''' </summary>
    Public Sub Close() Implements IHtInterfase.Close
        db.CloseAndDispose()
    End Sub

#Region "IDisposable Support"
    Dim disposedValue As Boolean = False
    ''' <summary>
    ''' disposedValue stops repeated Dispose calls from closing db twice; the only caller here
    ''' passes True.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                db.CloseAndDispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Entry point for Using blocks, releasing the connection when the block ends.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
#End Region
