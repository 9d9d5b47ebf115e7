' Reads and writes rows of slip number, dates, staff, warehouse, customer and product codes,
' quantity, unit price and amount, in either t_HtUri or TMP_URIAGE of the LINK.dat database,
' chosen once in the constructor. The public properties act as a single record buffer: set them
' and call Add or Edit(id) to write, or call Read(id) to fill them from a stored row. Every
' operation builds a SQL string, runs it through the db object and then checks db.myError,
' throwing an Exception with that text when it is not empty. Transactions, bulk delete and backup
' copying use the same db object, which Close or Dispose releases.
Imports DatabaseAccess
Public Class HtUriage
    Implements IDisposable, IHtInterfase
    Private db As LorroVia.DbInterface
    ''' <summary>
    ''' Built by plain concatenation, so the DBFolder setting must already end with a path
    ''' separator; it is evaluated at construction, before the constructor body opens the file.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting.DBFolder & "LINK.dat"
    Private TableName As String

    Public Enum TableType
        Temp
        Table
    End Enum

    ''' <summary>
    ''' Any value other than TableType.Table, including Temp, selects TMP_URIAGE; the name is then
    ''' spliced into every statement, so both tables need the same column names, including ID.
    ''' </summary>
    Public Sub New(type As TableType)
        db = New LorroVia.JetDbAccess(dbPath)
        If type = TableType.Table Then
            TableName = "t_HtUri"
        Else
            TableName = "TMP_URIAGE"
        End If
    End Sub

    Public Property InputDate() As Nullable(Of DateTime)
    Public Property TerminalNo() As String
    Public Property DenNo() As Nullable(Of Integer)
    Public Property DenDate() As Nullable(Of DateTime)
    Public Property TantoCode() As String
    Public Property TokuiCode() As String
    Public Property SyohinCode() As String
    Public Property SoukoCode() As String
    Public Property Suryo() As Nullable(Of Double)
    Public Property Tanka() As Nullable(Of Decimal)
    Public Property Kingaku() As Nullable(Of Decimal)


#Region "IHtInterfase"
    Public Function Err() As String
        Return db.myError
    End Function

    ''' <summary>
    ''' BeginTransaction
    ''' </summary>
    Public Function BeginTransaction() As Boolean
        ' Passes the db object's result straight through; Commit and RollBack below do the same to
        ' end the transaction.
        Return db.BeginTransaction
    End Function

    ''' <summary>
    ''' Commit
    ''' </summary>
    Public Function Commit() As Boolean
        Return db.CommitTransaction
    End Function

    ''' <summary>
    ''' Rollback
    ''' </summary>
    Public Function RollBack() As Boolean
        Return db.RollbackTransaction
    End Function

    ''' <summary>
    ''' わたしを追加
    ''' </summary>
    Public Function Add() As Boolean
        Dim sql As String
        Try
            ' Columns and values are listed in the same order, so a new field must be added to
            ' both lists at the same position.
            sql = "INSERT INTO " & TableName & " ("
            sql &= "[INPUTDATE],"
            sql &= "[端末ID],"
            sql &= "[伝票番号],"
            sql &= "[日付],"
            sql &= "[担当CD],"
            sql &= "[倉庫CD],"
            sql &= "[得意先CD],"
            sql &= "[商品CD],"
            sql &= "[数量],"
            sql &= "[単価],"
            sql &= "[金額]) VALUES("
            ' Nothing becomes SQL Null; dates are wrapped in # as Access date literals, using the
            ' value's default string form.
            sql &= If(Me.InputDate Is Nothing, "Null,", "#" & Me.InputDate & "#,")
            ' Quotes are doubled so the value stays one literal: a code O'K is written as 'O''K'.
            sql &= If(Me.TerminalNo Is Nothing, "Null,", "'" & Me.TerminalNo.Replace("'", "''") & "',")
            sql &= If(Me.DenNo Is Nothing, "Null,", Me.DenNo & ",")
            sql &= If(Me.DenDate Is Nothing, "Null,", "#" & Me.DenDate & "#,")
            sql &= If(Me.TantoCode Is Nothing, "Null,", "'" & Me.TantoCode.Replace("'", "''") & "',")
            sql &= If(Me.SoukoCode Is Nothing, "Null,", "'" & Me.SoukoCode.Replace("'", "''") & "',")
            sql &= If(Me.TokuiCode Is Nothing, "Null,", "'" & Me.TokuiCode.Replace("'", "''") & "',")
            sql &= If(Me.SyohinCode Is Nothing, "Null,", "'" & Me.SyohinCode.Replace("'", "''") & "',")
            sql &= If(Me.Suryo Is Nothing, "Null,", Me.Suryo.ToString & ",")
            sql &= If(Me.Tanka Is Nothing, "Null,", Me.Tanka.ToString & ",")
            ' The last value carries no trailing comma before the closing parenthesis.
            sql &= If(Me.Kingaku Is Nothing, "Null", Me.Kingaku.ToString)
            sql &= ")"
            db.Execute(sql)
            ' db.Execute reports failure through myError rather than by throwing, so the text is
            ' checked and raised here; the Catch below rethrows it unchanged to the caller.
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
    ''' わたしを変更
    ''' </summary>
    Public Function Edit(ByVal id As Integer) As Boolean
        ' IDs of zero or below are rejected before any SQL is built.
        If id > 0 Then
            Dim sql As String
            Try
                ' The SET list omits 伝票番号, so an edit keeps the stored slip number; only the row
                ' whose ID matches is changed.
                sql = "UPDATE " & TableName & " SET "
                sql &= "INPUTDATE=" & If(Me.InputDate Is Nothing, "Null,", "#" & Me.InputDate & "#,")
                sql &= "端末ID=" & If(Me.TerminalNo Is Nothing, "Null,", "'" & Me.TerminalNo.Replace("'", "''") & "',")
                sql &= "日付=" & If(Me.DenDate Is Nothing, "Null,", "#" & Me.DenDate & "#,")
                sql &= "担当CD=" & If(Me.TantoCode Is Nothing, "Null,", "'" & Me.TantoCode.Replace("'", "''") & "',")
                sql &= "倉庫CD=" & If(Me.SoukoCode Is Nothing, "Null,", "'" & Me.SoukoCode.Replace("'", "''") & "',")
                sql &= "得意先CD=" & If(Me.TokuiCode Is Nothing, "Null,", "'" & Me.TokuiCode.Replace("'", "''") & "',")
                sql &= "商品CD=" & If(Me.SyohinCode Is Nothing, "Null,", "'" & Me.SyohinCode.Replace("'", "''") & "',")
                sql &= "数量=" & If(Me.Suryo Is Nothing, "Null,", Me.Suryo & ",")
                sql &= "単価=" & If(Me.Tanka Is Nothing, "Null,", Me.Tanka & ",")
                sql &= "金額=" & If(Me.Kingaku Is Nothing, "Null", Me.Kingaku.ToString)
                sql &= " WHERE ID =" & id
                db.Execute(sql)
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
    ''' 指定されたIDのレコードを削除
    ''' </summary>
    Public Function Delete(ByVal id As Integer) As Boolean
        If id > 0 Then
            Try
                Dim sql = "DELETE FROM " & TableName & " WHERE ID =" & id
                db.Execute(sql)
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
    Public Function Delete() As Boolean Implements IHtInterfase.Delete
        Try
            ' Without a WHERE clause this empties the whole selected table.
            Dim sql = "DELETE FROM " & TableName
            db.Execute(sql)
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
    ''' 指定されたIDのレコードを読込み
    ''' </summary>
    Public Function Read(ByVal id As Integer) As Boolean
        If id > 0 Then
            Dim sql As String
            Try
                sql = "SELECT * FROM " & TableName & " WHERE ID =" & id
                ' Properties are loaded only when Execute returns more than zero; for a missing ID
                ' they keep their earlier values, and the method still returns True if myError is
                ' empty.
                If db.Execute(sql) > 0 Then
                    Me.InputDate = db.GetDateNullable("INPUTDATE")
                    Me.TerminalNo = db.GetValue("端末ID")
                    ' 伝票番号 is not loaded here, so DenNo keeps whatever was set before.
                    Me.DenDate = db.GetDate("日付")
                    Me.TantoCode = db.GetValue("担当CD")
                    Me.SoukoCode = db.GetValue("倉庫CD")
                    Me.TokuiCode = db.GetValue("得意先CD")
                    Me.SyohinCode = db.GetValue("商品CD")
                    Me.Suryo = Common.CommonUtil.NullableDouble(db.GetValue("数量"))
                    Me.Tanka = Common.CommonUtil.NullableDecimal(db.GetValue("単価"))
                    Me.Kingaku = Common.CommonUtil.NullableDecimal(db.GetValue("金額"))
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
    Public Function Read() As DataTable
        Try
            Dim dt As DataTable
            Dim sql = "SELECT * FROM " & TableName & ";"
            dt = db.GetDataTable(sql, "")
            If String.IsNullOrEmpty(db.myError) Then
                Return dt
            Else
                Throw New Exception(db.myError)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' DataBackUp事前処理
    ''' </summary>
    Public Function DataBackUp() As Boolean Implements IHtInterfase.DataBackUp
        Dim sql As String
        Try
            ' Copies every row of the selected table into t_HtUri_Bk using .*, so the backup table
            ' needs the same column layout in the same order; source rows stay in place until the
            ' parameterless Delete removes them.
            sql = "INSERT INTO [t_HtUri_Bk] SELECT [" & TableName & "].* FROM [" & TableName & "];"
            db.Execute(sql)
            If String.IsNullOrEmpty(db.myError) Then
                Return True
            Else
                Throw New Exception(db.myError)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Close() Implements IHtInterfase.Close
        db.CloseAndDispose()
    End Sub
#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes only the first Dispose call close the connection; later calls do
        ' nothing.
        If Not Me.disposedValue Then
            If disposing Then
                db.CloseAndDispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
