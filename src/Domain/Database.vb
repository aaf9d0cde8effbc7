Imports System.Configuration
Imports Mono.Data.Sqlite

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The site's SQLite database: connection string "CAS" in web.config.</summary>
    Friend Module Database

        Function Open() As SqliteConnection
            Dim connection As New SqliteConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>Runs a query; its ? placeholders take args in order.</summary>
        Function Query(sql As String, ParamArray args() As Object) As DataTable
            Using connection = Open(), command As New SqliteCommand(sql, connection), adapter As New SqliteDataAdapter(command)
                For Each arg In args
                    command.Parameters.Add(New SqliteParameter With {.Value = arg})
                Next
                Dim table As New DataTable
                adapter.Fill(table)
                Return table
            End Using
        End Function

    End Module

End Namespace
