' Stand-in for DAO (Microsoft Office 12.0 Access database engine objects, "DAO.DBEngine.120"):
' Mono's CreateObject makes the class whose ProgId matches. Workspaces, databases and recordsets
' run on the OleDb stand-in of this folder. Only the members the program calls.
Option Strict On
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace Global.DAO

    <ProgId("DAO.DBEngine.120")>
    Public Class DBEngine
        Public Function CreateWorkspace(ByVal name As String, ByVal userName As String, ByVal password As String) As Workspace
            ' The name, user name and password are ignored, and every call gives an empty
            ' workspace with no log-on, whereas DAO logs on to the workspace with them.
            Return New Workspace()
        End Function
    End Class

    ' One transaction at a time over every database the workspace opened.
    Public Class Workspace
        Private ReadOnly _databases As New List(Of Database)

        Public Function OpenDatabase(ByVal name As String) As Database
            Dim db As New Database(name)
            _databases.Add(db)
            Return db
        End Function

        Public Sub BeginTrans()
            For Each db As Database In _databases
                ' Each call starts a fresh transaction on each database, so transactions do not
                ' nest as DAO's do. A database opened after BeginTrans stays outside the
                ' transaction.
                db.Transaction = db.Connection.BeginTransaction()
            Next
        End Sub

        Public Sub CommitTrans()
            For Each db As Database In _databases
                If db.Transaction IsNot Nothing Then db.Transaction.Commit()
                db.Transaction = Nothing
            Next
        End Sub

        Public Sub Rollback()
            For Each db As Database In _databases
                If db.Transaction IsNot Nothing Then db.Transaction.Rollback()
                db.Transaction = Nothing
            Next
        End Sub
    End Class

    Public Class Database
        Friend ReadOnly Connection As OleDbConnection
        Friend Transaction As OleDbTransaction

        Friend Sub New(ByVal path As String)
            Connection = New OleDbConnection(path)
            Connection.Open()
        End Sub

        Friend Function Command(ByVal sql As String) As OleDbCommand
            Return New OleDbCommand(sql, Connection) With {.Transaction = Transaction}
        End Function

        Public Sub Execute(ByVal query As String, Optional ByVal options As Object = Nothing)
            ' Options such as dbFailOnError are ignored, and an error from the command is always
            ' raised.
            Command(query).ExecuteNonQuery()
        End Sub

        Public Function OpenRecordset(ByVal name As String, Optional ByVal type As Object = Nothing, Optional ByVal options As Object = Nothing) As Recordset
            ' The type and options are ignored: every recordset is an in-memory copy of the
            ' query's rows.
            Return New Recordset(Me, name)
        End Function

    End Class

    ' The rows of a query on one table, positioned on the first; AddNew/Edit then Update write a row.
    Public Class Recordset
        Private Const RowId As String = "JetRowId"
        Private ReadOnly _db As Database
        Private ReadOnly _table As String
        Private ReadOnly _rows As New DataTable()
        Private _buffer As Dictionary(Of String, Object)
        Private _adding As Boolean

        Friend Sub New(ByVal db As Database, ByVal sql As String)
            _db = db
            Dim m As Match = Regex.Match(sql, "^\s*SELECT\s+(.*?)\bFROM\s+\[?([^\s\]\(\),;]+)\]?", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            _table = If(m.Success, m.Groups(2).Value, Nothing)
            Dim query As String = If(m.Success, Regex.Replace(sql, "^\s*SELECT\s+", "SELECT rowid AS " & RowId & ", ", RegexOptions.IgnoreCase), sql)
            Using da As New OleDbDataAdapter() With {.SelectCommand = db.Command(query)}
                da.Fill(_rows)
            End Using
        End Sub

        Public ReadOnly Property BOF As Boolean
            Get
                Return _rows.Rows.Count = 0
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                Return Fields(index)
            End Get
        End Property

        ' A field by name or by position (the row id is not counted).
        Public ReadOnly Property Fields(ByVal index As Object) As Field
            Get
                Dim name As String = If(TypeOf index Is String, CStr(index), _rows.Columns(Convert.ToInt32(index) + If(_rows.Columns.Contains(RowId), 1, 0)).ColumnName)
                Return New Field(Me, name)
            End Get
        End Property

        Friend Function GetValue(ByVal name As String) As Object
            If _buffer IsNot Nothing AndAlso _buffer.ContainsKey(name) Then Return _buffer(name)
            If _adding OrElse _rows.Rows.Count = 0 Then Return DBNull.Value
            Return _rows.Rows(0)(name)
        End Function

        Friend Sub SetValue(ByVal name As String, ByVal value As Object)
            If _buffer Is Nothing Then Throw New InvalidOperationException("Update or CancelUpdate without AddNew or Edit.")
            _buffer(name) = value
        End Sub

        Public Sub AddNew()
            _buffer = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            _adding = True
        End Sub

        Public Sub Edit()
            If _rows.Rows.Count = 0 Then Throw New InvalidOperationException("No current record.")
            _buffer = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            _adding = False
        End Sub

        Public Sub Update()
            If _buffer Is Nothing Then Throw New InvalidOperationException("Update or CancelUpdate without AddNew or Edit.")
            Dim names As New List(Of String)(_buffer.Keys)
            Dim sql As String
            If _adding Then
                sql = "INSERT INTO [" & _table & "] ([" & String.Join("], [", names) & "]) VALUES (" & String.Join(", ", names.ConvertAll(Function(n) "?")) & ")"
            Else
                sql = "UPDATE [" & _table & "] SET " & String.Join(", ", names.ConvertAll(Function(n) "[" & n & "] = ?")) & " WHERE rowid = ?"
            End If
            Using cm As OleDbCommand = _db.Command(sql)
                For Each n As String In names
                    cm.Parameters.Add(New OleDbParameter(n, _buffer(n)))
                Next
                If Not _adding Then cm.Parameters.Add(New OleDbParameter(RowId, _rows.Rows(0)(RowId)))
                cm.ExecuteNonQuery()
            End Using
            ' The loaded row is not refreshed, so after Edit and Update the fields read the old
            ' values again. In DAO, the current record shows the saved values.
            _buffer = Nothing
        End Sub

        Public Sub Close()
            _rows.Clear()
        End Sub
    End Class

    Public Class Field
        Private ReadOnly _recordset As Recordset
        Private ReadOnly _name As String

        Friend Sub New(ByVal recordset As Recordset, ByVal name As String)
            _recordset = recordset
            _name = name
        End Sub

        Public Property Value As Object
            Get
                Return _recordset.GetValue(_name)
            End Get
            Set(ByVal v As Object)
                _recordset.SetValue(_name, v)
            End Set
        End Property
    End Class

End Namespace
