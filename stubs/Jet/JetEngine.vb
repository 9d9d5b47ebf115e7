' Stand-in for the Jet database engine that the OleDb, ADOX, JRO and DAO stand-ins in this folder
' share. Each Jet database (.dat/.mdb) is a SQLite file opened through Mono.Data.Sqlite. Dates are
' stored as text in one canonical form (DateFormat). A database's linked tables are rows of its
' MSysLinks table; opening it ATTACHes each linked file, so a linked table is reached by its bare
' name. JetSql turns the Jet SQL the program sends into SQLite SQL; JetFunctions adds the Jet
' functions that SQLite lacks.
Option Strict On
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetEngine

        ' The table of link rows (Name, Datasource, RemoteName); an MSys name keeps it out of table lists.
        Friend Const LinkTable As String = "MSysLinks"
        ' The one stored form of a Date/Time value.
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        Shared Sub New()
            For Each t As Type In GetType(JetEngine).Assembly.GetTypes()
                If t.IsSubclassOf(GetType(SqliteFunction)) AndAlso t.Namespace = GetType(JetEngine).Namespace Then
                    SqliteFunction.RegisterFunction(t)
                End If
            Next
        End Sub

        ' The file a connection string names: the last "Data Source" in it wins, and a string without
        ' any key is taken as a bare path.
        Friend Shared Function DataSourceOf(ByVal connectionString As String) As String
            Dim result As String = If(connectionString.Contains("="), "", connectionString)
            For Each part As String In connectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq < 0 Then Continue For
                If String.Equals(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    result = part.Substring(eq + 1)
                End If
            Next
            Return NativePath(result)
        End Function

        Friend Shared Function NativePath(ByVal path As String) As String
            Return path.Trim().Trim(""""c).Replace("\"c, Global.System.IO.Path.DirectorySeparatorChar)
        End Function

        ' Opens an existing database file; with links, every linked file is attached.
        Friend Shared Function OpenFile(ByVal path As String, ByVal withLinks As Boolean, ByVal attached As Dictionary(Of String, String)) As SqliteConnection
            If Not File.Exists(path) Then Throw New FileNotFoundException("Could not find file '" & path & "'.", path)
            ' WAL lets a second connection read while a reader or a transaction is open on another.
            Dim cn As New SqliteConnection("Data Source=" & path & ";Journal Mode=WAL;Default Timeout=3")
            cn.Open()
            If withLinks Then AttachLinks(cn, attached)
            Return cn
        End Function

        ' Attaches every linked file not attached yet, so that links made while cn is open are seen too.
        Friend Shared Sub AttachLinks(ByVal cn As SqliteConnection, ByVal attached As Dictionary(Of String, String))
            If Not HasTable(cn, LinkTable) Then Return
            For Each source As String In Query(cn, "SELECT DISTINCT Datasource FROM main." & LinkTable, 0)
                If File.Exists(NativePath(source)) AndAlso Not attached.ContainsKey(Global.System.IO.Path.GetFullPath(NativePath(source)).ToUpperInvariant()) Then
                    Exec(cn, "PRAGMA " & Attach(cn, source, attached) & ".journal_mode=WAL")
                End If
            Next
        End Sub

        ' The schema name under which a database file is attached to cn, attaching it on first use.
        Friend Shared Function Attach(ByVal cn As SqliteConnection, ByVal source As String, ByVal attached As Dictionary(Of String, String)) As String
            Dim key As String = Global.System.IO.Path.GetFullPath(NativePath(source)).ToUpperInvariant()
            Dim name As String = Nothing
            If Not attached.TryGetValue(key, name) Then
                name = "jet" & (attached.Count + 1).ToString(CultureInfo.InvariantCulture)
                If Not File.Exists(NativePath(source)) Then Throw New FileNotFoundException("Could not find file '" & source & "'.", source)
                Exec(cn, "ATTACH DATABASE '" & NativePath(source).Replace("'", "''") & "' AS " & name)
                attached.Add(key, name)
            End If
            Return name
        End Function

        Friend Shared Sub Exec(ByVal cn As SqliteConnection, ByVal sql As String)
            Using cm As New SqliteCommand(sql, cn)
                cm.ExecuteNonQuery()
            End Using
        End Sub

        ' One column of every row, as text.
        Friend Shared Function Query(ByVal cn As SqliteConnection, ByVal sql As String, ByVal column As Integer) As List(Of String)
            Dim list As New List(Of String)
            Using cm As New SqliteCommand(sql, cn)
                Using r As SqliteDataReader = cm.ExecuteReader()
                    While r.Read()
                        list.Add(Convert.ToString(r.GetValue(column), CultureInfo.InvariantCulture))
                    End While
                End Using
            End Using
            Return list
        End Function

        Friend Shared Function HasTable(ByVal cn As SqliteConnection, ByVal name As String) As Boolean
            Return Query(cn, "SELECT name FROM sqlite_master WHERE type='table' AND name='" & name.Replace("'", "''") & "' COLLATE NOCASE", 0).Count > 0
        End Function

        ' The tables of the file itself and its link rows: {name, "TABLE" | "LINK" | "SYSTEM TABLE"}.
        Friend Shared Function TableList(ByVal cn As SqliteConnection) As List(Of String())
            Dim list As New List(Of String())
            For Each name As String In Query(cn, "SELECT name FROM main.sqlite_master WHERE type='table' AND substr(name, 1, 7) <> 'sqlite_' ORDER BY name", 0)
                list.Add(New String() {name, If(name.StartsWith("MSys", StringComparison.OrdinalIgnoreCase), "SYSTEM TABLE", "TABLE")})
            Next
            If HasTable(cn, LinkTable) Then
                For Each name As String In Query(cn, "SELECT Name FROM main." & LinkTable & " ORDER BY Name", 0)
                    list.Add(New String() {name, "LINK"})
                Next
            End If
            Return list
        End Function

        ' The column names of a table, found in the file or in any attached file.
        Friend Shared Function Columns(ByVal cn As SqliteConnection, ByVal table As String) As List(Of String)
            Return Query(cn, "PRAGMA table_info(""" & table.Replace("""", """""") & """)", 1)
        End Function

        Friend Shared Function ToDb(ByVal d As Date) As String
            Return d.ToString(DateFormat, CultureInfo.InvariantCulture)
        End Function

        ' Reads a date as the program writes it: the stored form, the current culture, or the
        ' invariant one. A time alone is a time on Jet's day zero, 1899-12-30.
        Friend Shared Function TryParseDate(ByVal text As String, ByRef d As Date) As Boolean
            Dim styles As DateTimeStyles = DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault
            If Not (Date.TryParseExact(text, DateFormat, CultureInfo.InvariantCulture, styles, d) OrElse
                    Date.TryParse(text, CultureInfo.CurrentCulture, styles, d) OrElse
                    Date.TryParse(text, CultureInfo.InvariantCulture, styles, d)) Then Return False
            If d.Date = Date.MinValue Then d = New Date(1899, 12, 30).Add(d.TimeOfDay)
            Return True
        End Function

        ' A value as it is stored for the declared OleDbType of its parameter; Nothing means NULL.
        Friend Shared Function ToDbValue(ByVal value As Object, ByVal type As OleDbType) As Object
            If value Is Nothing OrElse value Is DBNull.Value Then Return DBNull.Value
            Select Case type
                Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp, OleDbType.DBTime, OleDbType.Filetime
                    If TypeOf value Is String AndAlso CStr(value).Trim() = "" Then Return DBNull.Value
                    Dim d As Date
                    If TypeOf value Is Date Then
                        d = CDate(value)
                    ElseIf Not TryParseDate(Convert.ToString(value, CultureInfo.CurrentCulture), d) Then
                        d = Convert.ToDateTime(value, CultureInfo.CurrentCulture)
                    End If
                    Return ToDb(If(type = OleDbType.DBDate, d.Date, d))
                Case OleDbType.Integer, OleDbType.SmallInt, OleDbType.TinyInt, OleDbType.BigInt,
                     OleDbType.UnsignedInt, OleDbType.UnsignedSmallInt, OleDbType.UnsignedTinyInt, OleDbType.UnsignedBigInt
                    Return Convert.ToInt64(value, CultureInfo.CurrentCulture)
                Case OleDbType.Decimal, OleDbType.Numeric, OleDbType.Currency, OleDbType.VarNumeric,
                     OleDbType.Double, OleDbType.Single
                    Return Convert.ToDouble(value, CultureInfo.CurrentCulture)
                Case OleDbType.Boolean
                    Return If(Convert.ToBoolean(value, CultureInfo.CurrentCulture), 1, 0)
                Case Else
                    If TypeOf value Is Date Then Return ToDb(CDate(value))
                    If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
                    Return Convert.ToString(value, CultureInfo.CurrentCulture)
            End Select
        End Function

    End Class

End Namespace
