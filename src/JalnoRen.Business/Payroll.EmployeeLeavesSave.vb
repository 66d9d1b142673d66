' Saves an employee's leave records and then their leave detail rows to the database as one
' serializable transaction. The master command set is built for insert, update and delete against
' stored procedures, handed to UpdateDataset with the first table of the DataSet, and then a
' second update-only set is built for the detail table on the same connection and transaction.
' Either both tables' changes commit together or the whole batch is rolled back. The caller
' receives an UpdateResults, left at its default on success and replaced by the exception message
' on any failure.
#Region "Usings"
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports NortaNix
#End Region

Partial Public Class Payroll
    Inherits SasBusiness

#Region "PrEmployeeLeaves"

#Region "Employee Leave Save"
    ''' <summary>
    ''' Every failure is caught inside, so callers must inspect the returned UpdateResults rather
    ''' than expect an exception. The DataSet must hold the master leave table at index 0 and a
    ''' table named by SU.Tables.EmployeeLeaveDetail for the detail pass.
    ''' </summary>
    Private Function PrEmployeeLeavesSave(ByVal ds As DataSet, ByVal EmployeeKey As Integer) As UpdateResults
        Dim myConnection As New SqlConnection(ConnectionString())
        Dim myTransaction As SqlTransaction = Nothing
        Dim insertCmd As New SqlCommand
        Dim updateCmd As New SqlCommand
        Dim deleteCmd As New SqlCommand
        ' Starts as a fresh UpdateResults and is only replaced in the Catch block, so an untouched
        ' instance is what signals success.
        Dim results As New UpdateResults

        Try

            myConnection.Open()
            ' Serializable holds range locks until Commit or Rollback, so the master and detail
            ' saves see no concurrent inserts into the ranges they read and land as one unit.
            myTransaction = myConnection.BeginTransaction(IsolationLevel.Serializable)

            '************************************************************************
            '* Headers - Master
            '************************************************************************
            With insertCmd
                .Connection = myConnection
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                ' The enum member's name must exactly match the stored procedure's name, because
                ' ToString supplies the command text.
                .CommandText = SU.Procedures.Insert.PrEmployeeLeaves.ToString
                ' Captures the stored procedure's integer return code into this parameter after
                ' each execution.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

                ' Bound to the method's EmployeeKey argument rather than a source column, so every
                ' inserted row gets this key regardless of what the row itself holds.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey))
                ' Each name is "@" plus the enum member name, and the same name is the source
                ' column, so the enum member must match both the procedure parameter and the
                ' DataTable column. Source column plus Current version means the value is taken
                ' from the row's current data when the command runs for that row.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.LeaveTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LeaveTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDaysPerYear.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDaysPerYear.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDaysYTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDaysYTD.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDaysForward.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDaysForward.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccruedHoursYTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AccruedHoursYTD.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Carryover.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Carryover.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualRecalc.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualRecalc.ToString, DataRowVersion.Current, Nothing))

                ' An empty source column with a fixed value means the same user key, read once
                ' here from SystemSettings, is sent for every row.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With updateCmd
                .Connection = myConnection
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrEmployeeLeaves.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The update identifies the row by its current EmployeeLeaveKey column value.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLeaveKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeLeaveKey.ToString, DataRowVersion.Current, Nothing))
                ' Unlike the insert, the employee key for updates comes from the row's own column,
                ' not from the method argument.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.LeaveTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LeaveTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDaysPerYear.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDaysPerYear.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDaysYTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDaysYTD.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDaysForward.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDaysForward.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccruedHoursYTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AccruedHoursYTD.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Carryover.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Carryover.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualRecalc.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualRecalc.ToString, DataRowVersion.Current, Nothing))

                ' These two use DataRowVersion.Original, so they carry the key and maintenance
                ' date as first loaded, letting the procedure match the stored row as it was read
                ' rather than as edited.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                ' Sent as SmallDateTime here, while the delete command sends the same column as
                ' DateTime.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The delete command sends only the row key, the original record key and maintenance
            ' date, and the user key.
            With deleteCmd
                .Connection = myConnection
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.PrEmployeeLeaves.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLeaveKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeLeaveKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastMaintDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The master table is located by position (index 0), not by name, and is saved before
            ' any detail rows so detail changes run after their parent's changes within the same
            ' transaction.
            UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, ds.Tables(0).TableName)

            '************************************************************************
            '* Details
            '************************************************************************
            If ds.Tables(0).Rows.Count > 0 Then

                ' New commands are created because the master commands already carry their own
                ' parameter lists; the insert and delete commands here are left unconfigured and
                ' only the update command is set up for the detail table.
                insertCmd = New SqlCommand
                updateCmd = New SqlCommand
                deleteCmd = New SqlCommand

                With updateCmd
                    .Connection = myConnection
                    .Transaction = myTransaction
                    .CommandType = CommandType.StoredProcedure
                    ' Detail updates reuse the same connection and transaction, so a failure here
                    ' also undoes the master save.
                    .CommandText = SU.Procedures.Update.PrEmployeeLeaveDetail.ToString

                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLeaveDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeLeaveDetailKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccrualDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AccrualDate.ToString, DataRowVersion.Current, Nothing))
                    ' Notes is sized at 1000 characters as a VarChar parameter.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))

                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))

                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' Unlike the master pass, the detail table is looked up by its enum name, so that
                ' table must exist in the DataSet under exactly that name.
                UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, SU.Tables.EmployeeLeaveDetail.ToString)

            End If ' Details

            ' Commit is reached only if both passes finished without throwing; BeginTransaction
            ' either returns a transaction or throws, so this check guards the path where Open has
            ' failed.
            If Not (myTransaction Is Nothing) Then
                myTransaction.Commit()
            End If

        Catch ex As Exception
            ' Converts the exception into the returned result, which is how the caller learns the
            ' save failed.
            results = SystemExceptionMessage(ex)
            ' The transaction is Nothing if Open or BeginTransaction threw, in which case there is
            ' nothing to roll back.
            If Not (myTransaction Is Nothing) Then
                ' rollback any transaction
                myTransaction.Rollback()
            End If
        Finally
            ' Runs on both success and failure, closing the connection only if it is not already
            ' closed before disposing it.
            If Not (myConnection Is Nothing) Then
                If Not (myConnection.State = ConnectionState.Closed) Then
                    myConnection.Close()
                End If
            End If
            myConnection.Dispose()

        End Try

        ' On success this is the untouched default result; on failure it is whatever
        ' SystemExceptionMessage produced.
        Return results

    End Function ' PrEmployeeLeavesSave
#End Region

#End Region

End Class ' Payroll
