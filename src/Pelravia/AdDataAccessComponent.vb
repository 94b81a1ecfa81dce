Namespace Pelravia

    Public Class AdDataAccessComponent

        ' Runs a stored procedure on the database of the named connection string and returns its
        ' result sets. Every parameter of the procedure goes in the command; one that the caller
        ' leaves out, or gives as Nothing, goes as NULL.
        Public Shared Function Execute(ByVal procedureName As String, ByVal parameters As Dictionary(Of String, Object), ByVal connectionStringName As String) As DataSet
            Dim dsResult As New DataSet
            Using connection As New MySqlConnection(ConfigurationManager.ConnectionStrings(connectionStringName).ConnectionString)
                connection.Open()
                Using command As New MySqlCommand(procedureName, connection)
                    command.CommandType = CommandType.StoredProcedure
                    MySqlCommandBuilder.DeriveParameters(command)
                    For Each param As KeyValuePair(Of String, Object) In parameters
                        command.Parameters(param.Key).Value = If(param.Value, DBNull.Value)
                    Next
                    Using adapter As New MySqlDataAdapter(command)
                        adapter.Fill(dsResult)
                    End Using
                End Using
            End Using
            Return dsResult
        End Function

    End Class

End Namespace
