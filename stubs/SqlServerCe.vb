' Stand-in for System.Data.SqlServerCe (SQL Server Compact), which runs on Windows alone and which
' no registry here serves. Each class hands on to SQLite through Mono.Data.Sqlite, which does the
' work and, like the real engine, refuses a connection string with no data source.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlServerCe

    Public Class SqlCeConnection
        Friend ReadOnly Engine As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Engine = New SqliteConnection(connectionString)
        End Sub

        Public Sub Open()
            Engine.Open()
        End Sub

        Public Sub Close()
            Engine.Close()
        End Sub
    End Class

    Public Class SqlCeCommand
        Implements IDisposable
        Private ReadOnly Engine As SqliteCommand

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Engine = New SqliteCommand(commandText, connection.Engine)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Engine.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Engine.Dispose()
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Implements IDisposable
        Private ReadOnly Engine As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal connection As SqlCeConnection)
            Engine = New SqliteDataAdapter(selectCommandText, connection.Engine)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Engine.Fill(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Engine.Dispose()
        End Sub
    End Class

End Namespace
