Imports System.Configuration
Imports Npgsql

Namespace LORVAVEX.MINETRA.CoreFoundation

    ''' <summary>
    ''' The program's database, reached through the connection string "Minetra" of its configuration.
    ''' </summary>
    Friend Module CLS_Database

        ''' <summary>
        ''' Each call builds a new connection that is not yet open; both callers own it through
        ''' Using, so it is closed and disposed when their block ends, even if the command throws.
        ''' </summary>
        Private Function Connect() As NpgsqlConnection
            Return New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Minetra").ConnectionString)
        End Function

        ''' <summary>
        ''' NpgsqlDataAdapter.Fill opens the closed connection itself and closes it again, so unlike
        ''' Execute this method never calls Open; with no matching rows the table comes back with
        ''' its columns and zero rows.
        ''' </summary>
        Friend Function GetTable(sql As String, ParamArray parameters() As NpgsqlParameter) As DataTable
            Dim table As New DataTable
            Using connection As NpgsqlConnection = Connect(), adapter As New NpgsqlDataAdapter(sql, connection)
                adapter.SelectCommand.Parameters.AddRange(parameters)
                adapter.Fill(table)
            End Using
            Return table
        End Function

        Friend Sub Execute(sql As String, ParamArray parameters() As NpgsqlParameter)
            Using connection As NpgsqlConnection = Connect(), command As New NpgsqlCommand(sql, connection)
                command.Parameters.AddRange(parameters)
                ' ExecuteNonQuery needs an open connection, unlike Fill, so without this line
                ' every insert would fail.
                connection.Open()
                command.ExecuteNonQuery()
            End Using
        End Sub
    End Module

End Namespace
