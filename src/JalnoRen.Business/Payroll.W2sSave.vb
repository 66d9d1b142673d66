' Saves year-end W-2 edits inside one SQL transaction. PrW2sSave builds insert, update and delete
' stored-procedure commands whose parameters map to the columns of the dataset's first table. It
' passes those commands and the dataset to SqlHelper.UpdateDataset, so each changed row reaches
' the matching procedure. When that table holds exactly one row, it then sends the modified
' location and department flag rows through one more procedure on the same transaction. All writes
' share one connection and transaction, so they commit together, or a failure rolls every one back
' and returns the error in the UpdateResults.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Management

Imports FarPoint.Excel
Imports FarPoint.Win.Spread

Imports JalnoRen
Imports NortaNix
Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Payroll Year-End W-2 "

    '/ -----------------------------------------------------------------------
    '/ <summary>
    '/ Save changes to W2's. An update routine that handles saving W-2's
    '/ </summary>
    '/ <param name="ds">Dataset holding records to be added/updated/deleted</param>
    '/ <param name="BatchKey">Batch Key </param>
    '/ <returns>UpdateResults structure</returns>
    '/ -----------------------------------------------------------------------
    Private Function PrW2sSave(ByVal ds As DataSet, ByVal BatchKey As Integer) As NortaNix.UpdateResults

        ' The connection belongs to this method alone. It is opened inside the Try and always
        ' closed and disposed in the Finally block, whether the save succeeds or fails.
        Dim cnUpdate As New SqlConnection(ConnectionString())
        ' Starts as Nothing so the Commit and Rollback lines can tell whether BeginTransaction was
        ' reached. If Open throws, there is no transaction and the Catch skips the rollback.
        Dim tnSql As SqlTransaction = Nothing
        Dim ciInsert As New SqlCommand
        Dim ciUpdate As New SqlCommand
        Dim ciDelete As New SqlCommand
        ' Starts as a result of 0 with an empty message, and only the Catch replaces it. A save
        ' that finishes without an exception therefore returns exactly this value.
        Dim ur As New NortaNix.UpdateResults(0, "")

        Try
            'Open connection
            cnUpdate.Open()
            ' The transaction begins before any command is built because each command below must
            ' be given it. SqlClient refuses to run a command on a connection with a pending local
            ' transaction unless the command is enlisted in that transaction.
            tnSql = cnUpdate.BeginTransaction()

            '---- Insert Command -------------------------------------------------------------------------------------- 
            With ciInsert               'Command object
                .Connection = cnUpdate
                .Transaction = tnSql
                .CommandType = CommandType.StoredProcedure
                ' The procedure name comes from the enum member's ToString, so the member name
                ' must match the stored procedure name exactly.
                .CommandText = SU.Procedures.Insert.PrW2s.ToString

                ' Receives the procedure's RETURN code after each row is sent. Nothing in this
                ' method reads it afterward.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

                ' A positive BatchKey is bound as a fixed value, so every inserted row gets the
                ' same batch. With BatchKey 0 or negative, the parameter is mapped to the row's
                ' own BatchKey column instead; for example, a call with 0 inserts each new row
                ' under whatever batch the row carries.
                If BatchKey > 0 Then
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey))
                Else
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
                End If
                ' The constructor arguments are name, type, size, direction, nullable, precision,
                ' scale, source column, row version and value. Because a source column is given
                ' and the value is Nothing, the value is copied from that column of each row, in
                ' its current version, as the row is sent. Decimal parameters pass precision and
                ' scale as 0.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeePayrollYearKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeePayrollYearKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeFederalWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeFederalWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeOASDIWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeOASDIWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeMedicareWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeMedicareWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeFederalWithholding.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeFederalWithholding.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeOASDIWithHeld.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeOASDIWithHeld.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeMedicareWithHeld.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeMedicareWithHeld.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateOneWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateOneWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateTwoWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateTwoWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateThreeWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateThreeWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateOneTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateOneTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateTwoTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateTwoTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateThreeTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateThreeTax.ToString, DataRowVersion.Current, Nothing))
                ' Department, Location and FilingStatus are sent as Bit, so the row values in
                ' these columns must convert to a bit, such as True/False or 0/1.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Department.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Department.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Location.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Location.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FilingStatus.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.FilingStatus.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.USEDUncollectedOASDIWagesTips.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.USEDUncollectedOASDIWagesTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserUncollectedOASDIWagesTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UserUncollectedOASDIWagesTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserUncollectedMedicareWagesTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UserUncollectedMedicareWagesTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AllocatedTips.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AllocatedTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserAllocatedTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UserAllocatedTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserSocialSecurityTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UserSocialSecurityTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO1District.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CO1District.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO1Tax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CO1Tax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO1Wages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CO1Wages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO2District.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CO2District.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO2Tax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CO2Tax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO2Wages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CO2Wages.ToString, DataRowVersion.Current, Nothing))
                ' This parameter has an empty source column and a fixed value.
                ' SystemSettings.CurrentUserKey is read once, when the command is built, and the
                ' same user key goes with every inserted row.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            '---- Update Command -------------------------------------------------------------------------------------- 
            With ciUpdate               'Command object
                .Connection = cnUpdate
                .Transaction = tnSql
                .CommandType = CommandType.StoredProcedure
                ' The update procedure is sent the row's current values for nearly every W-2
                ' field, plus its original key and timestamp further down.
                .CommandText = SU.Procedures.Update.PrW2s.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' EmployeeKey is sent from the row's current version. The update command also maps
                ' USEDUncollectedMedicareWagesTips, USEDSocialSecurityTips, CO1Locality and
                ' CO2Locality, which the insert command does not. Modified rows therefore draw on
                ' columns that added rows do not send.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeePayrollYearKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeePayrollYearKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeFederalWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeFederalWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeOASDIWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeOASDIWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeMedicareWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeMedicareWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeFederalWithholding.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeFederalWithholding.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeOASDIWithHeld.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeOASDIWithHeld.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeMedicareWithHeld.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeMedicareWithHeld.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateOneWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateOneWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateTwoWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateTwoWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateThreeWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateThreeWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateOneTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateOneTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateTwoTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateTwoTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeStateThreeTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeStateThreeTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Department.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Department.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Location.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Location.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FilingStatus.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.FilingStatus.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.USEDUncollectedMedicareWagesTips.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.USEDUncollectedMedicareWagesTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.USEDUncollectedOASDIWagesTips.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.USEDUncollectedOASDIWagesTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserUncollectedOASDIWagesTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UserUncollectedOASDIWagesTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserUncollectedMedicareWagesTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UserUncollectedMedicareWagesTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.USEDSocialSecurityTips.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.USEDSocialSecurityTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AllocatedTips.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AllocatedTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserAllocatedTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UserAllocatedTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserSocialSecurityTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UserSocialSecurityTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO1Locality.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CO1Locality.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO1District.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CO1District.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO1Tax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CO1Tax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO1Wages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CO1Wages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO2Locality.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CO2Locality.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO2District.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CO2District.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO2Tax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CO2Tax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CO2Wages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CO2Wages.ToString, DataRowVersion.Current, Nothing))
                ' These two use DataRowVersion.Original, so the procedure receives the key and
                ' timestamp as they were when the row was loaded, not any value edited since. This
                ' lets the procedure find the row as it was read.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.EmployeePaycodeStatePayrollKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeePaycodeStatePayrollKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.timeStamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.timeStamp.ToString, DataRowVersion.Original, Nothing))
                ' The same fixed user key as the insert, taken once from SystemSettings when this
                ' command is built.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            '---- Delete Command -------------------------------------------------------------------------------------- 
            With ciDelete               'Command object
                .Connection = cnUpdate
                .Transaction = tnSql
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.PrW2s.ToString
                ' The delete procedure gets only identifying values: the current EmployeeKey, the
                ' original key and timestamp, and the user key. No wage or tax fields are passed.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.EmployeePaycodeStatePayrollKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeePaycodeStatePayrollKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.timeStamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.timeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Update the datasets
            SqlHelper.UpdateDataset(ciInsert, ciDelete, ciUpdate, ds, ds.Tables(0).TableName)

            'W-2 reporting
            If ds.Tables(0).Rows.Count = 1 Then
                ' A single EmployeeKey is read from the dataset through the helper. It is passed
                ' with every location and department row below, rather than a key taken from each
                ' of those rows.
                Dim EmployeeKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.EmployeeKey.ToString)
                'locations update
                Dim Loc As New DataView(ds.Tables(SU.Tables.PayrollW2Locations.ToString))
                ' ModifiedCurrent limits the view to rows whose values changed since they were
                ' loaded or last accepted. Added and deleted rows are not sent. For example, if a
                ' user ticks one location and adds another, only the ticked row reaches the
                ' procedure.
                Loc.RowStateFilter = DataViewRowState.ModifiedCurrent
                For Each LocRow As DataRowView In Loc
                    ' In VB the number in the array declaration is the upper bound, so (4) makes
                    ' five slots, 0 through 4, one for each parameter below.
                    Dim rowparams(4) As SqlParameter
                    rowparams(0) = New SqlParameter("@" & SU.Fields.EmployeeW2Key.ToString, LocRow.Item(SU.Fields.EmployeeW2Key.ToString))
                    rowparams(1) = New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey)
                    rowparams(2) = New SqlParameter("@" & SU.Fields.EmployeeCommonLocationCodeKey.ToString, LocRow.Item(SU.Fields.EmployeeCommonLocationCodeKey.ToString))
                    rowparams(3) = New SqlParameter("@" & SU.Fields.FlagStatus.ToString, LocRow.Item(SU.Fields.FlagStatus.ToString))
                    ' A location row carries no department key, so the procedure is sent five
                    ' parameters here against six in the department loop.
                    rowparams(4) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' Runs on tnSql, so each location write belongs to the same transaction as the
                    ' W-2 rows. The rollback in the Catch undoes these writes too.
                    SqlHelper.ExecuteNonQuery(tnSql, CommandType.StoredProcedure, SU.Procedures.Update.PrW2LocationDepartment.ToString, rowparams)
                Next

                'departments update
                Dim Dept As New DataView(ds.Tables(SU.Tables.PayrollW2Department.ToString))
                ' The same ModifiedCurrent filter applies: only changed department rows are sent,
                ' and added or deleted ones are passed over.
                Dept.RowStateFilter = DataViewRowState.ModifiedCurrent
                For Each DeptRow As DataRowView In Dept
                    ' Upper bound 5 gives six slots, one more than the location loop, to hold the
                    ' department code key.
                    Dim rowparams(5) As SqlParameter
                    rowparams(0) = New SqlParameter("@" & SU.Fields.EmployeeW2Key.ToString, DeptRow.Item(SU.Fields.EmployeeW2Key.ToString))
                    rowparams(1) = New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey)
                    rowparams(2) = New SqlParameter("@" & SU.Fields.EmployeeCommonLocationCodeKey.ToString, DeptRow.Item(SU.Fields.EmployeeCommonLocationCodeKey.ToString))
                    ' The department row supplies both its location code key and its department
                    ' code key. This lets the shared procedure tell this call apart from the
                    ' location-only calls.
                    rowparams(3) = New SqlParameter("@" & SU.Fields.EmployeeCommonDepartmentCodeKey.ToString, DeptRow.Item(SU.Fields.EmployeeCommonDepartmentCodeKey.ToString))
                    rowparams(4) = New SqlParameter("@" & SU.Fields.FlagStatus.ToString, DeptRow.Item(SU.Fields.FlagStatus.ToString))
                    rowparams(5) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' Calls the same procedure as the location loop on the same transaction. The
                    ' two loops differ only in the parameter set they send.
                    SqlHelper.ExecuteNonQuery(tnSql, CommandType.StoredProcedure, SU.Procedures.Update.PrW2LocationDepartment.ToString, rowparams)
                Next

            End If

            ' This line is reached only if every insert, update, delete and flag write finished
            ' without throwing. The commit then makes all of them permanent at once.
            If Not tnSql Is Nothing Then tnSql.Commit()
        Catch ex As Exception
            ' SystemExceptionMessage converts the exception into the UpdateResults the caller
            ' receives, replacing the initial zero result.
            ur = SystemExceptionMessage(ex)
            ' The rollback discards every write made so far in this call, W-2 rows and
            ' location/department flags alike. The test for Nothing covers a failure in Open or
            ' BeginTransaction, where no transaction exists.
            If Not tnSql Is Nothing Then tnSql.Rollback()
        Finally
            ' The connection is closed only when it is not already closed, so a failed Open does
            ' not lead to a second error here. Dispose then releases it in every case.
            If (Not cnUpdate Is Nothing AndAlso cnUpdate.State <> ConnectionState.Closed) Then cnUpdate.Close()
            cnUpdate.Dispose()
        End Try

        ' The caller gets the initial zero result after a commit, or the converted exception after
        ' a rollback.
        Return ur

    End Function

#End Region

End Class
