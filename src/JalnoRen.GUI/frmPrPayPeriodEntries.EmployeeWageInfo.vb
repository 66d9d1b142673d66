' Fills the pay period entry form with an employee's wage settings for the chosen pay code, and
' filters its detail grid by employee. EmployeePayCodeDefaults looks up the employee's wage record
' for the pay code and fiscal year. When the record is found, it loads that record's expense
' accounts, IXRATRO rows and cross references; otherwise it falls back to the pay code's own
' expense accounts. Both paths end in DisplayEmployeeWageInfo, which picks the contract or unit
' panel and can push a new rate into txtPayRate and recompute dollars. Each grid loader clears its
' grid before adding rows, and on new data accepts the deletions so they do not stay pending.
' Option Compare Text makes string comparisons here ignore case, including the special-option
' checks and the toolbar button name checks.
Option Compare Text

Imports JalnoRen.GUI.EVDERELCommon
Imports NortaNix

Partial Public Class frmPrPayPeriodEntries
    Inherits frmPrMaint

#Region "Variables"
    Private Enum TotalsPanels
        COA
        Units
        Dollars
        LeaveBalance
        MainLeaveBalance
    End Enum
    ''' <summary>
    ''' The member names double as status bar panel keys: DisplayEmployeeWageInfo finds its panel by
    ''' RefsPanels.PayCodeDescription.ToString, so renaming a member changes the key it looks up.
    ''' </summary>
    Private Enum RefsPanels
        EmployeeName
        PayCodeDescription
    End Enum
    Protected Enum DataGroups
        MainEntry
        GridEntry
    End Enum
    Public Delegate Sub CrossReferenceBackgroundDelegate(ByVal GridDataView As DataView)
    Private Delegate Sub CrossReferenceGridSortAndFilterDelegate()
#End Region 'Variables

#Region "Controls"
#End Region 'Controls

#Region "Missing Code"
    ''' <summary>
    ''' Reapplies every pay-code-dependent default whenever the pay code changes: the wage key,
    ''' expense accounts, IXRATRO rows, cross references, checking account, check sequence and rate
    ''' display. Errors are logged, not rethrown, so a failure leaves the grids in whatever state
    ''' they had reached.
    ''' </summary>
    Private Sub EmployeePayCodeDefaults()
        Dim drDataRow As DataRow
        Dim dsRatesXRef As DataSet
        Dim PayCodeKey As Object

        Try
            ' Returns at once while either data control reports it is inside its data edit events,
            ' so these defaults are applied only outside those events.
            If dcMainDataControl.InDataEditEvents OrElse dcGrids.InDataEditEvents Then Exit Sub

            PayCodeKey = txtPayCodeKey.PrimaryKeyValue
            ' A typed pay code ID that the key box has not resolved still has a DBNull key, so the
            ' key is looked up by ID. If that lookup finds nothing, DBNull goes on to the wage
            ' query.
            If txtPayCodeKey.TextBoxText <> "" AndAlso PayCodeKey Is System.DBNull.Value Then
                drDataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.PayCode.ToString, "@ID", txtPayCodeKey.TextBoxText)
                If drDataRow IsNot Nothing Then PayCodeKey = drDataRow.Item(SU.Fields.PayCodeKey.ToString)
            End If
            ' Table 0 of the result holds the wage row. The named tables hold that wage's expense
            ' accounts, IXRATRO rows and cross references.
            dsRatesXRef = BusLayer.GetDataSet(SU.Procedures.Select.EmployeeWagePayCode.ToString, New System.Data.SqlClient.SqlParameter() { _
                New System.Data.SqlClient.SqlParameter("@EmployeeKey", _EmployeeKey), _
                New System.Data.SqlClient.SqlParameter("@PayCodeKey", PayCodeKey), _
                New System.Data.SqlClient.SqlParameter("@FiscalYearEnd", mintFiscalYearEnd)})
            ' No wage row means the employee has no record for this pay code. The wage key becomes
            ' -1 and every default comes from the pay code itself.
            If dsRatesXRef Is Nothing OrElse dsRatesXRef.Tables Is Nothing OrElse dsRatesXRef.Tables(0).Rows.Count = 0 Then
                mintEmployeeWageKey = -1
                dsRatesXRef = BusLayer.GetDataSet(SU.Procedures.Search.PayCodeExpenseAccounts.ToString, "@Key", txtPayCodeKey.PrimaryKeyValue)
                SetExpenseAccounts(dsRatesXRef.Tables(0), SU.Fields.PayCodeExpenseAccountKey)
                SetIXRATRO(Nothing, Nothing)
                ' Deleting index 0 shifts the remaining rows down, so the loop removes every row
                ' visible in the view.
                Do While grdXref.DataView.Count > 0
                    grdXref.DataView.Delete(0)
                Loop
                ' On new data the deletions are accepted, so the removed rows leave the table
                ' instead of lingering in the Deleted state.
                If dcMainDataControl.DataIsNew Then grdXref.DataView.Table.AcceptChanges()
                ' WagesXReferences is called twice: first with this pay code's cross references
                ' and True, then with all of the employee's cross references and False.
                CType(BusLayer, Business.Payroll).WagesXReferences(grdXref.DataView, BusLayer.GetDataSet(SU.Procedures.Select.EmployeeWageXReferences.ToString, New System.Data.SqlClient.SqlParameter() { _
                    New System.Data.SqlClient.SqlParameter("@EmployeeKey", _EmployeeKey), _
                    New System.Data.SqlClient.SqlParameter("@PayCodeKey", txtPayCodeKey.PrimaryKeyValue)}), True)
                CType(BusLayer, Business.Payroll).WagesXReferences(grdXref.DataView, BusLayer.GetDataSet(SU.Procedures.Select.EmployeeWageXReferences.ToString, "@EmployeeKey", _EmployeeKey), False)
                ' With no wage record, the checking account defaults to the employee's own account
                ' ID and the check sequence defaults to 1.
                txtCheckingAccountKey.DefaultText = mstrEmployeeCheckingAccountID
                txtCheckSequence.DefaultText = "1"
                ' Nothing as the wage row makes the display show the no-record text and use the
                ' pay code's default rate; True makes it reset txtPayRate.
                DisplayEmployeeWageInfo(Nothing, txtPayCodeKey.SearchDataRow, True)
                grdXref.ColumnFilterAdd(SU.Fields.XrefActive.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
                ' The second call runs after DisplayEmployeeWageInfo, which may have set
                ' txtPayCodeKey.SearchDataRow, so the Contract check inside SetIXRATRO sees the
                ' resolved pay code row.
                SetIXRATRO(Nothing, SU.Fields.EmployeeWageIXRATROKey)
            Else
                mintEmployeeWageKey = EVDEREL.EVDERELNumbers.IntegerValue(dsRatesXRef, SU.Fields.EmployeeWageKey.ToString)
                ' Expense accounts and IXRATRO rows come from the wage record's own tables, with
                ' the employee wage key fields passed as key names.
                SetExpenseAccounts(dsRatesXRef.Tables(SU.Tables.EmployeeWageExpenseAccounts.ToString), SU.Fields.EmployeeWageExpenseAccountKey)
                SetIXRATRO(dsRatesXRef.Tables(SU.Tables.IXRATRO.ToString), SU.Fields.EmployeeWageIXRATROKey)
                Do While grdXref.DataView.Count > 0
                    grdXref.DataView.Delete(0)
                Loop
                If dcMainDataControl.DataIsNew Then grdXref.DataView.Table.AcceptChanges()
                Dim drFilter As System.Data.DataRowView
                ' Each row of the wage record's cross reference table is copied into a new row of
                ' the grid's own table, with SubjectCodeKey passed as the key field name.
                For Each drFilter In dsRatesXRef.Tables(SU.Tables.EmployeeWageXReferences.ToString).DefaultView
                    drDataRow = grdXref.DataView.Table.NewRow
                    EVDEREL.EVDERELData.CopyDataRow(drFilter.Row, drDataRow, SU.Fields.SubjectCodeKey.ToString)
                    grdXref.DataView.Table.Rows.Add(drDataRow)
                Next
                ' Only the employee-wide pass with False is made here, because this pay code's
                ' rows were just copied in from the wage record.
                CType(BusLayer, Business.Payroll).WagesXReferences(grdXref.DataView, BusLayer.GetDataSet(SU.Procedures.Select.EmployeeWageXReferences.ToString, "@EmployeeKey", _EmployeeKey), False)
                grdXref.ColumnFilterAdd(SU.Fields.XrefActive.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
                ' The stored bank account key is turned into a checking account ID by
                ' CheckingAccountID, which uses it as the text box default.
                txtCheckingAccountKey.DefaultText = CheckingAccountID(EVDEREL.EVDERELNumbers.IntegerValue(dsRatesXRef, SU.Fields.EmployeeBankAccountKey.ToString), txtCheckingAccountKey)
                txtCheckSequence.DefaultText = EVDEREL.EVDERELStrings.StringValue(dsRatesXRef, SU.Fields.CheckSequence.ToString)
                DisplayEmployeeWageInfo(dsRatesXRef.Tables(0).Rows(0), txtPayCodeKey.SearchDataRow, True)
                ' A wage record with no expense accounts of its own falls back to the pay code's
                ' accounts, the same source the no-record path uses.
                If grdExpenseAccounts.Rows.Count = 0 Then
                    dsRatesXRef = BusLayer.GetDataSet(SU.Procedures.Search.PayCodeExpenseAccounts.ToString, "@Key", txtPayCodeKey.PrimaryKeyValue)
                    SetExpenseAccounts(dsRatesXRef.Tables(0), SU.Fields.PayCodeExpenseAccountKey)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the pay code description and works out decPayRate. Pay type key 1063 selects the
    ''' contract panel, where the rate is ContractPayment, or the negated AbsenceRate when
    ''' chkAbsence is checked. Any other pay type selects the unit panel, where a nonzero
    ''' UnitPayment overrides the pay code's RateDefault.
    ''' </summary>
    Protected Overridable Sub DisplayEmployeeWageInfo(ByVal drEmployeeWage As DataRow, ByVal drPayCodes As DataRow, ByVal RedoPayRate As Boolean)
        Dim dvPayCodes As DataView
        Dim decEmployeeRate As Decimal
        Dim decPayRate As Decimal
        Dim intPayTypeKey As Integer

        Try
            ' With no pay code row given, the typed ID is matched against the search table. Single
            ' quotes are doubled, so O'Neil builds the filter PayCodeID='O''Neil'. A match is
            ' stored back as the search row, so later callers see it.
            If drPayCodes Is Nothing AndAlso txtPayCodeKey.TextBoxText <> "" AndAlso txtPayCodeKey.SearchDataView IsNot Nothing Then
                dvPayCodes = New DataView(txtPayCodeKey.SearchDataView.Table)
                dvPayCodes.RowFilter = SU.Fields.PayCodeID.ToString & "='" & txtPayCodeKey.TextBoxText.Replace("'", "''") & "'"
                If dvPayCodes.Count <> 0 Then
                    drPayCodes = dvPayCodes(0).Row
                    txtPayCodeKey.SearchDataRow = drPayCodes
                End If
            End If
            sbRefs.Panels(RefsPanels.PayCodeDescription.ToString).Text = "Pay Code Description: " & EVDEREL.EVDERELStrings.StringValue(drPayCodes, SU.Fields.PayCodeDescription.ToString)
            decPayRate = 0
            intPayTypeKey = EVDEREL.EVDERELNumbers.IntegerValue(drPayCodes, SU.Fields.PayTypeKey.ToString)
            If intPayTypeKey = 1063 Then
                ' chkAbsence gets new data only when the record is new and the form's Name is
                ' frmPrPayPeriodEntries; forms with any other name leave it unchanged.
                If dcMainDataControl.DataIsNew AndAlso Me.Name = SU.Forms.frmPrPayPeriodEntries.ToString Then chkAbsence.NewData(True, JalnoRen.SasControls.ValidationCodes.SaveValidation)
                If drEmployeeWage Is Nothing Then
                    lblContractAbsenceRate.Text = ""
                    lblContractBalance.Text = ""
                    lblContractComments.Text = "Employee does not have this contract."
                    lblContractRate.Text = ""
                    lblContractRemainingPayments.Text = ""
                Else
                    decPayRate = EVDEREL.EVDERELNumbers.DecimalValue(drEmployeeWage, SU.Fields.ContractPayment.ToString)
                    lblContractAbsenceRate.Text = "Absence Per Day: " & EVDEREL.EVDERELNumbers.DecimalValue(drEmployeeWage, SU.Fields.AbsenceRate.ToString).ToString("###,##0.00##")
                    lblContractBalance.Text = "Contract Balance: " & EVDEREL.EVDERELNumbers.DecimalValue(drEmployeeWage, SU.Fields.ContractBalance.ToString).ToString("###,##0.00")
                    lblContractComments.Text = "Comments: " & EVDEREL.EVDERELStrings.StringValue(drEmployeeWage, SU.Fields.EmployeeWageComments.ToString)
                    lblContractRate.Text = "Employee Rate: " & decPayRate.ToString("###,##0.00##")
                    lblContractRemainingPayments.Text = "Remaining Payaments: " & EVDEREL.EVDERELNumbers.DecimalValue(drEmployeeWage, SU.Fields.ContractRemainingPayments.ToString).ToString("###,##0.00##")
                    ' Absence replaces the rate with the negative absence rate. For example, an
                    ' AbsenceRate of 125.50 gives a decPayRate of -125.50.
                    If chkAbsence.Checked Then decPayRate = -EVDEREL.EVDERELNumbers.DecimalValue(drEmployeeWage, SU.Fields.AbsenceRate.ToString)
                End If
                chkAbsence.Editable = True
                grpUnitPay.Visible = False
                grpContract.Visible = True
            Else
                ' The unit panel starts from the pay code's default rate; a zero default shows the
                ' bare label with no amount.
                decPayRate = EVDEREL.EVDERELNumbers.DecimalValue(drPayCodes, SU.Fields.RateDefault.ToString)
                If decPayRate = 0 Then
                    lblUnitDefaultRate.Text = "Default Rate:"
                Else
                    lblUnitDefaultRate.Text = "Default Rate: " & decPayRate.ToString("###,##0.00##")
                End If
                lblUnitPayRate.Text = "Employee Rate:"
                If drEmployeeWage Is Nothing Then
                    lblUnitComments.Text = "Employee does not have this pay code."
                Else
                    lblUnitComments.Text = "Comments: " & EVDEREL.EVDERELStrings.StringValue(drEmployeeWage, SU.Fields.EmployeeWageComments.ToString)
                    decEmployeeRate = EVDEREL.EVDERELNumbers.DecimalValue(drEmployeeWage, SU.Fields.UnitPayment.ToString)
                    ' A RateDefault of 15.00 with a UnitPayment of 18.25 gives a rate of 18.25. A
                    ' UnitPayment of 0 keeps the rate at 15.00.
                    If decEmployeeRate <> 0 Then
                        lblUnitPayRate.Text = "Employee Rate: " & decEmployeeRate.ToString("###,##0.00##")
                        If decEmployeeRate <> 0 Then decPayRate = decEmployeeRate
                    End If
                End If
                grpUnitPay.Visible = True
                grpContract.Visible = False
                ' Absence applies only to contracts, so the checkbox is locked and given fresh
                ' data here.
                chkAbsence.Editable = False
                chkAbsence.NewData()
            End If
            ' Only with RedoPayRate is the rate pushed into txtPayRate. Dollars are recalculated
            ' only when units are nonzero, and totals and expense splits are refigured only when
            ' UpdateDollars returns True.
            If RedoPayRate Then
                txtPayRate.NewData(decPayRate, JalnoRen.SasControls.ValidationCodes.SaveValidation)
                If txtUnits.TextBoxValue <> 0 Then
                    If UpdateDollars(decPayRate, txtUnits.TextBoxValue) Then
                        EmployeeTotals()
                        CType(BusLayer, Business.Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtDollars.TextBoxValue, SU.Fields.EmployeeJournalDollars.ToString)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the expense account grid from dtExpenseAccount, copying each row with
    ''' PrimaryKeyName as the key field. A Payment in Kind pay code disables the grid and loads
    ''' nothing, and a Nothing table leaves the grid empty.
    ''' </summary>
    Protected Sub SetExpenseAccounts(ByVal dtExpenseAccount As DataTable, ByVal PrimaryKeyName As SU.Fields)
        Dim drEmployeeWageXRef As DataRow

        Try
            Do While grdExpenseAccounts.DataView.Count > 0
                grdExpenseAccounts.DataView.Delete(0)
            Loop
            If dcMainDataControl.DataIsNew Then grdExpenseAccounts.DataView.Table.AcceptChanges()
            If EVDEREL.EVDERELStrings.StringValue(txtPayCodeKey.SearchDataRow, SU.Fields.PayCodeSpecialOption.ToString) = "Payment in Kind" Then
                grdExpenseAccounts.Enabled = False
            Else
                If dtExpenseAccount IsNot Nothing Then
                    For Each dr As DataRow In dtExpenseAccount.Rows
                        drEmployeeWageXRef = grdExpenseAccounts.DataView.Table.NewRow
                        EVDEREL.EVDERELData.CopyDataRow(dr, drEmployeeWageXRef, PrimaryKeyName.ToString)
                        grdExpenseAccounts.DataView.Table.Rows.Add(drEmployeeWageXRef)
                    Next
                    ' Splits are refigured after every row is added, so they are computed over the
                    ' whole set against the current txtDollars total.
                    CType(BusLayer, Business.Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtDollars.TextBoxValue, SU.Fields.EmployeeJournalDollars.ToString)
                    With grdExpenseAccounts
                        ' Scrolls to the last row. It also re-enables the grid, which an earlier
                        ' Payment in Kind code may have disabled.
                        .ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Last)
                        .Visible = True
                        .Enabled = True
                    End With
                End If
            End If
            ' Set even when nothing was loaded, so clearing the accounts also counts as a change
            ' to the record.
            dcMainDataControl.DataIsChanged = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing unless _IXRATRO is set. A "Contract" pay code collapses the state reporting
    ''' panel and loads no rows.
    ''' </summary>
    Protected Sub SetIXRATRO(ByVal dtIXRATRO As DataTable, ByVal PrimaryKeyName As SU.Fields)
        Dim drEmployeeWageXRef As DataRow

        Try
            If _IXRATRO Then
                Do While grdIllinoisEIS.DataView.Count > 0
                    grdIllinoisEIS.DataView.Delete(0)
                Loop
                If dcMainDataControl.DataIsNew Then grdIllinoisEIS.DataView.Table.AcceptChanges()
                If EVDEREL.EVDERELStrings.StringValue(txtPayCodeKey.SearchDataRow, SU.Fields.PayCodeSpecialOption.ToString) = "Contract" Then
                    splExpenseAccounts.Panel2Collapsed = True
                Else
                    splExpenseAccounts.Panel2Collapsed = False
                    ' Rows are copied only when a table is given; EmployeePayCodeDefaults passes
                    ' Nothing on its no-record path, which leaves the grid empty.
                    If dtIXRATRO IsNot Nothing Then
                        For Each dr As DataRow In dtIXRATRO.Rows
                            drEmployeeWageXRef = grdIllinoisEIS.DataView.Table.NewRow
                            EVDEREL.EVDERELData.CopyDataRow(dr, drEmployeeWageXRef, PrimaryKeyName.ToString)
                            grdIllinoisEIS.DataView.Table.Rows.Add(drEmployeeWageXRef)
                        Next
                        grdIllinoisEIS.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Last)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs ToolClickValidation first and needs an employee. The search gets a new view over the
    ''' pay code search table, so its row filter does not touch txtPayCodeKey's own view.
    ''' </summary>
    Private Sub tsbSearchEmployeeExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSearchEmployeeExpense.Click
        Dim dvExpenses As DataView

        Try
            ToolClickValidation()
            If txtEmployeeKey.TextBoxText = "" Then Exit Sub
            dvExpenses = New DataView(txtPayCodeKey.SearchDataView.Table)
            SearchEmployeeExpense("Search Employee Expense", dvExpenses)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Shows dvRatesSearch in a search dialog, with wage-rate rows first and then pay code IDs in
    ''' order. When a row is picked, that wage's expense accounts are loaded from its wage key and
    ''' pay code key. A Nothing result leaves the grid unchanged.
    ''' </summary>
    Protected Sub SearchEmployeeExpense(ByVal SearchTitle As String, ByVal dvRatesSearch As DataView)
        Dim search As Business.Search
        Dim dtExpenseAccounts As DataTable
        Dim drEmployeeWage As DataRow

        Try
            'Set the RowFilter to just show the active records
            dvRatesSearch.RowFilter = SU.Fields.Display.ToString & " = True And " & SU.Fields.WagesRate.ToString & " = True"
            search = New Business.Search
            If search.SearchShow("", SearchTitle, dvRatesSearch, False, False, False, Nothing, "", Nothing, Nothing, New ColumnSort() _
            {New ColumnSort(SU.Fields.WagesRate.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending), New ColumnSort(SU.Fields.PayCodeID.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)}, BusLayer, Nothing, HelpNamespace, "", "") = SearchSelection.NewRow Then
                drEmployeeWage = search.SearchDataRow
                dtExpenseAccounts = CType(BusLayer, Business.Payroll).GetExpenseAccounts(EVDEREL.EVDERELNumbers.IntegerValue(drEmployeeWage, SU.Fields.EmployeeWageKey.ToString), EVDEREL.EVDERELNumbers.IntegerValue(drEmployeeWage, SU.Fields.PayCodeKey.ToString), 0)
                If dtExpenseAccounts IsNot Nothing Then
                    SetExpenseAccounts(dtExpenseAccounts, SU.Fields.EmployeeWageExpenseAccountKey)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region 'Missing Code
#Region "Grid Sorts and Filters"
    ''' <summary>
    ''' Either display-all button shows the whole first table of the edit data set with no employee
    ''' filter.
    ''' </summary>
    Private Sub tsbDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDisplayAllNoTotals.Click, tsbDisplayAllTotals.Click
        grdDetail.Tag = CType(sender, System.Windows.Forms.ToolStripButton).Name
        grdDetail.DataView = New DataView(dcMainDataControl.EditDataSet.Tables(0))
        ToolStripButtonChecked(CType(sender, System.Windows.Forms.ToolStripButton).Name)
    End Sub
    ''' <summary>
    ''' The button is checked before filtering because DataGridFilters reads the checked state to
    ''' choose its filter.
    ''' </summary>
    Private Sub tsbEmployeeOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEmployeeOnly.Click, tsbEmployeeAndSubstitute.Click
        ToolStripButtonChecked(CType(sender, System.Windows.Forms.ToolStripButton).Name)
        DataGridFilters()
    End Sub
    ''' <summary>
    ''' Only the button whose Name equals tsbName ends up checked; a name that matches none of them
    ''' leaves all four unchecked.
    ''' </summary>
    Private Sub ToolStripButtonChecked(ByVal tsbName As String)
        grdDetail.Tag = tsbName
        tsbDisplayAllTotals.Checked = tsbName = tsbDisplayAllTotals.Name
        tsbDisplayAllNoTotals.Checked = tsbName = tsbDisplayAllNoTotals.Name
        tsbEmployeeOnly.Checked = tsbName = tsbEmployeeOnly.Name
        tsbEmployeeAndSubstitute.Checked = tsbName = tsbEmployeeAndSubstitute.Name
        GridSorts()
        ' Reselects the record being edited in the rebuilt view; a primary key of 0 means there is
        ' no record to find.
        If dcMainDataControl.PrimaryKey <> 0 Then grdDetail.ActiveRow = grdDetail.LinqSearch(dcMainDataControl.PrimaryKeyName.ToString, dcMainDataControl.PrimaryKey)
    End Sub
    Private Sub DataGridFilters()
        Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
        ' Both filter methods return while a display-all button is checked, so the display-all
        ' view is never narrowed.
        If tsbDisplayAllNoTotals.Checked OrElse tsbDisplayAllTotals.Checked Then Exit Sub
        If _EmployeeID = "" And grdDetail.ActiveRow IsNot Nothing Then
            ugr = grdDetail.GetChildRow(grdDetail.ActiveRow)
            ' With no fixed employee ID, the employee comes from the active row's child row, using
            ' the TeacherEntryKey cell's text as the ID and its value as the key.
            DataGridFilters(EVDEREL.EVDERELStrings.ToString(ugr.Cells(SU.Fields.TeacherEntryKey.ToString).Text), EVDEREL.EVDERELNumbers.IntegerValue(ugr.Cells(SU.Fields.TeacherEntryKey.ToString).Value))
        Else
            DataGridFilters(_EmployeeID, _EmployeeKey)
        End If
    End Sub
    Private Sub DataGridFilters(ByVal EmployeeID As String, ByVal EmployeeKey As Integer)
        Dim dv As DataView
        Dim sb As System.Text.StringBuilder

        If tsbDisplayAllNoTotals.Checked OrElse tsbDisplayAllTotals.Checked Then Exit Sub
        ' With no employee key given, the current view is left as it is.
        If EmployeeKey = 0 Then Exit Sub
        If tsbEmployeeOnly.Checked Then
            ' Employee-only keeps the current rows for that key; for example, key 42 gives the
            ' filter EmployeeKey = 42.
            grdDetail.DataView = New DataView(dcMainDataControl.EditDataSet.Tables(0), "EmployeeKey = " & EmployeeKey.ToString, "", DataViewRowState.CurrentRows)
        ElseIf tsbEmployeeAndSubstitute.Checked Then
            ' Collects the SubstituteTeacherEntryKeyGroup value of each row whose TeacherEntryKey
            ' is this key. For example, groups 7 and 9 give TeacherEntryKeyGroup in (7,9), which
            ' shows every row in those groups.
            dv = New DataView(grdDetail.DataView.Table)
            dv.RowFilter = SU.Fields.TeacherEntryKey.ToString & " = " & EmployeeKey.ToString
            sb = New System.Text.StringBuilder()
            For Each drv As DataRowView In dv
                EVDEREL.EVDERELStrings.StringBuilderAppend(sb, "", ",", drv.Item(SU.Fields.SubstituteTeacherEntryKey.ToString & "Group").ToString)
            Next
            ' When no row matched, the builder is empty, no in list is built, and the grid keeps
            ' its current view.
            If sb.Length > 0 Then grdDetail.DataView = New DataView(dcMainDataControl.EditDataSet.Tables(0), "TeacherEntryKeyGroup in (" & sb.ToString & ")", "", DataViewRowState.CurrentRows)
        End If
    End Sub
#End Region 'Grid Sorts and Filters
End Class 'frmPrPayPeriodEntries
