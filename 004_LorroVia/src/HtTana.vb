' Stores rows holding an input date, terminal, date, staff, warehouse and product codes and a
' quantity in LINK.dat, in either t_HtTana or the temporary TMP_TANA chosen at construction. It
' follows the same shape as HtShiire: the properties form the row buffer that Add and Edit write
' and Read(id) fills. Every statement goes through one DbInterface, and a non-empty db.myError
' after a call is rethrown as an exception. Transactions and Close/Dispose act on that same
' connection.
Imports Common
#Region "HtTana(t_HtTana)"
Public Class HtTana
    Implements IHtInterfase
    Implements IDisposable
    ''' <summary>
    ''' The one connection shared by all statements and transaction calls of the instance.
    ''' </summary>
    Dim db As DbInterface
    ''' <summary>
    ''' Joined by plain concatenation, so DBFolder needs its trailing separator.
    ''' </summary>
    Dim dbPath As String = SettingsMain.Setting.DBFolder & "LINK.dat"
#Region "フィールドプロパティ"
    ''' <summary>
    ''' Row buffer for Add, Edit and Read(id); Nothing maps to SQL Null.
    ''' </summary>
    Property InputDate As Nullable(Of Date)
    Property TerminalNo As String
    Property DenDate As Nullable(Of Date)
    Property TantoCode As String
    Property SoukoCode As String
    Property SyohinCode As String
    Property Suryo As Nullable(Of Double)
#End Region
    ''' <summary>
    ''' Table selects t_HtTana; any other value selects TMP_TANA.
    ''' </summary>
    Enum TableType As Integer
        Temp = 0
        Table = 1
    End Enum
    Dim TableName As String
    ''' <summary>
    ''' The table is fixed here and cannot be switched later.
    ''' </summary>
    Public Sub New(ByVal type As TableType)
        db = New JetDbAccess(dbPath)
        If type = TableType.Table Then
            TableName = "t_HtTana"
        Else
            TableName = "TMP_TANA"
        End If
    End Sub
    ''' <summary>
    ''' Empty after a successful call; any text here is what the methods below throw.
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
    ''' Inserts one row of seven columns; it either returns True or throws with db's message.
    ''' </summary>
    Function Add() As Boolean
        Try
            ' Values are appended in this column order, one per property.
            Dim strSQL As String = "INSERT INTO " & TableName & " ([INPUTDATE],[端末ID],[日付],[担当CD],[倉庫CD],[商品CD],[数量]) VALUES("
            ' Dates become #...# Jet literals; Nothing becomes Null.
            strSQL += If(InputDate Is Nothing, "Null,", "#" & InputDate & "#,")
            ' Quotes inside codes are doubled, so A'1 is sent as 'A''1'.
            strSQL += If(TerminalNo IsNot Nothing, "'" & TerminalNo.Replace("'", "''") & "',", "Null,")
            strSQL += If(DenDate Is Nothing, "Null,", "#" & DenDate & "#,")
            strSQL += If(TantoCode IsNot Nothing, "'" & TantoCode.Replace("'", "''") & "',", "Null,")
            strSQL += If(SoukoCode IsNot Nothing, "'" & SoukoCode.Replace("'", "''") & "',", "Null,")
            strSQL += If(SyohinCode IsNot Nothing, "'" & SyohinCode.Replace("'", "''") & "',", "Null,")
            ' Suryo is the last value, so it has no trailing comma.
            strSQL += If(Suryo Is Nothing, "Null", Suryo.ToString)
            strSQL += ")"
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
    ''' Rewrites all seven columns of the row with this ID, so unset properties clear their columns.
    ''' A non-positive id throws before any SQL is built.
    ''' </summary>
    Function Edit(ByVal id As Integer) As Boolean
        If id > 0 Then
            Try
                Dim strSQL As String = "UPDATE " & TableName & " SET "
                strSQL += "INPUTDATE=" & If(InputDate Is Nothing, "Null,", "#" & InputDate & "#,")
                strSQL += "端末ID=" & If(TerminalNo IsNot Nothing, "'" & TerminalNo.Replace("'", "''") & "',", "Null,")
                strSQL += "日付=" & If(DenDate Is Nothing, "Null,", "#" & DenDate & "#,")
                strSQL += "担当CD=" & If(TantoCode IsNot Nothing, "'" & TantoCode.Replace("'", "''") & "',", "Null,")
                strSQL += "倉庫CD=" & If(SoukoCode IsNot Nothing, "'" & SoukoCode.Replace("'", "''") & "',", "Null,")
                strSQL += "商品CD=" & If(SyohinCode IsNot Nothing, "'" & SyohinCode.Replace("'", "''") & "',", "Null,")
                ' As the final SET item, 数量 ends without a comma before the WHERE clause.
                strSQL += "数量=" & If(Suryo Is Nothing, "Null", Suryo.ToString)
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
    ''' Deletes one row by ID; ids of 0 or below are rejected with an exception.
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
    ''' Interface member that empties the whole table chosen at construction.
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
    ''' Loads the row into the properties only when Execute reports at least one row; otherwise the
    ''' old values stay, and True is returned if no error was set.
    ''' </summary>
    Function Read(ByVal id As Integer) As Boolean
        If id > 0 Then
            Try
                Dim strSQL As String = "SELECT * FROM " & TableName & " WHERE ID =" & id
                If db.Execute(strSQL) > 0 Then
                    InputDate = db.GetDateNullable("INPUTDATE")
                    TerminalNo = db.GetValue("端末ID")
                    DenDate = db.GetDate("日付")
                    TantoCode = db.GetValue("担当CD")
                    SoukoCode = db.GetValue("倉庫CD")
                    SyohinCode = db.GetValue("商品CD")
                    ' The quantity is read with GetDouble, while HtShiire goes through
                    ' CommonUtil.NullableDouble.
                    Suryo = db.GetDouble("数量")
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
    ''' Returns every row of the current table as a DataTable.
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
    ''' Copies all rows into t_HtTana_Bk by column position and keeps the source rows; a separate
    ''' Delete() is needed to clear them.
    ''' </summary>
    Function DataBackUp() As Boolean Implements IHtInterfase.DataBackUp
        Try
            Dim strSQL = "INSERT INTO [t_HtTana_Bk] SELECT [" & TableName & "].* FROM [" & TableName & "];"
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
    ''' Does not mark the instance disposed, so Dispose afterwards calls CloseAndDispose a second
    ''' time.
    ''' </summary>
    Public Sub Close() Implements IHtInterfase.Close
        db.CloseAndDispose()
    End Sub

#Region "IDisposable Support"
    Dim disposedValue As Boolean = False
    ''' <summary>
    ''' The flag makes a second Dispose a no-op for db.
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
    ''' Lets callers release the connection through Using.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
#End Region
