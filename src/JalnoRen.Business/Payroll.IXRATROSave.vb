' Saves an edited payroll data set to the database as two linked writes inside one SQL
' transaction. The first table of the data set is written through the payroll insert, update and
' delete procedures, and then the PayrollHistory table is written through its own three
' procedures. Both saves share one open connection and one transaction, so the history rows are
' written only after the payroll rows and both commit or roll back together. Failures are not
' rethrown: they are turned into an UpdateResults value that the caller receives in place of the
' success result.
Imports NortaNix.Enums
Imports JalnoRen.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports JalnoRen.Reports
Imports JalnoRen.Interfaces
Imports System.Windows.Forms
Imports JalnoRen.Controls
Imports JalnoRen.EVDEREL5
Imports SasBaseClasses


Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Returns the UpdateResults built at the start when both tables save without error, or the one
    ''' produced by SystemExceptionMessage when any step throws. A null data set, a data set with no
    ''' tables or one without a PayrollHistory table fails inside the Try, so it also comes back as
    ''' a result rather than an exception.
    ''' </summary>
    Private Function tprIXRATROSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        ' The connection is created outside the Try, so the Finally block can close and dispose it
        ' whichever step fails.
        Dim Conn As New SqlConnection(ConnectionString)
        Dim cmdInsert As New SqlCommand()
        Dim cmdUpdate As New SqlCommand()
        Dim cmdDelete As New SqlCommand()
        ' Starts as Nothing so the Catch block can tell whether BeginTransaction was reached; if
        ' Open fails, there is no transaction to roll back.
        Dim tr As SqlTransaction = Nothing
        ' Success result, returned unchanged when no exception occurs; the Catch block is the only
        ' place that replaces it.
        Dim ur As New NortaNix.UpdateResults(0, "")

        Try

            Conn.Open()
            ' A single local transaction covers both table saves, so a failure while writing
            ' history rows also undoes the payroll rows already written.
            tr = Conn.BeginTransaction

            '****************************************************************************************************************************************
            'Insert Employee Payroll
            With cmdInsert
                ' Every command is given both the connection and the transaction, because
                ' SqlClient refuses to run a command on a connection with a pending local
                ' transaction unless the command is enlisted in it.
                .Connection = Conn
                .Transaction = tr
                .CommandType = CommandType.StoredProcedure
                ' The procedure name comes from an enum member's text, so renaming that member
                ' changes which stored procedure is called.
                .CommandText = NortaNix.SU.Procedures.Insert.tprIXRATROInsert.ToString
                ' Receives the procedure's integer return code; nothing in this method reads it.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Each parameter name and its SourceColumn come from the same Fields member, so
                ' the procedure parameter and the data table column must share that name; renaming
                ' the enum member changes both at once. Current version means the row's edited
                ' value is sent.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MinimumHours.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.MinimumHours.ToString, DataRowVersion.Current, Nothing))
                ' Hire and eligible dates are sent as SQL Date, so any time-of-day part in the
                ' column is dropped by the server type.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HireDate.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HireDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EligibleDate.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EligibleDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EligibleDateTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EligibleDateTypeKey.ToString, DataRowVersion.Current, Nothing))
                ' Size 1 with Bit type carries the flag as a single bit; a DBNull in the column is
                ' passed through as a database null.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.SSNVerifiedFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.SSNVerifiedFlag.ToString, DataRowVersion.Current, Nothing))
                ' Has no SourceColumn and a fixed Value, so every row saved by this command sends
                ' the same user key, read once here when the command is built. A change to the
                ' current user after this line does not reach this save.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Update Employee Payroll
            With cmdUpdate
                .Connection = Conn
                .Transaction = tr
                .CommandType = CommandType.StoredProcedure
                ' Same column set as the insert, plus the row key and the two Original_ values
                ' used to find the stored row.
                .CommandText = NortaNix.SU.Procedures.Update.tprIXRATROUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' ItemKey is bound from the row's current value and identifies the payroll row
                ' being changed.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ItemKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MinimumHours.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.MinimumHours.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HireDate.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HireDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EligibleDate.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EligibleDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EligibleDateTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EligibleDateTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.SSNVerifiedFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.SSNVerifiedFlag.ToString, DataRowVersion.Current, Nothing))
                ' Bound to DataRowVersion.Original, so it sends the Key value the row had when
                ' loaded, not after edits. For example, if MinimumHours was changed from 40 to 35,
                ' @MinimumHours carries 35 while this parameter and @Original_ValueDate keep the
                ' loaded values.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                ' The original ValueDate travels as SmallDateTime, so a value outside that type's
                ' range fails when the command runs, which rolls back the whole save.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ValueDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ValueDate.ToString, DataRowVersion.Original, Nothing))
                ' Same fixed user key as on the insert, taken at the moment this command is built.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Delete Payroll
            With cmdDelete
                .Connection = Conn
                .Transaction = tr
                .CommandType = CommandType.StoredProcedure
                ' The delete procedure receives only the key, the two original values and the user
                ' key; no data columns are sent.
                .CommandText = NortaNix.SU.Procedures.Delete.tprIXRATRODelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' ItemKey is bound from the Current row version, unlike the two Original_
                ' parameters below it.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ItemKey.ToString, DataRowVersion.Current, Nothing))
                ' Original Key and ValueDate are the same pair the update command sends, so both
                ' procedures receive the loaded state of the row.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ValueDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ValueDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With


            ' Saves the first table in the data set with the three payroll commands, so that table
            ' must be the payroll table and must come before PayrollHistory in this call order.
            ' Passing ds.Tables(0).TableName rather than a fixed name means whatever table sits
            ' first is written with these procedures. The argument order here is insert, delete,
            ' update, which must match SqlHelper.UpdateDataset's signature.
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
            ' Runs after the payroll rows are written and before any history command is built, so
            ' whatever it does to the ItemKey column of PayrollHistory is already in place when
            ' the history rows are bound. Moving it after the history save would change what
            ' ItemKey values those rows send.
            DataClearNulls(ds, NortaNix.SU.Tables.PayrollHistory.ToString, NortaNix.SU.Fields.ItemKey.ToString)

            ' New command objects are needed because the old ones already hold payroll parameters;
            ' adding the history parameters to them would repeat names such as @RETURN_VALUE and
            ' @CurrentUserKey. The old commands are simply dropped here.
            cmdInsert = New SqlCommand()
            cmdUpdate = New SqlCommand()
            cmdDelete = New SqlCommand()

            'Insert PayrollHistory
            With cmdInsert
                .Connection = Conn
                .Transaction = tr
                .CommandType = CommandType.StoredProcedure
                ' History insert uses its own procedure and binds ItemKey to tie each history row
                ' to its payroll row; no HistoryItemKey is sent on insert.
                .CommandText = NortaNix.SU.Procedures.Insert.tprIXRATROHistoryInsert.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ItemKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PayrollHistoryTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayrollHistoryTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PaymentCategoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaymentCategoryKey.ToString, DataRowVersion.Current, Nothing))
                ' PaymentAmount is declared Decimal with size 18 and precision and scale both 0,
                ' the same pattern used for every Decimal parameter in this method.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PaymentAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaymentAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PayrollHistoryStatusKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayrollHistoryStatusKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PayrollHistoryStatusDate.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayrollHistoryStatusDate.ToString, DataRowVersion.Current, Nothing))
                ' InterestRate is Decimal with size 5; the size value is taken from this argument,
                ' not from the data table column.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.InterestRate.ToString, SqlDbType.Decimal, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.InterestRate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Number.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PaymentDeferredUntil.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaymentDeferredUntil.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ReceivedDate.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ReceivedDate.ToString, DataRowVersion.Current, Nothing))
                ' CurrencyKey is sent as VarChar with size 3, matching the three-character length
                ' used for BirthStateCode below.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CurrencyKey.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CurrencyKey.ToString, DataRowVersion.Current, Nothing))
                ' Description is limited to 200 characters by the parameter size; the same limit
                ' applies to BirthPlace.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Description.ToString, SqlDbType.VarChar, 200, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.InsuranceProcessedFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.InsuranceProcessedFlag.ToString, DataRowVersion.Current, Nothing))
                ' TaxCode is bound as Decimal rather than as text, so its column must hold a
                ' numeric value.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TaxCode.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TaxCode.ToString, DataRowVersion.Current, Nothing))
                ' PercentCovered and CalculationNumber are SmallInt, so their values must fit in a
                ' 16-bit signed range or the row fails and the whole save rolls back.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PercentCovered.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PercentCovered.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CalculationNumber.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CalculationNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MaximumAmount.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.MaximumAmount.ToString, DataRowVersion.Current, Nothing))
                ' AccumulatorKey is bound as Decimal, even though other key columns here are Int.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.AccumulatorKey.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AccumulatorKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TotalExpensesPaid.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TotalExpensesPaid.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TotalWage.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TotalWage.ToString, DataRowVersion.Current, Nothing))
                ' Birth fields are sent with each history row, in the same order as on the history
                ' update command.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BirthDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BirthDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BirthStateCode.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BirthStateCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BirthPlace.ToString, SqlDbType.VarChar, 200, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BirthPlace.ToString, DataRowVersion.Current, Nothing))
                ' As with the payroll commands, the user key is captured once and shared by every
                ' history row saved by this command.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Update PayrollHistory
            With cmdUpdate
                .Connection = Conn
                .Transaction = tr
                .CommandType = CommandType.StoredProcedure
                ' The history update lists the same columns as the history insert, in the same
                ' order, with HistoryItemKey added at the front and the Original_ pair at the end.
                .CommandText = NortaNix.SU.Procedures.Update.tprIXRATROHistoryUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' HistoryItemKey identifies the history row being changed, while the next
                ' parameter, ItemKey, carries its link to the payroll row.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HistoryItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HistoryItemKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ItemKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PayrollHistoryTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayrollHistoryTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PaymentCategoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaymentCategoryKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PaymentAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaymentAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PayrollHistoryStatusKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayrollHistoryStatusKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PayrollHistoryStatusDate.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayrollHistoryStatusDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.InterestRate.ToString, SqlDbType.Decimal, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.InterestRate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Number.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PaymentDeferredUntil.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaymentDeferredUntil.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ReceivedDate.ToString, SqlDbType.[Date], 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ReceivedDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CurrencyKey.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CurrencyKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Description.ToString, SqlDbType.VarChar, 200, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.InsuranceProcessedFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.InsuranceProcessedFlag.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TaxCode.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TaxCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PercentCovered.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PercentCovered.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CalculationNumber.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CalculationNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MaximumAmount.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.MaximumAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.AccumulatorKey.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AccumulatorKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TotalExpensesPaid.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TotalExpensesPaid.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TotalWage.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TotalWage.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BirthDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BirthDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BirthStateCode.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BirthStateCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BirthPlace.ToString, SqlDbType.VarChar, 200, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BirthPlace.ToString, DataRowVersion.Current, Nothing))
                ' As on the payroll update, Key and ValueDate are taken from the row's Original
                ' version, so the values loaded from the database are sent even after the row is
                ' edited.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ValueDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ValueDate.ToString, DataRowVersion.Original, Nothing))
                ' Same fixed user key as the other history commands.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Delete PayrollHistory
            With cmdDelete
                .Connection = Conn
                .Transaction = tr
                .CommandType = CommandType.StoredProcedure
                ' The history delete sends only HistoryItemKey, the original pair and the user
                ' key.
                .CommandText = NortaNix.SU.Procedures.Delete.tprIXRATROHistoryDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' HistoryItemKey is bound from the Current row version, like ItemKey on the
                ' payroll delete.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HistoryItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HistoryItemKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ValueDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ValueDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Writes the PayrollHistory table by its fixed name through the shared transaction,
            ' after the payroll rows, so history rows are sent only once their payroll rows have
            ' been written in this transaction.
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, NortaNix.SU.Tables.PayrollHistory.ToString)

            ' The commit is reached only if both saves finish without throwing; any failure before
            ' this jumps to the Catch and leaves both tables uncommitted.
            If Not tr Is Nothing Then
                tr.Commit()
            End If
        Catch ex As Exception
            ' Converts the exception into the result returned to the caller; the exception itself
            ' is not rethrown.
            ur = SystemExceptionMessage(ex)

            If Not tr Is Nothing Then
                ' Undoes whatever either save wrote; it runs only when BeginTransaction succeeded.
                ' If the rollback itself throws, that exception leaves the method, after the
                ' Finally block runs.
                tr.Rollback()
            End If
        Finally
            ' Conn is always set because it is created with New before the Try, so the Nothing
            ' test never fails here; closing is skipped only when the connection never opened.
            If Not Conn Is Nothing _
            AndAlso Conn.State <> ConnectionState.Closed Then
                Conn.Close()
            End If

            ' Dispose runs on every path, including after a failed Open, so the connection is
            ' released whether or not the save succeeded.
            Conn.Dispose()
        End Try

        ' Returns the success result, or the one produced in the Catch block when any step threw.
        Return ur
    End Function
End Class
