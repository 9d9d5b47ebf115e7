' Declares the contract for a database helper that connects, brackets work in transactions, and
' runs SQL either as a DataTable, a row count, a single scalar or a query followed by Read calls.
' Typed getters then fetch column values by name or by index. Errors are reported through myError
' rather than only by exceptions, and Close, CloseReader and CloseAndDispose give three separate
' levels of cleanup.
Imports System.Data.Common


Public Interface DbInterface
    ReadOnly Property myError() As String
    ReadOnly Property myConnectString As String
    ReadOnly Property SqlString As String
    ReadOnly Property Count As Integer
    Function Connect() As Boolean
    Function BeginTransaction() As Boolean
    Function CommitTransaction() As Boolean
    Function RollbackTransaction() As Boolean
    ''' <summary>
    ''' tableName is optional with an empty default, so callers can omit it.
    ''' </summary>
    Function GetDataTable(ByVal SQL As String, Optional tableName As String = "") As DataTable
    Function Query(SQL As String) As Boolean
    Function Read() As Boolean
    Function QueryAndRead(SQL As String) As Boolean
    Function Execute(SQL As String) As Integer
    Function ExecuteScalar(SQL As String) As Object
    Function GetInt32(ColumnName As String) As Integer
    Function GetInt64(ColumnName As String) As Long
    Function GetDouble(ColumnName As String) As Double
    Function GetDecimal(ColumnName As String) As Decimal
    Function GetInt32(ColumnIndex As Integer) As Integer
    Function GetInt64(ColumnIndex As Integer) As Long
    Function GetDouble(ColumnIndex As Integer) As Double
    Function GetDecimal(ColumnIndex As Integer) As Decimal
    ''' <summary>
    ''' The nullable getters and GetDate return Integer? or DateTime?, so implementations can report
    ''' a database null as Nothing instead of a default value.
    ''' </summary>
    Function GetNullable(ColumnName As String) As Integer?
    Function GetDateNullable(ColumnName As String) As DateTime?
    Function GetNullable(ColumnIndex As Integer) As Integer?
    Function GetDateNullable(ColumnIndex As Integer) As DateTime?
    Function GetValue(ColumnName As String) As String
    Function GetValue(ColumnIndex As Integer) As String
    Function GetBoolean(ColumnName As String) As Boolean
    Function GetBoolean(ColumnIndex As Integer) As Boolean
    Function GetDate(ColumnName As String) As DateTime?
    Function GetDate(ColumnIndex As Integer) As DateTime?
    Function GetObject(ColumnName As String) As Object
    Function GetObject(ColumnIndex As Integer) As Object
    Sub Close()
    Sub CloseReader()
    Sub CloseAndDispose()
    Function ToString() As String
End Interface
