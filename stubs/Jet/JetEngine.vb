' Stand-in for the Jet database engine: the helpers that the OleDb, ADOX, JRO and DAO stand-ins in
' this folder share. Each Jet database (.dat/.mdb) is a SQLite file.
Option Strict On

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetEngine

        ' The file a connection string names: the last "Data Source" in it wins.
        Friend Shared Function DataSourceOf(ByVal connectionString As String) As String
            Dim result As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq < 0 Then Continue For
                If String.Equals(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    result = part.Substring(eq + 1).Trim().Trim(""""c)
                End If
            Next
            Return result.Replace("\"c, Global.System.IO.Path.DirectorySeparatorChar)
        End Function

    End Class

End Namespace
