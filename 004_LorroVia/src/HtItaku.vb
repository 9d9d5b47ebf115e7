' Maps rows of one table in the Jet database file LINK.dat onto nine properties and writes them
' back with concatenated SQL, following the same pattern as HtFurikae but adding a Decimal unit
' price stored in the 単価 column. The constructor fixes the table as t_HtItaku or TMP_ITAKU, and
' every statement afterwards uses it. Callers set properties then call Add or Edit, or load them
' with Read(id); BeginTransaction, Commit and RollBack act on the single connection this instance
' owns. After each call the connection's myError is inspected and any message becomes an
' exception, so the data methods either return True or throw. DataBackUp copies the chosen table
' into t_HtItaku_Bk, and Close or Dispose free the connection.
Imports Microsoft.VisualBasic
Imports System

Public Class HtItaku
  Implements IHtInterfase, IDisposable
  ''' <summary>
  ''' Read once in the constructor: Table selects t_HtItaku and Temp selects TMP_ITAKU.
  ''' </summary>
  Public Enum TableType
    Temp
    Table
  End Enum

#Region "フィールド"
  Private db As DbInterface
  ''' <summary>
  ''' LINK.dat is appended straight onto the DBFolder setting, so the setting has to end with a path
  ''' separator for the path to be valid.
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
  ''' Kept as Decimal rather than Double like Suryo, and converted with NullableDecimal when read
  ''' back.
  ''' </summary>
  Private _Tanka As Nullable(Of Decimal)
  ''' <summary>
  ''' Fixed by the constructor and inserted into SQL without brackets or escaping, so it must remain
  ''' one of the two names set there.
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

  Public Property Tanka() As Nullable(Of Decimal)
    Get
      Return _Tanka
    End Get
    Set(ByVal value As Nullable(Of Decimal))
      _Tanka = value
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Opens the connection this instance owns for its whole life; Close or Dispose is needed to
  ''' release it.
  ''' </summary>
  Public Sub New(ByVal type As TableType)
    db = New JetDbAccess(dbPath)

    If type = TableType.Table Then
      TableName = "t_HtItaku"
    Else
      TableName = "TMP_ITAKU"
    End If
  End Sub

  ''' <summary>
  ''' Doubles every single quote, e.g. ab'c becomes ab''c, so text cannot close its literal early;
  ''' it fails on Nothing, which is why each call site checks first.
  ''' </summary>
  Private Shared Function SqlText(ByVal value As String) As String
    Return value.Replace("'", "''")
  End Function

  ''' <summary>
  ''' Gives the last error text from the connection, empty or Nothing when the last call reported
  ''' none.
  ''' </summary>
  Public Function Err() As String
    Return db.myError
  End Function


  ''' <summary>
  ''' Transactions belong to the one connection, so Add, Edit and Delete calls between
  ''' BeginTransaction and Commit or RollBack share it.
  ''' </summary>
  Public Function BeginTransaction() As Boolean
    Return db.BeginTransaction()
  End Function

  Public Function Commit() As Boolean
    Return db.CommitTransaction()
  End Function

  Public Function RollBack() As Boolean
    Return db.RollbackTransaction()
  End Function

  ''' <summary>
  ''' Nothing becomes SQL Null. Dates go inside # and text inside quotes. The value order must
  ''' follow the column list, which ends with the 単価 column.
  ''' </summary>
  Public Function Add() As Boolean
    Try
      Dim s As String = "INSERT INTO " & TableName & " ([INPUTDATE],[端末ID],[日付],[担当CD],[出庫倉庫CD],[入庫倉庫CD],[商品CD],[数量],[単価]) VALUES("
      s &= If(Me.InputDate Is Nothing, "Null,", "#" & Me.InputDate & "#,")
      s &= If(Me.TerminalNo Is Nothing, "Null,", "'" & SqlText(Me.TerminalNo) & "',")
      s &= If(Me.DenDate Is Nothing, "Null,", "#" & Me.DenDate & "#,")
      s &= If(Me.TantoCode Is Nothing, "Null,", "'" & SqlText(Me.TantoCode) & "',")
      s &= If(Me.SyuSoukoCode Is Nothing, "Null,", "'" & SqlText(Me.SyuSoukoCode) & "',")
      s &= If(Me.NyuSoukoCode Is Nothing, "Null,", "'" & SqlText(Me.NyuSoukoCode) & "',")
      s &= If(Me.SyohinCode Is Nothing, "Null,", "'" & SqlText(Me.SyohinCode) & "',")
      ' Suryo now carries a trailing comma because Tanka follows it; with Suryo 3 and Tanka 120.5
      ' the values end in 3,120.5).
      s &= If(Me.Suryo Is Nothing, "Null,", Me.Suryo.ToString & ",")
      s &= If(Me.Tanka Is Nothing, "Null", Me.Tanka.ToString)
      s &= ")"
      db.Execute(s)

      ' Failure shows up only in myError, so a non-empty message is thrown here and rethrown
      ' unchanged by the Catch, meaning callers never receive False.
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
  ''' An id of zero or less throws before any SQL is built.
  ''' </summary>
  Public Function Edit(ByVal id As Integer) As Boolean
    If id <= 0 Then
      Throw New Exception("指定されたIDが不正です。(edit)")
    End If
    Try
      ' Every column, including 単価, is overwritten, and Nothing properties write Null, so callers
      ' editing one field should first load the row with Read(id).
      Dim s As String = "UPDATE " & TableName & " SET "
      s &= "INPUTDATE=" & If(Me.InputDate Is Nothing, "Null,", "#" & Me.InputDate & "#,")
      s &= "端末ID=" & If(Me.TerminalNo Is Nothing, "Null,", "'" & SqlText(Me.TerminalNo) & "',")
      s &= "日付=" & If(Me.DenDate Is Nothing, "Null,", "#" & Me.DenDate & "#,")
      s &= "担当CD=" & If(Me.TantoCode Is Nothing, "Null,", "'" & SqlText(Me.TantoCode) & "',")
      s &= "出庫倉庫CD=" & If(Me.SyuSoukoCode Is Nothing, "Null,", "'" & SqlText(Me.SyuSoukoCode) & "',")
      s &= "入庫倉庫CD=" & If(Me.NyuSoukoCode Is Nothing, "Null,", "'" & SqlText(Me.NyuSoukoCode) & "',")
      s &= "商品CD=" & If(Me.SyohinCode Is Nothing, "Null,", "'" & SqlText(Me.SyohinCode) & "',")
      ' The space after the comma is harmless in the SET list; only the last assignment, 単価, must
      ' end without a comma.
      s &= "数量=" & If(Me.Suryo Is Nothing, "Null, ", Me.Suryo.ToString & ", ")
      s &= "単価=" & If(Me.Tanka Is Nothing, "Null", Me.Tanka.ToString)
      ' For id 12 the statement ends with WHERE ID =12.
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
  ''' Removes a single row by ID after the same positive-id check.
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
  ''' Deletes every row of the chosen table; this overload is the one IHtInterfase requires.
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
  ''' Rejects zero and negative ids before querying.
  ''' </summary>
  Public Function Read(ByVal id As Integer) As Boolean
    If id <= 0 Then
      Throw New Exception("指定されたIDが不正です。(Delete)")
    End If
    Try
      Dim s As String = "SELECT * FROM " & TableName & " WHERE ID =" & id
      ' The properties change only when a row is found. A missing id leaves earlier values in
      ' place and still returns True. Tanka is read here as well.
      If db.Execute(s) > 0 Then
        Me.InputDate = db.GetDateNullable("INPUTDATE")
        Me.TerminalNo = db.GetValue("端末ID")
        Me.DenDate = db.GetDate("日付")
        Me.TantoCode = db.GetValue("担当CD")
        Me.SyuSoukoCode = db.GetValue("出庫倉庫CD")
        Me.NyuSoukoCode = db.GetValue("入庫倉庫CD")
        Me.SyohinCode = db.GetValue("商品CD")
        ' Quantity and unit price arrive as raw values and are converted to nullable Double and
        ' nullable Decimal by the shared helpers.
        Me.Suryo = Common.CommonUtil.NullableDouble(db.GetValue("数量"))
        Me.Tanka = Common.CommonUtil.NullableDecimal(db.GetValue("単価"))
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
  ''' Loads all rows of the chosen table into a DataTable, with an empty string as GetDataTable's
  ''' second argument.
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
      ' INSERT with SELECT table.* needs t_HtItaku_Bk to have the same columns in the same order,
      ' including 単価; the temp and main tables both back up into it.
      Dim s As String = "INSERT INTO [t_HtItaku_Bk] SELECT [" & TableName & "].* FROM [" & TableName & "];"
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
  ''' Closes the connection directly and leaves disposedValue False, so a later Dispose calls
  ''' CloseAndDispose once more.
  ''' </summary>
  Public Sub Close() Implements IHtInterfase.Close
    db.CloseAndDispose()
  End Sub

#Region "IDisposable Support"
  Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

  ' IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    ' After the first call disposedValue is True, so repeated Dispose calls skip the release.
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
