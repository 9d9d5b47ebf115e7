' Provides an OLE DB flavour of DBBase. The constructor stores the connection string, fills the
' base class's connection, command and adapter slots with OLE DB objects, and then calls Connect.
' Parameters exposes the command's collection so callers can bind values. Table names come from
' the provider's schema rowset rather than from a query.
Imports System.Data.OleDb
Imports System.Collections.Generic

Public Class MsMdb
  Inherits DBBase

  Public Sub New(ByVal connectionString As String)
    MyBase._ConnectionString = connectionString
    Me._Connection = New OleDbConnection
    Me._Command = New OleDbCommand
    Me._Adapter = New OleDbDataAdapter
    Me.Connect()
  End Sub

  Public ReadOnly Property Parameters() As OleDbParameterCollection
    Get
      Return Me._Command.Parameters
    End Get
  End Property

  Public ReadOnly Overloads Property MyError() As String
    Get
      Return MyBase.MyError
    End Get
  End Property

  Public Function GetTableName() As List(Of String)
    ' The restriction array leaves catalog, schema and name open and keeps only rows whose
    ' TABLE_TYPE is TABLE, so views and system tables are left out of the list.
    Dim dt As DataTable = DirectCast(Me._Connection, OleDbConnection).GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

    Dim tableList As List(Of String) = New List(Of String)
    '循环遍历表的每一行，读取表名称  
    Dim row As DataRow
    For Each row In dt.Rows
      tableList.Add(row("TABLE_NAME").ToString)
    Next row
    Return tableList
  End Function 'GetTableName

  Public Overrides Function ToString() As String
    Return MyBase.ToString()
  End Function
End Class
