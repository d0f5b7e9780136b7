Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Reaches the EMR database that Web.config's connection string "EMR" names.
    ''' </summary>
    Friend Module Database

        Friend Function Connect() As NpgsqlConnection
            Dim con As New NpgsqlConnection(Configuration.ConfigurationManager.ConnectionStrings("EMR").ConnectionString)
            con.Open()
            Return con
        End Function

        ''' <summary>
        ''' A command on the connection with its parameters given as name, value pairs.
        ''' </summary>
        Friend Function Command(ByVal con As NpgsqlConnection, ByVal sql As String, ByVal ParamArray parameters() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con)
            For i As Integer = 0 To parameters.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(parameters(i)), parameters(i + 1))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' The rows of the query in a table of the given name.
        ''' </summary>
        Friend Function GetTable(ByVal tableName As String, ByVal sql As String, ByVal ParamArray parameters() As Object) As DataTable
            Dim table As New DataTable(tableName)
            Using con As NpgsqlConnection = Connect(), adapter As New NpgsqlDataAdapter(Command(con, sql, parameters))
                adapter.Fill(table)
            End Using
            Return table
        End Function

    End Module

End Namespace
