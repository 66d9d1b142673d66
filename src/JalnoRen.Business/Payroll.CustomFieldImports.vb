' Imports employee custom-field values from a DataSet into the database, one routine per value
' kind: dates, numbers, text and drop-down references. Each routine opens its own connection and
' transaction and walks the rows of the first table. For each row it calls an insert stored
' procedure with the row's employee key, the caller's custom field key, the row's value and the
' current user key. The routine commits only after every row succeeds. Any exception rolls back
' the whole batch and returns an error result, so an import is all-or-nothing.
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports SasBaseClasses.SasComponentBase
Imports JalnoRen.Controls.FormBase
Imports JalnoRen.Controls
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.Interfaces
Imports JalnoRen.Interfaces.UI

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Imports Methods"

    ''' <summary>
    ''' Stores date values for one custom field. On success it returns an UpdateResults built from 0
    ''' and an empty string; on failure it returns what SystemExceptionMessage builds from the
    ''' exception.
    ''' </summary>
    Private Function PrEmployeeCustomDatesImport(ByVal dsImport As DataSet, ByVal CustomFieldKey As Integer) As NortaNix.UpdateResults
        Dim Connection As New SqlConnection(ConnectionString())
        Dim SqlCommandSelect As New SqlClient.SqlCommand
        Dim SqlCommandUpdate As New SqlClient.SqlCommand
        Dim SqlCommandInsert As New SqlClient.SqlCommand
        Dim TransactionLocal As SqlClient.SqlTransaction = Nothing
        Dim RowResults As New NortaNix.UpdateResults(0, "")
        Try
            ' AcceptChanges removes rows marked Deleted from the collection. Reading Item on a
            ' deleted row throws, so this keeps the loop below from failing on them; pending edits
            ' also become the values that are read.
            dsImport.AcceptChanges()
            Connection.Open()
            ' Every insert below runs on this one transaction, which makes the import atomic
            ' across all rows.
            TransactionLocal = Connection.BeginTransaction
            ' Only Tables(0) is read. An empty table runs no inserts, commits an empty transaction
            ' and returns the success result.
            For Each drImport As DataRow In dsImport.Tables(0).Rows
                Dim ParametersInsert(3) As SqlClient.SqlParameter
                ' The parameter name is "@" plus the string form of Fields.EmployeeKey, so it must
                ' match the stored procedure's parameter name. The row must also have a column
                ' with that same name, or Item throws and the batch rolls back.
                ParametersInsert(0) = New SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, drImport.Item(Fields.EmployeeKey.ToString))
                ' The same CustomFieldKey is sent for every row; the DataSet does not carry it.
                ParametersInsert(1) = New SqlClient.SqlParameter("@" & Fields.CustomFieldKey.ToString, CustomFieldKey)
                ParametersInsert(2) = New SqlClient.SqlParameter("@" & Fields.Data.ToString, drImport.Item(Fields.Data.ToString))
                ' Each insert is stamped with the user key held in SystemSettings when the import
                ' runs.
                ParametersInsert(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                ' Passing the transaction, not the connection, enlists the insert in the batch; a
                ' failure here jumps to the rollback.
                ExecuteNonQuery(TransactionLocal, CommandType.StoredProcedure, Procedures.Insert.PrEmployeeCustomDates.ToString, ParametersInsert)
            Next
            TransactionLocal.Commit()
        Catch ex As Exception
            ' TransactionLocal is still Nothing when Open or BeginTransaction throws, and then
            ' there is nothing to roll back.
            If TransactionLocal IsNot Nothing Then
                TransactionLocal.Rollback()
            End If
            ' Returning from inside Catch still runs Finally, so the connection is closed on the
            ' error path too.
            Return SystemExceptionMessage(ex)
        Finally
            ' Close runs only on an open connection, and Dispose follows in every case.
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
            Connection.Dispose()
        End Try
        ' Reached only after a successful commit.
        Return RowResults
    End Function

    ''' <summary>
    ''' Works the same way as the date import, except that it calls the numeric insert procedure.
    ''' </summary>
    Private Function PrEmployeeCustomNumericImport(ByVal dsImport As DataSet, ByVal CustomFieldKey As Integer) As NortaNix.UpdateResults
        Dim Connection As New SqlConnection(ConnectionString())
        Dim SqlCommandSelect As New SqlClient.SqlCommand
        Dim SqlCommandUpdate As New SqlClient.SqlCommand
        Dim SqlCommandInsert As New SqlClient.SqlCommand
        Dim TransactionLocal As SqlClient.SqlTransaction = Nothing
        Dim RowResults As New NortaNix.UpdateResults(0, "")
        Try
            dsImport.AcceptChanges()
            Connection.Open()
            TransactionLocal = Connection.BeginTransaction
            For Each drImport As DataRow In dsImport.Tables(0).Rows
                Dim ParametersInsert(3) As SqlClient.SqlParameter
                ParametersInsert(0) = New SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, drImport.Item(Fields.EmployeeKey.ToString))
                ParametersInsert(1) = New SqlClient.SqlParameter("@" & Fields.CustomFieldKey.ToString, CustomFieldKey)
                ' The Data cell is passed as it is. A DBNull.Value cell is sent to the procedure
                ' as SQL NULL.
                ParametersInsert(2) = New SqlClient.SqlParameter("@" & Fields.Data.ToString, drImport.Item(Fields.Data.ToString))
                ParametersInsert(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                ExecuteNonQuery(TransactionLocal, CommandType.StoredProcedure, Procedures.Insert.PrEmployeeCustomNumeric.ToString, ParametersInsert)
            Next
            ' If a row fails earlier, this commit is never reached, so no numeric values from this
            ' batch are kept.
            TransactionLocal.Commit()
        Catch ex As Exception
            If TransactionLocal IsNot Nothing Then
                TransactionLocal.Rollback()
            End If
            Return SystemExceptionMessage(ex)
        Finally
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
            Connection.Dispose()
        End Try
        Return RowResults
    End Function

    ''' <summary>
    ''' Works the same way as the date import, except that it calls the text insert procedure.
    ''' </summary>
    Private Function PrEmployeeCustomTextImport(ByVal dsImport As DataSet, ByVal CustomFieldKey As Integer) As NortaNix.UpdateResults
        Dim Connection As New SqlConnection(ConnectionString())
        Dim SqlCommandSelect As New SqlClient.SqlCommand
        Dim SqlCommandUpdate As New SqlClient.SqlCommand
        Dim SqlCommandInsert As New SqlClient.SqlCommand
        Dim TransactionLocal As SqlClient.SqlTransaction = Nothing
        Dim RowResults As New NortaNix.UpdateResults(0, "")
        Try
            dsImport.AcceptChanges()
            Connection.Open()
            TransactionLocal = Connection.BeginTransaction
            For Each drImport As DataRow In dsImport.Tables(0).Rows
                Dim ParametersInsert(3) As SqlClient.SqlParameter
                ParametersInsert(0) = New SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, drImport.Item(Fields.EmployeeKey.ToString))
                ParametersInsert(1) = New SqlClient.SqlParameter("@" & Fields.CustomFieldKey.ToString, CustomFieldKey)
                ParametersInsert(2) = New SqlClient.SqlParameter("@" & Fields.Data.ToString, drImport.Item(Fields.Data.ToString))
                ParametersInsert(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                ' A failure on any row, for example the procedure rejecting a value, undoes all
                ' text rows already inserted in this batch.
                ExecuteNonQuery(TransactionLocal, CommandType.StoredProcedure, Procedures.Insert.PrEmployeeCustomText.ToString, ParametersInsert)
            Next
            TransactionLocal.Commit()
        Catch ex As Exception
            If TransactionLocal IsNot Nothing Then
                TransactionLocal.Rollback()
            End If
            Return SystemExceptionMessage(ex)
        Finally
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
            Connection.Dispose()
        End Try
        Return RowResults
    End Function

    ''' <summary>
    ''' Unlike the other three routines, this one reads a DropDownKey column instead of Data. The
    ''' source table must therefore have a DropDownKey column.
    ''' </summary>
    Private Function PrEmployeeCustomReferenceImport(ByVal dsImport As DataSet, ByVal CustomFieldKey As Integer) As NortaNix.UpdateResults
        Dim Connection As New SqlConnection(ConnectionString())
        Dim SqlCommandSelect As New SqlClient.SqlCommand
        Dim SqlCommandUpdate As New SqlClient.SqlCommand
        Dim SqlCommandInsert As New SqlClient.SqlCommand
        Dim TransactionLocal As SqlClient.SqlTransaction = Nothing
        Dim RowResults As New NortaNix.UpdateResults(0, "")
        Try
            dsImport.AcceptChanges()
            Connection.Open()
            TransactionLocal = Connection.BeginTransaction
            For Each drImport As DataRow In dsImport.Tables(0).Rows
                Dim ParametersInsert(3) As SqlClient.SqlParameter
                ParametersInsert(0) = New SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, drImport.Item(Fields.EmployeeKey.ToString))
                ParametersInsert(1) = New SqlClient.SqlParameter("@" & Fields.CustomFieldKey.ToString, CustomFieldKey)
                ' The drop-down key is sent under a parameter named from Fields.DropDownKey, not
                ' Data.
                ParametersInsert(2) = New SqlClient.SqlParameter("@" & Fields.DropDownKey.ToString, drImport.Item(Fields.DropDownKey.ToString))
                ParametersInsert(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                ExecuteNonQuery(TransactionLocal, CommandType.StoredProcedure, Procedures.Insert.PrEmployeeCustomReference.ToString, ParametersInsert)
            Next
            TransactionLocal.Commit()
        Catch ex As Exception
            If TransactionLocal IsNot Nothing Then
                TransactionLocal.Rollback()
            End If
            ' If the rollback itself throws, that exception escapes this Catch, and Finally still
            ' closes the connection.
            Return SystemExceptionMessage(ex)
        Finally
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
            Connection.Dispose()
        End Try
        ' Success yields the same empty UpdateResults as the other imports, so callers cannot tell
        ' how many rows were inserted.
        Return RowResults
    End Function

#End Region

End Class
