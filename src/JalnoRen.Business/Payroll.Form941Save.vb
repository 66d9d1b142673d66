Option Compare Text

#Region " --- R e c o r d   D e f i n i t i o n --- "

Imports NortaNix.SU
Imports JalnoRen.Data

Partial Public Class Payroll
    Inherits SasBusiness

#Region " --- Form 941 - Smart --- "

#Region " --- Internal         "

    ''' <summary>
    ''' Saves the Form 941 rows of the first table in ds: Added rows go to the insert procedure,
    ''' Modified rows to the update procedure and Deleted rows to the delete procedure. Other tables
    ''' in the DataSet are never read.
    ''' </summary>
    Private Function Pr941Save(ByVal ds As DataSet) As NortaNix.UpdateResults
        ' The connection is created before the Try block so that Finally can always close and
        ' dispose it. A malformed connection string makes this constructor throw before the Try,
        ' so that exception reaches the caller instead of becoming an UpdateResults.
        Dim Cn As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)
        ' InsertCommand, UpdateCommand and DeleteCommand each serve one row state. The data
        ' adapter chooses between them per row from its RowState, so Unchanged rows send nothing
        ' and a table with no pending changes makes no procedure calls at all.
        Dim InsertCommand As SqlClient.SqlCommand
        ' UpdateCommand handles rows whose RowState is Modified. Any assignment to a column of a
        ' loaded row puts it in that state, so an edit to a single field still sends the full
        ' update parameter list built below.
        Dim UpdateCommand As SqlClient.SqlCommand
        ' DeleteCommand handles rows marked by DataRow.Delete. A row taken out with Rows.Remove
        ' leaves the table entirely, so the adapter never sees it and the stored return is not
        ' deleted.
        Dim DeleteCommand As SqlClient.SqlCommand
        ' Tn starts as Nothing so the Catch can tell whether a transaction exists. A failure while
        ' building the commands or in Cn.Open leaves it Nothing, and then there is nothing to roll
        ' back.
        Dim Tn As SqlClient.SqlTransaction = Nothing
        ' All three commands are new objects on each call of Pr941Save. Each is bound only to this
        ' call's connection and transaction, so two saves never share command or parameter state.
        InsertCommand = New SqlClient.SqlCommand()
        UpdateCommand = New SqlClient.SqlCommand()
        DeleteCommand = New SqlClient.SqlCommand()
        ' Default result, returned unchanged when every row is saved without an exception. The
        ' Catch block replaces it only on failure.
        Pr941Save = New NortaNix.UpdateResults(0, "")
        ' Parameter setup, Open, BeginTransaction, the adapter run and the commit all sit inside
        ' this Try. An exception from any of them, such as a null ds or a DataSet with no tables,
        ' is turned into the returned UpdateResults instead of reaching the caller.
        Try
            ' Each parameter below is bound to a DataTable column through its source column name,
            ' so the adapter fills it from every Added row. The table's column names must
            ' therefore equal the Fields member names.
            With InsertCommand
                ' Cn is still closed here. A SqlCommand needs an open connection only when it
                ' executes, and execution happens later inside UpdateDataset, after Cn.Open.
                .Connection = Cn
                ' Tn is still Nothing at this point, so this assignment leaves the command without
                ' a transaction. The real transaction is attached after BeginTransaction further
                ' down, and the same applies in the update and delete blocks.
                .Transaction = Tn
                ' With StoredProcedure, CommandText holds only the procedure name, and SqlClient
                ' sends the parameters by name. Their order in the collection therefore does not
                ' have to follow the procedure's declaration order, but every name must exist in
                ' the procedure.
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the enum member's text from ToString, so the member must
                ' be spelled exactly as the stored procedure is named in the database, or the call
                ' fails when the first Added row is saved.
                .CommandText = Procedures.Insert.Pr941Insert.ToString
                ' The return value parameter has an empty source column, so it is never filled
                ' from the row. It only receives the procedure's return code.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Both the procedure parameter name and the source column come from the same
                ' Fields member. Renaming a member therefore renames the stored procedure
                ' parameter and the DataTable column together, and both must still match.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.QuarterEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.QuarterEndDate.ToString, DataRowVersion.Current, Nothing))
                ' For VarChar parameters the size caps what is sent. Text longer than 9 characters
                ' is cut to 9 instead of raising an error, so anything that must keep separators
                ' or extra characters needs a wider size here and in the procedure.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.FederalEin.ToString, SqlDbType.VarChar, 9, ParameterDirection.Input, False, 0, 0, Fields.FederalEin.ToString, DataRowVersion.Current, Nothing))
                ' The same length cap applies to every VarChar parameter below, including names,
                ' phones, the PIN and the preparer details. The sizes must stay in step with the
                ' procedure parameter and table column lengths.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CompanyName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, Fields.CompanyName.ToString, DataRowVersion.Current, Nothing))
                ' NumberOfEmployees and the other Int parameters pass 10 as the size. For
                ' fixed-length types such as Int, Bit and Date that size has no effect, so only
                ' the VarChar sizes limit what is sent.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.NumberOfEmployees.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.NumberOfEmployees.ToString, DataRowVersion.Current, Nothing))
                ' Here 18 is the Size argument, not the precision. Precision and scale are both
                ' given as 0 in the sixth and seventh arguments, so the parameter does not declare
                ' a fixed decimal shape of its own.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalWages.ToString, DataRowVersion.Current, Nothing))
                ' Amounts are read from the row as they stand, and no rounding to cents happens in
                ' this method. A value such as 10.005 reaches the procedure unchanged, so any
                ' rounding is left to the caller, the procedure or the column type.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.IncomeTaxWithheld.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.IncomeTaxWithheld.ToString, DataRowVersion.Current, Nothing))
                ' Bit parameters take the row's Boolean value. A DBNull in the row is passed as
                ' SQL NULL, not as False.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.NoWagesSubjectToTax.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.NoWagesSubjectToTax.ToString, DataRowVersion.Current, Nothing))
                ' The social security and Medicare figures come in wage and tax pairs, each read
                ' from its own column. The tax is not computed from the wage here, so a wage of
                ' 1000.00 is sent beside whatever tax the row holds.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableSsWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableSsWages.ToString, DataRowVersion.Current, Nothing))
                ' TaxableSsWagesTax must be filled in the row by the caller. If it is DBNull, the
                ' procedure receives NULL for it while the matching wage is still sent.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableSsWagesTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableSsWagesTax.ToString, DataRowVersion.Current, Nothing))
                ' Tips form a separate pair from wages, so a return with tips but no wages sends a
                ' zero or NULL wage pair beside a filled tips pair.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableSsTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableSsTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableSsTipsTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableSsTipsTax.ToString, DataRowVersion.Current, Nothing))
                ' The Medicare wage pair is independent of the social security pair above. The two
                ' wage figures may differ, and nothing here keeps them equal.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableMedicareWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableMedicareWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableMedicareWagesTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableMedicareWagesTax.ToString, DataRowVersion.Current, Nothing))
                ' The additional Medicare pair follows the same pattern as the other three pairs,
                ' read straight from its own two row columns.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdditionalMedicareWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdditionalMedicareWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdditionalMedicareWagesTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdditionalMedicareWagesTax.ToString, DataRowVersion.Current, Nothing))
                ' TotalSsMedicareTax is a stored column, not a sum taken here. The four tax
                ' amounts above are never added together by this method.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalSsMedicareTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalSsMedicareTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Section3121qTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Section3121qTax.ToString, DataRowVersion.Current, Nothing))
                ' The before and after totals are both stored, and neither is derived from the
                ' other here. A before total of 1000.00 with a fractions adjustment of -0.02 still
                ' sends whatever after total the row holds, not a computed 999.98.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalTaxBeforeAdjustments.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalTaxBeforeAdjustments.ToString, DataRowVersion.Current, Nothing))
                ' Nothing here restricts the sign of the adjustment amounts. A negative value such
                ' as -0.02 is passed as it is, since Decimal carries the sign.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.FractionsOfCentsAdjustment.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.FractionsOfCentsAdjustment.ToString, DataRowVersion.Current, Nothing))
                ' SickPayAdjustment and TipsLifeInsuranceAdjustment are sent as separate amounts.
                ' They are not merged into one adjustment before the call.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SickPayAdjustment.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SickPayAdjustment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TipsLifeInsuranceAdjustment.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TipsLifeInsuranceAdjustment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalTaxAfterAdjustments.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalTaxAfterAdjustments.ToString, DataRowVersion.Current, Nothing))
                ' TotalDeposits comes straight from the row. This method does not total deposits
                ' from any other source.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalDeposits.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalDeposits.ToString, DataRowVersion.Current, Nothing))
                ' The COBRA amount and the count of individuals travel as separate parameters. A
                ' count of 3 with an amount of 0.00 is saved exactly as given.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CobraPremiumAssistance.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.CobraPremiumAssistance.ToString, DataRowVersion.Current, Nothing))
                ' CobraIndividuals is a count and goes as Int, unlike the Decimal amounts around
                ' it. The row column must hold a value that converts to a 32-bit integer.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CobraIndividuals.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CobraIndividuals.ToString, DataRowVersion.Current, Nothing))
                ' TotalDepositsAndCredits is also a stored figure. It is not recomputed here from
                ' TotalDeposits and CobraPremiumAssistance.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalDepositsAndCredits.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalDepositsAndCredits.ToString, DataRowVersion.Current, Nothing))
                ' BalanceDue and Overpayment are both sent on every save. Neither is cleared when
                ' the other is set, so a row holding 50.00 in each sends both values.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.BalanceDue.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.BalanceDue.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Overpayment.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Overpayment.ToString, DataRowVersion.Current, Nothing))
                ' ApplyToNextReturn and SendRefund are separate flags. Nothing in this method
                ' stops both being True, or both False with an overpayment present.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ApplyToNextReturn.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.ApplyToNextReturn.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SendRefund.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.SendRefund.ToString, DataRowVersion.Current, Nothing))
                ' The declared size of 2 matches a two-character code. This is the only state
                ' value in the list that is sent as text.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DepositStateCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, 0, 0, Fields.DepositStateCode.ToString, DataRowVersion.Current, Nothing))
                ' LessThan2500 is sent independently of the liability amounts below. It is not set
                ' or checked from any computed total here.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.LessThan2500.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.LessThan2500.ToString, DataRowVersion.Current, Nothing))
                ' MonthlyDepositor is independent of SemiweeklyDepositor further down. The row
                ' decides both, and they are not kept exclusive by this method.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.MonthlyDepositor.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.MonthlyDepositor.ToString, DataRowVersion.Current, Nothing))
                ' The three monthly liabilities and the quarter total are all stored as sent.
                ' Nothing in this method checks that the total equals the sum of the months. For
                ' example, 100.00 + 200.00 + 300.00 is not forced to equal 600.00 here.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Liability.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Liability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Liability.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Liability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Liability.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Liability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalQuarterLiability.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalQuarterLiability.ToString, DataRowVersion.Current, Nothing))
                ' SemiweeklyDepositor and MonthlyDepositor go as two Bit parameters, so a row with
                ' both True sends both True.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SemiweeklyDepositor.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.SemiweeklyDepositor.ToString, DataRowVersion.Current, Nothing))
                ' BusinessClosed and FinalWagesDate are independent. The date is sent whether or
                ' not the flag is set, and a DBNull date passes as NULL.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.BusinessClosed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.BusinessClosed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.FinalWagesDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.FinalWagesDate.ToString, DataRowVersion.Current, Nothing))
                ' SeasonalEmployer is another independent flag, read from the row like the others.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SeasonalEmployer.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.SeasonalEmployer.ToString, DataRowVersion.Current, Nothing))
                ' AllowDesignee does not gate the three designee fields that follow. When it is
                ' False, whatever the row holds in those columns is still sent.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AllowDesignee.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.AllowDesignee.ToString, DataRowVersion.Current, Nothing))
                ' DesigneeName allows up to 30 characters, while SignerName below allows only 20.
                ' Each size must match its own procedure parameter.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DesigneeName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.DesigneeName.ToString, DataRowVersion.Current, Nothing))
                ' A size of 12 fits ten digits with two separators (3 + 1 + 3 + 1 + 4 = 12).
                ' SignerPhone and PreparerPhone use the same size.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DesigneePhone.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, Fields.DesigneePhone.ToString, DataRowVersion.Current, Nothing))
                ' DesigneePin is sent as text, not as a number. When the row holds it as a string,
                ' a PIN with leading zeros, such as 01234, keeps them.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DesigneePin.ToString, SqlDbType.VarChar, 5, ParameterDirection.Input, False, 0, 0, Fields.DesigneePin.ToString, DataRowVersion.Current, Nothing))
                ' UsePaidPreparer does not gate the preparer fields. Every preparer column is sent
                ' whatever this flag holds.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.UsePaidPreparer.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.UsePaidPreparer.ToString, DataRowVersion.Current, Nothing))
                ' SignerName and SignerTitle both use 20 characters, narrower than the 30 used for
                ' the designee and preparer names.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SignerName.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, Fields.SignerName.ToString, DataRowVersion.Current, Nothing))
                ' SqlDbType.Date carries no time of day. A row value of 3:45 PM on a given day is
                ' sent as that day alone, and the same applies to every Date parameter here.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SignatureDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.SignatureDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SignerPhone.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, Fields.SignerPhone.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SignerTitle.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, Fields.SignerTitle.ToString, DataRowVersion.Current, Nothing))
                ' The preparer firm name and address share the 30-character size. The city is
                ' declared separately as 25.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerFirmName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.PreparerFirmName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerFirmAddress.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.PreparerFirmAddress.ToString, DataRowVersion.Current, Nothing))
                ' PreparerFirmEin is declared 2 characters wider than FederalEin's 9. The two
                ' sizes are independent and must each match their own procedure parameter.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerFirmEin.ToString, SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, 0, Fields.PreparerFirmEin.ToString, DataRowVersion.Current, Nothing))
                ' A size of 10 fits a five-digit code, a hyphen and four more digits (5 + 1 + 4 =
                ' 10).
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerZip.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.PreparerZip.ToString, DataRowVersion.Current, Nothing))
                ' PreparerDate is a separate Date from SignatureDate. Neither is defaulted to
                ' today here, so a DBNull in the row goes as NULL.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.PreparerDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerPhone.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, Fields.PreparerPhone.ToString, DataRowVersion.Current, Nothing))
                ' PreparerPtin uses the same size of 11 as PreparerFirmEin.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerPtin.ToString, SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, 0, Fields.PreparerPtin.ToString, DataRowVersion.Current, Nothing))
                ' PreparerSelfEmployed is one more independent flag. It does not clear the firm
                ' fields when set.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerSelfEmployed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.PreparerSelfEmployed.ToString, DataRowVersion.Current, Nothing))
                ' PreparerName sits after PreparerSelfEmployed in this list. Because parameters
                ' bind by name, that placement has no effect on the call.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.PreparerName.ToString, DataRowVersion.Current, Nothing))
                ' PreparerFirmCity is 25 characters, narrower than the other preparer text fields
                ' of 30.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerFirmCity.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, 0, 0, Fields.PreparerFirmCity.ToString, DataRowVersion.Current, Nothing))
                ' PreparerState goes as Int, unlike DepositStateCode, which is a two-character
                ' string. The row column must therefore hold a value that converts to a 32-bit
                ' integer.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerState.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.PreparerState.ToString, DataRowVersion.Current, Nothing))
                ' Daily liability amounts follow, 31 per month for each of the three months of the
                ' quarter, 93 parameters in all. The count is fixed whatever the month's length,
                ' so days past a month's end are still sent with whatever the row holds, usually
                ' zero or NULL.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day1.ToString, DataRowVersion.Current, Nothing))
                ' The daily amounts are not checked against the monthly totals either. A first
                ' month whose days add up to 450.00 can be saved beside a Month1Liability of
                ' 500.00.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day5.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day9.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day9.ToString, DataRowVersion.Current, Nothing))
                ' The day parameters carry no calendar date of their own. Only QuarterEndDate
                ' places the row in time, so Month1Day10 is the tenth day of whichever month the
                ' quarter starts with.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day10.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day10.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day11.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day11.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day12.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day12.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day13.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day13.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day14.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day14.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day15.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day15.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day16.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day16.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day17.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day17.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day18.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day18.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day19.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day19.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day20.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day20.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day21.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day21.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day22.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day22.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day23.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day23.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day24.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day24.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day25.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day25.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day26.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day26.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day27.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day27.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day28.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day28.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day29.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day29.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day30.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day30.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day31.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day31.ToString, DataRowVersion.Current, Nothing))
                ' Month2Day1 starts the second block. With 31 parameters per month, it is the 32nd
                ' daily parameter, and Month3Day1 is the 63rd.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day5.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day9.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day9.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day10.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day10.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day11.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day11.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day12.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day12.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day13.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day13.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day14.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day14.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day15.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day15.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day16.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day16.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day17.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day17.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day18.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day18.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day19.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day19.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day20.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day20.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day21.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day21.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day22.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day22.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day23.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day23.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day24.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day24.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day25.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day25.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day26.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day26.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day27.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day27.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day28.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day28.ToString, DataRowVersion.Current, Nothing))
                ' For example, in a quarter whose second month has 28 days, Month2Day29,
                ' Month2Day30 and Month2Day31 are the three extra parameters that are still bound
                ' and sent.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day29.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day29.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day30.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day30.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day31.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day31.ToString, DataRowVersion.Current, Nothing))
                ' Month3Day1 starts the last 31-parameter block. The daily list ends at
                ' Month3Day31, the 93rd daily parameter, before the adjustment credits.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day5.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day9.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day9.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day10.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day10.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day11.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day11.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day12.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day12.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day13.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day13.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day14.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day14.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day15.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day15.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day16.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day16.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day17.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day17.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day18.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day18.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day19.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day19.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day20.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day20.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day21.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day21.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day22.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day22.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day23.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day23.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day24.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day24.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day25.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day25.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day26.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day26.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day27.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day27.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day28.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day28.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day29.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day29.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day30.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day30.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day31.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day31.ToString, DataRowVersion.Current, Nothing))
                ' The three adjustment credits and their total are also passed through unchanged.
                ' Any check that the total adds up must happen before this method is called.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdjustmentCredit1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdjustmentCredit1.ToString, DataRowVersion.Current, Nothing))
                ' Each adjustment credit is its own Decimal column, and none of them is derived
                ' from the liability or tax figures above.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdjustmentCredit2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdjustmentCredit2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdjustmentCredit3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdjustmentCredit3.ToString, DataRowVersion.Current, Nothing))
                ' For example, credits of 10.00, 20.00 and 30.00 can be sent with any
                ' AdjustmentCreditTotal the row holds, since the total is read from its own
                ' column.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdjustmentCreditTotal.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdjustmentCreditTotal.ToString, DataRowVersion.Current, Nothing))
                ' DatePrinted and DateSubmitted travel with every insert. On a new row they are
                ' NULL unless the caller has set them.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DatePrinted.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DatePrinted.ToString, DataRowVersion.Current, Nothing))
                ' DatePrinted and DateSubmitted are ordinary row columns. Setting one on a loaded
                ' row marks the row Modified, so it goes through the update command below like any
                ' other edit.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DateSubmitted.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateSubmitted.ToString, DataRowVersion.Current, Nothing))
                ' The value is taken from the current user setting when the command is built, and
                ' the source column is empty. Every row saved in this call is therefore stamped
                ' with the same user, even if the setting changes during the save.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            ' The update command carries the same field list as the insert, plus the row key and
            ' the two concurrency values. A field added to one list must be added to the other, or
            ' updates will stop saving it.
            With UpdateCommand
                ' This is the same Cn as the insert command, so once the transaction is attached,
                ' all three commands run on one connection inside one transaction.
                .Connection = Cn
                ' This is Nothing again for now and is replaced after BeginTransaction, just as in
                ' the insert block.
                .Transaction = Tn
                .CommandType = CommandType.StoredProcedure
                ' Pr941Update receives the full field list, not just the columns that changed. An
                ' edit to one field still rewrites every stored field with the row's current
                ' values.
                .CommandText = Procedures.Update.Pr941Update.ToString
                ' Each command gets its own parameter objects, including this @RETURN_VALUE. A
                ' SqlParameter can belong to only one parameter collection at a time, so the lists
                ' cannot share parameter instances and are built separately.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The key is read from the row and tells the update procedure which stored return
                ' to overwrite. It must already hold the database value loaded with the row.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Form941Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.Form941Key.ToString, DataRowVersion.Current, Nothing))
                ' QuarterEndDate is sent on update as well. Changing it on a loaded row passes the
                ' new date to the update procedure along with the unchanged Form941Key.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.QuarterEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.QuarterEndDate.ToString, DataRowVersion.Current, Nothing))
                ' The size of 9 here must match the insert's. If one list were widened without the
                ' other, the same value could be stored differently on insert and on update.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.FederalEin.ToString, SqlDbType.VarChar, 9, ParameterDirection.Input, False, 0, 0, Fields.FederalEin.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CompanyName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, Fields.CompanyName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.NumberOfEmployees.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.NumberOfEmployees.ToString, DataRowVersion.Current, Nothing))
                ' Update amounts use the same Decimal declaration as the insert: a size of 18,
                ' with precision and scale both 0.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.IncomeTaxWithheld.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.IncomeTaxWithheld.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.NoWagesSubjectToTax.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.NoWagesSubjectToTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableSsWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableSsWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableSsWagesTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableSsWagesTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableSsTips.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableSsTips.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableSsTipsTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableSsTipsTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableMedicareWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableMedicareWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxableMedicareWagesTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxableMedicareWagesTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdditionalMedicareWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdditionalMedicareWages.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdditionalMedicareWagesTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdditionalMedicareWagesTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalSsMedicareTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalSsMedicareTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Section3121qTax.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Section3121qTax.ToString, DataRowVersion.Current, Nothing))
                ' The before and after tax totals are again passed as stored columns, with no
                ' recomputation on update.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalTaxBeforeAdjustments.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalTaxBeforeAdjustments.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.FractionsOfCentsAdjustment.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.FractionsOfCentsAdjustment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SickPayAdjustment.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SickPayAdjustment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TipsLifeInsuranceAdjustment.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TipsLifeInsuranceAdjustment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalTaxAfterAdjustments.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalTaxAfterAdjustments.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalDeposits.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalDeposits.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CobraPremiumAssistance.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.CobraPremiumAssistance.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CobraIndividuals.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CobraIndividuals.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalDepositsAndCredits.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalDepositsAndCredits.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.BalanceDue.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.BalanceDue.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Overpayment.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Overpayment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ApplyToNextReturn.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.ApplyToNextReturn.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SendRefund.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.SendRefund.ToString, DataRowVersion.Current, Nothing))
                ' DepositStateCode keeps its two-character size in both lists.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DepositStateCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, 0, 0, Fields.DepositStateCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.LessThan2500.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.LessThan2500.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.MonthlyDepositor.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.MonthlyDepositor.ToString, DataRowVersion.Current, Nothing))
                ' The monthly liabilities use the Current version here, so edited values replace
                ' the stored ones. Only the two Original parameters at the end of this list take
                ' part in the concurrency check.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Liability.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Liability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Liability.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Liability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Liability.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Liability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TotalQuarterLiability.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TotalQuarterLiability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SemiweeklyDepositor.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.SemiweeklyDepositor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.BusinessClosed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.BusinessClosed.ToString, DataRowVersion.Current, Nothing))
                ' FinalWagesDate, like every Date parameter in this list, is read from the row's
                ' current value on update.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.FinalWagesDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.FinalWagesDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SeasonalEmployer.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.SeasonalEmployer.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AllowDesignee.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.AllowDesignee.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DesigneeName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.DesigneeName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DesigneePhone.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, Fields.DesigneePhone.ToString, DataRowVersion.Current, Nothing))
                ' DesigneePin is text in the update list too. Changing its type in one list but
                ' not the other would make inserted and updated PINs behave differently.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DesigneePin.ToString, SqlDbType.VarChar, 5, ParameterDirection.Input, False, 0, 0, Fields.DesigneePin.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.UsePaidPreparer.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.UsePaidPreparer.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SignerName.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, Fields.SignerName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SignatureDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.SignatureDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SignerPhone.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, Fields.SignerPhone.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.SignerTitle.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, Fields.SignerTitle.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerFirmName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.PreparerFirmName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerFirmAddress.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.PreparerFirmAddress.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerFirmEin.ToString, SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, 0, Fields.PreparerFirmEin.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerZip.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.PreparerZip.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.PreparerDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerPhone.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, Fields.PreparerPhone.ToString, DataRowVersion.Current, Nothing))
                ' The preparer text fields keep the same sizes as in the insert list, field for
                ' field.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerPtin.ToString, SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, 0, Fields.PreparerPtin.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerSelfEmployed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.PreparerSelfEmployed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.PreparerName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerFirmCity.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, 0, 0, Fields.PreparerFirmCity.ToString, DataRowVersion.Current, Nothing))
                ' PreparerState stays Int on update, as on insert.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PreparerState.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.PreparerState.ToString, DataRowVersion.Current, Nothing))
                ' The update repeats all 93 daily parameters in the same order as the insert.
                ' Since names, not positions, bind them to the procedure, the shared order only
                ' helps a reader compare the two lists line by line.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day5.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day9.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day9.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day10.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day10.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day11.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day11.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day12.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day12.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day13.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day13.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day14.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day14.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day15.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day15.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day16.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day16.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day17.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day17.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day18.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day18.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day19.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day19.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day20.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day20.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day21.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day21.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day22.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day22.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day23.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day23.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day24.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day24.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day25.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day25.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day26.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day26.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day27.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day27.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day28.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day28.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day29.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day29.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day30.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day30.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month1Day31.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month1Day31.ToString, DataRowVersion.Current, Nothing))
                ' The second month's block again starts at its 32nd daily position, matching the
                ' insert list.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day5.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day9.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day9.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day10.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day10.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day11.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day11.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day12.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day12.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day13.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day13.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day14.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day14.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day15.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day15.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day16.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day16.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day17.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day17.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day18.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day18.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day19.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day19.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day20.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day20.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day21.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day21.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day22.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day22.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day23.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day23.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day24.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day24.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day25.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day25.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day26.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day26.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day27.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day27.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day28.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day28.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day29.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day29.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day30.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day30.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month2Day31.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month2Day31.ToString, DataRowVersion.Current, Nothing))
                ' The third month's block ends the daily list at the 93rd daily parameter, as in
                ' the insert list.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day5.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day9.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day9.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day10.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day10.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day11.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day11.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day12.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day12.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day13.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day13.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day14.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day14.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day15.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day15.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day16.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day16.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day17.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day17.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day18.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day18.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day19.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day19.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day20.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day20.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day21.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day21.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day22.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day22.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day23.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day23.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day24.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day24.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day25.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day25.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day26.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day26.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day27.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day27.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day28.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day28.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day29.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day29.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day30.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day30.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Month3Day31.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Month3Day31.ToString, DataRowVersion.Current, Nothing))
                ' The adjustment credits are sent on update with their current values, with no
                ' check that they add up to the total.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdjustmentCredit1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdjustmentCredit1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdjustmentCredit2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdjustmentCredit2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdjustmentCredit3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdjustmentCredit3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.AdjustmentCreditTotal.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.AdjustmentCreditTotal.ToString, DataRowVersion.Current, Nothing))
                ' Changing either of these dates on a loaded row reaches the database only through
                ' this update command.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DatePrinted.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DatePrinted.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DateSubmitted.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateSubmitted.ToString, DataRowVersion.Current, Nothing))
                ' The Original version holds the last-modified values as they were when the row
                ' was loaded, not any edits made since. The procedure compares them with the
                ' stored row to detect a concurrent change.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.LastModifiedUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.LastModifiedUserKey.ToString, DataRowVersion.Original, Nothing))
                ' SmallDateTime keeps only whole minutes, so the original value must be passed at
                ' this same precision. Otherwise the comparison with the stored column would never
                ' match.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.LastModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.LastModifiedDate.ToString, DataRowVersion.Original, Nothing))
                ' This is the same fixed user value as in the insert command. It is sent as a
                ' separate parameter from the original LastModifiedUserKey, so the procedure can
                ' record the new modifier while it compares against the old one.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            ' The delete command needs only the row key and the two concurrency values. Deleting a
            ' return that someone else changed after it was loaded is therefore caught the same
            ' way as an update.
            With DeleteCommand
                ' Delete shares the same Cn. The adapter sends rows over this one connection one
                ' row at a time, choosing the insert, update or delete command for each.
                .Connection = Cn
                .Transaction = Tn
                .CommandType = CommandType.StoredProcedure
                ' Pr941Delete is named from its enum member in the same way as the insert and
                ' update procedures. It must exist with matching parameter names.
                .CommandText = Procedures.Delete.Pr941Delete.ToString
                ' The delete procedure also gets a return-value parameter of its own, distinct
                ' from the ones in the other two commands.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' For Deleted rows the data adapter reads parameter values from the row's Original
                ' version, whatever SourceVersion says, because a deleted row has no Current
                ' values. The key therefore comes from the value that was loaded.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Form941Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.Form941Key.ToString, DataRowVersion.Current, Nothing))
                ' The original last-modified user is the value from when the row was loaded,
                ' matching the check the update command makes.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.LastModifiedUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.LastModifiedUserKey.ToString, DataRowVersion.Original, Nothing))
                ' The original last-modified date is passed as SmallDateTime here too, at the same
                ' precision the update command uses.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.LastModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.LastModifiedDate.ToString, DataRowVersion.Original, Nothing))
                ' The delete procedure also receives the current user key, captured when this
                ' command was built, so the procedure has the deleting user available.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            ' The connection is opened once, before the adapter runs, so every inserted, updated
            ' and deleted row goes over this single connection. It stays open until Finally closes
            ' it.
            Cn.Open()
            ' The transaction starts only after Open succeeds. If Open throws, Tn stays Nothing
            ' and the Catch skips the rollback.
            Tn = Cn.BeginTransaction()
            ' A SqlCommand whose connection has a pending local transaction must carry that
            ' transaction, or SqlClient refuses to execute it. These three assignments replace the
            ' Nothing set in the With blocks, so they must run before UpdateDataset.
            InsertCommand.Transaction = Tn
            UpdateCommand.Transaction = Tn
            ' All three commands need the transaction, even when the table holds, for example,
            ' only Added rows, because the adapter may use any of them depending on the row states
            ' it finds.
            DeleteCommand.Transaction = Tn
            ' The arguments follow SqlHelper.UpdateDataset's order: insert, delete, update. This
            ' is not the order in which the commands are declared above, and swapping two of them
            ' would send rows to the wrong procedure.
            Call SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)
            ' By this point Tn is always set, since BeginTransaction either returns a transaction
            ' or throws. A table with no changed rows still reaches here and commits an empty
            ' transaction, returning the default result of 0 and an empty message.
            If Tn IsNot Nothing Then
                ' The commit runs only after the adapter has processed every changed row. Any
                ' failing row skips it, so at the database level the save is all or nothing.
                Tn.Commit()
            End If
        Catch ex As Exception
            'handle exception
            Pr941Save = SystemExceptionMessage(ex)
            ' After BeginTransaction, the rollback undoes every row already sent in this call. If
            ' the third of five changed rows fails, for example, the first two are undone as well.
            If Tn IsNot Nothing Then
                Tn.Rollback()
            End If
        Finally
            ' Finally runs on success and on failure, so the connection never stays open after
            ' this method returns. The State check avoids closing a connection that Open never
            ' reached.
            If Cn IsNot Nothing AndAlso Cn.State <> ConnectionState.Closed Then
                ' Close runs after either the commit or the rollback has finished, so no
                ' transaction is still pending when the connection is closed.
                Cn.Close()
            End If
            ' Dispose runs even when the connection was never opened, releasing the connection
            ' object in every path through the method.
            Cn.Dispose()
        End Try
    End Function

#End Region

#End Region

End Class

#End Region
