Imports System.Data.SqlClient

Namespace Global.JalnoRen.Data

    ''' <summary>
    ''' Shared data-access helpers over System.Data.SqlClient: run a command given a connection
    ''' string, an open connection or a transaction, and send a DataSet's changes through three
    ''' commands. Parameters may come as an array (SqlParameter() or IDbDataParameter()), one by
    ''' one, or as Nothing. Errors from the server come back as SqlException.
    ''' </summary>
    Public NotInheritable Class SqlHelper

        ''' <summary>
        ''' The class exposes only Shared members, and this private constructor keeps any code from
        ''' creating an instance of it.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>Opens and returns a new connection to the given connection string.</summary>
        Public Shared Function GetConnection(ByVal connectionString As String) As SqlConnection
            ' The connection comes back already open. Nothing in this class keeps hold of it
            ' afterwards, so the caller owns it and must close or dispose it.
            Dim cn As New SqlConnection(connectionString)
            cn.Open()
            Return cn
        End Function

        ''' <summary>
        ''' Sets up a command: connection (opened when closed, mustCloseConnection tells so),
        ''' transaction, type, text and parameters.
        ''' </summary>
        Public Shared Sub PrepareCommand(ByVal command As SqlCommand, ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As IDbDataParameter, ByRef mustCloseConnection As Boolean)
            ' A connection that arrives closed is opened here and reported through
            ' mustCloseConnection, so each Execute method closes only a connection it opened
            ' itself. A connection that arrives open, such as the one under a transaction, is left
            ' open afterwards.
            If connection.State <> ConnectionState.Open Then
                mustCloseConnection = True
                connection.Open()
            Else
                mustCloseConnection = False
            End If
            command.Connection = connection
            command.CommandText = commandText
            command.CommandType = commandType
            ' The command's Transaction is set only when a transaction is given. With Nothing, the
            ' new commands built by NewCommand carry none. A given transaction must belong to this
            ' same connection, or SqlClient rejects the command when it runs.
            If transaction IsNot Nothing Then command.Transaction = transaction
            If commandParameters IsNot Nothing Then
                For Each p As IDbDataParameter In commandParameters
                    ' Entries that are Nothing are skipped. A commandParameters array that is
                    ' itself Nothing adds no parameters at all.
                    If p Is Nothing Then Continue For
                    ' A null input value is sent as DBNull so the server sees a NULL argument.
                    If (p.Direction = ParameterDirection.Input OrElse p.Direction = ParameterDirection.InputOutput) AndAlso p.Value Is Nothing Then
                        p.Value = DBNull.Value
                    End If
                    ' Each entry must really be a SqlParameter; an IDbDataParameter from another
                    ' provider fails this cast with InvalidCastException. A SqlParameter can sit
                    ' in only one SqlParameterCollection at a time, which is why the Execute
                    ' methods clear the collection afterwards.
                    command.Parameters.Add(CType(p, SqlParameter))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Builds a fresh SqlCommand through PrepareCommand. It passes mustCloseConnection ByRef
        ''' straight through, so the caller learns whether it has to close the connection.
        ''' </summary>
        Private Shared Function NewCommand(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As IDbDataParameter, ByRef mustCloseConnection As Boolean) As SqlCommand
            Dim cmd As New SqlCommand()
            PrepareCommand(cmd, connection, transaction, commandType, commandText, commandParameters, mustCloseConnection)
            Return cmd
        End Function

#Region "ExecuteNonQuery"

        ''' <summary>
        ''' The connection is created closed, so the private overload opens it and closes it in its
        ''' Finally block. The Using then disposes it, so the connection is released even when a
        ''' SqlException is thrown.
        ''' </summary>
        Public Shared Function ExecuteNonQuery(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As Integer
            Using cn As New SqlConnection(connectionString)
                Return ExecuteNonQuery(cn, commandType, commandText, commandParameters)
            End Using
        End Function

        ''' <summary>
        ''' If the connection is closed, it is opened for this one call and closed again afterwards.
        ''' If it is already open, it stays open.
        ''' </summary>
        Public Shared Function ExecuteNonQuery(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As Integer
            Return ExecuteNonQuery(connection, Nothing, commandType, commandText, commandParameters)
        End Function

        ''' <summary>
        ''' The command runs on the transaction's own connection. After a commit or rollback,
        ''' SqlTransaction.Connection is Nothing, so a finished transaction fails as soon as
        ''' PrepareCommand reads connection.State.
        ''' </summary>
        Public Shared Function ExecuteNonQuery(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As Integer
            Return ExecuteNonQuery(transaction.Connection, transaction, commandType, commandText, commandParameters)
        End Function

        ''' <summary>
        ''' All three public overloads end here. The result is the server's count of affected rows,
        ''' which is -1 when the command runs with SET NOCOUNT ON or affects no rows.
        ''' </summary>
        Private Shared Function ExecuteNonQuery(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As IDbDataParameter) As Integer
            Dim mustClose As Boolean = False
            Dim cmd As SqlCommand = NewCommand(connection, transaction, commandType, commandText, commandParameters, mustClose)
            Try
                Dim rows As Integer = cmd.ExecuteNonQuery()
                Return rows
            Finally
                ' Clearing the collection in Finally, on success and on failure alike, frees the
                ' SqlParameter objects so the caller can pass the same array to another command.
                ' Output parameter values stay readable on those objects.
                cmd.Parameters.Clear()
                If mustClose Then connection.Close()
            End Try
        End Function

#End Region

#Region "ExecuteDataset"

        Public Shared Function ExecuteDataset(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As DataSet
            Using cn As New SqlConnection(connectionString)
                Return ExecuteDataset(cn, commandType, commandText, commandParameters)
            End Using
        End Function

        Public Shared Function ExecuteDataset(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As DataSet
            Return ExecuteDataset(connection, Nothing, commandType, commandText, commandParameters)
        End Function

        Public Shared Function ExecuteDataset(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As DataSet
            Return ExecuteDataset(transaction.Connection, transaction, commandType, commandText, commandParameters)
        End Function

        ''' <summary>
        ''' The adapter receives a command whose connection is already open. Fill therefore leaves
        ''' the connection open, and the Finally block below decides whether to close it.
        ''' </summary>
        Private Shared Function ExecuteDataset(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As IDbDataParameter) As DataSet
            Dim mustClose As Boolean = False
            Dim cmd As SqlCommand = NewCommand(connection, transaction, commandType, commandText, commandParameters, mustClose)
            Try
                Dim ds As New DataSet
                Using da As New SqlDataAdapter(cmd)
                    ' Each result set becomes its own table, named by the adapter "Table",
                    ' "Table1", "Table2" and so on. A command that returns no result set yields an
                    ' empty DataSet.
                    da.Fill(ds)
                End Using
                Return ds
            Finally
                cmd.Parameters.Clear()
                If mustClose Then connection.Close()
            End Try
        End Function

#End Region

#Region "ExecuteScalar"

        Public Shared Function ExecuteScalar(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As Object
            Using cn As New SqlConnection(connectionString)
                Return ExecuteScalar(cn, commandType, commandText, commandParameters)
            End Using
        End Function

        Public Shared Function ExecuteScalar(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As Object
            Return ExecuteScalar(connection, Nothing, commandType, commandText, commandParameters)
        End Function

        Public Shared Function ExecuteScalar(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As Object
            Return ExecuteScalar(transaction.Connection, transaction, commandType, commandText, commandParameters)
        End Function

        Private Shared Function ExecuteScalar(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As IDbDataParameter) As Object
            Dim mustClose As Boolean = False
            Dim cmd As SqlCommand = NewCommand(connection, transaction, commandType, commandText, commandParameters, mustClose)
            Try
                ' The result is the first column of the first row. It is Nothing when there are no
                ' rows and DBNull.Value when that cell is NULL.
                Dim value As Object = cmd.ExecuteScalar()
                Return value
            Finally
                cmd.Parameters.Clear()
                If mustClose Then connection.Close()
            End Try
        End Function

#End Region

#Region "Asynchronous"

        ''' <summary>Runs the command asynchronously on the server and waits for it to finish.</summary>
        Public Shared Function AsyncExecuteNonQuery(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As Integer
            Using cn As New SqlConnection(connectionString)
                Return AsyncExecuteNonQuery(cn, Nothing, commandType, commandText, commandParameters)
            End Using
        End Function

        Public Shared Function AsyncExecuteNonQuery(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As Integer
            Return AsyncExecuteNonQuery(transaction.Connection, transaction, commandType, commandText, commandParameters)
        End Function

        Private Shared Function AsyncExecuteNonQuery(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As IDbDataParameter) As Integer
            Dim mustClose As Boolean = False
            Dim cmd As SqlCommand = NewCommand(connection, transaction, commandType, commandText, commandParameters, mustClose)
            Try
                ' GetAwaiter().GetResult() blocks the calling thread until the server finishes. A
                ' failure surfaces as the original SqlException, not wrapped in an
                ' AggregateException.
                Dim rows As Integer = cmd.ExecuteNonQueryAsync().GetAwaiter().GetResult()
                Return rows
            Finally
                cmd.Parameters.Clear()
                If mustClose Then connection.Close()
            End Try
        End Function

        ''' <summary>Opens a reader asynchronously within the transaction; the caller closes it.</summary>
        Public Shared Function AsyncExecuteReader(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As SqlDataReader
            ' The transaction's connection normally arrives open, so mustClose stays False and
            ' nothing here closes it. The parameters are not cleared, so they stay attached to
            ' this command after the reader is returned.
            Dim mustClose As Boolean = False
            Dim cmd As SqlCommand = NewCommand(transaction.Connection, transaction, commandType, commandText, commandParameters, mustClose)
            Return cmd.ExecuteReaderAsync().GetAwaiter().GetResult()
        End Function

        ''' <summary>Reads every result set of the command asynchronously into a new DataSet (Table, Table1, ...).</summary>
        Public Shared Function AsyncExecuteReaderToDataset(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As IDbDataParameter) As DataSet
            Using cn As New SqlConnection(connectionString)
                Dim mustClose As Boolean = False
                Dim cmd As SqlCommand = NewCommand(cn, Nothing, commandType, commandText, commandParameters, mustClose)
                Dim ds As New DataSet
                Using rd As SqlDataReader = cmd.ExecuteReaderAsync().GetAwaiter().GetResult()
                    ' DataTable.Load reads the current result set and moves the reader to the next
                    ' one, closing the reader after the last. IsClosed therefore ends the loop:
                    ' with two result sets, it loads "Table", then "Table1", then stops.
                    Do While Not rd.IsClosed
                        ' The name follows the number of tables already added: 0 gives "Table", 1
                        ' gives "Table1", 2 gives "Table2". This matches the names
                        ' SqlDataAdapter.Fill would give.
                        Dim dt As New DataTable(If(ds.Tables.Count = 0, "Table", "Table" & ds.Tables.Count))
                        dt.Load(rd)
                        ds.Tables.Add(dt)
                    Loop
                End Using
                ' mustClose is not consulted because the enclosing Using disposes the connection
                ' when the method returns.
                cmd.Parameters.Clear()
                Return ds
            End Using
        End Function

#End Region

#Region "UpdateDataset"

        ''' <summary>
        ''' Sends the changed rows of one table through the insert, delete and update commands;
        ''' each row sent is accepted; the other tables keep their pending changes.
        ''' </summary>
        Public Shared Sub UpdateDataset(ByVal insertCommand As SqlCommand, ByVal deleteCommand As SqlCommand, ByVal updateCommand As SqlCommand, ByVal dataSet As DataSet, ByVal tableName As String)
            ' Uses acceptChanges True, so each row becomes Unchanged as soon as its command
            ' succeeds.
            UpdateDataset(insertCommand, deleteCommand, updateCommand, dataSet, tableName, True)
        End Sub

        ''' <summary>
        ''' As above; with acceptChanges False the rows keep their pending states (the caller
        ''' accepts them once every table of the save went through).
        ''' </summary>
        Public Shared Sub UpdateDataset(ByVal insertCommand As SqlCommand, ByVal deleteCommand As SqlCommand, ByVal updateCommand As SqlCommand, ByVal dataSet As DataSet, ByVal tableName As String, ByVal acceptChanges As Boolean)
            ' Per changed row of tableName, the adapter sends Added rows to insertCommand, Deleted
            ' rows to deleteCommand and Modified rows to updateCommand. A command left Nothing
            ' raises InvalidOperationException only when a row needs it. A command that affects
            ' zero rows raises DBConcurrencyException, and an unknown tableName raises
            ' InvalidOperationException.
            Using da As New SqlDataAdapter
                da.InsertCommand = insertCommand
                da.DeleteCommand = deleteCommand
                da.UpdateCommand = updateCommand
                ' With False, every row keeps its RowState after being sent. If a later table of
                ' the same save fails, the earlier rows can still be sent again, and the caller
                ' has to call AcceptChanges itself afterwards.
                da.AcceptChangesDuringUpdate = acceptChanges
                da.Update(dataSet, tableName)
            End Using
        End Sub

#End Region

    End Class

    ''' <summary>Describes one data field (declared by the save code, which sets nothing on it).</summary>
    Public Class FieldInfo
    End Class

End Namespace
