Option Compare Text

Imports NortaNix
Imports EVDEREL
Imports JalnoRen.SasControls
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports SasBaseClasses

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Shared Subs and Functions "

#Region " Grid Column Attributes "

#Region " SetControlProperties "

    ''' <summary>
    ''' Sets the band layout for a payroll grid according to its table or procedure name. This
    ''' covers lookup dropdowns, hidden and ActivateOnly columns, number formats, sort order, groups
    ''' and summaries. Names with no Case of their own get the base layout.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGrid1 As SuGrid)
        ' Any failing step, such as a column key the bound table lacks, jumps straight to the
        ' Catch. The rest of that table's settings are skipped and Initialized stays unset.
        Try
            ' suGrid1 is passed ByRef but never reassigned here, so the caller's reference is
            ' unchanged.
            With suGrid1
                ' There is nothing to configure until band 0 has columns. Returning here leaves
                ' Initialized unset, so a later call can still apply the layout.
                If .DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub
                ' When PreferencesSet is already true the layout is left untouched, and this path
                ' also leaves Initialized unset.
                If .PreferencesSet Then Exit Sub
                ' General column formatting runs before any of the table-specific calls below.
                .ColumnFormat()
                ' Enum ToString gives the member name, so the PayrollCheck member yields
                ' "PayrollCheck". An integer that matches no member yields its digits instead, and
                ' no Case below will match that.
                Dim WhichX As String = CType(.DataTableName, SU.Tables).ToString
                ' When a DataView is bound, its table name replaces the DataTableName text, and
                ' that name picks the branch below.
                If Not (suGrid1.DataView Is Nothing) Then
                    ' Reading the table name from the bound view means the switch below follows
                    ' the data actually shown, not the enum text. If DataView is set but its Table
                    ' is Nothing, reading TableName throws and setup ends in the Catch. A view
                    ' must therefore wrap a table before this method runs.
                    WhichX = suGrid1.DataView.Table.TableName
                End If

                'Form Specific
                If .ParentForm.Name = "frmSearch" Then
                    ' This check runs before the table switch. When PrintFederalID is False, the
                    ' two ID columns are hidden on every search grid, including grids handed on to
                    ' the base setup.
                    If SystemSettings.PrintFederalID = False Then
                        ' The CType and ToString pair turns the field member into its name, so the
                        ' key handed to ColumnHide is the text "FederalTaxID". Every column key in
                        ' this method that is built from a field member is formed the same way, so
                        ' renaming a member changes the column key it names.
                        .ColumnHide(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, True)
                        ' Both ID columns are hidden in the same step. When PrintFederalID is
                        ' False, a search grid therefore never shows one of them without the
                        ' other, whichever table is bound.
                        .ColumnHide(CType(SU.Fields.SocialSecurityNumber, SU.Fields).ToString, True)
                    End If
                    ' Select Case stops at the first Case that matches. A name listed in two Cases
                    ' here would only ever reach the first one, so each Case lists every table or
                    ' procedure name that shares that search layout.
                    Select Case WhichX
                        ' Read as a .NET custom numeric format, "#,###.00##" shows two to four
                        ' decimals with group separators. For example, 1234.5 shows as "1,234.50"
                        ' and 2.123456 as "2.1235". 0.5 shows as ".50" because the integer part
                        ' has no 0 placeholder.
                        Case CType(SU.Procedures.Search.DeductionRates, SU.Procedures.Search).ToString
                            ' All four rate columns on the deduction rates search get the same
                            ' format and pass 0 as the band argument. Current and new employee and
                            ' employer rates therefore read alike, and 0.0765 shows as ".0765".
                            .SetColumnFormat(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, "#,###.00##", 0)
                            .SetColumnFormat(CType(SU.Fields.EmployerRate, SU.Fields).ToString, "#,###.00##", 0)
                            .SetColumnFormat(CType(SU.Fields.NewEmployeeRate, SU.Fields).ToString, "#,###.00##", 0)
                            .SetColumnFormat(CType(SU.Fields.NewEmployerRate, SU.Fields).ToString, "#,###.00##", 0)
                        ' The search procedure and the single-record select share this layout on
                        ' frmSearch. The select name is also listed in the non-search switch,
                        ' which runs only when the parent form is some other form, so the same
                        ' grid name gets different action-column handling depending on the form.
                        Case CType(SU.Procedures.Search.DeductionTaxAdjustments, SU.Procedures.Search).ToString, CType(SU.Procedures.Select.DeductionTaxAdjustment, SU.Procedures.Select).ToString
                            ' All three action columns get the same caption here, while the
                            ' non-search branch hides the same columns instead.
                            .ColumnHeader("EmployeeAmountAction", "Deduction Tax Adjustment Action")
                            .ColumnHeader("EmployerAmountAction", "Deduction Tax Adjustment Action")
                            .ColumnHeader("GrossAmountAction", "Deduction Tax Adjustment Action")

                        ' Processes and CalendarYears follow one pattern. The band 0 sort is
                        ' cleared, the rows are sorted on a single name column, and the Key column
                        ' is hidden.
                        Case CType(SU.Procedures.Search.Processes, SU.Procedures.Search).ToString
                            ' Clearing first makes the following key the only sort, rather than
                            ' adding it behind an earlier sort.
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            .SortedColumnsAdd(CType(SU.Fields.ProcessName, SU.Fields).ToString, 0, True, False)
                            ' Key is hidden only after the sort is set. ProcessName alone orders
                            ' the rows, so hiding Key does not change the order.
                            .ColumnHide(CType(SU.Fields.Key, SU.Fields).ToString, True)

                        Case CType(SU.Procedures.Search.CalendarYears, SU.Procedures.Search).ToString
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            .SortedColumnsAdd(CType(SU.Fields.CalendarYear, SU.Fields).ToString, 0, True, False)
                            .ColumnHide(CType(SU.Fields.Key, SU.Fields).ToString, True)

                        ' On the search form, check history only formats Dollars. With the
                        ' two-to-four decimal format, 1500 shows as "1,500.00".
                        Case CType(SU.Procedures.Search.CheckHistory, SU.Procedures.Search).ToString
                            .SetColumnFormat(CType(SU.Fields.Dollars, SU.Fields).ToString, "#,###.00##", 0)

                        ' On frmSearch the timecard names get only this light layout. The
                        ' dropdowns, validation columns, grouping and Totals handling of the
                        ' non-search Timecards case are never applied to search grids.
                        Case CType(SU.Procedures.Search.Timecards, SU.Procedures.Search).ToString, CType(SU.Procedures.Select.Timecard, SU.Procedures.Select).ToString
                            ' SubstituteCount is written as literal text rather than built from a
                            ' field member, so it must match the bound column name exactly, apart
                            ' from case.
                            .ColumnHide("SubstituteCount", True)
                            .SetColumnFormat(CType(SU.Fields.Hours, SU.Fields).ToString, "#,###.00##", 0)
                            .SetColumnFormat(CType(SU.Fields.Units, SU.Fields).ToString, "#,###.00##", 0)
                            .SetColumnFormat(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString, "#,###.00##", 0)
                        ' On the search form, timecard entries format only Hours and
                        ' OvertimeHours. The entry layout with its dropdowns, batch key and sort
                        ' belongs to the non-search TimecardEntries case.
                        Case CType(SU.Procedures.Search.TimecardEntries, SU.Procedures.Search).ToString, CType(SU.Procedures.Select.TimecardEntry, SU.Procedures.Select).ToString, CType(SU.Procedures.Select.TimecardEntries, SU.Procedures.Select).ToString
                            .SetColumnFormat(CType(SU.Fields.Hours, SU.Fields).ToString, "#,###.00##", 0)
                            .SetColumnFormat(CType(SU.Fields.OvertimeHours, SU.Fields).ToString, "#,###.00##", 0)
                        ' The base class receives the same grid, so whatever it sets lands on this
                        ' grid. By then ColumnFormat, and any ID hiding above, have already run.
                        Case Else
                            MyBase.SetControlProperties(suGrid1)
                            ' Names missing from this search list get only the base layout. Exit
                            ' Sub returns before Initialized is set at the end of this method.
                            Exit Sub
                    End Select
                Else

                ' Every string test in this method follows Option Compare Text and ignores case,
                ' including Select Case, = and the "To" ranges. String.StartsWith is a .NET method
                ' and stays case-sensitive.
                Select Case WhichX
                    ' PayrollDeduction, PayrollTax and PayrollPayCode each get one dropdown over
                    ' their own key and nothing else. Their Employee select counterparts below
                    ' repeat that lookup and add an employee dropdown and a validation column.
                    Case CType(SU.Tables.PayrollDeduction, SU.Tables).ToString
                        ' Employee lookups pass EntityKey as the third argument while the grid
                        ' column is EmployeeKey. The deduction, tax and pay-code lookups pass the
                        ' same key twice.
                        .DropDownList(0, CType(SU.Fields.DeductionKey, SU.Fields).ToString, CType(SU.Fields.DeductionKey, SU.Fields).ToString, _
                            CType(SU.Fields.DeductionID, SU.Fields).ToString, "", "Deduction ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                    ' The employee deduction select repeats the PayrollDeduction dropdown call
                    ' exactly, so both grids offer the same deduction list. It then adds the
                    ' employee lookup and the DeductionKey validation column.
                    Case CType(SU.Procedures.Select.EmployeeDeduction, SU.Procedures.Select).ToString
                        .DropDownList(0, CType(SU.Fields.DeductionKey, SU.Fields).ToString, CType(SU.Fields.DeductionKey, SU.Fields).ToString, _
                            CType(SU.Fields.DeductionID, SU.Fields).ToString, "", "Deduction ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                        ' The employee lookup names EntityKey as its key field and passes an array
                        ' of FirstName and LastName, where the deduction lookup above passes a
                        ' single description field. The closing False follows the array.
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        ' The key is the field name plus "Validation", so DeductionKey becomes
                        ' "DeductionKeyValidation". Every ColumnAdd of this kind below follows the
                        ' same pattern.
                        .ColumnAdd(CType(SU.Fields.DeductionKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                    ' Payroll tax rows get the tax lookup only. No employee dropdown or validation
                    ' column is added for this table name.
                    Case CType(SU.Tables.PayrollTax, SU.Tables).ToString
                        .DropDownList(0, CType(SU.Fields.TaxKey, SU.Fields).ToString, CType(SU.Fields.TaxKey, SU.Fields).ToString, _
                            CType(SU.Fields.TaxID, SU.Fields).ToString, "", "Tax ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                    ' The employee tax select follows the same three steps as the employee
                    ' deduction select: the tax dropdown, the employee dropdown, then
                    ' TaxKeyValidation.
                    Case CType(SU.Procedures.Select.EmployeeTax, SU.Procedures.Select).ToString
                        .DropDownList(0, CType(SU.Fields.TaxKey, SU.Fields).ToString, CType(SU.Fields.TaxKey, SU.Fields).ToString, _
                            CType(SU.Fields.TaxID, SU.Fields).ToString, "", "Tax ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .ColumnAdd(CType(SU.Fields.TaxKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                    ' Payroll pay code rows pass PayCodeDescription as the closing field, the same
                    ' field the deduction and tax lookups above pass.
                    Case CType(SU.Tables.PayrollPayCode, SU.Tables).ToString
                        .DropDownList(0, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, _
                            CType(SU.Fields.PayCodeID, SU.Fields).ToString, "", "Pay Code ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                    ' The employee pay code select adds PayCodeKeyValidation after the pay code
                    ' and employee dropdowns, in the same order as the deduction and tax selects.
                    Case CType(SU.Procedures.Select.EmployeePayCode, SU.Procedures.Select).ToString
                        .DropDownList(0, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, _
                            CType(SU.Fields.PayCodeID, SU.Fields).ToString, "", "Pay Code ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .ColumnAdd(CType(SU.Fields.PayCodeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                    Case CType(SU.Tables.CheckingAccount, SU.Tables).ToString
                        ' ActivateOnly lets users focus, select and copy these cells but not edit
                        ' them.
                        .ColumnCellActivation(CType(SU.Fields.CheckingAccountID, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        ' Both the ID and its description become focus-only. The table's other
                        ' columns keep whatever activation they already had.
                        .ColumnCellActivation(CType(SU.Fields.CheckingAccountDescription, SU.Fields).ToString, Activation.ActivateOnly, 0)

                    ' Clearing the band 0 sorted columns first means only the four keys added
                    ' below define the order, whatever sort the grid held before this call.
                    Case CType(SU.Tables.PayrollCheck, SU.Tables).ToString
                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        ' Rows are ordered by CheckDate first, then by check type, account and
                        ' check number.
                        .SortedColumnsAdd("CheckDate", 0, True, False)
                        .SortedColumnsAdd("CheckType", 0, False, False)
                        .SortedColumnsAdd("CheckingAccountID", 0, False, False)
                        ' CheckNumber is the last key, so it only separates checks that share the
                        ' same date, type and account.
                        .SortedColumnsAdd("CheckNumber", 0, False, False)
                        ' After the sort, scrolling to the bottom brings the last rows of that
                        ' order into view.
                        .ActiveRowScrollRegion.Scroll(RowScrollAction.Bottom)

                    Case CType(SU.Tables.SortGroupValue, SU.Tables).ToString
                        ' Only this one Tag value changes the two headers. The base setup runs for
                        ' every Tag, after the headers have been set.
                        Select Case EVDERELNumbers.IntegerValue(.SuDataControl.Tag)
                            Case 14707
                                .ColumnHeader(CType(SU.Fields.ReferenceID, SU.Fields).ToString, "Sort Group Value ID")
                                .ColumnHeader(CType(SU.Fields.ReferenceDescription, SU.Fields).ToString, "Sort Group Value Description")
                        End Select
                        MyBase.SetControlProperties(suGrid1)

                    ' Payees and UserSummaryFields both begin with ColumnHideExcluding on
                    ' DataValue. Payees adds nothing further apart from the edit mode chosen by
                    ' form.
                    Case CType(SU.Procedures.Search.Payees, SU.Procedures.Search).ToString
                        .ColumnHideExcluding(CType(SU.Fields.DataValue, SU.Fields).ToString, True, 0)
                        ' Editing is switched on only when the owning SasForm is the payees form.
                        ' Other forms keep the grid's current Editable value.
                        If .SasForm.Name = CType(SU.Forms.frmPrPayees, SU.Forms).ToString Then
                            .Editable = GridEditOptions.EditData
                        End If

                    ' The pay code table hides LookUpCode, binds DeductionLimit to a lookup list
                    ' and then adds three validation columns. The list is attached before the
                    ' validation columns exist.
                    Case CType(SU.Tables.PayCode, SU.Tables).ToString
                        .ColumnHide(CType(SU.Fields.LookUpCode, SU.Fields).ToString, True)
                        ' On pay codes, DeductionLimit draws its values from the OvertimeBase
                        ' lookup list.
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.OvertimeBase, SU.Fields.DeductionLimit, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        ' This yields DeductionLimitValidation, DeductionMethodValidation and
                        ' DeductionTypeKeyValidation. All three are added as String columns with
                        ' the same flags and -1 as the last argument.
                        .ColumnAdd(CType(SU.Fields.DeductionLimit, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        .ColumnAdd(CType(SU.Fields.DeductionMethod, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        .ColumnAdd(CType(SU.Fields.DeductionTypeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)

                    ' When Deductions search results are bound outside frmSearch, the description,
                    ' account description and IncludeInTotals columns are hidden. On frmSearch
                    ' this name has no Case of its own and goes to the base layout.
                    Case CType(SU.Procedures.Search.Deductions, SU.Procedures.Search).ToString
                        .ColumnHide(CType(SU.Fields.DeductionDescription, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.CheckingAccountDescription, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.IncludeInTotals, SU.Fields).ToString, True)

                    ' DeductionSelection, TaxSelection and PayCodeSelection share one layout. A
                    ' Selected summary and a grouped sort are set once, an EmployeeAmount column
                    ' is supplied if missing, and Taxable is shown, hidden or made editable
                    ' according to the form.
                    Case CType(SU.Tables.DeductionSelection, SU.Tables).ToString, CType(SU.Tables.TaxSelection, SU.Tables).ToString, CType(SU.Tables.PayCodeSelection, SU.Tables).ToString
                        ' The summary count test makes this block run once per grid. Later calls
                        ' neither add the Selected summary again nor reset the sort. The test
                        ' depends on that summary being present after the first run.
                        If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                            ' The summaries are initialized before the first summary is added.
                            ' Every summary block in this method keeps that order.
                            .GroupBySummariesInitialize()
                            .GroupByBooleanSummaryAdd(CType(SU.Fields.Selected, SU.Fields).ToString, 0)
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            ' Rows are ordered by DataGroup and then by ID, so within each
                            ' DataGroup the IDs run in order. Within this block, DataGroup is the
                            ' only key that passes True as its fourth argument.
                            .SortedColumnsAdd(CType(SU.Fields.DataGroup, SU.Fields).ToString, 0, True, True)
                            .SortedColumnsAdd("ID", 0, False, False)
                        End If
                        ' The column is added only when the bound table lacks it. An existing
                        ' EmployeeAmount column keeps its own type; the added one is Boolean.
                        If .DataView.Table.Columns.IndexOf(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString) < 0 Then
                            ' The validation columns pass GetType(String) and False. This column
                            ' passes GetType(Boolean) and True instead, so it differs from them in
                            ' both type and flag.
                            .ColumnAdd(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString, "", True, ColumnStyle.Default, GetType(Boolean), True, -1)
                        End If
                        ' DeductionTaxExempt is hidden on all three selection grids, whatever the
                        ' form.
                        .ColumnHide(CType(SU.Fields.DeductionTaxExempt, SU.Fields).ToString, True)
                        ' Selected gets the same ColumnCellDeactivation call, with ActivateOnly
                        ' and True, that Included and HoursAdjusted get in other cases.
                        .ColumnCellDeactivation(CType(SU.Fields.Selected, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                        Select Case .SasForm.Name
                            Case CType(SU.Forms.frmPrDeductions, SU.Forms).ToString
                                ' On frmPrDeductions, Taxable is always hidden and
                                ' ValidationInformation is not read.
                                .ColumnHide(CType(SU.Fields.Taxable, SU.Fields).ToString, True)
                            Case Else
                                ' ValidationInformation is compared as text, ignoring case. Only
                                ' "Deductions" hides Taxable on other forms; any other value makes
                                ' Taxable editable.
                                If EVDERELStrings.ToString(.ValidationInformation) = "Deductions" Then
                                    .ColumnHide(CType(SU.Fields.Taxable, SU.Fields).ToString, True)
                                Else
                                    ' For example, a ValidationInformation of "Taxes" reaches this
                                    ' line, and Taxable is set to AllowEdit on band 0.
                                    .ColumnCellActivation(CType(SU.Fields.Taxable, SU.Fields).ToString, Activation.AllowEdit, 0)
                                End If
                        End Select

                    ' SortFields names RateDescription. The sorted columns are cleared here, and
                    ' RateDescription is added back once the groups are built.
                    Case CType(SU.Tables.RateUpdate, SU.Tables).ToString
                        .SortFields = CType(SU.Fields.RateDescription, SU.Fields).ToString
                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        ' One variable holds each of the three groups in turn. Every new group is
                        ' added to the band's Groups before its columns are attached.
                        Dim grp As UltraGridGroup
                        ' Each Columns(key) lookup below throws when the bound table lacks that
                        ' column, which leaves the groups only partly built and sends control to
                        ' the Catch.
                        With .DisplayLayout.Bands(0)
                            grp = New UltraGridGroup
                            .Groups.Add(grp)
                            ' The General group starts with the grid's Blank special column,
                            ' followed by RateDescription. Both must exist in band 0.
                            grp.Columns.Add(.Columns(CType(SuGrid.SpecialColumnKeys.Blank, SuGrid.SpecialColumnKeys).ToString))
                            grp.Columns.Add(.Columns(CType(SU.Fields.RateDescription, SU.Fields).ToString))
                            ' grp still refers to the group already added, so setting Key and
                            ' Caption here changes that same group in the band.
                            grp.Key = "General"
                            ' General gets an empty caption, while CurrentRates and NewRates get
                            ' text headers.
                            grp.Header.Caption = ""
                            ' The group's RateDescription column shows an ascending indicator,
                            ' matching the sort key that is added once the groups exist.
                            grp.Columns(CType(SU.Fields.RateDescription, SU.Fields).ToString).SortIndicator = SortIndicator.Ascending

                            grp = New UltraGridGroup
                            .Groups.Add(grp)
                            ' Current Rates holds EmployeeRate, EmployerRate and RateLimit. New
                            ' Rates mirrors them with the new columns and is led by RateDate.
                            grp.Columns.Add(.Columns(CType(SU.Fields.EmployeeRate, SU.Fields).ToString))
                            grp.Columns.Add(.Columns(CType(SU.Fields.EmployerRate, SU.Fields).ToString))
                            grp.Columns.Add(.Columns(CType(SU.Fields.RateLimit, SU.Fields).ToString))
                            grp.Key = "CurrentRates"
                            grp.Header.Caption = "Current Rates"

                            grp = New UltraGridGroup
                            .Groups.Add(grp)
                            grp.Columns.Add(.Columns(CType(SU.Fields.RateDate, SU.Fields).ToString))
                            grp.Columns.Add(.Columns(CType(SU.Fields.NewEmployeeRate, SU.Fields).ToString))
                            grp.Columns.Add(.Columns(CType(SU.Fields.NewEmployerRate, SU.Fields).ToString))
                            grp.Columns.Add(.Columns(CType(SU.Fields.NewRateLimit, SU.Fields).ToString))
                            grp.Key = "NewRates"
                            grp.Header.Caption = "New Rates"
                            ' The hatch is drawn with BackColor2, giving the New Rates cells a
                            ' patterned background that sets them apart from the current rates.
                            grp.CellAppearance.BackColor2 = Color.FromArgb(232, 232, 232)
                            grp.CellAppearance.BackHatchStyle = BackHatchStyle.SmallCheckerBoard
                        End With
                        .SortedColumnsAdd(CType(SU.Fields.RateDescription, SU.Fields).ToString, 0, False, False)

                        ' The six rate and limit columns, current and new, share the two-to-four
                        ' decimal format. A value of 0.065 therefore shows as ".065" in either
                        ' group.
                        .SetColumnFormat(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.EmployerRate, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.RateLimit, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.NewEmployeeRate, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.NewEmployerRate, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.NewRateLimit, SU.Fields).ToString, "#,###.00##", 0)
                        ' Both limit columns can take focus but not edits, whatever the tax type
                        ' below.
                        .ColumnCellActivation(CType(SU.Fields.RateLimit, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.NewRateLimit, SU.Fields).ToString, Activation.ActivateOnly, 0)

                        ' The DeductionTaxType of the edited row is offset by 1022 before
                        ' matching. 1022 gives 0 and 1023 gives 1, both in the first case; 1025
                        ' gives 3, the second case. Every other value, including 1024, leaves all
                        ' four rate columns editable.
                        Select Case EVDERELNumbers.IntegerValue(suGrid1.SuDataControl.EditDataRow, CType(SU.Fields.DeductionTaxType, SU.Fields).ToString) - 1022
                            ' Cases 0 and 1 disable both employee rate columns and leave only the
                            ' employer rates editable. The choice is read from the row being
                            ' edited at the time this runs, and this method does not update it as
                            ' the user moves between rows.
                            Case 0, 1
                                .ColumnCellActivation(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, Activation.Disabled, 0)
                                .ColumnCellActivation(CType(SU.Fields.EmployerRate, SU.Fields).ToString, Activation.AllowEdit, 0)
                                .ColumnCellActivation(CType(SU.Fields.NewEmployeeRate, SU.Fields).ToString, Activation.Disabled, 0)
                                .ColumnCellActivation(CType(SU.Fields.NewEmployerRate, SU.Fields).ToString, Activation.AllowEdit, 0)
                            ' Case 3 swaps the roles: the employee rates stay editable and both
                            ' employer rate columns are disabled.
                            Case 3
                                .ColumnCellActivation(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, Activation.AllowEdit, 0)
                                .ColumnCellActivation(CType(SU.Fields.EmployerRate, SU.Fields).ToString, Activation.Disabled, 0)
                                .ColumnCellActivation(CType(SU.Fields.NewEmployeeRate, SU.Fields).ToString, Activation.AllowEdit, 0)
                                .ColumnCellActivation(CType(SU.Fields.NewEmployerRate, SU.Fields).ToString, Activation.Disabled, 0)
                            ' Case Else sets all four columns to AllowEdit. A later call for a row
                            ' of another type therefore turns back on any column that an earlier
                            ' call disabled.
                            Case Else
                                .ColumnCellActivation(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, Activation.AllowEdit, 0)
                                .ColumnCellActivation(CType(SU.Fields.EmployerRate, SU.Fields).ToString, Activation.AllowEdit, 0)
                                .ColumnCellActivation(CType(SU.Fields.NewEmployeeRate, SU.Fields).ToString, Activation.AllowEdit, 0)
                                .ColumnCellActivation(CType(SU.Fields.NewEmployerRate, SU.Fields).ToString, Activation.AllowEdit, 0)
                        End Select

                    ' Unlike the search grid above, this layout attaches lookup lists to the three
                    ' action columns and then hides them.
                    Case CType(SU.Procedures.Search.DeductionTaxAdjustments, SU.Procedures.Search).ToString, CType(SU.Procedures.Select.DeductionTaxAdjustment, SU.Procedures.Select).ToString, CType(SU.Procedures.Select.DeductionAdjustment, SU.Procedures.Select).ToString
                        ' All four dropdowns here pass their ID field again as the fifth argument.
                        ' The deduction and tax lookups in the PayrollDeduction, EmployeeTax and
                        ' ImportTransaction cases pass an empty string there instead.
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .DropDownList(0, CType(SU.Fields.DeductionKey, SU.Fields).ToString, CType(SU.Fields.DeductionKey, SU.Fields).ToString, _
                            CType(SU.Fields.DeductionID, SU.Fields).ToString, CType(SU.Fields.DeductionID, SU.Fields).ToString, "Deduction ID", _
                            EditTypes.Number, 10, True, False, CType(SU.Fields.DeductionDescription, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.TaxKey, SU.Fields).ToString, CType(SU.Fields.TaxKey, SU.Fields).ToString, _
                            CType(SU.Fields.TaxID, SU.Fields).ToString, CType(SU.Fields.TaxID, SU.Fields).ToString, "Tax ID", _
                            EditTypes.Number, 10, True, False, CType(SU.Fields.TaxDescription, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.CheckingAccountKey, SU.Fields).ToString, CType(SU.Fields.CheckingAccountKey, SU.Fields).ToString, _
                            CType(SU.Fields.CheckingAccountID, SU.Fields).ToString, CType(SU.Fields.CheckingAccountID, SU.Fields).ToString, "Checking Account ID", _
                            EditTypes.Number, 10, True, False, CType(SU.Fields.CheckingAccountDescription, SU.Fields).ToString)
                        ' The three action columns all draw on the DeductionAmountAction list and
                        ' pass LookUpAlias, where most other lookup lists in this method pass
                        ' LookUpDescription.
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.DeductionAmountAction, SU.Fields.EmployeeAmountAction, True, SU.Fields.LookUpKey, SU.Fields.LookUpAlias)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.DeductionAmountAction, SU.Fields.EmployerAmountAction, True, SU.Fields.LookUpKey, SU.Fields.LookUpAlias)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.DeductionAmountAction, SU.Fields.GrossAmountAction, True, SU.Fields.LookUpKey, SU.Fields.LookUpAlias)
                        .ColumnHide("EmployeeAmountAction", True)
                        .ColumnHide("EmployerAmountAction", True)
                        .ColumnHide("GrossAmountAction", True)

                    ' The three override selects share a single layout: only the employee
                    ' dropdown, with no validation column.
                    Case CType(SU.Procedures.Select.EmployeeDeductionOverride, SU.Procedures.Select).ToString, CType(SU.Procedures.Select.EmployeeTaxOverride, SU.Procedures.Select).ToString, CType(SU.Procedures.Select.EmployeePayCodeOverride, SU.Procedures.Select).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)

                    ' The employee reference field select needs ValidationInformation to carry the
                    ' batch row before this case runs, because the batch key is read from it
                    ' further down.
                    Case CType(SU.Procedures.Select.EmployeeReferenceField, SU.Procedures.Select).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        ' ValidationInformation must hold a DataRow here. Any other object type
                        ' makes CType throw, and setup ends in the Catch.
                        Dim batchKey As Integer = EVDERELNumbers.IntegerValue(CType(suGrid1.ValidationInformation, DataRow), CType(SU.Fields.BatchKey, SU.Fields).ToString)
                        ' The batch key read from that row selects the reference values that fill
                        ' the dropdown below.
                        Dim referenceView As DataView = GetDataView(CType(SU.Procedures.Search.ReferenceFieldValues, SU.Procedures.Search).ToString, "@Key", batchKey)
                        ' This overload takes the referenceView built just above as its data.
                        ' ReferenceID and ReferenceDescription are the named fields, and
                        ' EditTypes.Text is used.
                        .DropDownList(0, CType(SU.Fields.DetailKey, SU.Fields).ToString, CType(SU.Fields.DetailKey, SU.Fields).ToString, CType(SU.Fields.ReferenceID, SU.Fields).ToString, _
                            "", "", "Custom Reference Field ID", EditTypes.Text, 10, False, referenceView, False, CType(SU.Fields.ReferenceDescription, SU.Fields).ToString)

                    Case CType(SU.Tables.ReportParameter, SU.Tables).ToString
                        .ColumnHide(CType(SU.Fields.DetailSequence, SU.Fields).ToString, True)
                        ' The ordering column stays hidden while still driving SortFields.
                        .SortFields = CType(SU.Fields.DetailSequence, SU.Fields).ToString

                    ' ReportParameter, ReportParameterList and ReportParameterListBox all hide
                    ' DetailSequence and sort on it. The two list variants also size FieldValue.
                    Case CType(SU.Tables.ReportParameterList, SU.Tables).ToString
                        .ColumnHide(CType(SU.Fields.DetailSequence, SU.Fields).ToString, True)
                        .SortFields = CType(SU.Fields.DetailSequence, SU.Fields).ToString
                        ' The width is 14 times the font size, and CInt rounds ties to the even
                        ' integer. At 8.25 points, 115.5 becomes 116.
                        .ColumnLength(CType(SU.Fields.FieldValue, SU.Fields).ToString, 14, CInt(14 * .Font.Size))
                        ' "#,##0.####" always shows at least one integer digit and drops the
                        ' decimal point when there is no fraction. So 1234 shows as "1,234", 0.5
                        ' as "0.5" and 1234.56789 as "1,234.5679".
                        .SetColumnFormat(CType(SU.Fields.FieldValue, SU.Fields).ToString, "#,##0.####", 0)
                    ' The list box variant stretches the last column and gives FieldValue a fixed
                    ' 50. It passes 0 where the list variant passes a width based on the font.
                    Case CType(SU.Tables.ReportParameterListBox, SU.Tables).ToString
                        With .DisplayLayout
                            ' ExtendLastColumn stretches the last column to fill the remaining
                            ' width of the grid.
                            .AutoFitStyle = AutoFitStyle.ExtendLastColumn
                        End With
                        .ColumnLength(CType(SU.Fields.FieldValue, SU.Fields).ToString, 50, 0)
                        ' Here SortFields is set before DetailSequence is hidden, the reverse of
                        ' the two cases above. Either order ends with the hidden column as the
                        ' sort field.
                        .SortFields = CType(SU.Fields.DetailSequence, SU.Fields).ToString
                        .ColumnHide(CType(SU.Fields.DetailSequence, SU.Fields).ToString, True)
                    Case CType(SU.Tables.UserSummaryFields, SU.Tables).ToString
                        ' A sort already chosen for this grid is kept; DetailSequence only fills
                        ' in when none is set.
                        If .SortFields = "" Then
                            .SortFields = CType(SU.Fields.DetailSequence, SU.Fields).ToString
                        End If

                        ' Must Reset Field Filters and the columns with lookups after ColumnHideExcluding
                        .ColumnHideExcluding(CType(SU.Fields.DataValue, SU.Fields).ToString, True, 0)
                        ' DetailKey is shown again after the blanket hide, so its dropdown column
                        ' stays visible.
                        .ColumnHide(CType(SU.Fields.DetailKey, SU.Fields).ToString, False)
                        .ColumnStyle(CType(SU.Fields.DetailKey, SU.Fields).ToString, ColumnStyle.DropDownValidate)
                        ' The width is 12 times the font size, so at 8.25 points it is exactly 99.
                        .ColumnLength(CType(SU.Fields.DetailKey, SU.Fields).ToString, 10, CInt(12 * .Font.Size))
                    ' PayRate turns eight columns focus-only, attaches the rate-table dropdown,
                    ' bolds Gross and Amount, and strips the D_ and T_ prefixes from captions.
                    Case CType(SU.Tables.PayRate, SU.Tables).ToString
                        .ColumnCellActivation(CType(SU.Fields.DeductionID, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.DeductionAmount, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.DeductionReportCode, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.DeductionTaxable, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.RateType, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.StopDate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.ShowOnCheck, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.DeductionRateType, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        ' The rate-table dropdown passes False twice, where the employee lookups
                        ' pass True then False. It closes with EmployeeRate as its last field.
                        .DropDownList(0, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, _
                            CType(SU.Fields.RateDescription, SU.Fields).ToString(), "", "Rate Description", EditTypes.Text, 10, False, False, CType(SU.Fields.EmployeeRate, SU.Fields).ToString)
                        ' These two column keys must exist. If either is missing, the lookup
                        ' throws and the caption loop below never runs.
                        .DisplayLayout.Bands(0).Columns("Gross").CellAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                        .DisplayLayout.Bands(0).Columns("Amount").CellAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                        For Each c As Infragistics.Win.UltraWinGrid.UltraGridColumn In .DisplayLayout.Bands(0).Columns
                            ' StartsWith is case-sensitive here. "D_Medical" shows as "Medical",
                            ' while a key starting with "d_" keeps its full name.
                            If c.Key.StartsWith("D_") Or c.Key.StartsWith("T_") Then
                                ' Substring(2) drops the two-character prefix, so "T_Local" shows
                                ' as "Local" while the column key stays "T_Local". A key of
                                ' exactly "D_" gets an empty caption.
                                c.Header.Caption = c.Key.Substring(2)
                            End If
                        Next

                    ' The middle name is the PayRateTable member name followed by the StandardRate
                    ' member name, giving for example "PayRateTableStandardRate".
                    Case CType(SU.Tables.PayRateTable, SU.Tables).ToString, CType(SU.Tables.PayRateTable, SU.Tables).ToString & CType(SU.AdditionalSelectInfo.StandardRate, SU.AdditionalSelectInfo).ToString, CType(SU.Procedures.Search.PayRates, SU.Procedures.Search).ToString
                        Dim dvAll As DataView = suGrid1.DataView
                        ' The rate and table amount columns share the two-to-four decimal format,
                        ' so 12.5 shows as "12.50".
                        .SetColumnFormat(CType(SU.Fields.DefaultRate, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.TableAmount, SU.Fields).ToString, "#,###.00##", 0)
                        .ColumnHide("DeductionFrequencyNumber", True)
                        ' The width is 12 times the font size, so at 9 points it is 108.
                        .ColumnLength(CType(SU.Fields.DefaultRate, SU.Fields).ToString, 0, CInt(12 * .Font.Size), 0)
                        .ColumnLength(CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, 0, CInt(12 * .Font.Size), 0)
                        .ColumnHeader(CType(SU.Fields.DefaultRate, SU.Fields).ToString, "Rate")
                        .ColumnHeader(CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, "Rate Table")
                        ' TableAmount is set to NoEdit, while the rate columns beside it keep
                        ' their activation.
                        .ColumnCellActivation(CType(SU.Fields.TableAmount, SU.Fields).ToString, Activation.NoEdit, 0)
                        ' d starts as Nothing so that the test after the inner switch can tell
                        ' whether any inner case attached a dropdown.
                        Dim d As suGridDropDown = Nothing
                        ' This inner switch reads .DataView directly, so these three names need a
                        ' bound view. Without one the access throws, and the Catch ends setup.
                        Select Case .DataView.Table.TableName
                            ' These three Cases repeat the outer Case's names but test the view's
                            ' table name. They agree with WhichX here, because WhichX was taken
                            ' from that same name whenever a view is bound.
                            Case CType(SU.Tables.PayRateTable, SU.Tables).ToString
                                d = .DropDownList(0, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, _
                                              CType(SU.Fields.RateDescription, SU.Fields).ToString(), "", "Rate Description", EditTypes.Text, 10, False, False, "")
                            Case CType(SU.Tables.PayRateTable, SU.Tables).ToString & CType(SU.AdditionalSelectInfo.StandardRate, SU.AdditionalSelectInfo).ToString
                                d = .DropDownList(0, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, _
                                   CType(SU.Fields.RateDescription, SU.Fields).ToString(), "", "Rate Description", EditTypes.Text, 10, False, False, "")
                            Case CType(SU.Procedures.Search.PayRates, SU.Procedures.Search).ToString
                                ' Only the PayRates search adds EmployeeRate and EmployerRate as
                                ' an array of extra fields. The two table names pass an empty
                                ' string.
                                d = .DropDownList(0, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, _
                                              CType(SU.Fields.RateDescription, SU.Fields).ToString(), "", "Rate Description", EditTypes.Text, 10, False, False, _
                                              New String() {CType(SU.Fields.EmployeeRate, SU.Fields).ToString, CType(SU.Fields.EmployerRate, SU.Fields).ToString}, False)
                        End Select
                        ' Skips the dropdown formatting when the table name matched none of the
                        ' three inner cases.
                        If d Is Nothing Then Exit Select
                        ' These formats are set on the dropdown object, so they apply to its list
                        ' columns rather than to the grid's columns.
                        d.SetColumnFormat(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, "#,###.00##", 0)
                        d.SetColumnFormat(CType(SU.Fields.EmployerRate, SU.Fields).ToString, "#,###.00##", 0)
                        d.SetColumnFormat(CType(SU.Fields.NewEmployeeRate, SU.Fields).ToString, "#,###.00##", 0)
                        d.SetColumnFormat(CType(SU.Fields.NewEmployerRate, SU.Fields).ToString, "#,###.00##", 0)

                    ' EmployeeList and SortGroups both hide NoSortGroupID and start filtered on
                    ' Active.
                    Case CType(SU.Procedures.Search.EmployeeList, SU.Procedures.Search).ToString
                        .ColumnHide("NoSortGroupID", True)
                        ' The list starts showing only rows where Active equals True.
                        .ColumnFilterAdd(CType(SU.Fields.Active, SU.Fields).ToString, 0, FilterComparisionOperator.Equals, True, True)
                    ' The direct deposit select masks FederalTaxID and moves EmployeeKey first. It
                    ' then attaches dropdowns for employee, deduction, transaction code, bank,
                    ' share and rate table, lookup lists for account type, rate type and
                    ' frequency, and three validation columns.
                    Case CType(SU.Procedures.Select.EmployeeDirectDeposit, SU.Procedures.Select).ToString
                        ' Eleven characters fit the mask "###-##-####", nine digits plus two
                        ' hyphens. With IncludeLiterals, 123456789 is kept as "123-45-6789".
                        .ColumnLength(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, 11, 0)
                        .ColumnMask(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, "###-##-####", Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals, Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals, _
                            Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals)
                        ' EmployeeKey is moved to the first visible position before its dropdown
                        ' is attached.
                        .ColumnVisiblePositionSet(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, 0, 0)
                        ' The employee lookup here passes 12 and an empty closing field, unlike
                        ' the selects above, which pass 10 and the name array.
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                         CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 12, True, False, "")
                        .DropDownList(0, CType(SU.Fields.DeductionKey, SU.Fields).ToString, CType(SU.Fields.DeductionKey, SU.Fields).ToString, _
                       CType(SU.Fields.DeductionID, SU.Fields).ToString, "", "Deduction ID", EditTypes.Number, 12, True, False, CType(SU.Fields.DeductionDescription, SU.Fields).ToString)
                        ' This d is a DataView, unrelated to the suGridDropDown named d in the
                        ' pay-rate case.
                        Dim d As DataView = GetDataView(CType(SU.Procedures.Search.LookUpValues, SU.Procedures.Search).ToString, "@Description", _
                            CType(SU.LookUpValues.LookUpListDescriptions.DirectDepositTransactionCode, SU.LookUpValues.LookUpListDescriptions).ToString)
                        ' This overload receives the view d directly. It is keyed by LookUpKey,
                        ' with LookUpCode and LookUpDescription as its named fields.
                        .DropDownList(0, CType(SU.Fields.DirectDepositTransactionCode, SU.Fields).ToString, CType(SU.Fields.LookUpKey, SU.Fields).ToString, _
                           CType(SU.Fields.LookUpCode, SU.Fields).ToString, "", "", "Direct Deposit Transaction Code", EditTypes.Number, 6, False, d, False, CType(SU.Fields.LookUpDescription, SU.Fields).ToString)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.BankAccountType, SU.Fields.StandardAccountType, True, SU.Fields.LookUpKey, SU.Fields.LookUpAbbreviation)
                        .DropDownList(0, CType(SU.Fields.DirectDepositBankKey, SU.Fields).ToString, CType(SU.Fields.DirectDepositBankKey, SU.Fields).ToString, _
                        CType(SU.Fields.DirectDepositBankID, SU.Fields).ToString, "", "Direct Deposit Bank ID", EditTypes.Number, 12, True, False, CType(SU.Fields.DirectDepositBankDescription, SU.Fields).ToString())
                        ' Reassigning d does not touch the view already handed to the
                        ' transaction-code dropdown; that dropdown keeps the first view object.
                        d = GetDataView(CType(SU.Procedures.Search.LookUpValues, SU.Procedures.Search).ToString, "@Description", _
                            CType(SU.LookUpValues.LookUpListDescriptions.EmployeeEmployerShare, SU.LookUpValues.LookUpListDescriptions).ToString)
                        ' The share dropdown uses the second view held in d, and passes
                        ' LookUpAbbreviation both as the third field and as the fifth argument.
                        .DropDownList(0, CType(SU.Fields.DeductionShare, SU.Fields).ToString, CType(SU.Fields.LookUpKey, SU.Fields).ToString, _
                               CType(SU.Fields.LookUpAbbreviation, SU.Fields).ToString, "", CType(SU.Fields.LookUpAbbreviation, SU.Fields).ToString, "Employee/Employer Share", EditTypes.Text, 8, False, d, False, "")
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.TaxType, SU.Fields.RateTypeKey, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.FrequencyType, SU.Fields.DeductionFrequency, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        ' This adds EmployeeKeyValidation, DeductionKeyValidation and
                        ' RateTypeKeyValidation after every dropdown and list is in place.
                        .ColumnAdd(CType(SU.Fields.EmployeeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        .ColumnAdd(CType(SU.Fields.DeductionKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        .ColumnAdd(CType(SU.Fields.RateTypeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        .DropDownList(0, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, CType(SU.Fields.DefaultRateTable, SU.Fields).ToString, _
                                                    CType(SU.Fields.RateDescription, SU.Fields).ToString(), "", "Rate Table", EditTypes.Text, 12, False, False, "")
                    ' Direct deposit rows hide the frequency number and size the frequency column
                    ' at 12 times the font size, which is 120 at 10 points.
                    Case CType(SU.Tables.DirectDeposit, SU.Tables).ToString
                        .ColumnHide("DirectDepositFrequencyNumber", True)
                        .ColumnLength(CType(SU.Fields.DirectDepositFrequency, SU.Fields).ToString, 0, CInt(12 * .Font.Size), 0)

                    ' Positions and Departments get only the starting Active filter.
                    Case CType(SU.Procedures.Search.Positions, SU.Procedures.Search).ToString, CType(SU.Procedures.Search.Departments, SU.Procedures.Search).ToString
                        .ColumnFilterAdd(CType(SU.Fields.Active, SU.Fields).ToString, 0, FilterComparisionOperator.Equals, True, True)
                    Case CType(SU.Procedures.Search.SortGroups, SU.Procedures.Search).ToString
                        .ColumnHide("NoSortGroupID", True)
                        .ColumnFilterAdd(CType(SU.Fields.Active, SU.Fields).ToString, 0, FilterComparisionOperator.Equals, True, True)
                    ' The employee select masks FederalTaxID, moves EmployeeKey first and attaches
                    ' the lookups. It then gives each CustomField column its own reference list.
                    Case CType(SU.Procedures.Select.Employee, SU.Procedures.Select).ToString
                        .ColumnLength(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, 11, 0)
                        .ColumnMask(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, "###-##-####", Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals, Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals, _
                            Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals)
                        .ColumnVisiblePositionSet(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, 0, 0)
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                         CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 12, True, False, "")
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.TerminationReason, SU.Fields.TerminationReason, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.StaffStatus, SU.Fields.StatusKey, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        ' PayGroupKey and CheckingAccountKey use the short overload, which takes
                        ' the key, the ID field, the edit type, 12 and False.
                        .DropDownList(0, CType(SU.Fields.PayGroupKey, SU.Fields).ToString, CType(SU.Fields.PayGroupID, SU.Fields).ToString, EditTypes.Number, 12, False)
                        .DropDownList(0, CType(SU.Fields.CheckingAccountKey, SU.Fields).ToString, CType(SU.Fields.CheckingAccountID, SU.Fields).ToString, EditTypes.Number, 12, False)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.MaritalStatus, SU.Fields.MaritalStatus, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.Gender, SU.Fields.GenderCode, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.Ethnicity, SU.Fields.Ethnicity, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.SchoolDistrict, SU.Fields.SchoolDistrict, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        ' Each CustomField column runs its own ReferenceFieldValues query.
                        For Each col As UltraGridColumn In .DisplayLayout.Bands(0).Columns
                            ' A column named "customField3" is not matched here, despite Option
                            ' Compare Text.
                            If col.Key.StartsWith("CustomField") Then
                                ' "CustomField" is 11 characters long, so "CustomField7" passes 7
                                ' as @Key. A key whose remainder is not a number makes CInt throw,
                                ' and setup ends in the Catch.
                                Dim detail As DataView = GetDataView(CType(SU.Procedures.Search.ReferenceFieldValues, SU.Procedures.Search).ToString, "@Key", CInt(col.Key.Substring(11)))
                                ' The dropdown reuses the column's own key and current header
                                ' caption, so each custom field keeps the caption it already had.
                                .DropDownList(0, col.Key, CType(SU.Fields.DetailKey, SU.Fields).ToString, CType(SU.Fields.ReferenceID, SU.Fields).ToString, _
                                                       "", "", col.Header.Caption, EditTypes.Text, 10, False, detail, False, CType(SU.Fields.ReferenceDescription, SU.Fields).ToString)
                            End If
                        Next
                    ' The employee leave select and the PayrollLeave table share one layout.
                    Case CType(SU.Procedures.Select.EmployeeLeave, SU.Procedures.Select).ToString, CType(SU.Tables.PayrollLeave, SU.Tables).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .DropDownList(0, CType(SU.Fields.LeaveKey, SU.Fields).ToString, CType(SU.Fields.LeaveKey, SU.Fields).ToString, _
                           CType(SU.Fields.LeaveID, SU.Fields).ToString, "", "Leave ID", EditTypes.Number, 10, True, False, _
                            CType(SU.Fields.LeaveDescription, SU.Fields).ToString)
                        ' Employee and leave are shown through their dropdowns but can only take
                        ' focus, not edits.
                        .ColumnCellActivation(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.LeaveKey, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        ' Only StartDateValidation is added. Employee and leave get no validation
                        ' columns here.
                        .ColumnAdd(CType(SU.Fields.StartDate, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)

                    ' Leave balances are grouped by StartDate and ordered by LeaveID within it,
                    ' with PayrollEarned and TotalTaken summaries, all set only once per grid.
                    Case CType(SU.Procedures.Search.LeaveBalances, SU.Procedures.Search).ToString
                        If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                            .GroupBySummariesInitialize()
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            .SortedColumnsAdd(CType(SU.Fields.StartDate, SU.Fields).ToString, 0, True, True)
                            .SortedColumnsAdd(CType(SU.Fields.LeaveID, SU.Fields).ToString, 0, False, False)
                            .GroupBySummaryAdd(CType(SU.Fields.PayrollEarned, SU.Fields).ToString)
                            .GroupBySummaryAdd(CType(SU.Fields.TotalTaken, SU.Fields).ToString)
                        End If
                        ' The two balance formats, and the colours below, are applied each time
                        ' this case runs, outside the once-only summary block.
                        .SetColumnFormat("PostedBalance", "#,###.00##", 0)
                        .SetColumnFormat("TotalBalance", "#,###.00##", 0)
                        ' These two balance columns must exist under exactly these names. The
                        ' checkerboard hatch marks them in light goldenrod.
                        With .DisplayLayout.Bands(0).Columns("PostedBalance").CellAppearance
                            .BackColor2 = Color.LightGoldenrodYellow
                            .BackHatchStyle = BackHatchStyle.SmallCheckerBoard
                        End With
                        With .DisplayLayout.Bands(0).Columns("TotalBalance").CellAppearance
                            .BackColor2 = Color.LightGoldenrodYellow
                            .BackHatchStyle = BackHatchStyle.SmallCheckerBoard
                        End With

                    ' The employee address select masks FederalTaxID and moves EmployeeKey first,
                    ' like the employee select. It then adds status, location, title, state,
                    ' country and email type lookups.
                    Case CType(SU.Procedures.Select.EmployeeAddress, SU.Procedures.Select).ToString
                        .ColumnLength(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, 11, 0)
                        .ColumnMask(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, "###-##-####", Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals, Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals, _
                            Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals)
                        .ColumnVisiblePositionSet(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, 0, 0)
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                         CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 12, True, False, "")
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.EmployeeStatus, SU.Fields.EmployeeStatus, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.WorkLocation, SU.Fields.PrimaryWorkLocation, True, SU.Fields.LookUpKey, SU.Fields.LookUpCode)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.Title, SU.Fields.TitleCode, True, SU.Fields.LookUpKey, SU.Fields.LookUpCode)
                        ' The state dropdown passes False twice and closes with True after the
                        ' StateName array, where the employee lookups close with False.
                        .DropDownList(0, CType(SU.Fields.StateKey, SU.Fields).ToString, CType(SU.Fields.StateKey, SU.Fields).ToString, _
                            CType(SU.Fields.StateAbbreviation, SU.Fields).ToString, "", "State", EditTypes.Number, 12, False, False, _
                            New String() {CType(SU.Fields.StateName, SU.Fields).ToString}, True)
                        ' The member name of the Country field doubles as the lookup-list
                        ' description passed as @Description.
                        Dim countryView As DataView = GetDataView(CType(SU.Procedures.Search.LookUpValues, SU.Procedures.Search).ToString, "@Description", CType(SU.Fields.Country, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.CountryKey, SU.Fields).ToString, CType(SU.Fields.LookUpKey, SU.Fields).ToString, _
                            CType(SU.Fields.LookUpAbbreviation, SU.Fields).ToString, "", "", "Country", EditTypes.Number, 6, False, countryView, False, CType(SU.Fields.LookUpDescription, SU.Fields).ToString)
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.EmailType, SU.Fields.EmailType, True, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)
                        ' EmailAddressValidation is added through the two-argument ColumnAdd, not
                        ' the seven-argument form used for the other validation columns.
                        .ColumnAdd(CType(SU.Fields.EmailAddress, SU.Fields).ToString & "Validation", True)
                    ' The Employees search and TimeCardTypeLookUp share this case. It hides
                    ' NoSortGroupID and then chooses which columns to hide by parent form.
                    Case CType(SU.Procedures.Search.Employees, SU.Procedures.Search).ToString, CType(SU.Tables.TimeCardTypeLookUp, SU.Tables).ToString
                        .ColumnHide("NoSortGroupID", True)
                        Select Case .ParentForm.Name
                            ' Under Option Compare Text this range matches the form name itself
                            ' and any longer name that sorts before the "zzzz" bound, ignoring
                            ' case. For example, "frmPrEmployeesImport" falls inside because "I"
                            ' sorts before "z".
                            Case CType(SU.Forms.frmPrEmployees, SU.Forms).ToString To CType(SU.Forms.frmPrEmployees, SU.Forms).ToString & "zzzz"
                                .ColumnHide(CType(SU.Fields.LaborCode, SU.Fields).ToString, True)
                            ' frmPrChecks works the same way: that name, and longer names such as
                            ' "frmPrChecksPrint", fall in range and hide only PayGroupDescription.
                            Case CType(SU.Forms.frmPrChecks, SU.Forms).ToString To CType(SU.Forms.frmPrChecks, SU.Forms).ToString & "zzzz"
                                .ColumnHide(CType(SU.Fields.PayGroupDescription, SU.Fields).ToString, True)
                            ' Every other parent form hides PayGroupDescription and OrderNumber
                            ' and filters on Active before the SasForm test below.
                            Case Else
                                .ColumnHide(CType(SU.Fields.PayGroupDescription, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.OrderNumber, SU.Fields).ToString, True)
                                ' Here the Active filter compares with 1, where the other lists
                                ' compare with True.
                                .ColumnFilterAdd(CType(SU.Fields.Active, SU.Fields).ToString, 0, FilterComparisionOperator.Equals, 1, True)
                                ' The outer switch tests ParentForm.Name, while this inner one
                                ' tests SasForm.Name.
                                Select Case .SasForm.Name
                                    Case CType(SU.Forms.frmPrDepartments, SU.Forms).ToString
                                        .ColumnHide(CType(SU.Fields.StatusDescription, SU.Fields).ToString, True)
                                        .ColumnHide(CType(SU.Fields.ZeroHours, SU.Fields).ToString, True)
                                    Case Else
                                        ' Any SasForm other than frmPrDepartments hides LaborCode,
                                        ' instead of the status and zero hours columns.
                                        .ColumnHide(CType(SU.Fields.LaborCode, SU.Fields).ToString, True)
                                End Select
                        End Select

                    ' Lookup groups stretch the last column and narrow Selected.
                    Case CType(SU.Tables.LookUpGroup, SU.Tables).ToString
                        With .DisplayLayout
                            .AutoFitStyle = AutoFitStyle.ExtendLastColumn
                        End With
                        ' The width is 6 times the font size, so 9 points gives 54.
                        .ColumnWidth(CType(SU.Fields.Selected, SU.Fields).ToString, CInt(6 * .Font.Size), 0)

                    ' Employer tax rows make TaxID and TaxCode focus-only, hide two columns, bold
                    ' Gross and Withheld, and attach a filtered rate type list.
                    Case CType(SU.Tables.EmployerTax, SU.Tables).ToString
                        .ColumnCellActivation(CType(SU.Fields.TaxID, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.TaxCode, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnHide(CType(SU.Fields.TaxReportCode, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.StateAbbreviation, SU.Fields).ToString, True)
                        ' Gross and Withheld are looked up by literal key. If either is missing,
                        ' the exception ends the case before the rate type list is built.
                        .DisplayLayout.Bands(0).Columns("Gross").CellAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                        .DisplayLayout.Bands(0).Columns("Withheld").CellAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                        ' The RateType member name is passed as @Description to the lookup
                        ' procedure.
                        Dim dv As DataView = GetDataView(CType(SU.Procedures.Search.LookUpValues, SU.Procedures.Search).ToString, "@Description", CType(SU.Fields.RateType, SU.Fields).ToString)
                        ' In an ADO.NET filter "*" and "%" are the same wildcard, so this keeps
                        ' every LookUpCode that contains TAX. Whether case matters depends on the
                        ' table's CaseSensitive setting.
                        dv.RowFilter = CType(SU.Fields.LookUpCode, SU.Fields).ToString & " like '*TAX*'"
                        ' The filtered view dv feeds the dropdown, so only lookup rows that passed
                        ' the TAX filter can be chosen.
                        .DropDownList(0, CType(SU.Fields.RateTypeKey, SU.Fields).ToString, CType(SU.Fields.LookUpKey, SU.Fields).ToString, _
                           CType(SU.Fields.LookUpAbbreviation, SU.Fields).ToString, "", CType(SU.Fields.LookUpAbbreviation, SU.Fields).ToString, "Additional Tax Rate Type", EditTypes.Text, 10, False, dv, False, "")
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.TaxFrequency, SU.Fields.TaxFrequency, True, SU.Fields.LookUpKey, SU.Fields.LookUpAbbreviation)

                    Case CType(SU.Procedures.Search.Rates, SU.Procedures.Search).ToString
                        .ColumnFilterAdd(CType(SU.Fields.Active, SU.Fields).ToString, 0, FilterComparisionOperator.Equals, True, True)

                    Case CType(SU.Tables.TimeCardData, SU.Tables).ToString
                        ' At 8.25 points, 10 times the size is 82.5, which CInt rounds to the even
                        ' 82.
                        .ColumnWidth(CType(SU.Fields.TaxCategory, SU.Fields).ToString, CInt(10 * .Font.Size), 0)

                    ' Employee setup masks FederalTaxID, moves EmployeeKey first, and adds five
                    ' key dropdowns and two validation columns. It then wires the five account
                    ' columns.
                    Case CType(SU.Procedures.Select.EmployeeSetup, SU.Procedures.Select).ToString
                        .ColumnLength(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, 11, 0)
                        .ColumnMask(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, "###-##-####", Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals, Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals, _
                            Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals)
                        .ColumnVisiblePositionSet(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, 0, 0)
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 12, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .DropDownList(0, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, _
                            CType(SU.Fields.PayCodeID, SU.Fields).ToString, "", "Pay Code ID", EditTypes.Number, 12, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.PayGroupKey, SU.Fields).ToString, CType(SU.Fields.PayGroupKey, SU.Fields).ToString, _
                            CType(SU.Fields.PayGroupID, SU.Fields).ToString, "", "Pay Group ID", EditTypes.Number, 12, False, False, CType(SU.Fields.PayGroupDescription, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.CheckingAccountKey, SU.Fields).ToString, CType(SU.Fields.CheckingAccountKey, SU.Fields).ToString, _
                            CType(SU.Fields.CheckingAccountID, SU.Fields).ToString, "", "Checking Account ID", EditTypes.Number, 12, False, False, CType(SU.Fields.CheckingAccountDescription, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.PackageKey, SU.Fields).ToString, CType(SU.Fields.PackageKey, SU.Fields).ToString, _
                            CType(SU.Fields.PackageID, SU.Fields).ToString, "", "Package ID", EditTypes.Number, 12, False, False, CType(SU.Fields.PackageDescription, SU.Fields).ToString)
                        .ColumnAdd(CType(SU.Fields.EmployeeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        .ColumnAdd(CType(SU.Fields.PayCodeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        Dim i As Integer
                        ' ChartOfAccountID1 through ChartOfAccountID5 must all exist. Columns(key)
                        ' throws on the first missing one, and the remaining dropdowns and
                        ' validation columns are skipped.
                        For i = 1 To 5
                            ' For i = 2 the key is ChartOfAccountID followed by "2", so c.Key
                            ' equals the name built here.
                            Dim c As UltraGridColumn =
                                .DisplayLayout.Bands(0).Columns(CType(SU.Fields.ChartOfAccountID, SU.Fields).ToString & i.ToString)
                            ' All five account columns share one ChartOfAccountID list. Only the
                            ' target column, c.Key, changes from one pass to the next.
                            .DropDownList(0, c.Key, CType(SU.Fields.ChartOfAccountID, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, _
                                      "Chart of Account Number", EditTypes.Text, 20, False, True, CType(SU.Fields.ChartOfAccountDescription, SU.Fields).ToString)
                            ' For i = 3 this adds "SplitPercent3Validation" and
                            ' "SplitAmount3Validation".
                            .ColumnAdd(CType(SU.Fields.SplitPercent, SU.Fields).ToString & i.ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                            .ColumnAdd(CType(SU.Fields.SplitAmount, SU.Fields).ToString & i.ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        Next

                    Case CType(SU.Tables.Leave, SU.Tables).ToString
                        .ColumnCellActivation(CType(SU.Fields.PayCodeID, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.CheckDescription, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.PayCodeType, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        ' GrossPay is read by literal key. The leave grid needs that column, or
                        ' the case stops at this line.
                        .DisplayLayout.Bands(0).Columns("GrossPay").CellAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                        Dim c As Infragistics.Win.UltraWinGrid.UltraGridColumn
                        ' The prefix stripping is the same as on the PayRate grid: a "D_" or "T_"
                        ' key loses its first two characters in the caption only.
                        For Each c In .DisplayLayout.Bands(0).Columns
                            If c.Key.StartsWith("D_") Or c.Key.StartsWith("T_") Then
                                c.Header.Caption = c.Key.Substring(2)
                            End If
                        Next

                    ' Leave history is grouped by FullName and PayCodeType and ordered by
                    ' PayCodeID, with the same two summaries as leave balances.
                    Case CType(SU.Procedures.Search.LeaveHistory, SU.Procedures.Search).ToString
                        If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                            .GroupBySummariesInitialize()
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            .SortedColumnsAdd(CType(SU.Fields.FullName, SU.Fields).ToString, 0, True, True)
                            .SortedColumnsAdd(CType(SU.Fields.PayCodeType, SU.Fields).ToString, 0, False, True)
                            .SortedColumnsAdd(CType(SU.Fields.PayCodeID, SU.Fields).ToString, 0, False, False)
                            .GroupBySummaryAdd(CType(SU.Fields.PayrollEarned, SU.Fields).ToString)
                            .GroupBySummaryAdd(CType(SU.Fields.TotalTaken, SU.Fields).ToString)
                        End If
                        ' The earned and taken formats and the Active filter are applied each time
                        ' this case runs, outside the once-only block.
                        .SetColumnFormat(CType(SU.Fields.PayrollEarned, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.TotalTaken, SU.Fields).ToString, "#,###.00##", 0)
                        .ColumnFilterAdd(CType(SU.Fields.Active, SU.Fields).ToString, 0, FilterComparisionOperator.Equals, True, True)

                    Case CType(SU.Tables.DeductionType, SU.Tables).ToString
                        ' This is the only lookup list in the method called with False as its
                        ' fourth argument. Every other GridLookupValueList call passes True.
                        GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.DeductionCategory, SU.Fields.DeductionCategory, False, SU.Fields.LookUpKey, SU.Fields.LookUpDescription)

                    ' Calendar rows are sorted on the hidden CalendarKey. CalendarID is also
                    ' hidden, and LeaveType becomes focus-only.
                    Case CType(SU.Tables.Calendar, SU.Tables).ToString
                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        ' The rows are sorted by CalendarKey even though that column is hidden,
                        ' which keeps them in key order without showing the key.
                        .SortedColumnsAdd(CType(SU.Fields.CalendarKey, SU.Fields).ToString, 0, False, False)
                        .ColumnHide(CType(SU.Fields.CalendarKey, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.CalendarID, SU.Fields).ToString, True)
                        .ColumnCellActivation(CType(SU.Fields.LeaveType, SU.Fields).ToString, Activation.ActivateOnly, 0)

                    ' Calendar days hide CalendarKey first and then sort on it, the reverse of the
                    ' Calendar case. They also shorten and rename LineDescription.
                    Case CType(SU.Tables.CalendarDay, SU.Tables).ToString
                        .ColumnHide(CType(SU.Fields.CalendarKey, SU.Fields).ToString, True)
                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        .SortedColumnsAdd(CType(SU.Fields.CalendarKey, SU.Fields).ToString, 0, False, False)
                        .ColumnLength(CType(SU.Fields.LineDescription, SU.Fields).ToString, 15, 0)
                        .ColumnHeader(CType(SU.Fields.LineDescription, SU.Fields).ToString, "Description")

                    Case CType(SU.Procedures.Select.EmployeeNote, SU.Procedures.Select).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, "")
                        .ColumnAdd(CType(SU.Fields.EmployeeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)

                    ' The name is typed as text instead of built from a member, so renaming a
                    ' member elsewhere leaves this Case unchanged.
                    Case "FieldsToEdit"
                        ' Four bookkeeping columns are hidden, leaving FieldName and AppliesTo to
                        ' be sized to their visible rows.
                        .ColumnHide("Sequence", True)
                        .ColumnHide("ControlName", True)
                        .ColumnHide("DataFieldName", True)
                        .ColumnHide("DataTableName", True)
                        ' Sizing uses only the visible rows, so rows scrolled out of view do not
                        ' affect the width.
                        .ColumnAutoResize("FieldName", PerformAutoSizeType.VisibleRows, 0)
                        .ColumnAutoResize("AppliesTo", PerformAutoSizeType.VisibleRows, 0)

                    ' BedsStaff attaches the employee lookup, locks the personal columns, and
                    ' formats and limits HoursFraction on band 1. It then builds six lookup lists
                    ' from one query and fixes Blank in first position.
                    Case CType(SU.Tables.BedsStaff, SU.Tables).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .ColumnCellActivation(CType(SU.Fields.LastName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.FirstName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.Gender, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.BirthDate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        ' The text passed here includes the square brackets, "[Hispanic/Latino]",
                        ' unlike the other five race keys.
                        .ColumnCellActivation("[Hispanic/Latino]", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("AmericanIndianOrAlaskanNative", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("Asian", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("BlackOrAfricanAmerican", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("NativeHawaiianOrOtherPacificIslander", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("White", Activation.ActivateOnly, 0)
                        ' "#.000" always prints three decimals and no leading zero, so 0.5 shows
                        ' as ".500" and 1 as "1.000". This format goes on band 1, unlike most
                        ' settings here.
                        .SetColumnFormat(CType(SU.Fields.HoursFraction, SU.Fields).ToString, "#.000", 1)
                        ' Band 1 must exist, and entries are limited to the range 0 through 1
                        ' inclusive. The dropdowns below also use bands 1 and 2, so this grid
                        ' needs three bands.
                        With suGrid1.DisplayLayout.Bands(1).Columns(CType(SU.Fields.HoursFraction, SU.Fields).ToString)
                            ' For example, 0.75 lies in range and shows as ".750" under the band 1
                            ' format above.
                            .MinValue = 0
                            .MaxValue = 1
                        End With
                        ' One lookup query serves all six dropdowns. Each new DataView filters the
                        ' same table by its own FieldID and sorts by Description, leaving the
                        ' earlier views unchanged.
                        Dim bedsData As DataSet = GetDataSet(CType(SU.Procedures.Search.StateReportLookUps, SU.Procedures.Search).ToString, "@StateReportCode", "BEDS")
                        ' CurrentRows leaves deleted rows out of each list.
                        Dim bedsView As DataView = New DataView(bedsData.Tables(0), "FieldID='D100L'", CType(SU.Fields.Description, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        ' Highest Degree and Gender go on band 0, Program and Position on band 1,
                        ' and Assignment and Shared on band 2.
                        .DropDownList(0, CType(SU.Fields.HighestDegree, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, CType(SU.Fields.Description, SU.Fields).ToString, "", "", "Highest Degree", EditTypes.Text, 10, True, bedsView, False, "")
                        bedsView = New DataView(bedsData.Tables(0), "FieldID='D070A'", CType(SU.Fields.Description, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        ' Gender passes 6 where the other five lists pass 10.
                        .DropDownList(0, CType(SU.Fields.Gender, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, CType(SU.Fields.Description, SU.Fields).ToString, "", "", "Gender", EditTypes.Text, 6, True, bedsView, False, "")
                        bedsView = New DataView(bedsData.Tables(0), "FieldID='P600A'", CType(SU.Fields.Description, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(1, CType(SU.Fields.ProgramCode, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, CType(SU.Fields.Description, SU.Fields).ToString, "", "", "Program", EditTypes.Text, 10, True, bedsView, False, "")
                        bedsView = New DataView(bedsData.Tables(0), "FieldID='P610A'", CType(SU.Fields.Description, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(1, CType(SU.Fields.Position, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, CType(SU.Fields.Description, SU.Fields).ToString, "", "", "Position", EditTypes.Text, 10, True, bedsView, False, "")
                        bedsView = New DataView(bedsData.Tables(0), "FieldID='A410A'", CType(SU.Fields.Description, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(2, CType(SU.Fields.Assignment, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, CType(SU.Fields.Description, SU.Fields).ToString, "", "", "Assignment", EditTypes.Text, 10, True, bedsView, False, "")
                        bedsView = New DataView(bedsData.Tables(0), "FieldID='A450A'", CType(SU.Fields.Description, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(2, CType(SU.Fields.SharedCode, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, CType(SU.Fields.Description, SU.Fields).ToString, "", "", "Shared", EditTypes.Text, 10, True, bedsView, False, "")
                        ' These three headers take an explicit 0 as a third argument, while the
                        ' other ColumnHeader calls in this method pass only key and caption.
                        .ColumnHeader(CType(SU.Fields.ContractDays, SU.Fields).ToString, "Contract Days/Work Days", 0)
                        .ColumnHeader(CType(SU.Fields.Annuities, SU.Fields).ToString, "Annuities (AEA Only)", 0)
                        .ColumnHeader(CType(SU.Fields.BonusPay, SU.Fields).ToString, "Bonus Pay (AEA Only)", 0)
                        ' LocalID, PriorYears and GradeLevel pass 0 as the last argument, while
                        ' SubjectCode and SharedPercent pass 2.
                        .ColumnLength(CType(SU.Fields.LocalID, SU.Fields).ToString, 12, 0, 0)
                        .ColumnLength(CType(SU.Fields.PriorYears, SU.Fields).ToString, 4, 0, 0)
                        .ColumnLength(CType(SU.Fields.GradeLevel, SU.Fields).ToString, 8, 0, 0)
                        .ColumnLength(CType(SU.Fields.SubjectCode, SU.Fields).ToString, 4, 0, 2)
                        .ColumnLength(CType(SU.Fields.SharedPercent, SU.Fields).ToString, 8, 0, 2)
                        ' The Blank column goes first and is fixed, so it stays in place when the
                        ' grid scrolls sideways.
                        .ColumnVisiblePositionSet(CType(SuGrid.SpecialColumnKeys.Blank, SuGrid.SpecialColumnKeys).ToString, 0)
                        .ColumnFixed(CType(SuGrid.SpecialColumnKeys.Blank, SuGrid.SpecialColumnKeys).ToString, True, 0)

                    ' EisStaff attaches the employee lookup and two EIS lists, then locks the
                    ' identity and race columns.
                    Case CType(SU.Tables.EisStaff, SU.Tables).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        ' The EIS lookup set is fetched again in each EIS case. Each filter is
                        ' built as text, such as "StateReportType=17507".
                        Dim eisData As DataSet = GetDataSet(CType(SU.Procedures.Search.StateReportLookUps, SU.Procedures.Search).ToString, "@StateReportCode", "EIS")
                        Dim eisView As DataView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17507, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        ' RaceReferenceKey is named as text, not through a field member, both here
                        ' and in the activation call at the end of this case.
                        .DropDownList(0, "RaceReferenceKey", CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Race Code", EditTypes.Text, 2, True, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        eisView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17512, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        ' The employment end reason list passes False where the race list passes
                        ' True.
                        .DropDownList(0, CType(SU.Fields.EmploymentEndReasonCode, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Employment End Reason Code", EditTypes.Text, 2, False, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        ' IEIN and the legal name, maiden name and birth date keys are literal
                        ' text. The rest come from field members.
                        .ColumnCellActivation("IEIN", Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.SocialSecurityNumber, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation("LegalLastName", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("LegalFirstName", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("LegalMiddleName", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("MaidenName", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("DateOfBirth", Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.Gender, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.Suffix, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation("RaceReferenceKey", Activation.ActivateOnly, 0)

                    ' EisAssignment attaches an educator lookup and four EIS lists, and formats
                    ' HoursFraction on band 0. It also locks the legal names and hides the end and
                    ' service columns.
                    Case CType(SU.Tables.EisAssignment, SU.Tables).ToString
                        ' Here the key field is EducatorKey itself, and the closing array is
                        ' LegalLastName and LegalFirstName followed by True.
                        .DropDownList(0, CType(SU.Fields.EducatorKey, SU.Fields).ToString, CType(SU.Fields.EducatorKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {"LegalLastName", "LegalFirstName"}, True)
                        Dim eisData As DataSet = GetDataSet(CType(SU.Procedures.Search.StateReportLookUps, SU.Procedures.Search).ToString, "@StateReportCode", "EIS")
                        ' The four views filter on 17508, 17511, 17509 and 17510 in turn, and each
                        ' is sorted by Code.
                        Dim eisView As DataView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17508, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(0, CType(SU.Fields.PositionCode, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Position Code", EditTypes.Text, 3, True, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        eisView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17511, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(0, CType(SU.Fields.WorkLocation, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Work Location", EditTypes.Text, 4, True, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        eisView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17509, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(0, CType(SU.Fields.PositionTimeFrame, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Position Time Frame", EditTypes.Text, 2, True, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        eisView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17510, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(0, CType(SU.Fields.BilingualLanguageCode, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Bilingual Language Code", EditTypes.Text, 3, False, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        ' The format goes on band 0 here, where BedsStaff puts it on band 1.
                        .SetColumnFormat(CType(SU.Fields.HoursFraction, SU.Fields).ToString, "#.000", 0)
                        .ColumnCellActivation("LegalLastName", Activation.ActivateOnly, 0)
                        .ColumnCellActivation("LegalFirstName", Activation.ActivateOnly, 0)
                        ' Six columns are hidden: three end columns and three service columns.
                        .ColumnHide(CType(SU.Fields.EndDate, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.EndType, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.EndReason, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.ServiceDate, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.ServiceType, SU.Fields).ToString, True)
                        .ColumnHide(CType(SU.Fields.ServiceReason, SU.Fields).ToString, True)

                    ' EisAssignmentSplit attaches position and location lists and a SplitPercent
                    ' summary on bandIndex. On the EIS form it then locks bands 0 and 1 and adds a
                    ' pay code list and a delete button.
                    Case CType(SU.Tables.EisAssignmentSplit, SU.Tables).ToString
                        ' On the EIS state report form the settings below go to band 2; on every
                        ' other form they go to band 0.
                        Dim bandIndex As Integer = 0
                        If suGrid1.SasForm.Name = CType(SU.Forms.frmPrStateReportsEis, SU.Forms).ToString Then
                            bandIndex = 2
                        End If
                        Dim eisData As DataSet = GetDataSet(CType(SU.Procedures.Search.StateReportLookUps, SU.Procedures.Search).ToString, "@StateReportCode", "EIS")
                        Dim eisView As DataView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17508, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(bandIndex, CType(SU.Fields.PositionCode, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Position Code", EditTypes.Text, 3, True, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        eisView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17511, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(bandIndex, CType(SU.Fields.WorkLocation, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Work Location", EditTypes.Text, 4, True, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        ' The summary test reads the band chosen above, so on the EIS form it
                        ' checks band 2, not band 0.
                        If .DisplayLayout.Bands(bandIndex).Summaries.Count = 0 Then
                            ' BottomFixed is passed here, as in the other split and history
                            ' summaries. The grouped summaries elsewhere use the call without
                            ' arguments.
                            .GroupBySummariesInitialize(SummaryDisplayAreas.BottomFixed)
                            .DisplayLayout.Bands(bandIndex).Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False
                            ' "{0:####.00##}" shows two to four decimals with no group separator,
                            ' so 100 shows as "100.00" and 33.3333 as "33.3333".
                            .GroupBySummaryAdd(CType(SU.Fields.SplitPercent, SU.Fields).ToString, "{0:####.00##}", bandIndex)
                        End If
                        ' This block runs only when the EIS form test set bandIndex to 2.
                        If bandIndex = 2 Then
                            ' DontInitialize is reset only on the normal path. An exception
                            ' between these two assignments leaves it True, because the Catch does
                            ' not touch it.
                            .DontInitialize = True
                            ' On the EIS form the pay code dropdown goes on band 1, while the
                            ' position and location lists went on band 2.
                            .DropDownList(1, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, _
                                CType(SU.Fields.PayCodeID, SU.Fields).ToString, "", "Pay Code ID", EditTypes.Number, 3, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                            ' The Blank column becomes a button showing the grid's delete image,
                            ' on bandIndex.
                            .NewButtonColumn(CType(SuGrid.SpecialColumnKeys.Blank, SuGrid.SpecialColumnKeys).ToString, "", suGrid1.ImageDeleteIndex, 0, bandIndex)
                            ' Bands 0 and 1 accept neither new rows nor updates in this layout.
                            .DisplayLayout.Bands(0).Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
                            .DisplayLayout.Bands(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                            .DisplayLayout.Bands(1).Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
                            .DisplayLayout.Bands(1).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                            ' Both upper bands start filtered to rows where MissingIESEntries
                            ' equals True.
                            .ColumnFilterAdd("MissingIESEntries", 0, FilterComparisionOperator.Equals, True, True)
                            .ColumnFilterAdd("MissingIESEntries", 1, FilterComparisionOperator.Equals, True, True)
                            ' ColumnSort is called with 1 each time and with 0, 1 and 2 as the
                            ' second argument.
                            .ColumnSort(1, 0)
                            .ColumnSort(1, 1)
                            .ColumnSort(1, 2)
                            .DontInitialize = False
                        End If

                    ' Assignment history uses the same four EIS lists as EisAssignment, but with
                    ' widths of 10 for location, time frame and language, and with a SplitPercent
                    ' summary on band 0.
                    Case CType(SU.Tables.EisAssignmentHistory, SU.Tables).ToString
                        Dim eisData As DataSet = GetDataSet(CType(SU.Procedures.Search.StateReportLookUps, SU.Procedures.Search).ToString, "@StateReportCode", "EIS")
                        Dim eisView As DataView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17508, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(0, CType(SU.Fields.PositionCode, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Position Code", EditTypes.Text, 3, True, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        eisView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17511, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(0, CType(SU.Fields.WorkLocation, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Work Location", EditTypes.Text, 10, True, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        eisView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17509, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(0, CType(SU.Fields.PositionTimeFrame, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Position Time Frame", EditTypes.Text, 10, False, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        eisView = New DataView(eisData.Tables(0), CType(SU.Fields.StateReportType, SU.Fields).ToString & "=" & 17510, CType(SU.Fields.Code, SU.Fields).ToString, DataViewRowState.CurrentRows)
                        .DropDownList(0, CType(SU.Fields.BilingualLanguageCode, SU.Fields).ToString, CType(SU.Fields.StateReportKey, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Bilingual Language Code", EditTypes.Text, 10, False, eisView, False, CType(SU.Fields.Description, SU.Fields).ToString)
                        If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                            .GroupBySummariesInitialize(SummaryDisplayAreas.BottomFixed)
                            .DisplayLayout.Bands(0).Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False
                            .GroupBySummaryAdd(CType(SU.Fields.SplitPercent, SU.Fields).ToString, "{0:####.00##}", 0)
                        End If

                    ' Liabilities choose their summaries and sort from the Tag text.
                    Case CType(SU.Procedures.Select.Liabilities, SU.Procedures.Select).ToString
                        ' The Tag text is matched against PayeeTypes member names. Any other Tag
                        ' leaves the summaries and sort unchanged.
                        Select Case EVDERELStrings.ToString(.Tag)
                            Case CType(SU.LookUpValues.PayeeTypes.Employee, SU.LookUpValues.PayeeTypes).ToString
                                If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                    .GroupBySummariesInitialize()
                                    .GroupBySummaryAdd(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString)
                                    .GroupBySummaryAdd(CType(SU.Fields.EmployerAmount, SU.Fields).ToString)
                                    .GroupBySummaryAdd(CType(SU.Fields.AmountDue, SU.Fields).ToString)
                                    .GroupBySummaryAdd("Total")
                                End If
                                ' The sort is cleared and rebuilt on every call, unlike the
                                ' summaries, which are added only once.
                                .DisplayLayout.Bands(0).SortedColumns.Clear()
                                ' Employee liabilities are grouped by GroupName and ID and ordered
                                ' by EmployeeID within them.
                                .SortedColumnsAdd(CType(SU.Fields.GroupName, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd("ID", 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.EmployeeID, SU.Fields).ToString, 0, False, False)
                            ' Deduction liabilities total PeriodTotal, Units and EmployeeAmount,
                            ' and are grouped by GroupName and PeriodName.
                            Case CType(SU.LookUpValues.PayeeTypes.Deduction, SU.LookUpValues.PayeeTypes).ToString
                                If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                    .GroupBySummariesInitialize()
                                    .GroupBySummaryAdd(CType(SU.Fields.PeriodTotal, SU.Fields).ToString)
                                    .GroupBySummaryAdd(CType(SU.Fields.Units, SU.Fields).ToString)
                                    .GroupBySummaryAdd(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString)
                                End If
                                .DisplayLayout.Bands(0).SortedColumns.Clear()
                                .SortedColumnsAdd(CType(SU.Fields.GroupName, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.PeriodName, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd("ID", 0, False, False)
                        End Select

                    ' This name is the Liabilities member name with "2" appended, giving
                    ' "Liabilities2". It ignores Tag and always uses the GroupName, PeriodName, ID
                    ' order.
                    Case CType(SU.Procedures.Select.Liabilities, SU.Procedures.Select).ToString & "2"
                        If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                            .GroupBySummariesInitialize()
                            .GroupBySummaryAdd(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString)
                            .GroupBySummaryAdd(CType(SU.Fields.EmployerAmount, SU.Fields).ToString)
                            .GroupBySummaryAdd(CType(SU.Fields.PeriodTotal, SU.Fields).ToString)
                        End If
                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        .SortedColumnsAdd(CType(SU.Fields.GroupName, SU.Fields).ToString, 0, False, True)
                        .SortedColumnsAdd(CType(SU.Fields.PeriodName, SU.Fields).ToString, 0, False, True)
                        .SortedColumnsAdd("ID", 0, False, False)

                    Case CType(SU.Procedures.Select.RetirementContributions, SU.Procedures.Select).ToString
                        ' The columns listed in the empty Case keep their current activation.
                        ' Every other column except NumberOfPeriodsPerYear becomes ActivateOnly.
                        For Each col As UltraGridColumn In .DisplayLayout.Bands(0).Columns
                            Select Case col.Key
                                Case "NumberOfPeriodsPerYear"
                                    ' NumberOfPeriodsPerYear is only right-aligned. It never
                                    ' reaches Case Else, so its activation is left as is.
                                    col.CellAppearance.TextHAlign = HAlign.Right
                                Case CType(SuGrid.SpecialColumnKeys.Blank, SuGrid.SpecialColumnKeys).ToString,
                                     "PeriodEarnings",
                                     "PeriodContribution",
                                     "YearlyContractSalary",
                                     "NumberOfPeriodsBeingContributed",
                                     "PayDate"
                                Case Else
                                    col.CellActivation = Activation.ActivateOnly
                            End Select
                        Next

                    ' Retirement annual rows follow the same pattern as retirement contributions,
                    ' with AnnualReportDate locked and given a number format.
                    Case CType(SU.Procedures.Select.RetirementAnnual, SU.Procedures.Select).ToString
                        For Each col As UltraGridColumn In .DisplayLayout.Bands(0).Columns
                            Select Case col.Key
                                Case "AnnualReportDate"
                                    col.CellActivation = Activation.ActivateOnly
                                    ' With a numeric value, "####" prints the digits without
                                    ' separators and prints nothing for 0.
                                    col.Format = "####"
                                ' These four columns keep their current activation; everything
                                ' else becomes ActivateOnly.
                                Case "EmployeeContributionAmount",
                                     "ReasonCode",
                                     "EmploymentEndDate",
                                     "EmploymentBeginDate"
                                Case Else
                                    col.CellActivation = Activation.ActivateOnly
                            End Select
                        Next

                    ' This Case name is typed as text. The grid attaches the employee lookup,
                    ' locks the name columns and hides FederalTaxID.
                    Case "vprKSUnemployment"
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .ColumnCellActivation(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.LastName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.FirstName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.MiddleName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnHide(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, True)

                    ' State report staff locks nine identity columns, sets lengths, adds three
                    ' Code lists and marks five columns required.
                    Case CType(SU.Procedures.Search.StateReportStaff, SU.Procedures.Search).ToString
                        .ColumnCellActivation(CType(SU.Fields.EmployeeID, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.SocialSecurityNumber, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.LastName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.FirstName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.MiddleName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.Title, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.BirthDate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.Gender, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.EmailAddress, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnLength(CType(SU.Fields.FacilityCode, SU.Fields).ToString, 3, 0)
                        .ColumnLength(CType(SU.Fields.FacilityNumber, SU.Fields).ToString, 6, 0)
                        .ColumnLength(CType(SU.Fields.RetirementNumber, SU.Fields).ToString, 6, 0)
                        .ColumnLength(CType(SU.Fields.FacilityPercent, SU.Fields).ToString, 6, 0)
                        .ColumnLength(CType(SU.Fields.MonthsWorked, SU.Fields).ToString, 6, 0)
                        .ColumnLength(CType(SU.Fields.QualificationCode1, SU.Fields).ToString, 2, 0)
                        .ColumnLength(CType(SU.Fields.QualificationCode2, SU.Fields).ToString, 2, 0)
                        .ColumnLength(CType(SU.Fields.QualificationCode3, SU.Fields).ToString, 2, 0)
                        .ColumnLength(CType(SU.Fields.Comments, SU.Fields).ToString, 70, 0)
                        .ColumnLength(CType(SU.Fields.FiscalYear, SU.Fields).ToString, 6, 0)
                        .ColumnLength(CType(SU.Fields.MonthsEmployed, SU.Fields).ToString, 3, 0)
                        ' These three dropdowns use the literal names "Code" and "Description"
                        ' rather than field members.
                        .DropDownList(0, CType(SU.Fields.RaceEthnicity, SU.Fields).ToString, "Code", "Code", "", "Race/Ethnicity", EditTypes.Text, 1, True, False, "Description")
                        .DropDownList(0, CType(SU.Fields.CareerLadderStage, SU.Fields).ToString, "Code", "Code", "", "Career Ladder Stage", EditTypes.Text, 1, False, False, "Description")
                        .DropDownList(0, CType(SU.Fields.HighestDegree, SU.Fields).ToString, "Code", "Code", "", "Highest Degree", EditTypes.Text, 4, True, False, "Description")
                        ' ColumnRequired is assigned like a property indexed by the column key.
                        .ColumnRequired(CType(SU.Fields.RetirementNumber, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.QualificationCode1, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.QualificationCode2, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.QualificationCode3, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.FiscalYear, SU.Fields).ToString) = True

                    ' The licenses search and the single license select share these lengths and
                    ' required columns. The test at the end of the case splits the two.
                    Case CType(SU.Procedures.Search.StateReportLicenses, SU.Procedures.Search).ToString, CType(SU.Procedures.Select.StateReportLicense, SU.Procedures.Select).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .ColumnLength(CType(SU.Fields.SubjectArea, SU.Fields).ToString, 4, 0)
                        .ColumnLength(CType(SU.Fields.PositionCount, SU.Fields).ToString, 2, 0)
                        .ColumnLength(CType(SU.Fields.DaysWorked, SU.Fields).ToString, 4, 0)
                        .ColumnLength(CType(SU.Fields.HoursFraction, SU.Fields).ToString, 4, 0)
                        .ColumnLength(CType(SU.Fields.SalaryAmount, SU.Fields).ToString, 6, 0)
                        .ColumnLength(CType(SU.Fields.DaysPerWeek, SU.Fields).ToString, 2, 0)
                        .ColumnLength(CType(SU.Fields.CurrentDutiesDescription, SU.Fields).ToString, 70, 0)
                        .ColumnRequired(CType(SU.Fields.SubjectArea, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.PositionCount, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.HoursFraction, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.SalaryAmount, SU.Fields).ToString) = True
                        ' The search result gets ActivateOnly name columns, while the
                        ' single-record select gets validation columns for the names instead.
                        If .DataView.Table.TableName = CType(SU.Procedures.Search.StateReportLicenses, SU.Procedures.Search).ToString Then
                            .ColumnCellActivation(CType(SU.Fields.SocialSecurityNumber, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.LastName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.FirstName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        Else
                            .ColumnAdd(CType(SU.Fields.LastName, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                            .ColumnAdd(CType(SU.Fields.FirstName, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        End If

                    Case CType(SU.Procedures.Search.StateReportCertificates, SU.Procedures.Search).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .ColumnRequired(CType(SU.Fields.DeductionTypeCode, SU.Fields).ToString) = True
                        ' DeductionTypeCode passes 3 twice and License passes 7 twice, where most
                        ' ColumnLength calls pass 0 in that second place.
                        .ColumnLength(CType(SU.Fields.DeductionTypeCode, SU.Fields).ToString, 3, 3)
                        .ColumnRequired(CType(SU.Fields.License, SU.Fields).ToString) = True
                        .ColumnLength(CType(SU.Fields.License, SU.Fields).ToString, 7, 7)
                        .ColumnCellActivation(CType(SU.Fields.LastName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.FirstName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        ' MiddleName is hidden with an explicit band 0.
                        .ColumnHide(CType(SU.Fields.MiddleName, SU.Fields).ToString, True, 0)
                        .ColumnAdd(CType(SU.Fields.EmployeeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)

                    ' The StateReportEmployee table and the select of the same name share the
                    ' employee lookup and the assignment list.
                    Case CType(SU.Tables.StateReportEmployee, SU.Tables).ToString, CType(SU.Procedures.Select.StateReportEmployee, SU.Procedures.Select).ToString
                        Dim assignmentBand As Integer = 0
                        ' The employee lookup closes with an empty string, where most employee
                        ' lookups pass the FirstName and LastName array.
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, "")
                        ' Only the table name hides and sizes the band 1 columns; the procedure
                        ' name skips them.
                        If WhichX = CType(SU.Tables.StateReportEmployee, SU.Tables).ToString Then
                            .ColumnCellActivation(CType(SU.Fields.SocialSecurityNumber, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.LastName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.FirstName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation("MiddleInitial", Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.Title, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.StaffType, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnHide(CType(SU.Fields.LastName, SU.Fields).ToString, True, 1)
                            .ColumnHide(CType(SU.Fields.FirstName, SU.Fields).ToString, True, 1)
                            .ColumnHide(CType(SU.Fields.StaffType, SU.Fields).ToString, True, 1)
                            .ColumnHide(CType(SU.Fields.FederalTaxID, SU.Fields).ToString, True, 1)
                            ' The three band 1 lengths pass 1 as the last argument.
                            .ColumnLength(CType(SU.Fields.HoursPerWeek, SU.Fields).ToString, 3, 0, 1)
                            .ColumnLength(CType(SU.Fields.SupervisorCode, SU.Fields).ToString, 3, 0, 1)
                            .ColumnLength(CType(SU.Fields.CreditHours, SU.Fields).ToString, 7, 0, 1)
                        End If
                        ' The assignment dropdown goes on band 1 when a child band exists, and on
                        ' band 0 otherwise.
                        If suGrid1.DisplayLayout.Bands.Count > 1 Then
                            assignmentBand = 1
                        End If
                        ' "@" plus the StateReportCode member name gives "@StateReportCode", the
                        ' same parameter name written out literally in the BEDS and EIS cases.
                        Dim assignmentView As DataView = GetDataView(CType(SU.Procedures.Search.StateReportLookUps, SU.Procedures.Search).ToString, "@" & CType(SU.Fields.StateReportCode, SU.Fields).ToString, _
                            CType(SU.Fields.AssignmentCode, SU.Fields).ToString)
                        ' assignmentBand is band 1 or band 0, as chosen by the test just above.
                        .DropDownList(assignmentBand, CType(SU.Fields.AssignmentCode, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, CType(SU.Fields.Code, SU.Fields).ToString, "", "", "Assignment Code", EditTypes.Text, 2, True, assignmentView, False, "")

                    ' Two assignment columns become focus-only, and nothing else changes.
                    Case CType(SU.Procedures.Search.StateReportAssignments, SU.Procedures.Search).ToString
                        .ColumnCellActivation(CType(SU.Fields.AssignmentDays, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.ContractAmount, SU.Fields).ToString, Activation.ActivateOnly, 0)

                    Case CType(SU.Procedures.Search.StateReportRace, SU.Procedures.Search).ToString
                        ' Race codes 1 to 5 use the same literal Code field and a width of 2. Only
                        ' the column and the caption differ.
                        .DropDownList(0, CType(SU.Fields.RaceCode1, SU.Fields).ToString, "Code", "Code", "", "Race 1 Code", EditTypes.Text, 2, False, False, "")
                        .DropDownList(0, CType(SU.Fields.RaceCode2, SU.Fields).ToString, "Code", "Code", "", "Race 2 Code", EditTypes.Text, 2, False, False, "")
                        .DropDownList(0, CType(SU.Fields.RaceCode3, SU.Fields).ToString, "Code", "Code", "", "Race 3 Code", EditTypes.Text, 2, False, False, "")
                        .DropDownList(0, CType(SU.Fields.RaceCode4, SU.Fields).ToString, "Code", "Code", "", "Race 4 Code", EditTypes.Text, 2, False, False, "")
                        .DropDownList(0, CType(SU.Fields.RaceCode5, SU.Fields).ToString, "Code", "Code", "", "Race 5 Code", EditTypes.Text, 2, False, False, "")
                        .DropDownList(0, CType(SU.Fields.ParaprofessionalAssessmentPassed, SU.Fields).ToString, "Code", "Code", "", "Paraprofessional Assessment Passed Flag", EditTypes.Text, 1, False, False, "")
                        .DropDownList(0, CType(SU.Fields.EducationAttained, SU.Fields).ToString, "Code", "Code", "", "Education Attained", EditTypes.Text, 2, False, False, "")
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .ColumnCellActivation(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.SocialSecurityNumber, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.LastName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.FirstName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation("MiddleInitial", Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.Title, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.BirthDate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.Gender, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        .ColumnCellActivation(CType(SU.Fields.StaffType, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        ' UniqueID is hidden after the activation calls.
                        .ColumnHide(CType(SU.Fields.UniqueID, SU.Fields).ToString, True)

                    ' AccountSplit, PayCodeAccountSplit and DeductionAccountSplit share one
                    ' layout. It sets an account lookup, bottom summaries, sort indicators and
                    ' captions, and a Tag choice between percent and amount entry.
                    Case CType(SU.Tables.AccountSplit, SU.Tables).ToString, CType(SU.Tables.PayCodeAccountSplit, SU.Tables).ToString, CType(SU.Tables.DeductionAccountSplit, SU.Tables).ToString
                        ' This account lookup passes True twice, unlike the other account lookups,
                        ' which pass False then True.
                        .DropDownList(0, CType(SU.Fields.ChartOfAccountID, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountID, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, _
                            "Chart of Account Number", EditTypes.Text, 20, True, True, CType(SU.Fields.ChartOfAccountDescription, SU.Fields).ToString)
                        .ColumnHide(CType(SU.Fields.ChartOfAccountDescription, SU.Fields).ToString, True)
                        If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                            .GroupBySummariesInitialize(SummaryDisplayAreas.BottomFixed)
                            .DisplayLayout.Bands(0).Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False
                            ' SplitPercent and SplitAmount totals use the same pattern, so a total
                            ' of 250.125 shows as "250.125".
                            .GroupBySummaryAdd(CType(SU.Fields.SplitPercent, SU.Fields).ToString, "{0:####.00##}", 0)
                            .GroupBySummaryAdd(CType(SU.Fields.SplitAmount, SU.Fields).ToString, "{0:####.00##}", 0)
                        End If
                        ' Disabled sort indicators stop users from sorting on the two split
                        ' columns by clicking their headers. Only the account column shows an
                        ' ascending indicator.
                        .ColumnSortIndicator(CType(SU.Fields.ChartOfAccountID, SU.Fields).ToString, SortIndicator.Ascending)
                        .ColumnSortIndicator(CType(SU.Fields.SplitPercent, SU.Fields).ToString, SortIndicator.Disabled)
                        .ColumnSortIndicator(CType(SU.Fields.SplitAmount, SU.Fields).ToString, SortIndicator.Disabled)
                        .ColumnHeader(CType(SU.Fields.SplitAmount, SU.Fields).ToString, "Enter Dollars")
                        .ColumnHeader(CType(SU.Fields.SplitPercent, SU.Fields).ToString, "Enter Percents")
                        ' "####.00##" has no group separator, so 12345.5 shows as "12345.50".
                        .SetColumnFormat(CType(SU.Fields.SplitPercent, SU.Fields).ToString, "####.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.SplitAmount, SU.Fields).ToString, "####.00##", 0)
                        ' The Tag decides whether percent or amount is entered, and the other
                        ' column is locked with its header disabled. Any other Tag leaves both
                        ' columns as set above.
                        Select Case EVDERELStrings.ToString(suGrid1.Tag)
                            Case CType(SU.Fields.SplitPercent, SU.Fields).ToString
                                ' The other column's header is disabled and the entry column's
                                ' header is re-enabled. A later call with the other Tag therefore
                                ' reverses the lock instead of leaving both columns locked.
                                .DisplayLayout.Bands(0).Columns(CType(SU.Fields.SplitAmount, SU.Fields).ToString).Header.Enabled = False
                                .ColumnCellActivation(CType(SU.Fields.SplitAmount, SU.Fields).ToString, Activation.NoEdit, 0)
                                .DisplayLayout.Bands(0).Columns(CType(SU.Fields.SplitPercent, SU.Fields).ToString).Header.Enabled = True
                                .ColumnCellActivation(CType(SU.Fields.SplitPercent, SU.Fields).ToString, Activation.AllowEdit, 0)
                            Case CType(SU.Fields.SplitAmount, SU.Fields).ToString
                                .DisplayLayout.Bands(0).Columns(CType(SU.Fields.SplitPercent, SU.Fields).ToString).Header.Enabled = False
                                .ColumnCellActivation(CType(SU.Fields.SplitPercent, SU.Fields).ToString, Activation.NoEdit, 0)
                                .DisplayLayout.Bands(0).Columns(CType(SU.Fields.SplitAmount, SU.Fields).ToString).Header.Enabled = True
                                .ColumnCellActivation(CType(SU.Fields.SplitAmount, SU.Fields).ToString, Activation.AllowEdit, 0)
                        End Select

                    ' Timecards take one of three paths. The leave adjustments form leaves the
                    ' case early, the edit modes get dropdowns, and other modes get grouping and
                    ' Totals.
                    Case CType(SU.Procedures.Search.Timecards, SU.Procedures.Search).ToString, CType(SU.Procedures.Select.Timecard, SU.Procedures.Select).ToString, CType(SU.Procedures.Select.Timecards, SU.Procedures.Select).ToString
                        .ColumnHide(CType(SU.Fields.Classification, SU.Fields).ToString, True)
                        .ColumnHide("SubstituteCount", True)
                        ' On the leave adjustments form, Exit Select skips everything after this
                        ' block in the case, including the Hours, Units and EmployeeAmount formats
                        ' at its end.
                        If .ParentForm.Name = CType(SU.Forms.frmPrLeaveAdjustments, SU.Forms).ToString Then
                            .ColumnHide(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.Dollars, SU.Fields).ToString, True)
                            .ColumnHeader(CType(SU.Fields.StartDate, SU.Fields).ToString, "Adjustment Date")
                            .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                                CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                                New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                            .DropDownList(0, CType(SU.Fields.LeaveKey, SU.Fields).ToString, CType(SU.Fields.LeaveKey, SU.Fields).ToString, _
                                CType(SU.Fields.LeaveID, SU.Fields).ToString, "", "Leave ID", EditTypes.Number, 10, True, False, CType(SU.Fields.LeaveDescription, SU.Fields).ToString)
                            ' LeaveKey, Earned and Taken move to visible positions 3, 4 and 5, in
                            ' that order.
                            .ColumnVisiblePositionSet(CType(SU.Fields.LeaveKey, SU.Fields).ToString, 3)
                            .ColumnVisiblePositionSet("Earned", 4)
                            .ColumnVisiblePositionSet("Taken", 5)
                            .ColumnSort(2)
                            Exit Select
                        End If
                        ' BatchKeyFieldName receives the member itself, not its name as text.
                        .BatchKeyFieldName = SU.Fields.BatchKey
                        .ColumnAdd(CType(SU.Fields.PayCodeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        .ColumnAdd(CType(SU.Fields.Earnings, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        ' LeaveHours is hidden before either layout below runs.
                        .ColumnHide(CType(SU.Fields.LeaveHours, SU.Fields).ToString, True)
                        ' EditFields and EditPackage get the entry layout with dropdowns. Any
                        ' other mode gets the grouped display below, where the band 0 dropdowns
                        ' are disabled.
                        If .Editable = GridEditOptions.EditFields Or suGrid1.Editable = GridEditOptions.EditPackage Then
                            ' The employee, pay code and checking account lookups pass their ID
                            ' field again as the fifth argument, as the adjustment case does.
                            .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                                CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, _
                                New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                            .DropDownList(0, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, _
                                CType(SU.Fields.PayCodeID, SU.Fields).ToString, CType(SU.Fields.PayCodeID, SU.Fields).ToString, "Pay Code ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                            .DropDownList(0, CType(SU.Fields.CheckingAccountKey, SU.Fields).ToString, CType(SU.Fields.CheckingAccountKey, SU.Fields).ToString, _
                                CType(SU.Fields.CheckingAccountID, SU.Fields).ToString, CType(SU.Fields.CheckingAccountID, SU.Fields).ToString, "Checking Account ID", EditTypes.Number, 10, True, False, CType(SU.Fields.CheckingAccountDescription, SU.Fields).ToString)
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            ' In the edit layout, rows are ordered by EmployeeKey alone.
                            .SortedColumnsAdd(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, 0, False, False)
                            ' Dollars is shown again here. The display layout hides it.
                            .ColumnHide(CType(SU.Fields.Dollars, SU.Fields).ToString, False)
                            .ColumnCellActivation(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.Dollars, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnAdd(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                            ' UnitsValidation is added through the two-argument ColumnAdd.
                            .ColumnAdd(CType(SU.Fields.Units, SU.Fields).ToString & "Validation", True)
                            .DropDownList(0, CType(SU.Fields.ImportOverrideExpenseAccount, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountID, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, _
                                "Import Override Expense Account", EditTypes.Text, 20, False, True, CType(SU.Fields.ChartOfAccountDescription, SU.Fields).ToString)
                            ' The keys here are "EmployeeLastName" and "EmployeeFirstName". They
                            ' are separate from the plain LastName and FirstName columns hidden on
                            ' other forms.
                            .ColumnCellActivation("Employee" & CType(SU.Fields.LastName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation("Employee" & CType(SU.Fields.FirstName, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            If .ParentForm.Name = CType(SU.Forms.frmPrTimecardEntry, SU.Forms).ToString Then
                                ' This repeats the enclosing test, so in the edit layout these
                                ' four columns are always ActivateOnly on the timecard entry form.
                                If .Editable = GridEditOptions.EditFields Or suGrid1.Editable = GridEditOptions.EditPackage Then
                                    .ColumnCellActivation(CType(SU.Fields.TimecardDate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(CType(SU.Fields.PayCodeKey, SU.Fields).ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(CType(SU.Fields.AddedBy, SU.Fields).ToString, Activation.ActivateOnly, 0)
                                End If
                            Else
                                ' Other parent forms hide LastName and FirstName. The timecard
                                ' entry form keeps them and locks four columns instead.
                                .ColumnHide(CType(SU.Fields.LastName, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.FirstName, SU.Fields).ToString, True)
                            End If
                        Else
                            ' The display layout hides eleven columns before Tag picks between the
                            ' plain and grouped forms.
                            .ColumnHide(CType(SU.Fields.TimecardID, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.FirstName, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.LastName, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.StartDate, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.EntryDate, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.Comments, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.Dollars, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.LeaveHours, SU.Fields).ToString, True)
                            .ColumnHide(CType(SU.Fields.Classification, SU.Fields).ToString, True)
                            .ColumnHide("SubstituteCount", True)
                            ' Only these two Tag values hide Totals, compared case-insensitively;
                            ' every other Tag shows it.
                            Select Case EVDERELStrings.ToString(.Tag)
                                Case "tsbDisplayAllNoTotals",
                                     "tsbEmployeeOnly"
                                    .ColumnHide("Totals", True)
                                Case Else
                                    .ColumnHide("Totals", False)
                            End Select
                            ' tgc is read once, before the four moves, from the column with the
                            ' highest index in the collection. That column is not necessarily the
                            ' rightmost one on screen. While Totals is not yet in the table, it is
                            ' some other column.
                            Dim tgc As Integer = .DisplayLayout.Bands(0).Columns(.DisplayLayout.Bands(0).Columns.Count - 1).Header.VisiblePosition
                            ' The moves run in the order AddedBy, CheckingAccountID, CheckNumber,
                            ' DateEntered, and all of them target the same position.
                            .ColumnVisiblePositionSet(CType(SU.Fields.AddedBy, SU.Fields).ToString, tgc)
                            .ColumnVisiblePositionSet(CType(SU.Fields.CheckingAccountID, SU.Fields).ToString, tgc)
                            .ColumnVisiblePositionSet(CType(SU.Fields.CheckNumber, SU.Fields).ToString, tgc)
                            .ColumnVisiblePositionSet(CType(SU.Fields.DateEntered, SU.Fields).ToString, tgc)
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            ' This switch must use the same Tag values as the one above, so that
                            ' Totals is hidden exactly when it is not the leading sort.
                            Select Case EVDERELStrings.ToString(.Tag)
                                Case "tsbDisplayAllNoTotals",
                                     "tsbEmployeeOnly"
                                    ' These five keys are the same as in the grouped order below,
                                    ' without Totals in front.
                                    .SortedColumnsAdd(CType(SU.Fields.EmployeeID, SU.Fields).ToString, 0, False, False)
                                    .SortedColumnsAdd(CType(SU.Fields.PayCodeID, SU.Fields).ToString, 0, False, False)
                                    .SortedColumnsAdd(CType(SU.Fields.StartDate, SU.Fields).ToString, 0, False, False)
                                    .SortedColumnsAdd(CType(SU.Fields.EntryDate, SU.Fields).ToString, 0, False, False)
                                    .SortedColumnsAdd(CType(SU.Fields.PayPeriod, SU.Fields).ToString, 0, False, False)

                                Case Else
                                    ' Only the grouped Tags switch the band to OutlookGroupBy.
                                    .DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
                                    ' Totals is added to the bound DataTable itself, so every view
                                    ' on that table gains the column. It holds no values, so every
                                    ' row has DBNull in it, and sorting on it first keeps all rows
                                    ' together.
                                    If .DataView.Table.Columns.IndexOf("Totals") < 0 Then
                                        .DontInitialize = True
                                        ' DontInitialize wraps the schema change and is reset only
                                        ' on the normal path. An exception here leaves it True,
                                        ' because the Catch does not touch it.
                                        .DataView.Table.Columns.Add("Totals", GetType(Decimal))
                                        ' The sort is cleared again after the schema change,
                                        ' before the keys below are added.
                                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                                        .DontInitialize = False
                                    End If
                                    ' Hours, Units and Earnings are summed, and the summaries are
                                    ' added only once per grid.
                                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                        .GroupBySummariesInitialize()
                                        .GroupBySummaryAdd(CType(SU.Fields.Hours, SU.Fields).ToString)
                                        .GroupBySummaryAdd(CType(SU.Fields.Units, SU.Fields).ToString)
                                        .GroupBySummaryAdd(CType(SU.Fields.Earnings, SU.Fields).ToString)
                                    End If
                                    ' Totals and EmployeeID pass True as the fourth argument,
                                    ' while the last four keys pass False.
                                    .SortedColumnsAdd("Totals", 0, False, True)
                                    .SortedColumnsAdd(CType(SU.Fields.EmployeeID, SU.Fields).ToString, 0, False, True)
                                    .SortedColumnsAdd(CType(SU.Fields.PayCodeID, SU.Fields).ToString, 0, False, False)
                                    .SortedColumnsAdd(CType(SU.Fields.StartDate, SU.Fields).ToString, 0, False, False)
                                    .SortedColumnsAdd(CType(SU.Fields.EntryDate, SU.Fields).ToString, 0, False, False)
                                    .SortedColumnsAdd(CType(SU.Fields.PayPeriod, SU.Fields).ToString, 0, False, False)
                            End Select
                            ' In the display layout, the band 0 dropdown cells are disabled.
                            .DropDownListActivation(0, Activation.Disabled)
                        End If
                        ' These formats apply to both the edit and display layouts. The leave
                        ' adjustments form never reaches them because it left the case earlier.
                        .SetColumnFormat(CType(SU.Fields.Hours, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.Units, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString, "#,###.00##", 0)

                    Case CType(SU.Tables.Substitutes, SU.Tables).ToString
                        ' Forms other than these two get no settings for the substitutes table.
                        Select Case .ParentForm.Name
                            Case CType(SU.Forms.frmPrSubstitutes, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrSubstituteTimecards, SU.Forms).ToString
                                ' Units is formatted and locked, LeaveHours is hidden, and
                                ' PostingDate and BatchDescription are locked.
                                .SetColumnFormat(CType(SU.Fields.Units, SU.Fields).ToString, "#,###.00##", 0)
                                .ColumnHide(CType(SU.Fields.LeaveHours, SU.Fields).ToString, True)
                                .ColumnCellActivation(CType(SU.Fields.Units, SU.Fields).ToString, Activation.ActivateOnly, 0)
                                .ColumnCellActivation(CType(SU.Fields.PostingDate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                                .ColumnCellActivation(CType(SU.Fields.BatchDescription, SU.Fields).ToString, Activation.ActivateOnly, 0)
                        End Select

                    Case CType(SU.Procedures.Search.Overrides, SU.Procedures.Search).ToString
                        ' Included gets the same ColumnCellDeactivation call that Selected gets
                        ' elsewhere.
                        .ColumnCellDeactivation(CType(SU.Fields.Included, SU.Fields).ToString, Activation.ActivateOnly, True, 0)

                    Case CType(SU.Tables.PayPeriod, SU.Tables).ToString
                        ' Only frmPrPayPeriods changes this grid. Other forms get nothing for pay
                        ' periods.
                        If .ParentForm.Name = CType(SU.Forms.frmPrPayPeriods, SU.Forms).ToString Then
                            .ColumnLength(CType(SU.Fields.NumberOfPeriods, SU.Fields).ToString, 2, 0)
                            .ColumnCellDeactivation(CType(SU.Fields.Selected, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                        End If

                    Case CType(SU.Tables.ImportLog, SU.Tables).ToString
                        ' Import logs stretch the last column through ExtendLastColumn.
                        .ExtendLastColumn()

                    Case CType(SU.Tables.DeductionWeek, SU.Tables).ToString
                        ' This overload takes an explicit SqlParameter array for @Description,
                        ' where other lookups pass the parameter name and value separately.
                        Dim weekView As DataView = GetDataView(CType(SU.Procedures.Search.LookUpValues, SU.Procedures.Search).ToString, _
                            New SqlParameter() {New SqlParameter("@Description", CType(SU.LookUpValues.LookUpListDescriptions.FrequencyType, SU.LookUpValues.LookUpListDescriptions).ToString)})
                        ' The captions are changed, and the two columns removed, on the lookup
                        ' table itself, not just on this view. Remove throws ArgumentException
                        ' when either column is absent, and setup then ends in the Catch.
                        With weekView.Table.Columns
                            .Item(CType(SU.Fields.LookUpDescription, SU.Fields).ToString).Caption = "Week Number Description"
                            .Item(CType(SU.Fields.LookUpCode, SU.Fields).ToString).Caption = "Week Number"
                            .Remove(CType(SU.Fields.LookUpAbbreviation, SU.Fields).ToString)
                            .Remove(CType(SU.Fields.LookUpTag, SU.Fields).ToString)
                        End With
                        ' The dropdown gets weekView only after its captions and columns have been
                        ' changed.
                        .DropDownList(0, CType(SU.Fields.DeductionFrequency, SU.Fields).ToString, CType(SU.Fields.LookUpKey, SU.Fields).ToString, _
                            CType(SU.Fields.LookUpDescription, SU.Fields).ToString, "", "", "Week Number for Deductions", EditTypes.Number, 5, True, weekView, False, "")

                    Case CType(SU.Tables.ImportEmployee, SU.Tables).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)

                    Case CType(SU.Tables.ImportTransaction, SU.Tables).ToString
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, "", "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .DropDownList(0, CType(SU.Fields.DeductionKey, SU.Fields).ToString, CType(SU.Fields.DeductionKey, SU.Fields).ToString, _
                            CType(SU.Fields.DeductionID, SU.Fields).ToString, "", "Deduction ID", EditTypes.Number, 10, True, False, CType(SU.Fields.DeductionDescription, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.TaxKey, SU.Fields).ToString, CType(SU.Fields.TaxKey, SU.Fields).ToString, _
                            CType(SU.Fields.TaxID, SU.Fields).ToString, "", "Tax ID", EditTypes.Number, 10, True, False, CType(SU.Fields.TaxDescription, SU.Fields).ToString)
                        ' The payee lookup is keyed by EntityKey, as the employee lookup is, and
                        ' closes with PayeeName.
                        .DropDownList(0, CType(SU.Fields.PayeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.PayeeID, SU.Fields).ToString, "", "Payee ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayeeName, SU.Fields).ToString)
                        .DropDownList(0, CType(SU.Fields.ImportOverrideExpenseAccount, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountID, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, _
                            "Import Override Expense Account", EditTypes.Text, 20, False, True, CType(SU.Fields.ChartOfAccountDescription, SU.Fields).ToString)
                        ' This is set before the resize call below, so the resize runs with this
                        ' value in place.
                        .AutoResizeMaxCharacters = 0
                        ' Message is sized to its visible rows.
                        .ColumnPerformAutoResize(CType(SU.Fields.Message, SU.Fields).ToString, PerformAutoSizeType.VisibleRows, 0)

                    Case CType(SU.Procedures.Select.TimecardHours, SU.Procedures.Select).ToString
                        ' TimecardHours always ends in EditFields mode, which is set after the
                        ' summaries and sort.
                        .DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
                        ' Units, EmployeeAmount and HoursAdjusted are summed, with rows grouped by
                        ' EmployeeID and ordered by PayCodeID, once per grid.
                        If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                            .GroupBySummariesInitialize()
                            .GroupBySummaryAdd(CType(SU.Fields.Units, SU.Fields).ToString)
                            .GroupBySummaryAdd(CType(SU.Fields.EmployeeAmount, SU.Fields).ToString)
                            .GroupBySummaryAdd(CType(SU.Fields.HoursAdjusted, SU.Fields).ToString)
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            .SortedColumnsAdd(CType(SU.Fields.EmployeeID, SU.Fields).ToString, 0, False, True)
                            .SortedColumnsAdd(CType(SU.Fields.PayCodeID, SU.Fields).ToString, 0, False, False)
                        End If
                        .Editable = GridEditOptions.EditFields
                        .ColumnCellDeactivation(CType(SU.Fields.HoursAdjusted, SU.Fields).ToString, Activation.ActivateOnly, True, 0)

                    Case CType(SU.Tables.ManualEntry, SU.Tables).ToString
                        ' A manual entry row requires ReferenceNumber, StartDate and EntryDate.
                        .ColumnRequired(CType(SU.Fields.ReferenceNumber, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.StartDate, SU.Fields).ToString) = True
                        .ColumnRequired(CType(SU.Fields.EntryDate, SU.Fields).ToString) = True

                    Case CType(SU.Tables.EmployeeDeduction, SU.Tables).ToString
                        ' The nested With names the same grid as the outer one, so the calls
                        ' inside it act on suGrid1 as before.
                        With suGrid1
                            .ColumnHide(CType(SU.Fields.ProcessOrder, SU.Fields).ToString, True)
                            .ColumnCellActivation(CType(SU.Fields.DeductionID, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.DeductionDescription, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.WaiveEmployee, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.WaiveEmployer, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.StopDate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            ' The stop date and the two waive columns are narrowed to the width of
                            ' their headers.
                            .ColumnShrinkToHeader(CType(SU.Fields.StopDate, SU.Fields).ToString, 0)
                            .ColumnShrinkToHeader(CType(SU.Fields.WaiveEmployee, SU.Fields).ToString, 0)
                            .ColumnShrinkToHeader(CType(SU.Fields.WaiveEmployer, SU.Fields).ToString, 0)
                        End With
                        Select Case suGrid1.ParentForm.Name
                            ' Select Case takes the first Case that matches. Under Option Compare
                            ' Text the range "frmPrStateReports" To "frmPrStateReportszzz" also
                            ' contains frmPrStateReportsKpers, Eis, Taxes, Trs and Unemployment.
                            ' Listing those forms here sends them to Grid403bDeductions instead of
                            ' GridStateReportsDeductions, so this Case must stay above the next
                            ' one.
                            Case "frmPr403b" To "frmPr403bzzz",
                                 CType(SU.Forms.frmPrStateReportsKpers, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrStateReportsEis, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrStateReportsTaxes, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrStateReportsTrs, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrStateReportsUnemployment, SU.Forms).ToString
                                Grid403bDeductions(suGrid1)
                            ' Other forms in the state reports range get
                            ' GridStateReportsDeductions. Forms outside both ranges get only the
                            ' settings above.
                            Case "frmPrStateReports" To "frmPrStateReportszzz"
                                GridStateReportsDeductions(suGrid1)
                        End Select

                    ' Leave reports change only on the EIS form. Every other SasForm leaves the
                    ' grid as it is.
                    Case CType(SU.Tables.LeaveReport, SU.Tables).ToString
                        Select Case .SasForm.Name
                            Case CType(SU.Forms.frmPrStateReportsEis, SU.Forms).ToString
                                ' ColumnCode is hidden inside the dropdown's own list; the grid
                                ' column itself is not hidden by this call.
                                Dim leaveDrop As suGridDropDown = .DropDownList(0, CType(SU.Fields.ColumnCode, SU.Fields).ToString, CType(SU.Fields.ColumnCode, SU.Fields).ToString, "LeaveType", "", "Leave Type", EditTypes.Text, 10, False, False, "")
                                leaveDrop.ColumnHide(CType(SU.Fields.ColumnCode, SU.Fields).ToString, True)
                                ' ColumnCode gets the ColumnCellDeactivation call with
                                ' ActivateOnly and True.
                                .ColumnCellDeactivation(CType(SU.Fields.ColumnCode, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                                ' DataView.Sort orders the bound view itself, so every control
                                ' using this view sees the LeaveID order. The indicator only
                                ' displays it.
                                .DataView.Sort = CType(SU.Fields.LeaveID, SU.Fields).ToString
                                .ColumnSortIndicator(CType(SU.Fields.LeaveID, SU.Fields).ToString, SortIndicator.Ascending)
                                ' Selected is hidden on the EIS form.
                                .ColumnHide(CType(SU.Fields.Selected, SU.Fields).ToString, True)
                        End Select

                    Case CType(SU.Tables.PayCodeReport, SU.Tables).ToString
                        Select Case .SasForm.Name
                            Case CType(SU.Forms.frmPrPayCodeSetup, SU.Forms).ToString
                                ' If an exception occurs inside the loop, Initializing stays True,
                                ' because the Catch does not reset it.
                                .Initializing = True
                                ' ColumnCode is hidden and EditFields is set before the column
                                ' loop.
                                .ColumnHide(CType(SU.Fields.ColumnCode, SU.Fields).ToString, True)
                                .Editable = GridEditOptions.EditFields
                                Dim colIndex As Integer
                                ' On the pay code setup form only Selected, PeriodName and RateID
                                ' stay editable, and every other column becomes ActivateOnly.
                                ' RateID entries are capped at 15 characters.
                                For colIndex = 0 To .DisplayLayout.Bands(0).Columns.Count - 1
                                    With .DisplayLayout.Bands(0).Columns(colIndex)
                                        Select Case .Key
                                            Case CType(SU.Fields.Selected, SU.Fields).ToString,
                                                 CType(SU.Fields.PeriodName, SU.Fields).ToString
                                                .CellActivation = Activation.AllowEdit
                                            Case CType(SU.Fields.RateID, SU.Fields).ToString
                                                .CellActivation = Activation.AllowEdit
                                                .MaxLength = 15
                                            Case Else
                                                .CellActivation = Activation.ActivateOnly
                                        End Select
                                    End With
                                Next
                                ' Initializing is cleared only after every column has been set.
                                .Initializing = False
                            Case CType(SU.Forms.frmPrStateReportsKpers, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrStateReportsEis, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrStateReportsIpers, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrStateReportsUnemployment, SU.Forms).ToString
                                ' These four state report forms hide PeriodName, RateID and
                                ' Selected, and move ColumnCode to position 1.
                                .ColumnHide(CType(SU.Fields.PeriodName, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.RateID, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.Selected, SU.Fields).ToString, True)
                                .ColumnVisiblePositionSet(CType(SU.Fields.ColumnCode, SU.Fields).ToString, 1)
                                ' The pay type dropdown is keyed by ColumnCode with PayType as its
                                ' field. The list's own ColumnCode column is hidden next.
                                Dim payTypeDrop As suGridDropDown = .DropDownList(0, CType(SU.Fields.ColumnCode, SU.Fields).ToString, CType(SU.Fields.ColumnCode, SU.Fields).ToString, "PayType", "", "Pay Type", EditTypes.Text, 10, False, False, "")
                                payTypeDrop.ColumnHide(CType(SU.Fields.ColumnCode, SU.Fields).ToString, True)
                                .ColumnCellDeactivation(CType(SU.Fields.ColumnCode, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                                ' Sorting the view by PayCodeID matches the ascending indicator
                                ' that is set next.
                                .DataView.Sort = CType(SU.Fields.PayCodeID, SU.Fields).ToString
                                .ColumnSortIndicator(CType(SU.Fields.PayCodeID, SU.Fields).ToString, SortIndicator.Ascending)
                            Case CType(SU.Forms.frmPrStateReportsTaxes, SU.Forms).ToString
                                .ColumnHide(CType(SU.Fields.PeriodName, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.RateID, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.Selected, SU.Fields).ToString, True)
                                Dim dv As DataView = GetDataView(CType(SU.Procedures.Search.LookUpValues, SU.Procedures.Search).ToString, "@Description", _
                                    CType(SU.LookUpValues.LookUpListDescriptions.ReportColumnCode, SU.LookUpValues.LookUpListDescriptions).ToString)
                                ' This keeps lookup rows whose LookUpTag contains P; the tax grid
                                ' below filters the same list on T.
                                dv.RowFilter = CType(SU.Fields.LookUpTag, SU.Fields).ToString & " like '%P%'"
                                ' suGrid1 is named directly instead of through the With block, and
                                ' both refer to the same grid.
                                suGrid1.DropDownList(0, CType(SU.Fields.ColumnCode, SU.Fields).ToString, CType(SU.Fields.LookUpKey, SU.Fields).ToString, _
                                    CType(SU.Fields.LookUpAbbreviation, SU.Fields).ToString, "", "", "Report Column Code", EditTypes.Text, 2, False, dv, False, CType(SU.Fields.LookUpDescription, SU.Fields).ToString)
                                .ColumnCellDeactivation(CType(SU.Fields.ColumnCode, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                                ' Here only the indicator is set, and the view's Sort is left
                                ' unchanged, unlike the other state report forms above.
                                .ColumnSortIndicator(CType(SU.Fields.PayCodeID, SU.Fields).ToString, SortIndicator.Ascending)
                            Case Else
                                ' Other forms hide ColumnCode, PeriodName and RateID.
                                .ColumnHide(CType(SU.Fields.ColumnCode, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.PeriodName, SU.Fields).ToString, True)
                                .ColumnHide(CType(SU.Fields.RateID, SU.Fields).ToString, True)
                        End Select

                    Case CType(SU.Procedures.Search.StateReportLookUps, SU.Procedures.Search).ToString
                        ' FieldID and Amount1 are hidden on the state report lookups grid.
                        .ColumnHide("FieldID", True)
                        .ColumnHide("Amount1", True)

                    Case CType(SU.Tables.TaxReport, SU.Tables).ToString
                        Select Case .SasForm.Name
                            Case CType(SU.Forms.frmPrStateReportsTaxes, SU.Forms).ToString
                                Dim dv As DataView = GetDataView(CType(SU.Procedures.Search.LookUpValues, SU.Procedures.Search).ToString, "@Description", _
                                    CType(SU.LookUpValues.LookUpListDescriptions.ReportColumnCode, SU.LookUpValues.LookUpListDescriptions).ToString)
                                ' Rows whose LookUpTag contains T are kept. A tag holding both P
                                ' and T therefore appears in both the pay code list and the tax
                                ' list.
                                dv.RowFilter = CType(SU.Fields.LookUpTag, SU.Fields).ToString & " like '%T%'"
                                suGrid1.DropDownList(0, CType(SU.Fields.ColumnCode, SU.Fields).ToString, CType(SU.Fields.LookUpKey, SU.Fields).ToString, _
                                    CType(SU.Fields.LookUpAbbreviation, SU.Fields).ToString, "", "", "Report Column Code", EditTypes.Text, 2, False, dv, False, CType(SU.Fields.LookUpDescription, SU.Fields).ToString)
                                .ColumnCellDeactivation(CType(SU.Fields.ColumnCode, SU.Fields).ToString, Activation.ActivateOnly, True, 0)
                                .ColumnSortIndicator(CType(SU.Fields.TaxID, SU.Fields).ToString, SortIndicator.Ascending)
                                .ColumnHide(CType(SU.Fields.Selected, SU.Fields).ToString, True)
                            Case Else
                                ' Other forms only hide ColumnCode.
                                .ColumnHide(CType(SU.Fields.ColumnCode, SU.Fields).ToString, True)
                        End Select
                    ' This Case name is typed as text.
                    Case "SutaReport"
                        Dim c As UltraGridColumn
                        For Each c In .DisplayLayout.Bands(0).Columns
                            ' Only columns whose type is System.Decimal become editable. Double,
                            ' Integer and all other columns become ActivateOnly.
                            Select Case c.DataType.Name
                                Case "Decimal"
                                    c.CellActivation = Activation.AllowEdit
                                Case Else
                                    c.CellActivation = Activation.ActivateOnly
                            End Select
                        Next

                    Case CType(SU.Procedures.Search.TimecardEntries, SU.Procedures.Search).ToString, CType(SU.Procedures.Select.TimecardEntry, SU.Procedures.Select).ToString, CType(SU.Procedures.Select.TimecardEntries, SU.Procedures.Select).ToString
                        ' TimecardEntries set BatchKeyFieldName, add three dropdowns and
                        ' PayCodeKeyValidation, and then choose the edit or grouped layout from
                        ' Editable.
                        .BatchKeyFieldName = SU.Fields.BatchKey
                        .DropDownList(0, CType(SU.Fields.EmployeeKey, SU.Fields).ToString, CType(SU.Fields.EntityKey, SU.Fields).ToString, _
                            CType(SU.Fields.EmployeeID, SU.Fields).ToString, CType(SU.Fields.EmployeeID, SU.Fields).ToString, "Employee ID", EditTypes.Number, 10, True, False, _
                            New String() {CType(SU.Fields.FirstName, SU.Fields).ToString, CType(SU.Fields.LastName, SU.Fields).ToString}, False)
                        .DropDownList(0, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, CType(SU.Fields.PayCodeKey, SU.Fields).ToString, _
                            CType(SU.Fields.PayCodeID, SU.Fields).ToString, CType(SU.Fields.PayCodeID, SU.Fields).ToString, "Pay Code ID", EditTypes.Number, 10, True, False, CType(SU.Fields.PayCodeDescription, SU.Fields).ToString)
                        ' Unlike the timecard dropdown above, the fifth argument here is the
                        ' literal "ImportOverrideExpenseAccount" rather than the account number
                        ' field.
                        .DropDownList(0, CType(SU.Fields.ImportOverrideExpenseAccount, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountID, SU.Fields).ToString, CType(SU.Fields.ChartOfAccountNumber, SU.Fields).ToString, "ImportOverrideExpenseAccount", _
                           "Import Override Expense Account", EditTypes.Text, 20, False, True, CType(SU.Fields.ChartOfAccountDescription, SU.Fields).ToString)
                        .ColumnAdd(CType(SU.Fields.PayCodeKey, SU.Fields).ToString & "Validation", "", True, ColumnStyle.Default, GetType(String), False, -1)
                        If .Editable = GridEditOptions.EditFields Or suGrid1.Editable = GridEditOptions.EditPackage Then
                            ' Edit mode orders rows by EmployeeKey, WorkDate and DayNumber,
                            ' without grouping.
                            .DisplayLayout.Bands(0).SortedColumns.Clear()
                            .SortedColumnsAdd(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, 0, False, False)
                            .SortedColumnsAdd(CType(SU.Fields.WorkDate, SU.Fields).ToString, 0, False, False)
                            .SortedColumnsAdd(CType(SU.Fields.DayNumber, SU.Fields).ToString, 0, False, False)
                            ' OvertimeHours, EmployeeRate and Dollars become focus-only, and
                            ' Dollars is shown.
                            .ColumnCellActivation(CType(SU.Fields.OvertimeHours, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnHide(CType(SU.Fields.Dollars, SU.Fields).ToString, False)
                            .ColumnCellActivation(CType(SU.Fields.EmployeeRate, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(CType(SU.Fields.Dollars, SU.Fields).ToString, Activation.ActivateOnly, 0)
                            ' HoursValidation is added through the two-argument ColumnAdd.
                            .ColumnAdd(CType(SU.Fields.Hours, SU.Fields).ToString & "Validation", True)
                        Else
                            ' Other modes group by EmployeeKey and WorkDate and sum Hours and
                            ' OvertimeHours once per grid. They also disable the band 0 dropdowns
                            ' and DayNumber.
                            .DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
                            If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                .GroupBySummariesInitialize()
                                .DisplayLayout.Bands(0).SortedColumns.Clear()
                                .SortedColumnsAdd(CType(SU.Fields.EmployeeKey, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.WorkDate, SU.Fields).ToString, 0, False, True)
                                .SortedColumnsAdd(CType(SU.Fields.DayNumber, SU.Fields).ToString, 0, False, False)
                                .GroupBySummaryAdd(CType(SU.Fields.Hours, SU.Fields).ToString)
                                .GroupBySummaryAdd(CType(SU.Fields.OvertimeHours, SU.Fields).ToString)
                            End If
                            .DropDownListActivation(0, Activation.Disabled)
                            .ColumnCellActivation(CType(SU.Fields.DayNumber, SU.Fields).ToString, Activation.Disabled, 0)
                        End If
                        .SetColumnFormat(CType(SU.Fields.Hours, SU.Fields).ToString, "#,###.00##", 0)
                        .SetColumnFormat(CType(SU.Fields.OvertimeHours, SU.Fields).ToString, "#,###.00##", 0)
                        ' The account header is replaced in both layouts.
                        .ColumnHeader(CType(SU.Fields.ImportOverrideExpenseAccount, SU.Fields).ToString, "Import/Override Expense Account")

                    ' Week schedules and templates lock Week and sort the view by CategoryOrder.
                    Case CType(SU.Tables.WeekSchedule, SU.Tables).ToString, CType(SU.Tables.WeekTemplate, SU.Tables).ToString
                        ' User sorting is turned off and the view is ordered by CategoryOrder, so
                        ' rows always appear in that order.
                        .AllowUserSort = False
                        .ColumnCellActivation(CType(SU.Fields.Week, SU.Fields).ToString, Activation.NoEdit, 0)
                        ' The Sort is set on the bound view, so every control using that view sees
                        ' rows in CategoryOrder order.
                        .DataView.Sort = CType(SU.Fields.CategoryOrder, SU.Fields).ToString

                    Case CType(SU.Tables.StateReportSection, SU.Tables).ToString
                        ' The base layout runs first, so the hides below are applied after it.
                        MyBase.SetControlProperties(suGrid1)
                        ' Only the design and sections forms hide the section columns. Other forms
                        ' keep the base layout unchanged.
                        Select Case suGrid1.SasForm.Name
                            Case CType(SU.Forms.frmPrStateReportsDesign, SU.Forms).ToString,
                                 CType(SU.Forms.frmPrStateReportsSections, SU.Forms).ToString
                                ' The columns are hidden in band 0, and the two document columns
                                ' in band 1, so this layout expects a child band.
                                .ColumnHide(CType(SU.Fields.SectionKey, SU.Fields).ToString, True, 0)
                                .ColumnHeader(CType(SU.Fields.HeaderTitle, SU.Fields).ToString, "Section Name")
                                .ColumnHide(CType(SU.Fields.HelpText, SU.Fields).ToString, True, 0)
                                .ColumnHide(CType(SU.Fields.GroupKey, SU.Fields).ToString, True, 0)
                                .ColumnHide(CType(SU.Fields.ToolTip, SU.Fields).ToString, True, 0)
                                .ColumnHide(CType(SU.Fields.EditedBy, SU.Fields).ToString, True, 0)
                                .ColumnHide(CType(SU.Fields.NewLine, SU.Fields).ToString, True, 0)
                                .ColumnHide(CType(SuGrid.SpecialColumnKeys.Blank, SuGrid.SpecialColumnKeys).ToString, True, 0)
                                .ColumnHide(CType(SU.Fields.DocumentKey, SU.Fields).ToString, True, 1)
                                .ColumnHide(CType(SU.Fields.DocumentName, SU.Fields).ToString, True, 1)
                        End Select

                    Case CType(SU.Procedures.Select.StateReportFields, SU.Procedures.Select).ToString
                        ' FieldKey is hidden, and HeaderText gets a caption.
                        .ColumnHide(CType(SU.Fields.FieldKey, SU.Fields).ToString, True)
                        .ColumnHeader(CType(SU.Fields.HeaderText, SU.Fields).ToString, "Field Name")

                    Case CType(SU.Procedures.Select.WorkersCompReport, SU.Procedures.Select).ToString
                        ' The dropdown is looked up by its key in the grid's collection and then
                        ' attached to CoverageTypeCode.
                        Dim coverageDrop As suGridDropDown = .DropDownCollection("CoverageTypeCode")
                        ' This overload takes the dropdown object found above and attaches it to
                        ' CoverageTypeCode on band 0.
                        .DropDownList(coverageDrop, 0, "CoverageTypeCode", "CoverageTypeCode", 1, True)
                        ' Six columns get lengths, and the last four of those keys are typed as
                        ' text.
                        .ColumnLength(CType(SU.Fields.LastName, SU.Fields).ToString, 16, 0)
                        .ColumnLength(CType(SU.Fields.FirstName, SU.Fields).ToString, 15, 0)
                        .ColumnLength("ClassCode", 7, 0)
                        .ColumnLength("TotalHoursForReportingPeriod", 3, 0)
                        .ColumnLength("Tips", 12, 0)
                        .ColumnLength("TotalWagesMinusTips", 12, 0)
                        For Each col As UltraGridColumn In .DisplayLayout.Bands(0).Columns
                            ' Only Tips and TotalWagesMinusTips stay editable; every other column
                            ' becomes ActivateOnly.
                            Select Case col.Key
                                Case "TotalWagesMinusTips",
                                     "Tips"
                                    col.CellActivation = Activation.AllowEdit
                                Case Else
                                    col.CellActivation = Activation.ActivateOnly
                            End Select
                        Next

                    ' Names with no Case of their own get the base layout and then still reach
                    ' Initialized below.
                    Case Else
                        MyBase.SetControlProperties(suGrid1)
                End Select
                End If
                ' This line runs only when no exception occurred and no Exit Sub was taken. Exit
                ' Select only leaves the table switch, so those paths still arrive here.
                .Initialized = True
            End With
        Catch ex As Exception
            ' Exceptions are never rethrown, so callers cannot tell that setup stopped part way.
            ' They are logged only when a SasForm exists and is not closing; otherwise they are
            ' dropped without a trace.
            If Not suGrid1.SasForm Is Nothing AndAlso Not suGrid1.SasForm.FormIsClosing Then
                ' GetCurrentMethod().Name gives "SetControlProperties", which is passed with an
                ' empty third argument.
                LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End If
        End Try
    End Sub


#End Region

#End Region


#End Region

End Class
