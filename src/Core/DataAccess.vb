Imports System.Data.Common
Imports System.Web.Configuration

Namespace Cylaza.Mediware.CAS.Core
    'The database of the BLLs: provider and connection string are web.config's connection string "EMR".
    Public NotInheritable Class DataAccess
        ''' <summary>
        ''' Names the one web.config entry that supplies both the provider name and the connection
        ''' string, so the two always come from the same entry.
        ''' </summary>
        Private Const ConnectionName As String = "EMR"

        ''' <summary>
        ''' The factory is looked up again on each call, and both OpenConnection and GetDataTable
        ''' take their objects from it, so the connection and the data adapter belong to one
        ''' provider.
        ''' </summary>
        Private Shared Function Factory() As DbProviderFactory
            Return DbProviderFactories.GetFactory(WebConfigurationManager.ConnectionStrings(ConnectionName).ProviderName)
        End Function

        ''' <summary>
        ''' The connection comes back already open; the caller owns it and must dispose it, as
        ''' GetDataTable and InsertInfectiousDisease do with Using.
        ''' </summary>
        Public Shared Function OpenConnection() As DbConnection
            Dim connection As DbConnection = Factory().CreateConnection()
            connection.ConnectionString = WebConfigurationManager.ConnectionStrings(ConnectionName).ConnectionString
            connection.Open()
            Return connection
        End Function

        'parameters: name, value, name, value, ...; a value of Nothing is NULL.
        Private Shared Function CreateCommand(ByVal connection As DbConnection, ByVal sql As String, ByVal parameters() As Object) As DbCommand
            Dim command As DbCommand = connection.CreateCommand()
            command.CommandText = sql
            ' Reads the array in pairs, so it must have an even length: with three items, the
            ' lookup of the third item's value runs past the end.
            For i As Integer = 0 To parameters.Length - 1 Step 2
                Dim parameter As DbParameter = command.CreateParameter()
                parameter.ParameterName = CStr(parameters(i))
                parameter.Value = If(parameters(i + 1), DBNull.Value)
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function

        Public Shared Function GetDataTable(ByVal sql As String, ByVal ParamArray parameters() As Object) As DataTable
            Dim table As New DataTable
            Using connection As DbConnection = OpenConnection()
                Dim adapter As DbDataAdapter = Factory().CreateDataAdapter()
                adapter.SelectCommand = CreateCommand(connection, sql, parameters)
                ' Fill runs the select on the open connection, and the Using closes that
                ' connection before returning, so the table is detached from the database.
                adapter.Fill(table)
            End Using
            Return table
        End Function

        Public Shared Function Execute(ByVal transaction As DbTransaction, ByVal sql As String, ByVal ParamArray parameters() As Object) As Integer
            Dim command As DbCommand = CreateCommand(transaction.Connection, sql, parameters)
            ' A command on a connection with a pending transaction must carry that transaction.
            ' Execute neither opens nor closes the connection, which stays with the transaction's
            ' owner.
            command.Transaction = transaction
            Return command.ExecuteNonQuery()
        End Function
    End Class
End Namespace
