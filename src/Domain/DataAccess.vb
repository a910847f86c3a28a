Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Runs a query against the database named by the "OPConnection" connection string in
    ''' web.config. Values travel as parameters, given as name and value pairs.
    ''' </summary>
    Friend Module DataAccess
        Friend Function GetDataTable(sql As String, ParamArray nameValuePairs() As Object) As DataTable
            Dim table As New DataTable()
            Using connection As New NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("OPConnection").ConnectionString)
                Using command As New NpgsqlCommand(sql, connection)
                    For index As Integer = 0 To nameValuePairs.Length - 2 Step 2
                        command.Parameters.AddWithValue(CStr(nameValuePairs(index)), If(nameValuePairs(index + 1), DBNull.Value))
                    Next
                    Using adapter As New NpgsqlDataAdapter(command)
                        adapter.Fill(table)
                    End Using
                End Using
            End Using
            Return table
        End Function
    End Module
End Namespace
