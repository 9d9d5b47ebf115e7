' Provides a SQL Server flavour of DBBase. The constructor places SqlClient connection, command
' and adapter objects into the base class slots and then calls Connect. Parameters exposes the
' command's collection for binding values.
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Text

Public Class MsSql
  Inherits DBBase

  Public Sub New(ByVal connectionString As String)
    MyBase._ConnectionString = connectionString
    Me._Connection = New SqlConnection
    Me._Command = New SqlCommand
    Me._Adapter = New SqlDataAdapter
    Me.Connect()
  End Sub

  Public ReadOnly Property Parameters() As SqlParameterCollection
    Get
      Return Me._Command.Parameters
    End Get
  End Property

  Public Function GetTableName() As List(Of String)
    ' Rows with xtype 'u' are user tables, returned sorted by name.
    Dim sql As String = "SELECT NAME FROM sysobjects WHERE xtype = 'u' ORDER BY NAME;"
    Dim tables As List(Of String) = New List(Of String)

    ' The loop body runs once before Read is called, so it reads the row QueryAndRead left
    ' current; a False result returns an empty list.
    If Me.QueryAndRead(sql) Then
      Do
        tables.Add(Me.GetString("NAME"))
      Loop While Me.Read()
    End If

    Return tables
  End Function

End Class
