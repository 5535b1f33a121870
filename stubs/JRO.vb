' Stand-in for the Windows COM library JRO (Jet and Replication Objects) over the Jet stand-in
' of JetSql.vb: CompactDatabase writes a compacted copy of the source database into the target
' file, as SQLite's VACUUM INTO does.
Imports WindowsApplication1
Imports System.Runtime.InteropServices

Namespace Global.JRO

    Public Class JetEngine

        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Try
                Using cnn As Mono.Data.Sqlite.SqliteConnection = JetSql.Verbinden(SourceConnection)
                    JetSql.Ausführen(cnn, "VACUUM INTO ?", JetSql.Datenquelle(Destconnection))
                End Using
            Catch ex As Exception
                Throw New COMException(ex.Message, ex)
            End Try
        End Sub
    End Class

End Namespace
