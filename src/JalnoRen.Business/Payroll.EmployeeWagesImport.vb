' Imports a set of employee wage rows into payroll inside one SQL transaction, writing the wage
' record and its pre-tax deduction split for each row. For every import row it reads the employee
' and makes sure a wage/adjustment code record exists, inserting a default one when the lookup
' comes back empty. It then reads the stored wage, fills missing import values from it through
' ImportValue, and sends the combined values to an update procedure. Next it balances the five
' numbered pre-tax percent and amount slots so they add up, syncs the PrEmployee_Wage rows to them
' and saves those rows. A failure on any row rolls back the whole batch.
Imports JalnoRen.Data

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Wages "
    ''' <summary>
    ''' Returns UpdateResults(0, "") when all rows commit, otherwise whatever SystemExceptionMessage
    ''' builds from the exception after rollback. The rows of dsImport.Tables(0) are edited in place
    ''' (Key, Rate and the PreTax slots are filled in), so the caller's dataset changes too.
    ''' </summary>
    Private Function PrEmployeeWagesImport(ByVal dsImport As DataSet) As NortaNix.UpdateResults
        'Imports or inserts wage when employee, wage code and adj code don't exist
        Dim cnPrime As New SqlClient.SqlConnection(ConnectionString)
        Dim trPrime As SqlClient.SqlTransaction = Nothing
        ' These three commands are created once and reused for every import row;
        ' PrEmployeeWagesCoaProcs receives them with the current CoaKey before each UpdateDataset
        ' call.
        Dim adpImport As New SqlClient.SqlCommand
        Dim adpCoaCurrentBalanceImport As New SqlClient.SqlCommand
        Dim adpCoaImport As New SqlClient.SqlCommand
        Dim udtResults As New NortaNix.UpdateResults(0, "")
        Dim MySqlParameters() As SqlClient.SqlParameter
        Dim drWages As DataRow
        Dim drDesc As DataRow
        Dim drCoa As DataRow
        Dim dsEmployeeWage As DataSet
        Dim dsWageCode As DataSet
        Dim dvEmployeeWages As DataView
        Dim intEmployeeKey As Integer
        Dim intWageCodeKey As Integer
        Dim intAdjCodeKey As Integer
        Dim intCoaKey As Integer
        Dim dsWage As DataSet
        Dim decPreTaxAmount As Decimal
        Dim intCount As Integer
        Dim intCount2 As Integer
        Dim decRemainder As Decimal
        Dim intCount3 As Integer
        Dim decPercentRemainder As Decimal
        Dim intCount4 As Integer
        Dim intCount5 As Integer
        Dim dr As DataRow
        Dim decHrsPercent As Decimal
        Dim drv As DataRowView
        Dim decPreTaxTotal As Decimal
        Dim decPercentAmount As Decimal
        Dim decAmountRemainder As Decimal
        Dim decPreTaxTotalMaster As Decimal
        Dim dcmPercentAmount As Decimal

        Try
            ' Marking the import rows Unchanged first means the values this method writes into
            ' them later show up as Modified rows for the caller.
            dsImport.AcceptChanges()
            cnPrime.Open()
            ' Every read and write below passes trPrime, so all rows of the batch, including any
            ' default codes inserted, commit or roll back together.
            trPrime = cnPrime.BeginTransaction

            ' Rows are processed one at a time in table order, and each iteration's writes are
            ' visible to the next through the shared transaction.
            For Each drWages In dsImport.Tables(0).Rows
                intEmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(drWages, NortaNix.SU.Fields.EmployeeKey.ToString)
                intWageCodeKey = EVDEREL.EVDERELNumbers.IntegerValue(drWages, NortaNix.SU.Fields.WageCodeKey.ToString)
                intAdjCodeKey = EVDEREL.EVDERELNumbers.IntegerValue(drWages, NortaNix.SU.Fields.AdjCodeKey.ToString)

                'Get the Employee Wage description
                MySqlParameters = New System.Data.SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@Key", intEmployeeKey)}
                ' The first row is taken without a count check, so an employee with no row throws
                ' at the next line and the whole batch rolls back. Its ADP codes feed the default
                ' code insert below.
                dsEmployeeWage = GetDataSet(NortaNix.SU.Procedures.Select.PrEmployeeGet.ToString, MySqlParameters, CommandType.StoredProcedure, trPrime)

                drDesc = dsEmployeeWage.Tables(0).Rows(0)

                MySqlParameters = New System.Data.SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, intEmployeeKey),
                    New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WageCodeKey.ToString, intWageCodeKey),
                    New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AdjCodeKey.ToString, intAdjCodeKey)}
                ' Table 0 holds the existing wage/adjustment code match; an optional second table
                ' with exactly one row supplies the CoaKey used for the default time code path.
                dsWageCode = GetDataSet(NortaNix.SU.Procedures.LookUp.PrWageAdjCodeGetByCode.ToString, MySqlParameters, CommandType.StoredProcedure, trPrime)

                ' Only when no match exists is anything inserted; an existing code goes straight
                ' to the wage fetch below.
                If dsWageCode.Tables(0).Rows.Count = 0 Then
                    'Insert the AdjCode Value
                    If dsWageCode.Tables.Count = 2 AndAlso
                        dsWageCode.Tables(1).Rows.Count = 1 Then
                        ' The CoaKey from this row is passed in its string form.
                        With dsWageCode.Tables(1).Rows(0)
                            MySqlParameters = New System.Data.SqlClient.SqlParameter() _
                                 {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CoaKey.ToString, .Item(NortaNix.SU.Fields.CoaKey.ToString).ToString),
                                 New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AdjCodeKey.ToString, intAdjCodeKey),
                                 New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                            ExecuteStoredProcedure(NortaNix.SU.Procedures.Process.PrAdjTimeCodeInsertDefault.ToString, MySqlParameters, trPrime)
                        End With
                    Else
                        'This Will Get Inserted When No Adj Time Code Is Found
                        MySqlParameters = New System.Data.SqlClient.SqlParameter() _
                        {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, intEmployeeKey),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WageCodeKey.ToString, intWageCodeKey),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WageCode.ToString, drWages(NortaNix.SU.Fields.WageCode.ToString)),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AdjCodeKey.ToString, intAdjCodeKey),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AdjCode.ToString, drWages(NortaNix.SU.Fields.AdjCode.ToString)),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Description.ToString, drWages(NortaNix.SU.Fields.Description.ToString)),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ADPEmployeeCode.ToString, drDesc.Item(NortaNix.SU.Fields.ADPEmployeeCode.ToString)),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ADPWageCode.ToString, drDesc.Item(NortaNix.SU.Fields.ADPWageCode.ToString)),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.TempWageFlag.ToString, drWages(NortaNix.SU.Fields.TempWageFlag.ToString)),
                         New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.InActiveFlag.ToString, False),
                         New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                        ' The insert returns a dataset whose first row carries the new CoaKey,
                        ' which the next call sets as the default for this employee and wage code.
                        dsWage = GetDataSet(NortaNix.SU.Procedures.Insert.PrAdjRateCode.ToString, MySqlParameters, CommandType.StoredProcedure, trPrime)

                        MySqlParameters = New System.Data.SqlClient.SqlParameter() _
                         {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, intEmployeeKey),
                               New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WageCodeKey.ToString, intWageCodeKey),
                               New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CoaKey.ToString, dsWage.Tables(0).Rows(0).Item(NortaNix.SU.Fields.CoaKey.ToString)),
                               New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                        ExecuteStoredProcedure(NortaNix.SU.Procedures.Process.PrAdjRateCodeUpdateDefault.ToString, MySqlParameters, trPrime)
                    End If
                End If

                MySqlParameters = New System.Data.SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, intEmployeeKey),
                        New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WageCodeKey.ToString, intWageCodeKey),
                        New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AdjCodeKey.ToString, intAdjCodeKey)}
                ' Re-read after any insert above so a row is present; drCoa is the stored record
                ' that ImportValue falls back on, and this same dataset's PrEmployee_Wage table is
                ' edited and saved at the end of the iteration.
                dsWageCode = GetDataSet(NortaNix.SU.Procedures.Select.PrEmployeeGetWageByCode.ToString, MySqlParameters, CommandType.StoredProcedure, trPrime)

                drCoa = dsWageCode.Tables(0).Rows(0)
                intCoaKey = EVDEREL.EVDERELNumbers.IntegerValue(drCoa, NortaNix.SU.Fields.CoaKey.ToString)

                'Key Column
                If drWages(NortaNix.SU.Fields.Key.ToString) Is DBNull.Value Then
                    ' Key is derived only when the import leaves it empty, as GrossAmount divided
                    ' by Amount rounded to two places half away from zero; e.g. 1234.56 / 40 =
                    ' 30.864 gives 30.86. This value is the base for the pre-tax split below.
                    drWages(NortaNix.SU.Fields.Key.ToString) = Math.Round(EVDEREL.EVDERELNumbers.DecimalDivide(drWages(NortaNix.SU.Fields.GrossAmount.ToString), drWages(NortaNix.SU.Fields.Amount.ToString)), 2, MidpointRounding.AwayFromZero)
                End If

                'Default Rate To Pay
                If drWages(NortaNix.SU.Fields.Rate.ToString) Is DBNull.Value Then
                    ' The divisor is the imported CoaCurrentBalance, or the stored one when the
                    ' import has none; e.g. a gross of 800 over 40 gives a Rate of 20.00.
                    drWages(NortaNix.SU.Fields.Rate.ToString) = Math.Round(EVDEREL.EVDERELNumbers.DecimalDivide(drWages(NortaNix.SU.Fields.GrossAmount.ToString), ImportValue(drWages, drCoa, NortaNix.SU.Fields.CoaCurrentBalance)), 2, MidpointRounding.AwayFromZero)
                End If

                ' Most values come from ImportValue, so an empty import column keeps the stored
                ' value instead of blanking it. GrossAmount, Amount, Key, Rate, CheckGroupKey and
                ' TransactionTypeKey go from the import row as is, and the Original_ create fields
                ' come from the stored row. ImportedFlag is always sent as True.
                MySqlParameters = New System.Data.SqlClient.SqlParameter() _
                           {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CoaKey.ToString, intCoaKey),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, intEmployeeKey),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WageCodeKey.ToString, intWageCodeKey),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WageCode.ToString, drWages(NortaNix.SU.Fields.WageCode.ToString)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AdjCodeKey.ToString, intAdjCodeKey),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Quantity.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.Quantity)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AdjCode.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.AdjCode)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.GrossAmount.ToString, drWages(NortaNix.SU.Fields.GrossAmount.ToString)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DistributedGross.ToString, ImportValue(drWages, NortaNix.SU.Fields.DistributedGross, NortaNix.SU.Fields.GrossAmount)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Amount.ToString, drWages(NortaNix.SU.Fields.Amount.ToString)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DistributedAmount.ToString, ImportValue(drWages, NortaNix.SU.Fields.DistributedAmount, NortaNix.SU.Fields.Amount)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Key.ToString, drWages(NortaNix.SU.Fields.Key.ToString)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CoaCurrentBalance.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.CoaCurrentBalance)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Rate.ToString, drWages(NortaNix.SU.Fields.Rate.ToString)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Comments.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.Comments)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CheckGroupKey.ToString, drWages(NortaNix.SU.Fields.CheckGroupKey.ToString)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.TransactionTypeKey.ToString, drWages(NortaNix.SU.Fields.TransactionTypeKey.ToString)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ADPEmployeeCode.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.ADPEmployeeCode)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ADPWageCode.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.ADPWageCode)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Description.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.Description)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.SubLeafLabel.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.SubLeafLabel)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.SystemAccountFlag.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.SystemAccountFlag)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BudgetCoa.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.BudgetCoa)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.TempWageFlag.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.TempWageFlag)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.InActiveFlag.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.InActiveFlag)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CheckNumber.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.CheckNumber)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ACHBatchNumber.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.ACHBatchNumber)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ACHTraceNumber.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.ACHTraceNumber)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DueDate.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.DueDate)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CreatePayableFlag.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.CreatePayableFlag)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CheckReconciliationDetailKey.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.CheckReconciliationDetailKey)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.RowPointer.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.RowPointer)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Total.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.Total)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Source.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.Source)),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Reference.ToString, ImportValue(drWages, drCoa, NortaNix.SU.Fields.Reference)),
                            New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.CreateUser.ToString, drCoa.Item(NortaNix.SU.Fields.CreateUser.ToString)),
                            New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.CreateDate.ToString, drCoa.Item(NortaNix.SU.Fields.CreateDate.ToString)),
                            New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey),
                            New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ImportedFlag.ToString, True)}
                ' These parameters carry none of the PreTax slots; those reach the database only
                ' through the PrEmployee_Wage rows saved at the end of the iteration.
                SqlHelper.ExecuteNonQuery(trPrime, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.PrEmployeeCoaAttachmentUpdate.ToString, MySqlParameters)


                ' The sum of the five percent slots decides how the split is balanced: a total of
                ' exactly 100 derives amounts from percents, a total of 0 derives percents from
                ' amounts, and any other total leaves both as imported.
                decPreTaxTotalMaster = EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxPercent.ToString & "1") +
                    EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxPercent.ToString & "2") +
                    EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxPercent.ToString & "3") +
                    EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxPercent.ToString & "4") +
                    EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxPercent.ToString & "5")

                decPreTaxTotal = EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxAmount.ToString & "1") +
                    EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxAmount.ToString & "2") +
                    EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxAmount.ToString & "3") +
                    EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxAmount.ToString & "4") +
                    EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxAmount.ToString & "5")

                ' The pre-tax base is the Key value, possibly just derived above.
                decPreTaxAmount = EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.Key.ToString)

                ' With a zero base neither branch runs, because the ElseIf also needs a percent
                ' total of 0.
                If decPreTaxTotalMaster = 100 And Not decPreTaxAmount = 0 Then
                    'Append Up To 5 Records
                    decAmountRemainder = decPreTaxAmount

                    For intCount = 1 To 5
                        If Not drWages(NortaNix.SU.Fields.PreTaxPercent.ToString & intCount.ToString) Is DBNull.Value Then
                            ' Each non-empty percent slot gets its share of the base rounded to
                            ' cents; e.g. a base of 10.01 split 50% and 50% gives 5.005, rounded
                            ' to 5.01 twice, leaving a remainder of -0.01.
                            decPercentAmount = Math.Round(EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxPercent.ToString & intCount.ToString) * decPreTaxAmount / 100, 2, MidpointRounding.AwayFromZero)
                            drWages(NortaNix.SU.Fields.PreTaxAmount.ToString & intCount.ToString) = decPercentAmount
                            decAmountRemainder = decAmountRemainder - decPercentAmount
                        End If
                    Next

                    ' The rounding remainder goes to the first slot holding an amount, so the
                    ' slots sum exactly to the base; in the example above the first slot becomes
                    ' 5.00.
                    If Not decAmountRemainder = 0 Then
                        For intCount2 = 1 To 5
                            If Not drWages(NortaNix.SU.Fields.PreTaxAmount.ToString & intCount2.ToString) Is DBNull.Value Then
                                drWages(NortaNix.SU.Fields.PreTaxAmount.ToString & intCount2.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxAmount.ToString & intCount2.ToString) + decAmountRemainder
                                Exit For
                            End If
                        Next
                    End If

                ElseIf decPreTaxTotalMaster = 0 And Not decPreTaxTotal = 0 Then
                    ' This branch needs a nonzero amount total, which also keeps the division
                    ' below from dividing by zero.
                    decRemainder = 100
                    For intCount3 = 1 To 5
                        If Not drWages(NortaNix.SU.Fields.PreTaxAmount.ToString & intCount3.ToString) Is DBNull.Value Then
                            ' Percents keep four decimals; e.g. amounts 1, 1 and 1 (total 3) give
                            ' 33.3333 each, leaving 0.0001 of the 100.
                            decPercentRemainder = Math.Round(EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxAmount.ToString & intCount3.ToString) / decPreTaxTotal * 100, 4, MidpointRounding.AwayFromZero)
                            drWages(NortaNix.SU.Fields.PreTaxPercent.ToString & intCount3.ToString) = decPercentRemainder
                            decRemainder = decRemainder - decPercentRemainder
                        End If
                    Next

                    ' The leftover is added to the first non-empty percent slot so the percents
                    ' total exactly 100, making the first slot 33.3334 in the example above.
                    If Not decRemainder = 0 Then
                        For intCount4 = 1 To 5
                            If Not drWages(NortaNix.SU.Fields.PreTaxPercent.ToString & intCount4.ToString) Is DBNull.Value Then
                                drWages(NortaNix.SU.Fields.PreTaxPercent.ToString & intCount4.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(drWages, NortaNix.SU.Fields.PreTaxPercent.ToString & intCount4.ToString) + decRemainder
                                Exit For
                            End If
                        Next

                    End If
                End If


                'Create a dataview of the employee wages
                dvEmployeeWages = New DataView(dsWageCode.Tables(NortaNix.SU.Tables.PrEmployee_Wage.ToString))

                'If Any Pre Tax Deductions
                If Not drWages(NortaNix.SU.Fields.PreTaxDeductionKey.ToString & "1") Is DBNull.Value OrElse
                Not drWages(NortaNix.SU.Fields.PreTaxDeductionKey.ToString & "2") Is DBNull.Value OrElse
                Not drWages(NortaNix.SU.Fields.PreTaxDeductionKey.ToString & "3") Is DBNull.Value OrElse
                Not drWages(NortaNix.SU.Fields.PreTaxDeductionKey.ToString & "4") Is DBNull.Value OrElse
                Not drWages(NortaNix.SU.Fields.PreTaxDeductionKey.ToString & "5") Is DBNull.Value Then
                    'We want to delete all the current records
                    dvEmployeeWages.RowStateFilter = DataViewRowState.Unchanged
                    ' Showing only Unchanged rows means a row matched or added by an earlier slot
                    ' drops out of the view once it is edited. Each stored deduction row is
                    ' therefore matched at most once, and what remains afterwards is the set the
                    ' import did not mention.
                    For intCount5 = 1 To 5
                        If Not drWages(NortaNix.SU.Fields.PreTaxDeductionKey.ToString & intCount5.ToString) Is DBNull.Value Then
                            ' The filter narrows the view to the stored row for this slot's
                            ' deduction key, with the key's text placed directly into the filter
                            ' expression.
                            dvEmployeeWages.RowFilter = NortaNix.SU.Fields.PreTaxDeductionKey.ToString & " = " & drWages(NortaNix.SU.Fields.PreTaxDeductionKey.ToString & intCount5.ToString).ToString
                            If dvEmployeeWages.Count > 0 Then
                                'Row is existing so update it
                                dr = dvEmployeeWages.Item(0).Row
                            Else
                                'Row is not existing so add it
                                dr = dvEmployeeWages.Table.NewRow
                                ' A new row is linked to this wage through the CoaKey and gets
                                ' state Added, so it never shows in the Unchanged view.
                                dr.Item(NortaNix.SU.Fields.PreTaxDeductionKey.ToString) = drWages(NortaNix.SU.Fields.PreTaxDeductionKey.ToString & intCount5.ToString)
                                dr.Item(NortaNix.SU.Fields.CoaKey.ToString) = intCoaKey
                                dvEmployeeWages.Table.Rows.Add(dr)
                            End If
                            ' Existing or new, the row takes this slot's percent and amount, and
                            ' the assignment turns an existing row Modified.
                            dr.Item(NortaNix.SU.Fields.PreTaxPercent.ToString) = drWages(NortaNix.SU.Fields.PreTaxPercent.ToString & intCount5.ToString)
                            dr.Item(NortaNix.SU.Fields.PreTaxAmount.ToString) = drWages(NortaNix.SU.Fields.PreTaxAmount.ToString & intCount5.ToString)
                        End If

                    Next
                    ' With the key filter cleared, the view holds only rows still Unchanged, which
                    ' are stored deductions not named by any import slot. Each Delete removes a
                    ' row from the view, so the loop below ends when none are left.
                    dvEmployeeWages.RowFilter = ""

                    'Check for existing unmodified rows
                    Do While dvEmployeeWages.Count > 0
                        'No intersection between this and what is being imported.
                        'Delete the item.
                        dvEmployeeWages.Item(0).Row.Delete()
                    Loop

                Else
                    'Recalculate the existing amounts
                    If dvEmployeeWages.Count > 0 Then

                        ' With no deduction keys imported, the stored rows keep their percents and
                        ' only their amounts are recomputed from the new base; e.g. a base of
                        ' 10.01 with two rows at 50% gives 5.01 and 5.01, and the -0.01 remainder
                        ' makes the first row 5.00.
                        decHrsPercent = decPreTaxAmount
                        For Each drv In dvEmployeeWages
                            dcmPercentAmount = Math.Round(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, NortaNix.SU.Fields.PreTaxPercent.ToString) * decPreTaxAmount / 100, 2, MidpointRounding.AwayFromZero)
                            drv(NortaNix.SU.Fields.PreTaxAmount.ToString) = dcmPercentAmount
                            decHrsPercent = decHrsPercent - dcmPercentAmount
                        Next

                        ' The remainder goes to whichever row the view lists first.
                        If Not decHrsPercent = 0 Then
                            dvEmployeeWages.Item(0).Item(NortaNix.SU.Fields.PreTaxAmount.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(dvEmployeeWages.Item(0).Row, NortaNix.SU.Fields.PreTaxAmount.ToString) + decHrsPercent
                        End If
                    End If
                End If

                'Update Employee Wage Amounts
                PrEmployeeWagesCoaProcs(adpImport, adpCoaCurrentBalanceImport, adpCoaImport, cnPrime, trPrime, intCoaKey)
                ' Writes the added, changed and deleted PrEmployee_Wage rows through the three
                ' commands within the same transaction, before the next import row is read.
                SqlHelper.UpdateDataset(adpImport, adpCoaImport, adpCoaCurrentBalanceImport, dsWageCode, NortaNix.SU.Tables.PrEmployee_Wage.ToString)
            Next

            ' Commit is reached only after every import row succeeded.
            trPrime.Commit()
        Catch exErr As Exception
            ' trPrime is still Nothing when opening the connection fails, and in that case there
            ' is nothing to roll back.
            If Not trPrime Is Nothing Then trPrime.Rollback()
            ' The transaction is already rolled back when this message is returned, so no row of
            ' the batch is kept.
            Return SystemExceptionMessage(exErr)
        Finally
            ' Runs on success and on failure alike, so the connection is closed before either
            ' return value reaches the caller.
            If Not cnPrime Is Nothing AndAlso cnPrime.State <> ConnectionState.Closed Then
                cnPrime.Close()
            End If
            cnPrime.Dispose()
        End Try

        ' Reached only on success; udtResults keeps the value it was created with.
        Return udtResults

    End Function

#End Region

    ''' <summary>
    ''' Returns the value of DataField from RowToTest unless it is DBNull, in which case the same
    ''' column of RowToCopy is returned. Both rows are read using the enum member's name as the
    ''' column name.
    ''' </summary>
    Private Function ImportValue(ByVal RowToTest As DataRow, ByVal RowToCopy As DataRow, ByVal DataField As NortaNix.SU.Fields) As Object
        Try
            ' An exception here is swallowed and control falls to the final return. If RowToCopy
            ' lacks the column, the DBNull from RowToTest is returned; if RowToTest lacks it, the
            ' same read throws again below, outside the Try.
            If RowToTest(DataField.ToString) Is DBNull.Value Then
                Return RowToCopy(DataField.ToString)
            End If
        Catch exErr As Exception
        End Try
        Return RowToTest(DataField.ToString)
    End Function

End Class
