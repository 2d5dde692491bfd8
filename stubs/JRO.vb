' Stand-in for JRO (Jet Replication Objects, a COM library): CompactDatabase writes a compacted copy of the
' SQLite database.
Imports Mono.Data.Sqlite

Namespace Global.JRO
    Public Class JetEngine
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim target As String = ADODB.JetSql.LocalPath(ADODB.JetSql.DataSource(Destconnection))
            Dim source As SqliteConnection = ADODB.JetSql.OpenDatabase(ADODB.JetSql.DataSource(SourceConnection))
            Try
                Using cmd As New SqliteCommand("VACUUM INTO ?", source)
                    cmd.Parameters.Add(New SqliteParameter With {.Value = target})
                    cmd.ExecuteNonQuery()
                End Using
            Finally
                source.Close()
            End Try
        End Sub
    End Class
End Namespace
