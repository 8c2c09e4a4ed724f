Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Runs SQL against the lab database named by the LabDb connection string. The values in args
    ''' stand in the SQL as @p0, @p1 and so on.
    ''' </summary>
    Public Class DataAccess

        ''' <summary>
        ''' Opens a new connection from the LabDb connection string on each call; the caller owns it
        ''' and must dispose it, since nothing here closes it.
        ''' </summary>
        Public Shared Function OpenConnection() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("LabDb").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>
        ''' For a single read outside any transaction: the Using block closes the connection as soon
        ''' as the table is filled, so this overload can't join a transaction.
        ''' </summary>
        Public Shared Function Query(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Using connection As NpgsqlConnection = OpenConnection()
                Return Query(connection, Nothing, sql, args)
            End Using
        End Function

        ''' <summary>
        ''' Fill runs the command on the given connection and transaction; with a Nothing
        ''' transaction the read stands alone. A query that matches nothing gives a table with its
        ''' columns but no rows.
        ''' </summary>
        Public Shared Function Query(ByVal connection As NpgsqlConnection, ByVal transaction As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Dim table As New DataTable
            Using adapter As New NpgsqlDataAdapter(Command(connection, transaction, sql, args))
                adapter.Fill(table)
            End Using
            Return table
        End Function

        ''' <summary>
        ''' Returns the number of rows affected, so 0 means the WHERE clause matched nothing.
        ''' </summary>
        Public Shared Function Execute(ByVal connection As NpgsqlConnection, ByVal transaction As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Using command As NpgsqlCommand = DataAccess.Command(connection, transaction, sql, args)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Private Shared Function Command(ByVal connection As NpgsqlConnection, ByVal transaction As NpgsqlTransaction, ByVal sql As String, ByVal args() As Object) As NpgsqlCommand
            Dim result As New NpgsqlCommand(sql, connection, transaction)
            For i As Integer = 0 To args.Length - 1
                result.Parameters.AddWithValue("p" & i, If(args(i), DBNull.Value))
            Next
            Return result
        End Function

    End Class

End Namespace
