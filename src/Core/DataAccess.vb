Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Opens the database named by the PostSurgery connection string, through the ADO.NET provider
    ''' that the connection string names. Values are always bound as parameters @p0, @p1, ...
    ''' </summary>
    Friend Class DataAccess

        ''' <summary>
        ''' Looked up on every use, so each OpenConnection and GetTable call reads the PostSurgery
        ''' entry from configuration again. A missing entry gives Nothing, and the next member
        ''' access throws.
        ''' </summary>
        Private Shared ReadOnly Property Setting As ConnectionStringSettings
            Get
                Return ConfigurationManager.ConnectionStrings("PostSurgery")
            End Get
        End Property

        Friend Shared Function OpenConnection() As DbConnection
            ' The factory comes from the provider name stored with the connection string, so the
            ' configured ADO.NET provider decides the connection type.
            Dim connection As DbConnection = DbProviderFactories.GetFactory(Setting.ProviderName).CreateConnection()
            connection.ConnectionString = Setting.ConnectionString
            ' It is returned open, and the caller must dispose of it.
            connection.Open()
            Return connection
        End Function

        Friend Shared Function CreateCommand(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As DbCommand
            Dim command As DbCommand = connection.CreateCommand()
            ' The transaction may be Nothing, as GetTable passes, for a command outside any
            ' transaction.
            command.Transaction = transaction
            command.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                Dim parameter As DbParameter = command.CreateParameter()
                ' Names follow position: the third value becomes @p2. SQL refers to values by
                ' index, so one value can appear several times.
                parameter.ParameterName = "@p" & i
                ' Nothing is sent as SQL NULL.
                parameter.Value = If(IsNothing(values(i)), DBNull.Value, values(i))
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function

        Friend Shared Sub Execute(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal sql As String, ByVal ParamArray values() As Object)
            ' Only the command is disposed. The connection and transaction stay with the caller.
            Using command As DbCommand = CreateCommand(connection, transaction, sql, values)
                command.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' The rows of one query, with the column types the database declares.
        ''' </summary>
        Friend Shared Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using connection As DbConnection = OpenConnection()
                Dim adapter As DbDataAdapter = DbProviderFactories.GetFactory(Setting.ProviderName).CreateDataAdapter()
                adapter.SelectCommand = CreateCommand(connection, Nothing, sql, values)
                Dim table As New DataTable
                ' Fill reads every row before the Using closes the connection, so the returned
                ' table needs no open connection.
                adapter.Fill(table)
                Return table
            End Using
        End Function

    End Class

End Namespace
