' Stand-in for JRO (Microsoft Jet and Replication Objects): JetEngine.CompactDatabase over the
' SQLite files that stand in for the Jet databases (see JetEngine.vb). Only the members the project calls.
Option Strict On
Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Class JetEngineClass

        ' Writes a compacted copy of the source database to the destination, which must not exist yet.
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim src As String = Global.System.Data.OleDb.JetEngine.DataSourceOf(SourceConnection)
            Dim dst As String = Global.System.Data.OleDb.JetEngine.DataSourceOf(Destconnection)
            If Global.System.IO.File.Exists(dst) Then Throw New Global.System.IO.IOException("Database already exists: " & dst)
            Using cn As SqliteConnection = Global.System.Data.OleDb.JetEngine.OpenFile(src, False, Nothing)
                Using cm As New SqliteCommand("VACUUM INTO ?", cn)
                    cm.Parameters.Add(New SqliteParameter With {.Value = dst})
                    cm.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
