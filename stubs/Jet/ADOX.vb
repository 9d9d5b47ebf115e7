' Stand-in for ADOX (Microsoft ADO Ext. for DDL and Security): a Catalog's table list, linked tables
' made through Table properties "Jet OLEDB:Create Link" / "Link Datasource" / "Remote Table Name",
' and Tables.Delete, over the SQLite files of JetEngine (a link is a row of the file's MSysLinks).
' Only the members the program calls.
Option Strict On
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace Global.ADOX

    Public Class Catalog

        Private _connection As String
        Private _tables As Tables

        ' Set with a connection string; the catalog reads the file it names.
        Public Property ActiveConnection As Object
            Get
                Return _connection
            End Get
            Set(ByVal value As Object)
                _connection = CStr(value)
                _tables = New Tables(Me)
            End Set
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                If _tables Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
                Return _tables
            End Get
        End Property

        Friend Function Open() As SqliteConnection
            Return JetEngine.OpenFile(JetEngine.DataSourceOf(_connection), False, Nothing)
        End Function

    End Class

    Public Class Tables
        Implements IEnumerable(Of Table)

        Private ReadOnly _catalog As Catalog
        Private ReadOnly _list As New List(Of Table)

        Friend Sub New(ByVal catalog As Catalog)
            _catalog = catalog
            Using cn As SqliteConnection = catalog.Open()
                For Each t As String() In JetEngine.TableList(cn)
                    _list.Add(New Table() With {.Name = t(0), .Type = t(1), .ParentCatalog = catalog})
                Next
            End Using
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Table
            Get
                If TypeOf index Is String Then Return _list(IndexOf(CStr(index), True))
                Return _list(Convert.ToInt32(index))
            End Get
        End Property

        ' A linked table: a link row naming the source file and the table in it.
        Public Sub Append(ByVal item As Table)
            ' Only linked tables can be appended here. ADOX also appends ordinary tables built
            ' from their columns.
            If Not Convert.ToBoolean(If(item.Properties("Jet OLEDB:Create Link").Value, False)) Then Throw New NotSupportedException("Only linked tables can be appended.")
            If IndexOf(item.Name, False) >= 0 Then Throw New InvalidOperationException("Table '" & item.Name & "' already exists.")
            Dim source As String = CStr(item.Properties("Jet OLEDB:Link Datasource").Value)
            Dim remote As String = CStr(If(item.Properties("Jet OLEDB:Remote Table Name").Value, item.Name))
            Using src As SqliteConnection = JetEngine.OpenFile(JetEngine.NativePath(source), False, Nothing)
                If JetEngine.Columns(src, remote).Count = 0 Then
                    Throw New InvalidOperationException("The Microsoft Jet database engine cannot find the input table '" & remote & "'.")
                End If
            End Using
            Using cn As SqliteConnection = _catalog.Open()
                JetEngine.Exec(cn, "CREATE TABLE IF NOT EXISTS " & JetEngine.LinkTable & " (Name TEXT PRIMARY KEY, Datasource TEXT, RemoteName TEXT)")
                Using cm As New SqliteCommand("INSERT INTO " & JetEngine.LinkTable & " (Name, Datasource, RemoteName) VALUES (?, ?, ?)", cn)
                    For Each v As String In {item.Name, source, remote}
                        cm.Parameters.Add(New SqliteParameter() With {.Value = v})
                    Next
                    cm.ExecuteNonQuery()
                End Using
            End Using
            item.Type = "LINK"
            _list.Add(item)
        End Sub

        ' Drops a table of the file, or removes a link row.
        Public Sub Delete(ByVal name As Object)
            ' The argument is always turned into text and looked up as a name, so an ordinal
            ' position is not taken as one. ADOX's Delete accepts either a name or an ordinal.
            Dim i As Integer = IndexOf(CStr(name), True)
            Using cn As SqliteConnection = _catalog.Open()
                If _list(i).Type = "LINK" Then
                    Using cm As New SqliteCommand("DELETE FROM " & JetEngine.LinkTable & " WHERE Name = ?", cn)
                        cm.Parameters.Add(New SqliteParameter() With {.Value = _list(i).Name})
                        cm.ExecuteNonQuery()
                    End Using
                Else
                    JetEngine.Exec(cn, "DROP TABLE """ & _list(i).Name.Replace("""", """""") & """")
                End If
            End Using
            _list.RemoveAt(i)
        End Sub

        Private Function IndexOf(ByVal name As String, ByVal mustExist As Boolean) As Integer
            Dim i As Integer = _list.FindIndex(Function(t) String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 AndAlso mustExist Then Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & name)
            Return i
        End Function

        Public Function GetEnumerator() As IEnumerator(Of Table) Implements IEnumerable(Of Table).GetEnumerator
            Return _list.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Table
        Public Property Name As String
        ' "TABLE", "LINK" or "SYSTEM TABLE".
        Public Property Type As String = "TABLE"
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Properties As New Properties()
    End Class

    Public Class Properties
        Private ReadOnly _items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)
        Default Public ReadOnly Property Item(ByVal name As String) As [Property]
            Get
                ' Any name asked for gets a new, empty property here. ADOX raises an error for a
                ' property name that the object does not have.
                If Not _items.ContainsKey(name) Then _items(name) = New [Property]()
                Return _items(name)
            End Get
        End Property
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

End Namespace
