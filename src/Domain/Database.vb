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

        ''' <summary>A command whose ? placeholders take args in order.</summary>
        Function Command(connection As SqliteConnection, sql As String, ParamArray args() As Object) As SqliteCommand
            Dim result As New SqliteCommand(sql, connection)
            For Each arg In args
                result.Parameters.Add(New SqliteParameter With {.Value = arg})
            Next
            Return result
        End Function

        Function Query(sql As String, ParamArray args() As Object) As DataTable
            Using connection = Open(), statement = Command(connection, sql, args), adapter As New SqliteDataAdapter(statement)
                Dim table As New DataTable
                adapter.Fill(table)
                Return table
            End Using
        End Function

        ''' <summary>Runs a statement on an open connection; the number of rows it changed.</summary>
        Function Execute(connection As SqliteConnection, sql As String, ParamArray args() As Object) As Integer
            Using statement = Command(connection, sql, args)
                Return statement.ExecuteNonQuery()
            End Using
        End Function

    End Module

End Namespace
