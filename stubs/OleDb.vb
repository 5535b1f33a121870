' Stand-in for the Jet OLE DB provider behind System.Data.OleDb, which Mono does not implement,
' over the Jet stand-in of JetSql.vb: only the members that the program calls. Compiled from
' source, these types take the place of Mono's of the same name.
Imports WindowsApplication1
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
    End Enum

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    ''' <summary>Parameters are bound by position, as OLE DB binds its ? marks.</summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly Liste As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.Value = value}
            Liste.Add(p)
            Return p
        End Function

        Public Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Return AddWithValue(parameterName, Nothing)
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection
    End Class

    Public Class OleDbConnection
        Private ReadOnly sConnection As String
        Friend cnn As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            sConnection = connectionString
        End Sub

        Public Sub Open()
            cnn = JetSql.Verbinden(sConnection)
        End Sub

        Public Sub Close()
            If cnn IsNot Nothing Then cnn.Dispose()
            cnn = Nothing
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public ReadOnly Property SelectCommand As New OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand.CommandText = selectCommandText
            SelectCommand.Connection = selectConnection
        End Sub

        ''' <summary>Fills the table with columns typed by their declared types; a closed
        ''' connection is opened for the call and closed again.</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim Verbindung As OleDbConnection = SelectCommand.Connection
            Dim Geschlossen As Boolean = Verbindung.cnn Is Nothing
            If Geschlossen Then Verbindung.Open()
            Try
                Using cmd As SqliteCommand = JetSql.Befehl(Verbindung.cnn, SelectCommand.CommandText, SelectCommand.Parameters.Liste.Select(Function(p) p.Value).ToArray())
                    Using da As New SqliteDataAdapter(cmd)
                        Return da.Fill(dataSet, srcTable)
                    End Using
                End Using
            Finally
                If Geschlossen Then Verbindung.Close()
            End Try
        End Function
    End Class

End Namespace
