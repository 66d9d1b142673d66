' Recalculates a negotiation package's per-employee benefit, deduction and tax amounts and saves
' them in one database transaction. RecalculateBenefitTotals loads the package details and first
' walks the deductions in sequence order, writing each amount into the in-memory PackageBenefits
' table. It then walks the taxes employee by employee, where NgTaxGross adds those stored amounts
' to the taxable gross; NgDeductionGross does the same for percentage deductions subject to
' retirement. Both helpers re-filter the same PackageBenefits DataView that the main method fills,
' so deductions must be computed before taxes. Option Compare Text makes the string Select Case
' and = comparisons case-insensitive.
Option Compare Text
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region 'option statements

#Region " Namespaces "

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Imports EVDEREL

#End Region 'namespaces

#Region " Negotiations "

Partial Public Class Negotiations
    Inherits SasBusiness

#Region "Package Calculation"

    ''' <summary>
    ''' Returns an UpdateResults that stays at its initial (0, "") unless an exception is raised; in
    ''' that case it holds SystemExceptionMessage's result and nothing is rethrown. dsPackage
    ''' supplies the pay frequency and year, and it is also the first dataset written back inside
    ''' the transaction.
    ''' </summary>
    Public Function RecalculateBenefitTotals(ByVal dsPackage As DataSet, _
                                            ByVal PackageKey As Integer) As UpdateResults

        Const Method As String = "RecalculateBenefitTotals"
        Dim results As New UpdateResults(0, "")
        ' Created before the Try so the Finally block can close and dispose it even when the
        ' failure happens before Open.
        Dim Conn As New SqlConnection(ConnectionString)
        'save for the sql stored procedure
        Dim MyTransaction As SqlTransaction = Nothing
        'storage for main procedure update
        Dim SqlInsert As New SqlCommand, SqlDelete As New SqlCommand, SqlUpdate As New SqlCommand
        ' The Try covers both the in-memory calculation and the save. A failure during calculation
        ' reaches the Catch while MyTransaction is still Nothing, so only the results are set.
        Try
            Dim D As Date
            Dim FITAmount As Decimal
            Dim DeductionKey As Integer
            Dim dsBenefit As DataSet
            Dim PackageBenefitCalcDV As DataView
            Dim dvEmpBenefits As DataView
            Dim dvEmpTaxes As DataView
            Dim dvRateResult As DataView
            Dim CurrentEmployeeKey As Integer
            Dim FrequencyNumberByDT As Integer
            Dim PackageYear As Integer
            Dim EmpBeneResult As Decimal
            Dim drvPackDeduc As DataRowView
            Dim EmployeeDeductionKey As Integer
            Dim EmployeeWageKey As Integer
            Dim DeducCalcShareView As DataView
            Dim DeductionShare As SU.LookUpValues.DeductionShares
            Dim DeductionPercent As Decimal
            Dim DeductionFrequencyNumber As Integer
            Dim ShareType As String
            Dim SharePercent As Decimal
            Dim DeducCalcGross As Decimal
            Dim DeductionRow As DataRow
            Dim GrossForWages As Decimal
            Dim drvPackageTax As DataRowView
            Dim drParams() As SqlParameter
            Dim drCalculation As DataRow
            Dim drBenefit As DataRow

            'get the package data used for the calculation
            dsBenefit = GetDataSet(SU.Procedures.Select.EmployeePackageDetails.ToString, "@PackageKey", PackageKey)
            ' Wraps the PackageBenefits table that both loops update or append to, and that both
            ' helpers read. Rows added to it here become the Added rows inserted by the save near
            ' the end.
            PackageBenefitCalcDV = New DataView(dsBenefit.Tables(SU.Tables.PackageBenefits.ToString))
            dvEmpBenefits = New DataView(dsBenefit.Tables(SU.Tables.PackageDeductions.ToString))
            ' Starting DeductionKey at 0 makes the rate lookup run for the first deduction row
            ' unless that row's own key is 0.
            dvRateResult = Nothing
            DeductionKey = 0
            ' A positive package-level pay frequency replaces each wage's own frequency in the
            ' flat-amount calculation.
            FrequencyNumberByDT = IntegerValue(dsPackage, SU.Fields.PayFrequencyNumber.ToString)
            PackageYear = IntegerValue(dsPackage, SU.Fields.NegotiationYear.ToString)
            ' The first day of January of the negotiation year; it is compared with a rate's
            ' effective date to choose between the current and the new rate columns.
            D = EVDERELDates.DateValue("1/1/" & PackageYear.ToString)
            ' The middle sort key is the column whose name is the DeductionType field name
            ' followed by "Sequence". Ending with DeductionKey keeps equal keys next to each other
            ' within a sequence, so the rate lookup below runs once per run of rows. Sequence
            ' order also matters because percentage deductions read amounts stored by earlier
            ' rows.
            dvEmpBenefits.Sort = SU.Fields.DeductionSequence.ToString & "," & SU.Fields.DeductionType.ToString & "Sequence ," & SU.Fields.DeductionKey.ToString

            'calculate the deductions and benefits of each employee
            For Each drvPackDeduc In dvEmpBenefits
                ' Reset for each row, so a row whose rate type matches no case keeps 0 and is
                ' skipped when amounts are stored.
                EmpBeneResult = 0
                EmployeeDeductionKey = IntegerValue(drvPackDeduc.Row, SU.Fields.EmployeeDeductionKey.ToString)
                EmployeeWageKey = IntegerValue(drvPackDeduc.Row, SU.Fields.EmployeeWageKey.ToString)
                'get the rates when the deduction changes
                If DeductionKey <> IntegerValue(drvPackDeduc.Row, SU.Fields.DeductionKey.ToString) Then
                    DeductionKey = IntegerValue(drvPackDeduc.Row, SU.Fields.DeductionKey.ToString)
                    dvRateResult = GetDataView(SU.Procedures.Search.PackageDeductionRates.ToString, _
                                               New SqlParameter() {New SqlParameter("@PackageDeductionsKey", drvPackDeduc(SU.Fields.PackageDeductionsKey.ToString)), _
                                                                   New SqlParameter("@DeductionKey", DeductionKey)})
                End If

                ' A nonzero AmountOverride is used as the amount as-is. A zero means "calculate",
                ' so an override cannot force an amount of exactly 0.
                If DecimalValue(drvPackDeduc.Row, SU.Fields.AmountOverride.ToString) <> 0 Then
                    'use the amount entered for the deduction
                    EmpBeneResult = DecimalValue(drvPackDeduc.Row, SU.Fields.AmountOverride.ToString)
                Else
                    ' The share key is cast to the DeductionShares enum, and its member name is
                    ' what the share search receives as @DeductionShare.
                    DeductionShare = CType(drvPackDeduc(SU.Fields.DeductionShareKey.ToString), SU.LookUpValues.DeductionShares)
                    DeducCalcShareView = GetDataView(SU.Procedures.Search.EmployeeDeductionShare.ToString, _
                                                     New SqlParameter() {New SqlParameter("@EmployeeDeductionKey", EmployeeDeductionKey), _
                                                                         New SqlParameter("@DeductionShare", DeductionShare.ToString)})
                    ' Only share rows that carry a rate key take part. With none left, the amount
                    ' stays 0 and this row stores nothing.
                    DeducCalcShareView.RowFilter = SU.Fields.EmployeeDeductionRateKey.ToString & " is not null"
                    If DeducCalcShareView.Count <> 0 Then
                        ' The number of periods starts as the wage's frequency. Example: a wage
                        ' frequency of 26 with a package frequency of 12 gives 12; if both are 0,
                        ' the result becomes 1.
                        DeductionFrequencyNumber = IntegerValue(drvPackDeduc.Row, SU.Fields.WageFrequencyNumber.ToString)
                        If FrequencyNumberByDT > 0 Then
                            DeductionFrequencyNumber = FrequencyNumberByDT
                        End If
                        If DeductionFrequencyNumber = 0 Then
                            DeductionFrequencyNumber = 1
                        End If
                        ' The share name is spliced into rate column names: a share S reads
                        ' "NewSRate", "SRate" or "DeductionNewSRate" from the rate view.
                        ShareType = StringValue(drvPackDeduc.Row, SU.Fields.DeductionShare.ToString)
                        ' Sorting by frequency makes the share row read below the one with the
                        ' lowest frequency number.
                        DeducCalcShareView.Sort = "DeductionFrequencyNumber"
                        DeductionPercent = 0
                        'find the rate to use
                        Select Case StringValue(drvPackDeduc.Row, SU.Fields.RateType.ToString)
                            ' For the by-share rate types, the rate view is narrowed to the first
                            ' share row's rate key. A non-null "New" rate column wins. Otherwise
                            ' the current rate is used when there is no effective date or January
                            ' 1 falls before it. Failing both, the deduction's new rate applies.
                            Case SU.LookUpValues.RateTypes.FlatAmountByShare.ToString, SU.LookUpValues.RateTypes.PercentageByShare.ToString
                                dvRateResult.RowFilter = SU.Fields.DeductionRateKey.ToString & "=" & DeducCalcShareView(0)(SU.Fields.DeductionRateKey.ToString).ToString
                                If dvRateResult(0)("New" & ShareType & "Rate") IsNot DBNull.Value Then
                                    DeductionPercent = DecimalValue(dvRateResult, "New" & ShareType & "Rate")
                                ElseIf dvRateResult(0)(SU.Fields.RateEffectiveDate.ToString) Is DBNull.Value OrElse _
                                       D < EVDERELDates.DateValue(dvRateResult(0)(SU.Fields.RateEffectiveDate.ToString)) Then
                                    DeductionPercent = DecimalValue(dvRateResult, ShareType & "Rate")
                                Else
                                    DeductionPercent = DecimalValue(dvRateResult, "DeductionNew" & ShareType & "Rate")
                                End If
                            Case Else
                                ' The other rate types take DeductionAmount from the first sorted
                                ' share row. For flat types, DeductionPercent therefore holds an
                                ' amount per period, not a percent.
                                DeductionPercent = DecimalValue(DeducCalcShareView, SU.Fields.DeductionAmount.ToString)
                        End Select

                        'calculate the amount
                        Select Case StringValue(drvPackDeduc.Row, SU.Fields.RateType.ToString)
                            ' Flat types multiply the per-period amount by the number of periods,
                            ' then scale by PercentOfRate only when it lies strictly between 0 and
                            ' 100. Example: 50 × 24 = 1200, and a PercentOfRate of 25 gives 300; a
                            ' PercentOfRate of 0 or 100 keeps 1200.
                            Case SU.LookUpValues.RateTypes.FlatAmount.ToString, SU.LookUpValues.RateTypes.FlatAmountByShare.ToString
                                EmpBeneResult = DeductionPercent * DeductionFrequencyNumber
                                SharePercent = DecimalValue(drvPackDeduc.Row, SU.Fields.PercentOfRate.ToString)
                                If SharePercent > 0 And SharePercent < 100 Then
                                    EmpBeneResult = EmpBeneResult * (SharePercent / 100)
                                End If
                            Case SU.LookUpValues.RateTypes.Percentage.ToString, SU.LookUpValues.RateTypes.PercentageByShare.ToString
                                ' Percentage types apply the rate to WageAmount plus the stored
                                ' amounts that NgDeductionGross adds when the row is subject to
                                ' retirement. Example: a 40000 wage plus 0 at 6 gives 2400. A
                                ' gross of zero or less leaves the amount at 0.
                                DeducCalcGross = NgDeductionGross(EmployeeWageKey, _
                                                                  IntegerValue(drvPackDeduc.Row, SU.Fields.EmployeeKey.ToString), _
                                                                  IntegerValue(drvPackDeduc.Row, SU.Fields.DeductionKey.ToString), _
                                                                  PackageBenefitCalcDV, _
                                                                  BooleanValue(drvPackDeduc.Row, SU.Fields.SubjectToRetirement.ToString)) + _
                                                 DecimalValue(drvPackDeduc.Row, SU.Fields.WageAmount.ToString)
                                If DeducCalcGross > 0 Then
                                    EmpBeneResult = DeducCalcGross * DeductionPercent / 100
                                End If
                        End Select
                    End If
                End If

                ' Only nonzero amounts are written to the PackageBenefits table.
                If EmpBeneResult <> 0 Then
                    'find the package benefit row for the deduction or add a new one
                    PackageBenefitCalcDV.RowFilter = SU.Fields.PackageKey.ToString & "=" & PackageKey.ToString & " And " & _
                                                     SU.Fields.EmployeeDeductionKey.ToString & "=" & EmployeeDeductionKey.ToString & " And " & _
                                                     SU.Fields.EmployeeWageKey.ToString & "=" & EmployeeWageKey.ToString
                    If PackageBenefitCalcDV.Count > 0 Then
                        DeductionRow = PackageBenefitCalcDV(0).Row
                    Else
                        ' With no existing row for this package, employee deduction and wage, a
                        ' new row is created and its three key columns are set.
                        DeductionRow = PackageBenefitCalcDV.Table.NewRow()
                        DeductionRow(SU.Fields.PackageKey.ToString) = PackageKey
                        DeductionRow(SU.Fields.EmployeeDeductionKey.ToString) = EmployeeDeductionKey
                        DeductionRow(SU.Fields.EmployeeWageKey.ToString) = EmployeeWageKey
                        PackageBenefitCalcDV.Table.Rows.Add(DeductionRow)
                    End If
                    ' PackageTaxEmployeeKey decides which column receives the amount. For any
                    ' other kind, an employer-share row is stored as a negative EmployerTax, and
                    ' every other share goes to the deduction amount.
                    Select Case IntegerValue(drvPackDeduc.Row, SU.Fields.PackageTaxEmployeeKey.ToString)
                        Case SU.LookUpValues.Package.Benefit
                            DeductionRow(SU.Fields.PackageBenefitAmount.ToString) = EmpBeneResult
                        Case SU.LookUpValues.Package.Deduction
                            DeductionRow(SU.Fields.PackageDeductionAmount.ToString) = EmpBeneResult
                        Case Else
                            If IntegerValue(drvPackDeduc.Row, SU.Fields.DeductionShareKey.ToString) = SU.LookUpValues.DeductionShares.Employer Then
                                DeductionRow(SU.Fields.EmployerTax.ToString) = -EmpBeneResult
                            Else
                                DeductionRow(SU.Fields.PackageDeductionAmount.ToString) = EmpBeneResult
                            End If
                    End Select
                End If
            Next

            'calculate the taxes of each employee
            dvEmpTaxes = New DataView(dsBenefit.Tables(SU.Tables.PackageTaxes.ToString))
            ' Sorting by employee first keeps each employee's tax rows together, which the
            ' FITAmount reset below depends on. A federal amount reaches a later tax row of the
            ' same employee only if the federal row sorts before it.
            dvEmpTaxes.Sort = SU.Fields.EmployeeKey.ToString & "," & SU.Fields.TaxType.ToString & "," & SU.Fields.StateSequence.ToString
            FITAmount = 0
            CurrentEmployeeKey = 0
            For Each drvPackageTax In dvEmpTaxes
                ' Taxable gross is the row's WageAmount plus the deduction and benefit amounts
                ' already stored for this employee, so the deduction loop above must run first.
                GrossForWages = NgTaxGross(IntegerValue(drvPackageTax.Row, SU.Fields.EmployeeWageKey.ToString), _
                                           IntegerValue(drvPackageTax.Row, SU.Fields.EmployeeKey.ToString), _
                                           IntegerValue(drvPackageTax.Row, SU.Fields.TaxKey.ToString), _
                                           PackageBenefitCalcDV) + _
                                DecimalValue(drvPackageTax.Row, SU.Fields.WageAmount.ToString)
                'reset the federal amount for each employee
                If CurrentEmployeeKey <> IntegerValue(drvPackageTax.Row, SU.Fields.EmployeeKey.ToString) Then
                    CurrentEmployeeKey = IntegerValue(drvPackageTax.Row, SU.Fields.EmployeeKey.ToString)
                    FITAmount = 0
                End If
                ' A gross of zero or less skips the tax calculation and adds no tax row.
                If GrossForWages > 0 Then
                    ' Positions in this array matter: index 6 is AdditionalTaxPercent and index 7
                    ' is AdditionalTaxAmount, and both are overwritten just below. A
                    ' PayFrequencyNumber of 1 and a YTDGross of 0 treat the whole gross as a
                    ' single period. StateSequence is sent as @SubtractFirstState.
                    drParams = New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, CurrentEmployeeKey), _
                                                   New SqlParameter("@" & SU.Fields.TaxKey.ToString, drvPackageTax(SU.Fields.TaxKey.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.TaxYear.ToString, PackageYear), _
                                                   New SqlParameter("@" & SU.Fields.TaxState.ToString, drvPackageTax(SU.Fields.TaxState.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.Allowances.ToString, drvPackageTax(SU.Fields.Allowances.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.AdditionalAllowances.ToString, drvPackageTax(SU.Fields.AdditionalAllowances.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.AdditionalTaxPercent.ToString, 0), _
                                                   New SqlParameter("@" & SU.Fields.AdditionalTaxAmount.ToString, 0), _
                                                   New SqlParameter("@" & SU.Fields.PayFrequencyNumber.ToString, 1), _
                                                   New SqlParameter("@SubtractFirstState", drvPackageTax(SU.Fields.StateSequence.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.MaritalStatus.ToString, drvPackageTax(SU.Fields.MaritalStatus.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.NumberOfDependents.ToString, drvPackageTax(SU.Fields.NumberOfDependents.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.Gross.ToString, GrossForWages), _
                                                   New SqlParameter("@YTDGross", 0), _
                                                   New SqlParameter("@FITAmount", FITAmount)}
                    'set the additional tax by the rate type
                    Select Case IntegerValue(drvPackageTax.Row, SU.Fields.RateTypeKey.ToString)
                        ' The row's AdditionalTaxAmount goes into the percent parameter for
                        ' Percentage rates and into the amount parameter for FlatAmount rates. Any
                        ' other rate type leaves both at 0.
                        Case SU.LookUpValues.RateTypes.Percentage
                            drParams(6).Value = drvPackageTax("AdditionalTaxAmount")
                        Case SU.LookUpValues.RateTypes.FlatAmount
                            drParams(7).Value = drvPackageTax("AdditionalTaxAmount")
                    End Select
                    ' The calculation row supplies EmployeeTaxAmount and EmployerTaxAmount, which
                    ' are copied into the new benefit row below.
                    drCalculation = GetDataRow(SU.Procedures.Select.PackageTaxCalculation.ToString, drParams)
                    ' The federal employee tax is kept and sent as @FITAmount for the remaining
                    ' tax rows of the same employee until the employee changes.
                    If StringValue(drvPackageTax.Row, SU.Fields.TaxType.ToString) = SU.LookUpValues.TaxTypes.Federal.ToString Then
                        FITAmount = DecimalValue(drCalculation, SU.Fields.EmployeeTaxAmount.ToString)
                    End If
                    'add the tax to the package benefits
                    drBenefit = PackageBenefitCalcDV.Table.NewRow()
                    drBenefit(SU.Fields.PackageKey.ToString) = PackageKey
                    drBenefit(SU.Fields.EmployeeTaxKey.ToString) = IntegerValue(drvPackageTax.Row, SU.Fields.EmployeeTaxKey.ToString)
                    drBenefit(SU.Fields.EmployeeWageKey.ToString) = IntegerValue(drvPackageTax.Row, SU.Fields.EmployeeWageKey.ToString)
                    drBenefit(SU.Fields.PackageDeductionAmount.ToString) = drCalculation(SU.Fields.EmployeeTaxAmount.ToString)
                    drBenefit(SU.Fields.EmployerTax.ToString) = drCalculation(SU.Fields.EmployerTaxAmount.ToString)
                    PackageBenefitCalcDV.Table.Rows.Add(drBenefit)
                End If
            Next

            'create a connection to the database
            Conn.Open()
            'start the transaction
            MyTransaction = Conn.BeginTransaction()
            'initialize the stored procedure commands
            NgPackagesProcs(SqlInsert, SqlDelete, SqlUpdate, Conn, MyTransaction)
            'insert a row to the package table
            SqlHelper.UpdateDataset(SqlInsert, SqlUpdate, SqlDelete, dsPackage, dsPackage.Tables(0).TableName)
            'delete any existing data before inserting the new values
            ExecuteStoredProcedure(SU.Procedures.Delete.DeletePackageBenefit.ToString, _
                                   New SqlParameter() {New SqlParameter("@PackageKey", PackageKey)}, MyTransaction)
            'reinitialize the stored procedures command
            SqlInsert = New SqlCommand
            SqlDelete = New SqlCommand
            SqlUpdate = New SqlCommand
            'set sql statements for insert command
            With SqlInsert
                'set the connection object to the connection we create
                .Connection = Conn
                'set the transaction to the just started 
                .Transaction = MyTransaction
                'set the insert command as a stored procedure
                .CommandType = CommandType.StoredProcedure
                'set the name of the insert command stored procedure
                .CommandText = SU.Procedures.Insert.PackageBenefit.ToString
                'command to get the return value
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, _
                                10, ParameterDirection.ReturnValue, False, _
                                CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                'set fields to be updated with statement
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PackageKey.ToString, SqlDbType.Int, _
                                10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                                SU.Fields.PackageKey.ToString, DataRowVersion.Current, Nothing))
                ' Each input parameter's source column has the same name as the parameter, so
                ' UpdateDataset fills it from the row's current value. Deduction rows leave
                ' EmployeeTaxKey unset, and tax rows leave EmployeeDeductionKey unset.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeDeductionKey.ToString, SqlDbType.Int, _
                               10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                               SU.Fields.EmployeeDeductionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWageKey.ToString, SqlDbType.Int, _
                               10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                               SU.Fields.EmployeeWageKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeTaxKey.ToString, SqlDbType.Int, _
                              10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                              SU.Fields.EmployeeTaxKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PackageDeductionAmount.ToString, SqlDbType.Decimal, _
                              18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                               SU.Fields.PackageDeductionAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployerTax.ToString, SqlDbType.Decimal, _
                               18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                                SU.Fields.EmployerTax.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PackageBenefitAmount.ToString, SqlDbType.Decimal, _
                                18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                                 SU.Fields.PackageBenefitAmount.ToString, DataRowVersion.Current, Nothing))
                'set userkey to the current userkey
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, _
                                10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                                "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'save the calculated package benefits
            SqlHelper.UpdateDataset(SqlInsert, SqlUpdate, SqlDelete, dsBenefit, SU.Tables.PackageBenefits.ToString)

            'update the package totals
            ExecuteStoredProcedure(SU.Procedures.Update.Package.ToString, _
                                   New SqlParameter() {New SqlParameter("@PackageKey", PackageKey)}, MyTransaction)
            'commit the changes
            If MyTransaction IsNot Nothing Then MyTransaction.Commit()

        Catch ex As Exception 'catch any errors
            ' Any failure in calculation or saving ends up here and is reported only through the
            ' returned results.
            results = SystemExceptionMessage(ex)
            'something must have gone wrong rollback the transaction if it was started
            If MyTransaction IsNot Nothing Then MyTransaction.Rollback()
        Finally
            'make sure we close the connection
            If Conn IsNot Nothing AndAlso Conn.State <> ConnectionState.Closed Then Conn.Close()
            ' Disposed after the conditional close, so the connection is released on both the
            ' success and the failure paths.
            Conn.Dispose()
        End Try

        'return the results
        Return results
    End Function

    ''' <summary>
    ''' Compute the amount taxable before the minimum or maximum limits are reached.
    ''' </summary>
    ''' <param name="EmployeeWageKey"></param>
    ''' <param name="EmployeeKey"></param>
    ''' <param name="TaxKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function NgTaxGross(ByVal EmployeeWageKey As Integer, _
                                ByVal EmployeeKey As Integer, _
                                ByVal TaxKey As Integer, _
                                ByVal DedCalcDataView As DataView) As Decimal

        Const Method As String = "NgTaxGross"
        ' Starts at 0, so an employee with no calculation rows for the tax adds nothing to the
        ' wage.
        Dim Gross As Decimal = 0
        ' Loads the employee's calculation rows for TaxKey. For each one that has a stored
        ' PackageBenefits row for the same wage and employee deduction, it adds that row's amount.
        ' Example: a deduction of 100 and a benefit of 50 give 150.
        Try

            'get the employee deductions records.
            Dim PackageDeducCalc As DataView = GetDataView(SU.Procedures.Select.EmployeePackageCalculation.ToString, _
                                            New SqlParameter("@EmployeeKey", EmployeeKey), _
                                            New SqlParameter("@TaxKey", TaxKey))
            Dim drTaxCalc As DataRowView
            'calculate the deduction amount and return it to the system process

            For Each drTaxCalc In PackageDeducCalc
                ' Overwrites the caller's filter on the shared view, which is why callers set
                ' their own filter before reading it.
                DedCalcDataView.RowFilter = SU.Fields.EmployeeWageKey.ToString & " = " & EmployeeWageKey.ToString & " And " & _
                                            SU.Fields.EmployeeDeductionKey.ToString & " = " & IntegerValue(drTaxCalc.Row, SU.Fields.EmployeeDeductionKey.ToString).ToString

                ' Calculation rows with no matching stored amount contribute nothing.
                If DedCalcDataView.Count > 0 Then
                    'if the record has rate calculation include it
                    If BooleanValue(drTaxCalc.Row, SU.Fields.UseRateInCalculation.ToString) = True Then
                        Select Case IntegerValue(drTaxCalc.Row, SU.Fields.PackageTaxEmployeeKey.ToString)
                            Case SU.LookUpValues.Package.Deduction
                                ' Reads from the filtered view, which holds the row stored for
                                ' this wage and employee deduction.
                                Gross += DecimalValue(DedCalcDataView, SU.Fields.PackageDeductionAmount.ToString)
                            Case SU.LookUpValues.Package.Benefit
                                Gross += DecimalValue(DedCalcDataView, SU.Fields.PackageBenefitAmount.ToString)
                        End Select
                    Else
                        'if record is employer share
                        If IntegerValue(drTaxCalc.Row, SU.Fields.PackageTaxEmployeeKey.ToString) = SU.LookUpValues.Package.Tax Then
                            ' When UseRateInCalculation is false, only Tax-kind rows contribute,
                            ' and they contribute their EmployerTax amount.
                            Gross += DecimalValue(DedCalcDataView, SU.Fields.EmployerTax.ToString)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Rethrows unchanged, so RecalculateBenefitTotals catches the error, rolls back and
            ' reports it.
            Throw
        End Try

        Return Gross
    End Function


    ''' <summary>
    ''' Compute the amount taxable before the minimum or maximum limits are reached.
    ''' </summary>
    ''' <param name="EmployeeWageKey"></param>
    ''' <param name="EmployeeKey"></param>
    ''' <param name="DeductionKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function NgDeductionGross(ByVal EmployeeWageKey As Integer, _
                                    ByVal EmployeeKey As Integer, _
                                    ByVal DeductionKey As Integer, _
                                    ByVal DedCalcDataView As DataView, _
                                    ByVal Retirement As Boolean) As Decimal

        Const Method As String = "NgDeductionGross"
        ' Stays 0 when Retirement is false, so a percentage deduction then applies to WageAmount
        ' alone.
        Dim Gross As Decimal = 0
        Try
            'get the employee deductions records.
            If Retirement = False Then Return 0

            ' Same lookup as NgTaxGross, except the calculation rows are selected by DeductionKey
            ' rather than TaxKey.
            Dim PackageDeducCalc As DataView = GetDataView(SU.Procedures.Select.EmployeePackageCalculation.ToString, _
                                            New SqlParameter("@EmployeeKey", EmployeeKey), _
                                            New SqlParameter("@DeductionKey", DeductionKey))
            Dim drPackageCalc As DataRowView
            'calculate the deduction amount and return it to the system process
            For Each drPackageCalc In PackageDeducCalc
                ' Narrows the shared view to the stored row for this wage and this calculation
                ' row's employee deduction.
                DedCalcDataView.RowFilter = SU.Fields.EmployeeWageKey.ToString & " = " & EmployeeWageKey.ToString & " And " & _
                                            SU.Fields.EmployeeDeductionKey.ToString & " = " & IntegerValue(drPackageCalc.Row, SU.Fields.EmployeeDeductionKey.ToString).ToString
                If DedCalcDataView.Count > 0 Then

                    'if the record has rate calculation include it
                    If BooleanValue(drPackageCalc.Row, SU.Fields.UseRateInCalculation.ToString) = True Then
                        Select Case IntegerValue(drPackageCalc.Row, SU.Fields.PackageTaxEmployeeKey.ToString)
                            Case SU.LookUpValues.Package.Deduction
                                Gross += DecimalValue(DedCalcDataView, SU.Fields.PackageDeductionAmount.ToString)
                            Case SU.LookUpValues.Package.Benefit
                                Gross += DecimalValue(DedCalcDataView, SU.Fields.PackageBenefitAmount.ToString)
                            ' Unlike NgTaxGross, a row of any other kind still counts its
                            ' deduction amount when it is flagged RetirementDeduction.
                            Case Else
                                If BooleanValue(drPackageCalc.Row, SU.Fields.RetirementDeduction.ToString) Then
                                    Gross += DecimalValue(DedCalcDataView, SU.Fields.PackageDeductionAmount.ToString)
                                End If
                        End Select
                    Else
                        'if record is employer share
                        If IntegerValue(drPackageCalc.Row, SU.Fields.PackageTaxEmployeeKey.ToString) = SU.LookUpValues.Package.Tax Then
                            ' Rows that do not use the rate contribute only when they are of the
                            ' Tax kind, and they contribute their EmployerTax amount.
                            Gross += DecimalValue(DedCalcDataView, SU.Fields.EmployerTax.ToString)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try

        ' The sum is added to WageAmount by the caller before the percentage rate is applied.
        Return Gross
    End Function

#End Region

End Class

#End Region
