' Stand-in for Microsoft.ApplicationBlocks.Data (no registry serves it): SqlHelper with only the
' overloads that BradaBex calls, over System.Data.SqlClient.
Namespace Microsoft.ApplicationBlocks.Data

    Public NotInheritable Class SqlHelper

        Private Sub New()
        End Sub

        Private Shared Function NewCommand(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters As SqlParameter()) As SqlCommand
            Dim command As New SqlCommand(commandText, connection)
            command.CommandType = commandType
            command.Parameters.AddRange(commandParameters)
            Return command
        End Function

        Public Shared Function ExecuteNonQuery(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters As SqlParameter()) As Integer
            Using connection As New SqlConnection(connectionString)
                connection.Open()
                Using command As SqlCommand = NewCommand(connection, commandType, commandText, commandParameters)
                    Return command.ExecuteNonQuery()
                End Using
            End Using
        End Function

        Public Shared Function ExecuteDataset(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters As SqlParameter()) As DataSet
            Using connection As New SqlConnection(connectionString)
                connection.Open()
                Using command As SqlCommand = NewCommand(connection, commandType, commandText, commandParameters)
                    Dim result As New DataSet()
                    Using adapter As New SqlDataAdapter(command)
                        adapter.Fill(result)
                    End Using
                    Return result
                End Using
            End Using
        End Function

        ''' <summary>Runs the stored procedure spName with the values as its parameters, in order.</summary>
        Public Shared Function ExecuteDataset(ByVal connectionString As String, ByVal spName As String, ByVal ParamArray parameterValues As Object()) As DataSet
            Dim parameters As SqlParameter() = parameterValues.Select(Function(value, i) New SqlParameter("@p" & i, value)).ToArray()
            ' Unlike the Data Access Application Block, which looks up the procedure's own
            ' parameters and runs it as a stored procedure, this sends EXEC text whose values bind
            ' by position as @p0, @p1 and so on.
            Return ExecuteDataset(connectionString, CommandType.Text, "EXEC " & spName & " " & String.Join(", ", parameters.Select(Function(p) p.ParameterName)), parameters)
        End Function

    End Class

End Namespace
