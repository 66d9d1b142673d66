' Saves rows from a DataSet's first table to SQL Server through insert, update and delete stored
' procedures, once for direct edits and once for an import batch. Both methods follow the same
' path: open a connection, begin one transaction, attach it to every command, let
' SqlHelper.UpdateDataset push the table's row changes, then commit. On an exception they roll
' back and turn the exception into an UpdateResults. The import path first runs a truncate
' procedure and may finish with a salary-override procedure, all inside that same transaction.
Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Imports SasParms = NortaNix.Global.SharedStructures.ParmValues
Imports JalnoRen.Interfaces

Partial Public Class Payroll : Inherits SasBusiness

    ''' <summary>
    ''' Writes the inserted, modified and deleted rows of ds.Tables(0) in one transaction, so either
    ''' every row change is committed or none is. The returned UpdateResults stays at (0, "") on
    ''' success. It carries the SystemExceptionMessage result when any step throws.
    ''' </summary>
    Private Function PrMOSISCoreSave(ByVal ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim trn As SqlTransaction = Nothing
        Dim UpdateInsert As New SqlCommand
        Dim UpdateUpdate As New SqlCommand
        Dim UpdateDelete As New SqlCommand
        Dim UpdateResult As New UpdateResults(0, "")

        Try


#Region " Commands "
            ' Each input parameter names its source column and DataRowVersion.Current. A data
            ' adapter uses these to copy that column's current value from every added row into the
            ' parameter before calling the insert procedure.
            With UpdateInsert
                .Connection = cn
                .Transaction = trn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.PrMOSISCore.ToString()
                ' The ReturnValue parameter collects the procedure's integer RETURN value for each
                ' row. It has no source column because nothing is read from the row.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmplOrgLevelKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmplOrgLevelKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ProcessingStatus.ToString(), SqlDbType.VarChar, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ProcessingStatus.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FacilityNumber.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FacilityNumber.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentNumber.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DepartmentNumber.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JobCodeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JobCodeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AssignmentNumber.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AssignmentNumber.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HealthBenefitKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HealthBenefitKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BOCES.ToString(), SqlDbType.VarChar, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BOCES.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FundNumber.ToString(), SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundNumber.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SalaryArrangement.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SalaryArrangement.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BenefitArrangement.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BenefitArrangement.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RetirementArrangement.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RetirementArrangement.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.LeaveDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LeaveDate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EntryDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntryDate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TempPosTitle.ToString(), SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TempPosTitle.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AcademicLevel.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AcademicLevel.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionTitle.ToString(), SqlDbType.VarChar, 70, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionTitle.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AssignmentTitle.ToString(), SqlDbType.VarChar, 70, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AssignmentTitle.ToString(), DataRowVersion.Current, Nothing))
                ' CurrentUserKey has an empty source column, so it is not bound to any row. Its
                ' value is SystemSettings.CurrentUserKey as read when the command is built, and
                ' every row in this save sends that same key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' Unlike the insert, the update also passes EmployeeKey. Its column list otherwise
            ' matches the insert, so a new column must be added to both commands to keep inserts
            ' and updates in step.
            With UpdateUpdate
                .Connection = cn
                .Transaction = trn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrMOSISCore.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmplOrgLevelKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmplOrgLevelKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ProcessingStatus.ToString(), SqlDbType.VarChar, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ProcessingStatus.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FacilityNumber.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FacilityNumber.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentNumber.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DepartmentNumber.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JobCodeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JobCodeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AssignmentNumber.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AssignmentNumber.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HealthBenefitKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HealthBenefitKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BOCES.ToString(), SqlDbType.VarChar, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BOCES.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FundNumber.ToString(), SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundNumber.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SalaryArrangement.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SalaryArrangement.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BenefitArrangement.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BenefitArrangement.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RetirementArrangement.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RetirementArrangement.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.LeaveDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LeaveDate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EntryDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntryDate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TempPosTitle.ToString(), SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TempPosTitle.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AcademicLevel.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AcademicLevel.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionTitle.ToString(), SqlDbType.VarChar, 70, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionTitle.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AssignmentTitle.ToString(), SqlDbType.VarChar, 70, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AssignmentTitle.ToString(), DataRowVersion.Current, Nothing))
                ' These two parameters read DataRowVersion.Original. The procedure therefore
                ' locates the row by CoreDataKey and PayrollDate as they were loaded, even if the
                ' user edited those columns. For example, a PayrollDate changed in the grid still
                ' matches the stored row by its old date.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CoreDataKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CoreDataKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.PayrollDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayrollDate.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' The delete sends only EmployeeKey, the original CoreDataKey and PayrollDate, and the
            ' user key. Deleted rows expose their Original version to the adapter.
            With UpdateDelete
                .Connection = cn
                .Transaction = trn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.PrMOSISCore.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CoreDataKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CoreDataKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.PayrollDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayrollDate.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
#End Region
            ' The transaction can only be started after the connection is open. The commands were
            ' built with trn still Nothing, so each must be given the real transaction here.
            ' ADO.NET refuses to run a command on a connection with a pending transaction unless
            ' the command is enlisted in it.
            cn.Open()
            trn = cn.BeginTransaction()
            UpdateInsert.Transaction = trn
            UpdateUpdate.Transaction = trn
            UpdateDelete.Transaction = trn

            ' Insert, delete and update commands are passed in that order with the first table's
            ' name. Rows in any other table of ds are not written by this call.
            SqlHelper.UpdateDataset(UpdateInsert, UpdateDelete, UpdateUpdate, ds, ds.Tables(0).TableName)
            ' Reached only when UpdateDataset returned without throwing, so committing here
            ' publishes every row change together.
            If Not trn Is Nothing Then
                trn.Commit()
            End If

        Catch e As Exception
            ' Any failure, including one from a single row midway through the table, replaces the
            ' result. The rollback then undoes rows already sent in this transaction. The rollback
            ' is skipped when the exception came before BeginTransaction, such as a failed Open.
            UpdateResult = SystemExceptionMessage(e)
            If Not trn Is Nothing Then trn.Rollback()
        Finally
            ' Runs on both success and failure, so the connection is closed and disposed even
            ' after a rollback.
            If Not cn Is Nothing AndAlso Not cn.State = ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return UpdateResult
    End Function

    ''' <summary>
    ''' Replaces the import data in one transaction: the truncate procedure runs first, then the
    ''' table's row changes are written, and optionally the salary-override procedure runs. A
    ''' failure at any stage rolls all of them back together. Callers read success or failure from
    ''' the returned UpdateResults rather than from an exception.
    ''' </summary>
    Public Function MOSIS_ImportSave(ByVal ds As DataSet, ByVal OverrideSalaries As Boolean) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim UpdateInsert As New SqlCommand
        Dim UpdateUpdate As New SqlCommand
        Dim UpdateDelete As New SqlCommand
        Dim UpdateResult As New UpdateResults(0, "")
        Dim trn As SqlTransaction = Nothing
        Try
            ' DataClearNulls is applied to the EmplOrgLevelKey column of the first table before
            ' any database work. Its effect is therefore part of the rows that UpdateDataset later
            ' sends.
            DataClearNulls(ds, ds.Tables(0).TableName, SU.Fields.EmplOrgLevelKey.ToString())
            cn.Open()
            trn = cn.BeginTransaction()

            ' The truncate procedure executes on the same transaction as the later writes. If the
            ' row writes or the override fail, the rollback includes it, and the previous import
            ' data is not lost on a failed import.
            SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, SU.Procedures.Truncate.PrMOSISImport.ToString())
            ' The three commands arrive empty and are handed, with the open connection and
            ' transaction, to MOSISSchoolCommands. UpdateDataset then uses whatever that method
            ' sets on them.
            MOSISSchoolCommands(cn, trn, UpdateInsert, UpdateUpdate, UpdateDelete)

            SqlHelper.UpdateDataset(UpdateInsert, UpdateDelete, UpdateUpdate, ds, ds.Tables(0).TableName)
            ' When OverrideSalaries is True, the override procedure runs after all rows are
            ' written, inside the transaction. Its UpdateResults becomes the method's return
            ' value. Only an exception leads to the rollback below, so a returned result that
            ' reports a problem is still followed by the commit.
            If OverrideSalaries Then
                UpdateResult = ExecuteStoredProcedure(SU.Procedures.[Update].PrMOSISSalaryOverride.ToString(), Nothing, trn)
            End If
            If Not trn Is Nothing Then
                trn.Commit()
            End If

        Catch e As Exception
            ' The exception text replaces any result set earlier, including the override result.
            UpdateResult = SystemExceptionMessage(e)

            If Not trn Is Nothing Then
                trn.Rollback()
            End If
        Finally
            ' Closes only an open connection before disposing it, on both the commit and rollback
            ' paths.
            If Not cn Is Nothing AndAlso Not cn.State = ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return UpdateResult
    End Function
End Class
