Namespace Passwordstate
    ''' <summary>
    ''' Runs the data layer's SQL against the database that the "Security" connection string names. Parameters
    ''' come in pairs: a name, then its value.
    ''' </summary>
    Friend Module Database
        Friend Function Query(sql As String, ParamArray parameters() As Object) As DataTable
            Using connection = Open(), command = NewCommand(connection, sql, parameters), adapter As New SqliteDataAdapter(command)
                Dim table As New DataTable
                adapter.Fill(table)
                Return table
            End Using
        End Function

        ''' <summary>
        ''' Runs every statement of the SQL in one transaction.
        ''' </summary>
        Friend Sub Execute(sql As String, ParamArray parameters() As Object)
            Using connection = Open(), transaction = connection.BeginTransaction(), command = NewCommand(connection, sql, parameters)
                command.ExecuteNonQuery()
                transaction.Commit()
            End Using
        End Sub

        ''' <summary>
        ''' The column list for a SELECT: the given fields, or every column when they are all blank.
        ''' </summary>
        Friend Function Columns(fields() As String) As String
            Return If(String.Concat(fields) = "", "*", String.Join(", ", fields))
        End Function

        Private Function Open() As SqliteConnection
            Dim connection As New SqliteConnection(ConfigurationManager.ConnectionStrings("Security").ConnectionString)
            connection.Open()
            Return connection
        End Function

        Private Function NewCommand(connection As SqliteConnection, sql As String, parameters() As Object) As SqliteCommand
            Dim command As New SqliteCommand(sql, connection)
            For i = 0 To parameters.Length - 1 Step 2
                command.Parameters.AddWithValue(parameters(i), parameters(i + 1))
            Next
            Return command
        End Function
    End Module
End Namespace
