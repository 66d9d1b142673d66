' Builds stored-procedure commands that write leave records, and saves system field values from a
' DataSet. LeavesCommands fills three command variables supplied by the caller, one each for
' insert, update and delete. All three share one connection and transaction that the caller owns.
' Each data parameter is mapped to a DataRow column by name, so a row-driven update can supply
' values per row. suSystemFieldValuesSave opens its own connection, configures an update command,
' and passes it with two blank commands to UpdateDataset. Failures come back as an UpdateResults
' built from the exception, not as a thrown error.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper
Imports JalnoRen.Interfaces

Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.Extensions

Partial Public Class SasBusiness

#Region " Private/Protected Methods, Function, and Subroutines "
' Put valueless methods (methods that do not return a Dataset) here.

    Protected Sub LeavesCommands(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, _
            ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, _
            ByRef comDelete As SqlCommand)
        ' The three ByRef command arguments are replaced with new commands, so whatever the caller
        ' passed in is discarded. cnMain and trans are only read and attached to each command. The
        ' caller must open the connection, and begin the transaction on that same connection,
        ' before any of these commands is executed.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The procedure name is the enum member's text from ToString, so renaming that enum
            ' member changes which procedure is called.
            .CommandText = Procedures.Insert.suLeavesInsert.ToString

            ' Receives the stored procedure's integer return code after execution; it has no
            ' source column, so no row value feeds it.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Each data parameter is named "@" plus the Fields member text and uses that same text
            ' as its source column, so the DataTable's column names must match the Fields names.
            ' Insert sends no SuTableKey, so the row key is not part of this call.
            .Parameters.Add(New SqlParameter("@" & Fields.DepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.DepartmentKey.ToString, DataRowVersion.Current, Nothing))
            ' VarChar sizes cap what is sent: a DepartmentName of 12 characters is cut to its
            ' first 10 by SqlClient before it reaches the procedure.
            .Parameters.Add(New SqlParameter("@" & Fields.DepartmentName.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.DepartmentName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.DepartmentLongName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.DepartmentLongName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SSN.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.SSN.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.ActiveInSas.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.ActiveInSas.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.CreditAvailable.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.CreditAvailable.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.ActualWorkHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.ActualWorkHours.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SasStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.SasStartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.PayCycleStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.PayCycleStartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AnnualLeavesAccrued.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AnnualLeavesAccrued.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AnnualLeavesTaken.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AnnualLeavesTaken.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AnnualLeavesRemaining.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AnnualLeavesRemaining.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.HazardLeaveAccured.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.HazardLeaveAccured.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.HazardLeaveTaken.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.HazardLeaveTaken.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.HazardLeaveRemaining.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.HazardLeaveRemaining.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SickAndSpecial.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, Fields.SickAndSpecial.ToString, DataRowVersion.Current, Nothing))
            ' The current user key is read from SystemSettings once, when the command is built,
            ' and it has no source column. Every row run through this command sends that same
            ' value, even if the setting changes later.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' Update sends the same columns as insert, plus SuTableKey to identify the row, plus the
        ' original audit values.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Update.suLeavesUpdate.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SuTableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.SuTableKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.DepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.DepartmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.DepartmentName.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.DepartmentName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.DepartmentLongName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.DepartmentLongName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SSN.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.SSN.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.ActiveInSas.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.ActiveInSas.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.CreditAvailable.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.CreditAvailable.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.ActualWorkHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.ActualWorkHours.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SasStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.SasStartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.PayCycleStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.PayCycleStartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AnnualLeavesAccrued.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AnnualLeavesAccrued.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AnnualLeavesTaken.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AnnualLeavesTaken.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AnnualLeavesRemaining.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AnnualLeavesRemaining.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.HazardLeaveAccured.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.HazardLeaveAccured.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.HazardLeaveTaken.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.HazardLeaveTaken.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.HazardLeaveRemaining.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.HazardLeaveRemaining.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SickAndSpecial.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, Fields.SickAndSpecial.ToString, DataRowVersion.Current, Nothing))
            ' ModifiedBy and DateModified are bound to the Original row version. The procedure
            ' therefore receives the values as they were loaded, not any local edits, and can
            ' compare them with the stored row.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.ModifiedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ModifiedBy.ToString, DataRowVersion.Original, Nothing))
            ' SmallDateTime holds only minute precision, so the seconds of the loaded DateModified
            ' do not reach the update procedure.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.DateModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' Delete needs only the key, the original audit values and the user key. Its DateModified
        ' is sent as DateTime, which keeps fractions of a second.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.suLeavesDelete.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SuTableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.SuTableKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.ModifiedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ModifiedBy.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.DateModified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

    ''' <summary>
    ''' Saves edited system field values from the DataSet. It returns UpdateResults(0, "") when no
    ''' exception occurs; otherwise it returns whatever SystemExceptionMessage builds from the
    ''' exception.
    ''' </summary>
    Friend Function suSystemFieldValuesSave(ByVal ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        ' The insert and delete commands are created but never given a connection, procedure or
        ' parameters; only comUpdates is configured below.
        Dim comInserts As New SqlCommand
        Dim comUpdates As New SqlCommand
        Dim comDeletes As New SqlCommand
        Dim updateResults As New UpdateResults(0, "")

        Try
            ' Unlike the leave commands, this update command has no transaction attached. It sends
            ' the key, the new FieldValue and the original audit values.
            With comUpdates
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.suSystemFieldValuesUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.SuFieldValueKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.SuFieldValueKey.ToString, DataRowVersion.Current, Nothing))
                ' FieldValue is sized 8000, the largest fixed VarChar size, so any longer text is
                ' cut to 8000 characters.
                .Parameters.Add(New SqlParameter("@" & Fields.FieldValue.ToString, SqlDbType.VarChar, 8000, ParameterDirection.Input, False, 0, 0, Fields.FieldValue.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.ModifiedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ModifiedBy.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.DateModified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
                ' The user key is read each time this method runs, so each save sends the user
                ' that is current at that moment.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened before UpdateDataset so the commands can run on it; an open
            ' failure goes straight to the Catch.
            cn.Open()
            ' The table name passed is that of Tables(0). A DataSet with no tables throws at that
            ' index, and the Catch turns it into an error result.
            UpdateDataset(comInserts, comDeletes, comUpdates, ds, ds.Tables(0).TableName)
        Catch ex As Exception
            ' Any failure replaces the default success result, and nothing is rethrown to the
            ' caller.
            updateResults = SystemExceptionMessage(ex)
        Finally
            ' Runs on both the success and failure paths, so the connection is closed and disposed
            ' whichever path was taken.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try

        Return updateResults
    End Function

#End Region 'Private/Protected Methods, Function, and Subroutines

End Class
