' Saves a deduction and its dependent rows inside one SQL Server transaction, so either every
' table change lands or none does. PrDeductionsSave first sends the first table of the DataSet
' through stored-procedure insert, update and delete commands, then reads the deduction key from
' that table's first row. That key is written onto new cross-reference rows and passed to the
' grouped cross-reference, expense-deduction, historical-rate and table-rate steps, which run
' according to DataGroup and UpdateOption. Every command and helper call shares the one connection
' and transaction, and the result object is replaced only when an exception rolls the work back.
Option Compare Text

#Region " Imports "

Imports JalnoRen.SasControls
Imports JalnoRen.Plugins.SasInterfaces
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Imports EVDEREL

#End Region

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Private Methods "

    ''  Save Main 
    ''--------------------

    Private Function PrDeductionsSave(ByVal ds As DataSet, ByVal DataGroup As String, ByVal UpdateOption As UpdateOptions) As NortaNix.UpdateResults

        ' Dimension variables.
        Dim cn As New SqlClient.SqlConnection(ConnectionString), oInsertCommand As New SqlClient.SqlCommand, oUpdateCommand As New SqlClient.SqlCommand
        ' tx starts as Nothing so the Catch block can tell whether BeginTransaction was reached:
        ' if cn.Open throws, there is nothing to roll back and the Rollback call is skipped.
        ' UpdateResults is built here with 0 and an empty string, and it is returned as it is
        ' unless the Catch block replaces it.
        Dim oDeleteCommand As New SqlClient.SqlCommand, ds2 As DataSet, i As Integer, odt As DataTable, tx As SqlClient.SqlTransaction = Nothing, UpdateResults As New NortaNix.UpdateResults(0, "")
        ' odv is a filtered view over the copied cross-reference table. odr walks the rows shown
        ' by the first filter, and odr2 walks the grouped rows through the same view after its
        ' filter has been swapped.
        Dim odv As DataView, odr As DataRowView, odr2 As DataRowView

        ' Everything from opening the connection to Commit sits in this Try, so a failure in any
        ' later step (cross references, historical rates, table rates) also undoes the deduction
        ' save already sent, through the rollback in the Catch block.
        Try

            ' Open connection.
            cn.Open()
            ' The transaction is started once and handed to every command and helper call below.
            ' SqlClient refuses to run a command on a connection that has a pending local
            ' transaction unless that command's Transaction property is set, so each new command
            ' needs both its Connection and its Transaction line.
            tx = cn.BeginTransaction()

            ' Create Insert Command.
            With oInsertCommand
                ' Each command is wired to the shared connection and transaction. Dropping either
                ' line would make the command fail when the adapter runs it.
                .Connection = cn
                .Transaction = tx
                ' With CommandType StoredProcedure the command text is taken as a procedure name,
                ' and the parameters below are matched to that procedure's parameters by name.
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.PrDeductions.ToString
                ' The return-value parameter receives the procedure's RETURN code after each call;
                ' nothing in this method reads it afterwards.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Each input parameter is named "@" plus the field name and takes its value from
                ' the row column with that same name, so the procedure parameter and the DataTable
                ' column must both carry the field's exact name. Size 10 on a VarChar parameter
                ' caps the text that is sent: an 11-character DeductionCode is cut to its first 10
                ' characters rather than rejected.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ChartOfAccountsNumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartOfAccountsNumber.ToString, DataRowVersion.Current, Nothing))
                ' Description goes as VarChar of 40, so longer text is cut in the same way;
                ' widening the column in the database also needs this size raised in both the
                ' insert and update lists.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                ' BankingVendorKey appears only in the insert list. The update list carries
                ' DeductionKey instead and has no parameter for this column, so each list has to
                ' be edited on its own when columns change.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BankingVendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankingVendorKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AutoCalculate.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AutoCalculate.ToString, DataRowVersion.Current, Nothing))
                ' Parameters typed as Date send only the calendar date, so any time of day held in
                ' the row's EffectiveCreationDate or InactivationDate is dropped on the way to SQL
                ' Server.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EffectiveCreationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveCreationDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.InactivationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InactivationDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.InactivationEntityID.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InactivationEntityID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FrequencyType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FrequencyType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionFrequencyType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionFrequencyType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionFrequencyFrequency.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionFrequencyFrequency.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmploymentTypeFrequency.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmploymentTypeFrequency.ToString, DataRowVersion.Current, Nothing))
                ' ExclusionAge is sent as SmallInt, so the row value must fit between -32768 and
                ' 32767. A value that cannot be converted raises an exception, which rolls back
                ' the whole save.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ExclusionAge.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ExclusionAge.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CreateExpenseDeduction.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreateExpenseDeduction.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PreTaxDeductionCatchUp.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PreTaxDeductionCatchUp.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AccrualPayableChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccrualPayableChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CheckAccrualPayableChartOfAccount.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckAccrualPayableChartOfAccount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AddPremium.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AddPremium.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DoNotAccrueDeduction.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DoNotAccrueDeduction.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.MultipleRates.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MultipleRates.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployerPayrollDeductionChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployerPayrollDeductionChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ApplyDeductionRangeToAllGrades.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApplyDeductionRangeToAllGrades.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PayrollDeductionChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayrollDeductionChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionPay.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionPay.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SageDeductionType.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SageDeductionType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PolicySetForthGocodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PolicySetForthGocodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CheckTheMaximumDeduction.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckTheMaximumDeduction.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CatchupFromStartDateFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CatchupFromStartDateFlag.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.VendorSelection.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorSelection.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepartmentFilter.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DepartmentFilter.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column and a fixed value, so every row saved by
                ' this command sends the same user key, read from SystemSettings once when the
                ' command is built rather than once per row.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With ' With oInsertCommand

            ' Create Update Command.
            With oUpdateCommand
                ' The update command gets its own connection and transaction wiring, because the
                ' adapter may run insert, update and delete in the same call.
                .Connection = cn
                .Transaction = tx
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrDeductions.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' DeductionKey leads the update list because an existing deduction is identified
                ' by its key; the insert list does not send it at all.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ChartOfAccountsNumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartOfAccountsNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AutoCalculate.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AutoCalculate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EffectiveCreationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveCreationDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.InactivationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InactivationDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.InactivationEntityID.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InactivationEntityID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FrequencyType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FrequencyType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionFrequencyType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionFrequencyType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionFrequencyFrequency.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionFrequencyFrequency.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmploymentTypeFrequency.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmploymentTypeFrequency.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ExclusionAge.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ExclusionAge.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CreateExpenseDeduction.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreateExpenseDeduction.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PreTaxDeductionCatchUp.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PreTaxDeductionCatchUp.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AccrualPayableChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccrualPayableChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CheckAccrualPayableChartOfAccount.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckAccrualPayableChartOfAccount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AddPremium.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AddPremium.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DoNotAccrueDeduction.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DoNotAccrueDeduction.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.MultipleRates.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MultipleRates.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployerPayrollDeductionChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployerPayrollDeductionChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ApplyDeductionRangeToAllGrades.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApplyDeductionRangeToAllGrades.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PayrollDeductionChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayrollDeductionChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionPay.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionPay.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SageDeductionType.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SageDeductionType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PolicySetForthGocodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PolicySetForthGocodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CheckTheMaximumDeduction.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckTheMaximumDeduction.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CatchupFromStartDateFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CatchupFromStartDateFlag.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.VendorSelection.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorSelection.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepartmentFilter.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DepartmentFilter.ToString, DataRowVersion.Current, Nothing))
                ' Parameters prefixed "@Original_" use DataRowVersion.Original, so they send
                ' RecordKey and TransactionDate as the row held them when it was loaded or last
                ' accepted, not any value edited since. The procedure receives these alongside the
                ' current values.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                ' TransactionDate goes as SmallDateTime, which keeps values only to the minute, so
                ' a value with seconds is rounded when sent this way.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TransactionDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With ' With oUpdateCommand

            ' Create Delete Command.
            With oDeleteCommand
                ' The delete command is also tied to tx, so a deleted deduction is restored if any
                ' later step fails.
                .Connection = cn
                .Transaction = tx
                .CommandType = CommandType.StoredProcedure
                ' The delete needs only the deduction key, the two original-version values and the
                ' user key; no other column of a deleted row is sent.
                .CommandText = SU.Procedures.Delete.PrDeductions.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TransactionDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With ' oDeleteCommand  

            ' Update Deduction
            Call SqlHelper.UpdateDataset(oInsertCommand, oDeleteCommand, oUpdateCommand, ds, ds.Tables(0).TableName)
            ' retrieve the Deduction key for the CC record
            If ds.Tables(0).Rows.Count > 0 Then
                ' By this point the deduction table has been sent through the three commands
                ' above. The key is read from the first row only, so if the table holds several
                ' deductions, every dependent table below is tied to that first one. A DBNull key
                ' makes CType throw, which sends control to Catch and rolls everything back.
                i = CType(ds.Tables(0).Rows(0).Item(SU.Fields.DeductionKey.ToString), Integer)
                ' Option Compare Text at the top of the file makes this comparison
                ' case-insensitive, so "general" or "GENERAL" also match. Or evaluates both sides,
                ' and either the General data group or an UpdateOptions.All save runs the
                ' cross-reference step.
                If DataGroup = "General" Or UpdateOption = UpdateOptions.All Then
                    ' Cross Reference
                    ds2 = New DataSet("CrossReferences")                                  ' Create dataset. 
                    ' A copy is needed because a DataTable can belong to only one DataSet, and
                    ' Tables.Add would throw for a table still owned by ds. Copy keeps each row's
                    ' state, so the save still sees which rows are added, changed or deleted. The
                    ' key edits below land on the copy and never reach the table in ds.
                    odt = ds.Tables(SU.Tables.CrossReferences.ToString).Copy              ' copy data table
                    ' The new data set holds only the copy, which keeps the original table's name;
                    ' that name is what the cross-reference save later passes as the table to
                    ' update.
                    ds2.Tables.Add(odt)                                                   ' add the table to the data set.
                    ' The view is built over the copy, so its filters and edits act on the same
                    ' rows the cross-reference save sends.
                    odv = New DataView(odt)
                    ' The filter keeps rows that have no CrossReferenceKey yet and whose Selected
                    ' column is True. The expression is built from the field names, so renaming a
                    ' field changes the column name the filter looks for.
                    odv.RowFilter = SU.Fields.CrossReferenceKey.ToString & " Is Null And " & SU.Fields.Selected.ToString & " =True"
                    ' update the DeductionKey
                    For Each odr In odv
                        ' Each row in the view gets the deduction key in one of two columns. An
                        ' empty DeductionKey is filled with i; otherwise DeductionKey is kept and
                        ' RelatedKey takes i. Example with i = 57: a row holding DBNull and 12
                        ' becomes 57 and 12, while a row holding DeductionKey 12 keeps 12 and gets
                        ' RelatedKey 57.
                        If odr.Item(SU.Fields.DeductionKey.ToString) Is DBNull.Value Then
                            ' Neither DeductionKey nor RelatedKey is part of the row filter, so
                            ' writing them does not drop the row from the view while the For Each
                            ' is walking it.
                            odr.Item(SU.Fields.DeductionKey.ToString) = i
                        Else
                            odr.Item(SU.Fields.RelatedKey.ToString) = i
                        End If
                    Next
                    ' now update the schools
                    If odv.Table.Columns.IndexOf(SU.Fields.Grouped.ToString) >= 0 Then
                        ' The filter is replaced, not extended. The earlier CrossReferenceKey and
                        ' Selected conditions no longer apply, so every grouped row is visited,
                        ' selected or not, including rows that already have a key. This step runs
                        ' only when the copied table has a Grouped column; without that column the
                        ' view keeps the earlier filter.
                        odv.RowFilter = SU.Fields.Grouped.ToString & "=1 "

                        ' Grouped rows that also passed the earlier filter already carry i in
                        ' DeductionKey or RelatedKey. Every other grouped row sends the keys it
                        ' was loaded with.
                        For Each odr2 In odv
                            ' The Selected flag, read from the underlying DataRow by BooleanValue,
                            ' decides the direction. A selected grouped row goes to the grouped
                            ' insert procedure, and an unselected one goes to the grouped delete
                            ' procedure.
                            If BooleanValue(odr2.Row, SU.Fields.Selected.ToString) Then
                                ' ExecuteStoredProcedure is given tx as its last argument, so
                                ' these calls join the same transaction and are undone with
                                ' everything else if a later step fails. The parameters take the
                                ' row's values directly at the moment of the call, not through
                                ' source-column binding.
                                ExecuteStoredProcedure(SU.Procedures.Insert.PrDeductionsGroupedCrossReferences.ToString, New SqlParameter() _
                                {New SqlClient.SqlParameter("@" & SU.Fields.RelatedCrossReferenceKey.ToString, odr2.Item(SU.Fields.RelatedCrossReferenceKey.ToString)), _
                                New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, odr2.Item(SU.Fields.DeductionKey.ToString)), _
                                New SqlClient.SqlParameter("@" & SU.Fields.RelatedKey.ToString, odr2.Item(SU.Fields.RelatedKey.ToString)), _
                                New SqlClient.SqlParameter("@" & SU.Fields.CrossReferencePriority.ToString, odr2.Item(SU.Fields.CrossReferencePriority.ToString)), _
                                New SqlClient.SqlParameter("@" & SU.Fields.PreTax.ToString, odr2.Item(SU.Fields.PreTax.ToString)), _
                                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)},
                                tx)
                            Else
                                ' The delete call sends the same related key, deduction key,
                                ' related key and priority as the insert, but no PreTax value.
                                ExecuteStoredProcedure(SU.Procedures.Delete.PrDeductionsGroupedCrossReferences.ToString, New SqlParameter() _
                                {New SqlClient.SqlParameter("@" & SU.Fields.RelatedCrossReferenceKey.ToString, odr2.Item(SU.Fields.RelatedCrossReferenceKey.ToString)), _
                                New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, odr2.Item(SU.Fields.DeductionKey.ToString)), _
                                New SqlClient.SqlParameter("@" & SU.Fields.RelatedKey.ToString, odr2.Item(SU.Fields.RelatedKey.ToString)), _
                                New SqlClient.SqlParameter("@" & SU.Fields.CrossReferencePriority.ToString, odr2.Item(SU.Fields.CrossReferencePriority.ToString)), _
                                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)},
                                tx)
                            End If
                        Next odr2
                    End If
                    ' At this point the view's filter is Grouped=1 when the Grouped column exists,
                    ' and otherwise still the CrossReferenceKey and Selected filter, so
                    ' ClearUnselected works on whichever rows that filter shows. It runs before
                    ' the cross-reference save below.
                    Call ClearUnselected(odv, SU.Fields.Selected.ToString)
                    ' Only the view is disposed; odt stays in ds2 and is the table the
                    ' cross-reference save uses.
                    odv.Dispose()

                    ' Create Insert Command.
                    oInsertCommand = New SqlClient.SqlCommand
                    ' Fresh command objects are created because the cross-reference procedures
                    ' take different parameter lists; adding to the deduction commands would keep
                    ' their old parameters in the collection.
                    oUpdateCommand = New SqlClient.SqlCommand
                    oDeleteCommand = New SqlClient.SqlCommand

                    ' The insert for new cross references runs on the same connection and
                    ' transaction as the deduction save it depends on.
                    With oInsertCommand
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.PrDeductionsCrossReferences.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' DeductionKey and RelatedKey come from the row columns. The loop above
                        ' set one of them to i for new selected rows, and rows it did not touch
                        ' send their own values.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RelatedKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RelatedKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CrossReferencePriority.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CrossReferencePriority.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RelatedCrossReferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RelatedCrossReferenceKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PreTax.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PreTax.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With ' With oInsertCommand

                    ' Create Update Command.
                    With oUpdateCommand
                        ' The update command for existing cross references gets the shared
                        ' connection and transaction like every other command here.
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.PrDeductionsCrossReferences.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Existing cross references are identified by CrossReferenceKey. Rows
                        ' where that key is null are exactly the ones the key-assigning loop above
                        ' handled.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CrossReferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CrossReferenceKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RelatedKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RelatedKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CrossReferencePriority.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CrossReferencePriority.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RelatedCrossReferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RelatedCrossReferenceKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PreTax.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PreTax.ToString, DataRowVersion.Current, Nothing))
                        ' As for the deduction update, these original-version parameters send the
                        ' values the row held before any edit.
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TransactionDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With 'With oUpdateCommand

                    ' Create Delete Command.
                    With oDeleteCommand
                        ' The cross-reference delete is also bound to tx, so a removed cross
                        ' reference comes back if a later step fails.
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.PrDeductionsCrossReferences.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CrossReferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CrossReferenceKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                        ' Unlike the cross-reference update, which sends TransactionDate as
                        ' SmallDateTime, the delete sends it as DateTime, which keeps fractions of
                        ' a second.
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TransactionDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With ' With oDeleteCommand

                    ' Update
                    Call SqlHelper.UpdateDataset(oInsertCommand, oDeleteCommand, oUpdateCommand, ds2, odt.TableName)

                    ' The copied cross-reference table has been saved by now. This extra step
                    ' needs DataGroup to be "General" itself, so an UpdateOptions.All save with
                    ' another data group skips it even though it ran the cross references.
                    If DataGroup = "General" Then
                        ' IntegerValue reads the deduction type from ds, and a type of 1025 skips
                        ' the cleanup entirely.
                        If IntegerValue(ds, SU.Fields.DeductionType.ToString) <> 1025 Then
                            ' For any other type, the cleanup runs only when
                            ' CreateExpenseDeduction is False. It is keyed by i and passed tx, so
                            ' it is undone on rollback; when the flag is True nothing is removed.
                            If Not BooleanValue(ds, SU.Fields.CreateExpenseDeduction.ToString) Then
                                ' Delete the deduction record from the Expense Deduction Table (ComputeExpenseDeduction) when the
                                ' deduction is NOT the Expense Deduction
                                SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, SU.Procedures.Delete.PrComputeExpenseDeduction.ToString, _
                                New SqlParameter("@" & SU.Fields.DeductionKey.ToString, i), _
                                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                            End If
                        End If
                    End If
                End If

                ' Historical Rates
                If DataGroup = "RateTable" Or UpdateOption = UpdateOptions.All Then
                    ' DataClearNulls works on the HistoricalRates table of ds itself, not a copy,
                    ' naming HistoricalRateCode, before the commands are built. This step runs for
                    ' the RateTable data group or for any UpdateOptions.All save.
                    Call DataClearNulls(ds, SU.Tables.HistoricalRates.ToString, SU.Fields.HistoricalRateCode.ToString)
                    ' Create Insert Command.
                    oInsertCommand = New SqlClient.SqlCommand
                    ' New commands are needed again because the historical-rate procedures take
                    ' their own parameter lists.
                    oUpdateCommand = New SqlClient.SqlCommand
                    oDeleteCommand = New SqlClient.SqlCommand
                    ' The historical-rate insert shares the connection and transaction, so new
                    ' rates exist only if the whole save commits.
                    With oInsertCommand
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.PrDeductionsHistoricalRates.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' On insert, DeductionKey is the fixed value i with no source column, so
                        ' every new historical-rate row is saved under the first deduction row's
                        ' key, whatever its own DeductionKey column holds. The update below
                        ' instead reads DeductionKey from the row.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, i))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.HistoricalRateCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HistoricalRateCode.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Rate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Rate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Percentage.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Percentage.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Priority.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Priority.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With ' With oInsertCommand
                    ' Create Update Command.
                    With oUpdateCommand
                        ' The historical-rate update is wired the same way.
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.PrDeductionsHistoricalRates.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Existing historical rates are matched by HistoricalRateKey.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.HistoricalRateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HistoricalRateKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.HistoricalRateCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HistoricalRateCode.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Rate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Rate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Percentage.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Percentage.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Priority.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Priority.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                        ' TransactionDate here is DateTime, while the deduction and table-rate
                        ' commands send it as SmallDateTime.
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TransactionDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With ' With oUpdateCommand
                    ' Create Delete Command.
                    With oDeleteCommand
                        ' Deleted historical rates pass through this command, identified by
                        ' HistoricalRateKey plus the original-version values.
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.PrDeductionsHistoricalRates.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.HistoricalRateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HistoricalRateKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TransactionDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With ' With oDeleteCommand
                    ' Update
                    Call SqlHelper.UpdateDataset(oInsertCommand, oDeleteCommand, oUpdateCommand, ds, SU.Tables.HistoricalRates.ToString)
                    ' Table Rates
                    Call DataClearNulls(ds, SU.Tables.TableRates.ToString, SU.Fields.TableRateCode.ToString)
                    ' Create Insert Command.
                    oInsertCommand = New SqlClient.SqlCommand
                    ' The historical rates have been saved straight from ds at this point, and
                    ' DataClearNulls has already run on TableRates with TableRateCode. The
                    ' table-rate commands follow the same pattern with their own parameters.
                    oUpdateCommand = New SqlClient.SqlCommand
                    oDeleteCommand = New SqlClient.SqlCommand
                    ' The table-rate insert shares the connection and transaction.
                    With oInsertCommand
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.PrDeductionsTableRates.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' As with historical rates, inserted table rates get i as a fixed
                        ' DeductionKey rather than the row's own column.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, i))
                        ' TableRateCode goes as VarChar of 40, so longer codes are cut to 40
                        ' characters; HistoricalRateCode above is an Int.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TableRateCode.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TableRateCode.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Min.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Min.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Max.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Max.ToString, DataRowVersion.Current, Nothing))
                        ' EffectiveDate is sent as Date, so any time of day in the row is dropped.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TableRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TableRate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.MaximumRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MaximumRate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With ' With oInsertCommand
                    ' Create Update Command.
                    With oUpdateCommand
                        ' The table-rate update is wired the same way.
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.PrDeductionsTableRates.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Existing table rates are matched by TableRateKey.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TableRateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TableRateKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TableRateCode.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TableRateCode.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Min.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Min.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Max.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Max.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TableRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TableRate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.MaximumRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MaximumRate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TransactionDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With ' With oUpdateCommand
                    ' Create Delete Command.
                    With oDeleteCommand
                        ' Deleted table rates pass through this command, identified by
                        ' TableRateKey plus the original-version values.
                        .Connection = cn
                        .Transaction = tx
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.PrDeductionsTableRates.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TableRateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TableRateKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TransactionDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    ' Update
                    Call SqlHelper.UpdateDataset(oInsertCommand, oDeleteCommand, oUpdateCommand, ds, SU.Tables.TableRates.ToString)
                End If

            End If ' If ds.Tables(0).Rows.Count > 0 Then   

            ' Commit runs only when every step above has finished without an exception; until this
            ' line, all the changes can still be rolled back together.
            tx.Commit()

        Catch ex As Exception
            ' SystemExceptionMessage builds the result that replaces the default, so the caller
            ' learns of a failure only through the returned object; an exception from the Try body
            ' does not leave this method.
            UpdateResults = SystemExceptionMessage(ex)
            ' Rollback undoes every step sent so far, including the deduction save itself. tx is
            ' Nothing only when the failure came before BeginTransaction. An exception thrown by
            ' Rollback itself would leave the Catch block, although Finally still runs.
            If tx IsNot Nothing Then tx.Rollback()

        Finally
            ' This runs on both the success and failure paths: the connection is closed when it is
            ' not already closed, then disposed.
            If cn IsNot Nothing Then
                If cn.State <> ConnectionState.Closed Then cn.Close()
                cn.Dispose()
            End If
        End Try

        ' On success this is the object built at declaration; on failure it is the one returned by
        ' SystemExceptionMessage.
        Return (UpdateResults)
    End Function

#End Region

End Class
