' Maps rows of one table in the Jet database file LINK.dat onto eight properties (two dates, a
' terminal id, a person code, two warehouse codes, a product code and a quantity) and writes them
' back with SQL text built by concatenation. The constructor picks the table once, either t_HtFuri
' or TMP_FURIKAE, and every later statement targets it. Callers set the properties and call Add or
' Edit, or call Read(id) to fill them. Several statements can be grouped between BeginTransaction
' and Commit or RollBack on the same connection. Each data method checks db.myError afterwards and
' raises any message as an exception, so success returns True and failure never returns False.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data

Public Class HtFurikae
  Implements IHtInterfase, IDisposable

  ''' <summary>
  ''' Chosen in the constructor: Table selects t_HtFuri and Temp selects TMP_FURIKAE.
  ''' </summary>
  Public Enum TableType
    Temp
    Table
  End Enum

#Region "フィールド"
  Private db As DbInterface
  ''' <summary>
  ''' Built when the instance is created by appending LINK.dat directly to the DBFolder setting, so
  ''' that setting must already end with a path separator.
  ''' </summary>
  Private dbPath As String = Common.SettingsMain.Setting.DBFolder & "LINK.dat"
  Private _InputDate As Nullable(Of DateTime)
  Private _TerminalNo As String
  Private _DenDate As Nullable(Of DateTime)
  Private _TantoCode As String
  Private _SyuSoukoCode As String
  Private _NyuSoukoCode As String
  Private _SyohinCode As String
  Private _Suryo As Nullable(Of Double)
  ''' <summary>
  ''' Set only by the constructor and concatenated unquoted into every statement, so it must stay
  ''' one of the two names assigned there.
  ''' </summary>
  Private TableName As String

#End Region

#Region "プロパティ"

  Public Property InputDate() As Nullable(Of DateTime)
    Get
      Return _InputDate
    End Get
    Set(ByVal value As Nullable(Of DateTime))
      _InputDate = value
    End Set
  End Property

  Public Property TerminalNo() As String
    Get
      Return _TerminalNo
    End Get
    Set(ByVal value As String)
      _TerminalNo = value
    End Set
  End Property

  Public Property DenDate() As Nullable(Of DateTime)
    Get
      Return _DenDate
    End Get
    Set(ByVal value As Nullable(Of DateTime))
      _DenDate = value
    End Set
  End Property

  Public Property TantoCode() As String
    Get
      Return _TantoCode
    End Get
    Set(ByVal value As String)
      _TantoCode = value
    End Set
  End Property

  Public Property SyuSoukoCode() As String
    Get
      Return _SyuSoukoCode
    End Get
    Set(ByVal value As String)
      _SyuSoukoCode = value
    End Set
  End Property

  Public Property NyuSoukoCode() As String
    Get
      Return _NyuSoukoCode
    End Get
    Set(ByVal value As String)
      _NyuSoukoCode = value
    End Set
  End Property

  Public Property SyohinCode() As String
    Get
      Return _SyohinCode
    End Get
    Set(ByVal value As String)
      _SyohinCode = value
    End Set
  End Property

  Public Property Suryo() As Nullable(Of Double)
    Get
      Return _Suryo
    End Get
    Set(ByVal value As Nullable(Of Double))
      _Suryo = value
    End Set
  End Property
#End Region

  ''' <summary>
  ''' The connection created here belongs to this instance until Close or Dispose releases it.
  ''' </summary>
  Public Sub New(ByVal type As TableType)
    db = New JetDbAccess(dbPath)

    If type = HtFurikae.TableType.Table Then
      TableName = "t_HtFuri"
    Else
      TableName = "TMP_FURIKAE"
    End If
  End Sub

  ''' <summary>
  ''' Doubles each single quote so the text stays inside a quoted SQL literal, e.g. ab'c becomes
  ''' ab''c; a Nothing argument would fail, so every caller tests for Nothing first.
  ''' </summary>
  Private Shared Function SqlText(ByVal value As String) As String
    Return value.Replace("'", "''")
  End Function

  ''' <summary>
  ''' Returns the last message recorded by the connection; empty or Nothing means the last call
  ''' reported no error.
  ''' </summary>
  Public Function Err() As String
    Return db.myError
  End Function

  Public Function BeginTransaction() As Boolean
    Return db.BeginTransaction()
  End Function

  Public Function Commit() As Boolean
    Return db.CommitTransaction()
  End Function

  Public Function RollBack() As Boolean
    Return db.RollbackTransaction()
  End Function

  Public Function Add() As Boolean
    Try
      ' Values must follow the column order. Every value except the last carries its own trailing
      ' comma, so adding or removing a column means moving that comma too. Nothing becomes the
      ' bare literal Null, dates go between # marks, text is quoted through SqlText, and Suryo is
      ' written unquoted, e.g. 12.5.
      Dim s As String = "INSERT INTO " & TableName & " ([INPUTDATE],[端末ID],[日付],[担当CD],[出庫倉庫CD],[入庫倉庫CD],[商品CD],[数量]) VALUES("
      s &= If(Me.InputDate Is Nothing, "Null,", "#" & Me.InputDate & "#,")
      s &= If(Me.TerminalNo Is Nothing, "Null,", "'" & SqlText(Me.TerminalNo) & "',")
      s &= If(Me.DenDate Is Nothing, "Null,", "#" & Me.DenDate & "#,")
      s &= If(Me.TantoCode Is Nothing, "Null,", "'" & SqlText(Me.TantoCode) & "',")
      s &= If(Me.SyuSoukoCode Is Nothing, "Null,", "'" & SqlText(Me.SyuSoukoCode) & "',")
      s &= If(Me.NyuSoukoCode Is Nothing, "Null,", "'" & SqlText(Me.NyuSoukoCode) & "',")
      s &= If(Me.SyohinCode Is Nothing, "Null,", "'" & SqlText(Me.SyohinCode) & "',")
      s &= If(Me.Suryo Is Nothing, "Null", Me.Suryo.ToString)
      s &= ")"
      db.Execute(s)

      ' The connection reports failure through myError rather than a return value, so a non-empty
      ' message is raised here; the Catch below rethrows it unchanged.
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
  ''' Rejects an id of zero or less before any SQL is built.
  ''' </summary>
  Public Function Edit(ByVal id As Integer) As Boolean
    If id <= 0 Then
      Throw New Exception("指定されたIDが不正です。(edit)")
    End If
    Try
      ' All eight columns are written, and a property left as Nothing overwrites its column with
      ' Null, so a partial change needs Read(id) first to load the current values.
      Dim s As String = "UPDATE " & TableName & " SET "
      s &= "INPUTDATE=" & If(Me.InputDate Is Nothing, "Null,", "#" & Me.InputDate & "#,")
      s &= "端末ID=" & If(Me.TerminalNo Is Nothing, "Null,", "'" & SqlText(Me.TerminalNo) & "',")
      s &= "日付=" & If(Me.DenDate Is Nothing, "Null,", "#" & Me.DenDate & "#,")
      s &= "担当CD=" & If(Me.TantoCode Is Nothing, "Null,", "'" & SqlText(Me.TantoCode) & "',")
      s &= "出庫倉庫CD=" & If(Me.SyuSoukoCode Is Nothing, "Null,", "'" & SqlText(Me.SyuSoukoCode) & "',")
      s &= "入庫倉庫CD=" & If(Me.NyuSoukoCode Is Nothing, "Null,", "'" & SqlText(Me.NyuSoukoCode) & "',")
      s &= "商品CD=" & If(Me.SyohinCode Is Nothing, "Null,", "'" & SqlText(Me.SyohinCode) & "',")
      s &= "数量=" & If(Me.Suryo Is Nothing, "Null", Me.Suryo.ToString)
      ' With id 7 the statement ends in WHERE ID =7.
      s &= " WHERE ID =" & id
      db.Execute(s)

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
  ''' Removes one row by ID after the same positive-id check as Edit.
  ''' </summary>
  Public Function Delete(ByVal id As Integer) As Boolean
    If id <= 0 Then
      Throw New Exception("指定されたIDが不正です。(Delete)")
    End If
    Try
      Dim s As String = "DELETE FROM " & TableName & " WHERE ID =" & id
      db.Execute(s)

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
  ''' Clears every row of the chosen table; this is the overload exposed through IHtInterfase.
  ''' </summary>
  Public Function Delete() As Boolean Implements IHtInterfase.Delete
    Try
      Dim s As String = "DELETE FROM " & TableName
      db.Execute(s)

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
  ''' Properties change only when Execute returns more than zero; if no row is found, earlier values
  ''' remain and True is still returned.
  ''' </summary>
  Public Function Read(ByVal id As Integer) As Boolean
    If id <= 0 Then
      Throw New Exception("指定されたIDが不正です。(Delete)")
    End If
    Try
      Dim s As String = "SELECT * FROM " & TableName & " WHERE ID =" & id
      If db.Execute(s) > 0 Then
        Me.InputDate = db.GetDateNullable("INPUTDATE")
        Me.TerminalNo = db.GetValue("端末ID")
        Me.DenDate = db.GetDate("日付")
        Me.TantoCode = db.GetValue("担当CD")
        Me.SyuSoukoCode = db.GetValue("出庫倉庫CD")
        Me.NyuSoukoCode = db.GetValue("入庫倉庫CD")
        Me.SyohinCode = db.GetValue("商品CD")
        ' The quantity comes back as a raw value and is converted to a nullable Double by the
        ' shared helper.
        Me.Suryo = Common.CommonUtil.NullableDouble(db.GetValue("数量"))
      End If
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
  ''' Returns every row of the chosen table as a DataTable, passing an empty string as
  ''' GetDataTable's second argument.
  ''' </summary>
  Public Function Read() As DataTable
    Dim dt As DataTable
    Try
      Dim s As String = "SELECT * FROM " & TableName & ";"
      dt = db.GetDataTable(s, "")

      If String.IsNullOrEmpty(db.myError) Then
        Return dt
      Else
        Throw New Exception(db.myError)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function DataBackUp() As Boolean Implements IHtInterfase.DataBackUp
    Try
      ' Appends all rows with SELECT table.*, so t_HtFuri_Bk must match the source columns in
      ' count and order; both the temp and the main table copy into this same backup table.
      Dim s As String = "INSERT INTO [t_HtFuri_Bk] SELECT [" & TableName & "].* FROM [" & TableName & "];"
      db.Execute(s)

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
  ''' Releases the connection directly without setting disposedValue, so a later Dispose still calls
  ''' CloseAndDispose once.
  ''' </summary>
  Public Sub Close() Implements IHtInterfase.Close
    db.CloseAndDispose()
  End Sub

#Region "IDisposable Support"
  Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

  ' IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    ' disposedValue makes any second Dispose call do nothing.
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
