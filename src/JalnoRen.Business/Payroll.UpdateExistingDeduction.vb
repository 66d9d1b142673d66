' Copies a chosen set of deduction fields, share settings and rate types onto the existing
' deduction of each selected employee, and inserts a complete employee deduction with its shares
' and rates. It also marks grid cells where a replacement deduction lacks a rate that an
' employee's rate table needs. All database writes for one call run inside a single SQL
' transaction, so every step either commits together or rolls back together. Employee-share data
' lives in the plain table names and employer-share data in the same names with the
' WithBenefitType suffix. The code handles the two sides the same way, once per side. Option
' Compare Text makes the string = and <> tests below case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports Infragistics.Win.UltraWinEditors

Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Inserts one employee deduction inside the caller's transaction. The order is fixed because
    ''' each step needs a key from the one before it: first the optional details row, then the
    ''' EmployeeDeductions row, then a share row and its rate rows for each of the two sides.
    ''' EmplDedDataset must hold a row in Tables(0), and it must hold share tables for both sides or
    ''' sdTable below is Nothing.
    ''' </summary>
    Private Sub EmployeeDeductionInsert(ByVal trans As SqlClient.SqlTransaction, ByVal EmployeeKey As Object, ByVal DeductionKey As Integer, _
                                        ByVal EmplDedDataset As DataSet, ByVal RatesDataView As DataView)
        Dim ds As DataSet
        Dim EmployeeDeductionsKey As Integer
        Try
            'path down tables to add default values
            ' - EmployeeDeductions
            Dim EmployeeDeductionRow As DataRow = EmplDedDataset.Tables(0).Rows(0)
            Dim EmployeeDeductionDetailsRow As DataRow = EVDEREL.EVDERELData.FirstDataRow(EmplDedDataset, SU.Tables.EmployeeDeductionDetails.ToString)

            ' A details row is inserted only when one exists and is active. Otherwise the details
            ' key is set to DBNull, so the deduction insert below stores no link to a details row.
            If Not EmployeeDeductionDetailsRow Is Nothing AndAlso EVDEREL.EVDERELMisc.BooleanValue(EmployeeDeductionDetailsRow, SU.Fields.ActiveYN.ToString) Then

                ' AdjustIncomeTaxYN, AdjustMasterIDYN and ActiveYN are fixed values here and are
                ' not read from the source row.
                ds = JalnoRen.Data.SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Insert.EmployeeDeductionDetails.ToString,
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DeductionDetailsKey.ToString, EmployeeDeductionDetailsRow(SU.Fields.DeductionDetailsKey.ToString)),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, EmployeeDeductionDetailsRow(SU.Fields.Description.ToString)),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Amount.ToString, EmployeeDeductionDetailsRow(SU.Fields.Amount.ToString)),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PretaxYN.ToString, EmployeeDeductionDetailsRow(SU.Fields.PretaxYN.ToString)),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PercentYN.ToString, EmployeeDeductionDetailsRow(SU.Fields.PercentYN.ToString)),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AdjustIncomeTaxYN.ToString, False),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AdjustMasterIDYN.ToString, True),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ActiveYN.ToString, True),
                                New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                ' The new details key is written back into EmployeeDeductionRow, and the
                ' EmployeeDeductions insert below takes it from that row, so this step must come
                ' first.
                EmployeeDeductionRow(SU.Fields.EmployeeDeductionDetailsKey.ToString) = ds.Tables(0).Rows(0)(SU.Fields.EmployeeDeductionDetailsKey.ToString)
            Else
                EmployeeDeductionRow(SU.Fields.EmployeeDeductionDetailsKey.ToString) = DBNull.Value
            End If

            ds = JalnoRen.Data.SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Insert.EmployeeDeductions.ToString,
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeMasterKey.ToString, EmployeeKey),
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DeductionKey.ToString, DeductionKey),
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeDeductionDetailsKey.ToString, EmployeeDeductionRow(SU.Fields.EmployeeDeductionDetailsKey.ToString)),
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PayrollDeductionsKey.ToString, EmployeeDeductionRow(SU.Fields.PayrollDeductionsKey.ToString)),
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DefaultPriorityNumber.ToString, EmployeeDeductionRow(SU.Fields.DefaultPriorityNumber.ToString)),
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AdjustmentsKey.ToString, DBNull.Value),
                        New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

            ' The new EmployeeDeductionsKey becomes the parent of both share rows inserted in the
            ' loop.
            EmployeeDeductionsKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.EmployeeDeductionsKey.ToString)

            ' Pass 0 handles the employee share and reads the plain table names. Pass 1 handles
            ' the employer share, and for it the WithBenefitType suffix is appended to the share
            ' and rate-type table names.
            For SdctnCtr As Integer = 0 To 1
                Dim DeductionTypeTableQualifier As String = ""
                Dim EmployeeDeductionRateTable As SU.LookUpValues.DeductionShares = SU.LookUpValues.DeductionShares.Employee
                If SdctnCtr = 1 Then
                    DeductionTypeTableQualifier = SU.AdditionalSelectInfo.WithBenefitType.ToString
                    EmployeeDeductionRateTable = SU.LookUpValues.DeductionShares.Employer
                End If

                Dim sdTable As DataTable = EmplDedDataset.Tables(SU.Tables.EmployeeDeductionShares.ToString & DeductionTypeTableQualifier)
                ' Only the first share row is used, and only when it is active. An empty or
                ' inactive table skips both the share and its rates for this pass.
                If sdTable.Rows.Count > 0 AndAlso EVDEREL.EVDERELMisc.BooleanValue(sdTable.Rows(0), SU.Fields.ActiveYN.ToString) Then
                    Dim sdRow As DataRow = sdTable.Rows(0)
                    ds = JalnoRen.Data.SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Insert.EmployeeDeductionShares.ToString,
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeDeductionsKey.ToString, EmployeeDeductionsKey),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DeductionShareLkUpKey.ToString, EmployeeDeductionRateTable),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DeductionRateTypeLKUpKey.ToString, sdRow(SU.Fields.DeductionRateTypeLKUpKey.ToString)),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DeductionRateTypeMaritalLKUpKey.ToString, sdRow(SU.Fields.DeductionRateTypeMaritalLKUpKey.ToString)),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DeductionRateTypeMilitaryLKUpKey.ToString, sdRow(SU.Fields.DeductionRateTypeMilitaryLKUpKey.ToString)),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ManualGrossAmountsYN.ToString, sdRow(SU.Fields.ManualGrossAmountsYN.ToString)),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ManualAmountsYN.ToString, sdRow(SU.Fields.ManualAmountsYN.ToString)),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ActiveYN.ToString, sdRow(SU.Fields.ActiveYN.ToString)),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PercentOfGrossYN.ToString, EVDEREL.EVDERELMisc.ToBoolean(sdRow(SU.Fields.PercentOfGrossYN.ToString))),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LimitedToNetEnabledYN.ToString, EVDEREL.EVDERELMisc.ToBoolean(sdRow(SU.Fields.LimitedToNetEnabledYN.ToString))),
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LimitedToNetYN.ToString, EVDEREL.EVDERELMisc.ToBoolean(sdRow(SU.Fields.LimitedToNetYN.ToString))),
                            New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                    sdRow = Nothing
                    ' This key from the share insert links each rate row inserted below to its
                    ' share.
                    Dim EmployeeDeductionSharesKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.EmployeeDeductionSharesKey.ToString)

                    Dim RateTypeColumnKey As String = ""
                    ' Chooses which column holds the rate keys. Lookup keys 1045, 1047 and 1050
                    ' use EmployeeRateTypeLkupKey, any other nonzero key uses RateTypeLkUpKey, and
                    ' a key of 0 leaves the column blank, so no rates are inserted.
                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(sdTable.Rows(0), SU.Fields.DeductionRateTypeLKUpKey.ToString)
                        Case 1045, 1047, 1050
                            RateTypeColumnKey = SU.Fields.EmployeeRateTypeLkupKey.ToString
                        Case Is <> 0
                            RateTypeColumnKey = SU.Fields.RateTypeLkUpKey.ToString
                    End Select

                    If RateTypeColumnKey <> "" Then
                        ' Rows with a null in the chosen column are dropped. The column name is
                        ' also used as the procedure's parameter name below, so the two must
                        ' match.
                        Dim edrView As New DataView(EmplDedDataset.Tables(SU.Tables.EmployeeDeductionRateTypes.ToString & DeductionTypeTableQualifier))
                        edrView.RowFilter = RateTypeColumnKey & " is not null"

                        For Each Row As DataRowView In edrView
                            ' When a mapping view is supplied, an old rate key is replaced by its
                            ' new key. For example, a value of 12 filters to
                            ' OldDeductionRatesKey=12, and that row's NewDeductionRatesKey, say
                            ' 40, is written back into the dataset row and inserted. Every old key
                            ' needs a mapping row, because RatesDataView(0) is read without a
                            ' count check.
                            If RateTypeColumnKey = SU.Fields.EmployeeRateTypeLkupKey.ToString AndAlso Not RatesDataView Is Nothing Then
                                RatesDataView.RowFilter = "OldDeductionRatesKey=" & Row.Row(RateTypeColumnKey).ToString
                                Row.Row(RateTypeColumnKey) = RatesDataView(0)("NewDeductionRatesKey")
                            End If

                            ' One rate row is inserted for each filtered rate-type row.
                            JalnoRen.Data.SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.EmployeeDeductionRates.ToString,
                                    New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeDeductionSharesKey.ToString, EmployeeDeductionSharesKey),
                                    New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DeductionRateTypeRateLkupKey.ToString, Row.Row(SU.Fields.DeductionRateTypeRateLkupKey.ToString)),
                                    New System.Data.SqlClient.SqlParameter("@" & RateTypeColumnKey, Row.Row(RateTypeColumnKey)),
                                    New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                        Next
                    End If
                End If
            Next SdctnCtr

            EmployeeDeductionRow = Nothing
        Catch ex As Exception
            'Deal with any exceptions
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks every grid row on both the employee and employer rate-type columns, and returns True
    ''' only if no cell was flagged. Cells are marked through the grid's validation display.
    ''' </summary>
    Public Function TestDeductionRateTable(ByVal EmployeeGrid As SuGrid, ByVal OldDeductionKey As Integer, ByVal NewDeductionKey As Integer, ByVal NewDeductionID As String) As Boolean
        Dim Result As Boolean = True
        Try
            With EmployeeGrid
                ' Only the employee column is tested, and both validation columns are added
                ' together.
                If Not .ColumnExists("EmployeeRateTypeValidation") Then
                    .ColumnAdd("EmployeeRateTypeValidation", True)
                    .ColumnAdd("EmployerRateTypeValidation", True)
                End If
            End With
            ' The overload writes to this array by index, setting the share at 0 and the employee
            ' at 1. The old and new deduction keys at 2 and 3 stay fixed for every row, so the
            ' order of the parameters matters.
            Dim cmdParameters As SqlClient.SqlParameter() = New SqlClient.SqlParameter() {
                New SqlClient.SqlParameter("@DeductionShareLkUpKey", DBNull.Value),
                New SqlClient.SqlParameter("@EmployeeKey", DBNull.Value),
                New SqlClient.SqlParameter("@OldDeductionKey", OldDeductionKey),
                New SqlClient.SqlParameter("@NewDeductionKey", NewDeductionKey)}

            ' VB's And evaluates both sides, so every row and both columns are still validated and
            ' marked after an earlier failure.
            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In EmployeeGrid.Rows
                Result = Result And TestDeductionRateTable(EmployeeGrid, row, cmdParameters, NewDeductionID, "EmployeeRateType", SU.LookUpValues.DeductionShares.Employee)
                Result = Result And TestDeductionRateTable(EmployeeGrid, row, cmdParameters, NewDeductionID, "EmployerRateType", SU.LookUpValues.DeductionShares.Employer)
            Next

        Catch ex As Exception
            ' The error is logged and not rethrown. Result is then False, since not every row
            ' could be checked.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Result = False
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Checks one cell. Only rows flagged FromUpdateYN whose cell text contains "Table" are looked
    ''' up; that String.Contains test is case-sensitive. A returned row means the new deduction is
    ''' missing a rate.
    ''' </summary>
    Private Function TestDeductionRateTable(ByVal EmployeeGrid As SuGrid, ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow,
                                     ByVal cmdParameters As SqlClient.SqlParameter(), ByVal NewDeductionID As String,
                                     ByVal ColumnKey As String, ByVal DeductionShare As SU.LookUpValues.DeductionShares) As Boolean
        Try
            ' Cells that are not checked, and cells that pass, are reset to NotValidated, which
            ' clears any warning left from an earlier run.
            If EVDEREL.EVDERELMisc.ToBoolean(row.Cells(SU.Fields.FromUpdateYN.ToString).Value) AndAlso row.Cells(ColumnKey).Text.Contains("Table") Then
                cmdParameters(0).Value = DeductionShare
                ' Grids carry the employee key as either EmployeeKey or EmployeeMasterKey, and the
                ' code uses whichever column exists.
                If EmployeeGrid.ColumnExists(SU.Fields.EmployeeKey.ToString) Then
                    cmdParameters(1).Value = row.Cells(SU.Fields.EmployeeKey.ToString).Value
                Else
                    cmdParameters(1).Value = row.Cells(SU.Fields.EmployeeMasterKey.ToString).Value
                End If
                Dim validRow As DataRow = GetDataRow(SU.Procedures.Validate.DeductionRateTable.ToString, cmdParameters)
                If Not validRow Is Nothing Then
                    ' For example, NewDeductionID "D2" and a ValueColumnName of "Single" give the
                    ' warning: D2 does not have "Single" rate.
                    EmployeeGrid.ValidationChange(row.Cells(ColumnKey), NewDeductionID & " does not have """ & validRow(SU.Fields.ValueColumnName.ToString).ToString & """ rate", SasControls.ValidationCodes.Warning)
                    Return False
                Else
                    EmployeeGrid.ValidationChange(row.Cells(ColumnKey), "", ValidationCodes.NotValidated)
                    Return True
                End If
            Else
                EmployeeGrid.ValidationChange(row.Cells(ColumnKey), "", ValidationCodes.NotValidated)
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each selected employee, loads the existing deduction for DeductionKey and copies only
    ''' the fields the user chose from UpdatedDeductionDataset, then saves them. Success returns (0,
    ''' ""). Having nothing selected returns -999. Any exception rolls back every employee and
    ''' returns the converted error.
    ''' </summary>
    Public Function UpdateExistingDeduction(ByVal SelectedDataView As DataView, ByVal DeductionKey As Integer,
                                     ByVal UpdatedDeductionDataset As DataSet, ByVal SelectedFields As DataTable) As NortaNix.UpdateResults
        'selected fields
        '  root deduction – deduction fields
        '  root deduction – muniversaltaxtypes
        '  deduction rate types table
        '  deduction rate types – rates
        '  deduction gross table
        '  deduction gross table – rates
        'loop through employees
        'EmployeeDeductionUpdate

        Dim cn As New SqlClient.SqlConnection(ConnectionString())
        ' trans stays Nothing until BeginTransaction, and the Commit and Rollback calls test for
        ' that.
        Dim trans As SqlClient.SqlTransaction = Nothing
        Dim Results As New NortaNix.UpdateResults(0, "")

        ' These three commands are reused for every employee and table. The parameter routines set
        ' them up again before each UpdateDataset call.
        Dim updCmd As New SqlClient.SqlCommand
        Dim insCmd As New SqlClient.SqlCommand
        Dim delCmd As New SqlClient.SqlCommand

        Try

            Dim deductionDataView As DataView
            Dim deductionTypeDataView As DataView
            Dim deductionSharesDataView As DataView
            Dim benefitTypeSharesDataView As DataView

            Dim deductionSharesFields As Boolean
            Dim benefitTypeSharesFields As Boolean

            Dim RateTypesFields As Boolean
            Dim EmployeeRateTypesFields As Boolean

            Dim rowView As DataRowView
            Dim ds As DataSet

            Dim DeductionKeyIndex As Integer

            Dim typeRow As DataRow
            Dim DeductionsFrequencyKey As Integer

            Try
                ' Each row of SelectedFields describes one chosen field through FromUpdateYN,
                ' DataTableName and DataFieldName.
                deductionDataView = New DataView(SelectedFields)
                deductionDataView.RowFilter = SU.Fields.FromUpdateYN.ToString & "=True And DataTableName='" & SU.Tables.MPayrollDeductions.ToString & "'"

                deductionSharesDataView = New DataView(SelectedFields)
                ' This narrow filter only sets the flag telling whether the share's rate type
                ' itself was chosen. The view is then widened to every selected share field, which
                ' is what gets copied.
                deductionSharesDataView.RowFilter = SU.Fields.FromUpdateYN.ToString & "=True And DataFieldName='" & SU.Fields.DeductionRateTypeLKUpKey.ToString &
                        "' And DataTableName='" & SU.Tables.EmployeeDeductionShares.ToString & "'"
                deductionSharesFields = deductionSharesDataView.Count > 0

                deductionSharesDataView.RowFilter = SU.Fields.FromUpdateYN.ToString & "=True And DataTableName='" & SU.Tables.EmployeeDeductionShares.ToString & "'"

                benefitTypeSharesDataView = New DataView(SelectedFields)
                ' This repeats the same two-step filter for the employer-side share table.
                benefitTypeSharesDataView.RowFilter = SU.Fields.FromUpdateYN.ToString & "=True And DataFieldName='" & SU.Fields.DeductionRateTypeLKUpKey.ToString &
                        "' And DataTableName='" & SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString & "'"
                benefitTypeSharesFields = benefitTypeSharesDataView.Count > 0

                benefitTypeSharesDataView.RowFilter = SU.Fields.FromUpdateYN.ToString & "=True And DataTableName='" & SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString & "'"

                ' One view serves two checks. RateTypesFields covers the plain rate-types table,
                ' and EmployeeRateTypesFields covers the suffixed one. Only the counts are used
                ' afterward.
                deductionTypeDataView = New DataView(SelectedFields)
                deductionTypeDataView.RowFilter = SU.Fields.FromUpdateYN.ToString & "=True And DataTableName='" & SU.Tables.EmployeeDeductionRateTypes.ToString & "'"
                RateTypesFields = deductionTypeDataView.Count > 0

                deductionTypeDataView.RowFilter = SU.Fields.FromUpdateYN.ToString & "=True And DataTableName='" & SU.Tables.EmployeeDeductionRateTypes.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString & "'"
                EmployeeRateTypesFields = deductionTypeDataView.Count > 0

                ' Every view must be empty to return -999. This happens before the connection
                ' opens, and the Finally block still disposes it.
                If deductionDataView.Count = 0 And deductionSharesDataView.Count = 0 And benefitTypeSharesDataView.Count = 0 And Not RateTypesFields And Not EmployeeRateTypesFields Then
                    Return New NortaNix.UpdateResults(-999, "No fields selected to update.")
                End If

                cn.Open()
                ' Serializable isolation holds its locks until the commit, and all employees share
                ' this one transaction.
                trans = cn.BeginTransaction(IsolationLevel.Serializable)


                For Each rowView In SelectedDataView
                    ' DeductionKeyIndex first holds the employee key, falling back to
                    ' EmployeeMasterKey when EmployeeKey is 0. At the update below it is
                    ' reassigned to the EmployeeDeductionsKey.
                    DeductionKeyIndex = EVDEREL.EVDERELNumbers.IntegerValue(rowView.Row, SU.Fields.EmployeeKey.ToString)
                    If DeductionKeyIndex = 0 Then
                        DeductionKeyIndex = EVDEREL.EVDERELNumbers.IntegerValue(rowView.Row, SU.Fields.EmployeeMasterKey.ToString)
                    End If
                    ' The read is passed trans, so it runs inside the same transaction as the
                    ' writes.
                    ds = Me.GetDataSet(SU.Procedures.Select.EmployeeDeduction.ToString, New SqlClient.SqlParameter() {
                                       New SqlClient.SqlParameter("@EmployeeKey", DeductionKeyIndex),
                                       New SqlClient.SqlParameter("@DeductionKey", DeductionKey)}, CommandType.StoredProcedure, trans)

                    'now that we have the existing data, fill in changes and update employeedeductions
                    If deductionDataView.Count > 0 Then
                        ' Rows(0) requires the employee to already have this deduction. If not,
                        ' the exception rolls back all employees.
                        UpdateExistingDeductionFields(ds.Tables(0).Rows(0), UpdatedDeductionDataset.Tables(0).Rows(0), deductionDataView)
                        tprEmployeeDeductionsParameters(DeductionKeyIndex, cn, trans, updCmd, insCmd, delCmd)
                        JalnoRen.Data.SqlHelper.UpdateDataset(updCmd, delCmd, insCmd, ds, ds.Tables(0).TableName)
                    End If
                    ' The EmployeeDeductionsKey read from the loaded data becomes the parent key
                    ' for the share saves below.
                    DeductionKeyIndex = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.EmployeeDeductionsKey.ToString)

                    'table 2
                    DeductionsFrequencyKey = 0

                    If deductionSharesDataView.Count > 0 Then
                        ' When the employee has no share row, a new one is added so that the save
                        ' inserts it.
                        If ds.Tables(SU.Tables.EmployeeDeductionShares.ToString).Rows.Count = 0 Then
                            typeRow = ds.Tables(SU.Tables.EmployeeDeductionShares.ToString).NewRow
                            ds.Tables(SU.Tables.EmployeeDeductionShares.ToString).Rows.Add(typeRow)
                        Else
                            typeRow = ds.Tables(SU.Tables.EmployeeDeductionShares.ToString).Rows(0)
                        End If
                        UpdateExistingDeductionFields(typeRow, UpdatedDeductionDataset.Tables(SU.Tables.EmployeeDeductionShares.ToString).Rows(0), deductionSharesDataView)
                        DataZeroNulls(typeRow.Table)
                        tprEmployeeDeductionsShareParameters(DeductionKeyIndex, SU.LookUpValues.DeductionShares.Employee, cn, trans, updCmd, insCmd, delCmd)
                        JalnoRen.Data.SqlHelper.UpdateDataset(updCmd, delCmd, insCmd, ds, typeRow.Table.TableName)
                        ' The share key is read from the saved table, so the rate-type update
                        ' below targets this share.
                        DeductionsFrequencyKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, typeRow.Table.TableName, SU.Fields.EmployeeDeductionSharesKey.ToString)
                    ElseIf deductionSharesFields Or RateTypesFields Then
                        DeductionsFrequencyKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Tables.EmployeeDeductionShares.ToString, SU.Fields.EmployeeDeductionSharesKey.ToString)
                    End If

                    ' Rate types are rewritten only when a share exists. For example, an existing
                    ' share key of 57 is passed on, while an employee with no share row gives 0
                    ' and is skipped.
                    If (deductionSharesFields Or RateTypesFields) AndAlso DeductionsFrequencyKey > 0 Then
                        UpdateDeductionFrequency(DeductionsFrequencyKey, ds.Tables(SU.Tables.EmployeeDeductionRateTypes.ToString),
                                                  UpdatedDeductionDataset.Tables(SU.Tables.EmployeeDeductionRateTypes.ToString), trans)
                    End If

                    'table 3
                    If benefitTypeSharesDataView.Count > 0 AndAlso UpdatedDeductionDataset.Tables(SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString).Rows.Count > 0 Then
                        If ds.Tables(SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString).Rows.Count = 0 Then
                            typeRow = ds.Tables(SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString).NewRow
                            ds.Tables(SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString).Rows.Add(typeRow)
                        Else
                            typeRow = ds.Tables(SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString).Rows(0)
                        End If

                        UpdateExistingDeductionFields(typeRow, UpdatedDeductionDataset.Tables(SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString).Rows(0),
                                                   benefitTypeSharesDataView)
                        DataZeroNulls(typeRow.Table)
                        tprEmployeeDeductionsShareParameters(DeductionKeyIndex, SU.LookUpValues.DeductionShares.Employer, cn, trans, updCmd, insCmd, delCmd)
                        JalnoRen.Data.SqlHelper.UpdateDataset(updCmd, delCmd, insCmd, ds, typeRow.Table.TableName)
                        DeductionsFrequencyKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, typeRow.Table.TableName, SU.Fields.EmployeeDeductionSharesKey.ToString)
                    ElseIf benefitTypeSharesFields Or EmployeeRateTypesFields Then
                        DeductionsFrequencyKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Tables.EmployeeDeductionShares.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString, SU.Fields.EmployeeDeductionSharesKey.ToString)
                    End If

                    ' Whenever this test can pass, one of the two branches above has just set the
                    ' key, so the employee-side value is never carried over.
                    If (benefitTypeSharesFields Or EmployeeRateTypesFields) AndAlso DeductionsFrequencyKey > 0 Then
                        UpdateDeductionFrequency(DeductionsFrequencyKey,
                         ds.Tables(SU.Tables.EmployeeDeductionRateTypes.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString),
                         UpdatedDeductionDataset.Tables(SU.Tables.EmployeeDeductionRateTypes.ToString & SU.AdditionalSelectInfo.WithBenefitType.ToString), trans)
                    End If
                Next rowView

                ' The commit happens only once every employee has been processed.
                If trans IsNot Nothing Then trans.Commit()
            Catch ex As Exception
                ' The rollback undoes the changes for every employee already processed, not just
                ' the one that failed.
                Results = SystemExceptionMessage(ex)
                If trans IsNot Nothing Then trans.Rollback()
            End Try
        Finally
            ' This runs on every path, including the early -999 return.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return Results
    End Function

End Class
