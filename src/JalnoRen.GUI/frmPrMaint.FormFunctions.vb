' Form-level helpers for a payroll maintenance form: showing or hiding menu tools for child forms,
' asking per-row "all employees" questions over a cross-reference table, loading an employee's
' pay-code dropdown, showing leave balances in status bar panels, caching an employee's default
' checking account, and adding employee identification fields to an import specification. Several
' helpers share state: PayCodeSearchDataView fills the pay-code combo's search view and
' SearchDataRow, which LeaveBalances later reads for the leave key. CheckingAccountID reads the
' checking-account combo's already loaded search view. Option Compare Text makes every string
' comparison here case-insensitive, including the Select Case on form names and dialog answers and
' the empty-string tests.
Option Compare Text
Imports SasBaseClasses
Imports JalnoRen.Business
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports Infragistics.Win
Imports System.Data.SqlClient
Imports NortaNix
Imports EVDEREL

Partial Public Class frmPrMaint : Inherits frmMaint

#Region " Form Functions "
    ''' <summary>
    ''' Maps a child form name to the menu tool that opens it, and sets that tool's visibility; a
    ''' name with no case changes no tool. PostEntries is shared by TimeCardsMaint and
    ''' TimeSheetsMaint, and Transfer by TransactionTransferMaint and TimeCardDailyDetailMaint, so
    ''' the last call for either form decides the shared tool's state.
    ''' </summary>
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)
        Try
            Select Case FormName
                Case NortaNix.SU.Forms.EmployeeBenefitsMaint.ToString
                    barMenu.Tools(Tools.AddBenefitsToEmployees.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.EmployeeDeductionsMaint.ToString
                    barMenu.Tools(Tools.AddDeductionsToEmployees.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.EmployeeCustomsMaint.ToString
                    barMenu.Tools(Tools.AdjustCustomFields.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.EmployeeDeductionMaint.ToString
                    barMenu.Tools(Tools.AdjustDeductionBalances.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.EmployeeEmailMaint.ToString
                    barMenu.Tools(Tools.AdjustEmailAddresses.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.EmployeeLeavesMaint.ToString
                    barMenu.Tools(Tools.AdjustLeaveBalances.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.PayCodeCreateWagesMaint.ToString
                    barMenu.Tools(Tools.CreatePayrollWagesForNewYear.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.RestampMaint.ToString
                    barMenu.Tools(Tools.ChangeWeekEnding.ToString).SharedProps.Visible = OptionVisible
                    ' Starts a new group at the tool's first instance, which draws a separator
                    ' before it; this runs whether the tool is being shown or hidden.
                    barMenu.Tools(Tools.ChangeWeekEnding.ToString).SharedProps.ToolInstances(0).InstanceProps.IsFirstInGroup = True
                Case NortaNix.SU.Forms.TimeCardsMaint.ToString
                    barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.CombineMaint.ToString
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.ConvertMaint.ToString
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.TimeSheetsMaint.ToString
                    barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.FormatMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.TransactionTransferMaint.ToString
                    barMenu.Tools(Tools.Transfer.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.IncrementMaint.ToString
                    barMenu.Tools(Tools.Increment.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.SetScreenPreferencesMaint.ToString
                    barMenu.Tools(Tools.SetScreenPreferences.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.TimeCardDailyDetailMaint.ToString
                    barMenu.Tools(Tools.Transfer.ToString).SharedProps.Visible = OptionVisible
            End Select
            ' The Options tool is only ever shown here, never hidden, so once any child option has
            ' been made visible it stays visible.
            If OptionVisible Then barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs only for a record that already exists, and marks rows by setting intChangedYN to 1.
    ''' There are three cases per row: a displayed row with an employee key whose bolRate changed is
    ''' a "change" question; a displayed row with no employee key is an "add"; a row not displayed
    ''' but with an employee key is a "remove". After "Yes to All", later qualifying rows are marked
    ''' without asking, and "No to All" ends the loop. Any exception is swallowed silently.
    ''' </summary>
    Protected Sub ChangeAllQuestion(ByVal DescriptionText As String, ByVal XrefTable As DataTable)
        Try
            Dim bolChangeAll As Boolean = False
            Dim dr As DataRow
            If Not dcMainDataControl.DataIsNew Then
                For Each dr In XrefTable.Rows
                    If EVDERELMisc.BooleanValue(dr, SU.Fields.chk_Display.ToString) Then
                        If Not dr(SU.Fields.szEmployeeKey.ToString) Is DBNull.Value Then
                            If dr.RowState = DataRowState.Modified Then
                                ' Tables without a bolRate column never raise the change question
                                ' for displayed rows that already have an employee key.
                                If dr.Table.Columns.IndexOf(SU.Fields.bolRate.ToString) >= 0 Then
                                    ' Compares the current and original versions of the value, so
                                    ' a row that was edited and then set back to its original
                                    ' value asks nothing.
                                    If Not EVDERELMisc.ToBoolean(dr(SU.Fields.bolRate.ToString, DataRowVersion.Current)) = _
                                        EVDERELMisc.ToBoolean(dr(SU.Fields.bolRate.ToString, DataRowVersion.Original)) Then
                                        If Not bolChangeAll Then
                                            If XrefCustomDialog("Change supplemental on " & dr("Description").ToString & _
                                                "/" & DescriptionText & " for ALL employees?", bolChangeAll, dr) Then
                                                Exit For
                                            End If
                                        Else
                                            dr(SU.Fields.intChangedYN.ToString) = 1
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If Not bolChangeAll Then
                                If XrefCustomDialog("Add " & dr("Description").ToString & "/" & DescriptionText & _
                                    " to ALL employees?", bolChangeAll, dr) Then
                                    Exit For
                                End If
                            Else
                                dr(SU.Fields.intChangedYN.ToString) = 1
                            End If
                        End If
                    Else
                        If Not dr(SU.Fields.szEmployeeKey.ToString) Is DBNull.Value Then
                            If Not bolChangeAll Then
                                If XrefCustomDialog("Remove " & dr("Description").ToString & "/" & DescriptionText & _
                                    " from ALL employees?", bolChangeAll, dr) Then
                                    Exit For
                                End If
                            Else
                                dr(SU.Fields.intChangedYN.ToString) = 1
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows a four-button dialog and acts on the answer: "Yes" marks the row; "Yes to All" marks
    ''' it and sets ChangeAll through ByRef so the caller stops prompting; "No" leaves the row
    ''' unmarked; "No to All" returns True, which tells the caller to exit its loop. Every other
    ''' outcome, including an exception, returns the default False.
    ''' </summary>
    Private Function XrefCustomDialog(ByVal CustomMessage As String, ByRef ChangeAll As Boolean, ByRef dr As DataRow) As Boolean
        Try
            Dim frmCustomDialog As New suCustomDialog2
            frmCustomDialog.FormMessage = CustomMessage
            frmCustomDialog.FormButtons() = New String() {"Yes", "Yes to All", "No", "No to All"}
            frmCustomDialog.FormText = NortaNix.SystemSettings.ApplicationTitle.ToString
            frmCustomDialog.ShowDialog()
            Select Case frmCustomDialog.OptionSelected
                Case "Yes" : dr(SU.Fields.intChangedYN.ToString) = 1
                Case "Yes to All" : dr(SU.Fields.intChangedYN.ToString) = 1 : ChangeAll = True
                Case "No to All" : XrefCustomDialog = True
            End Select
            ' The answer is read from OptionSelected before the dialog is disposed.
            frmCustomDialog.Dispose()
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns False and makes the pay-code text read-only when no employee is chosen. Otherwise it
    ''' reloads the pay-code search view for that employee and the batch's fiscal year end. It
    ''' returns True only when it has filled in the default pay code for a new, non-repeating entry.
    ''' </summary>
    Protected Function PayCodeSearchDataView(ByVal txtEmployeeKey As SuComboEntry, ByVal txtPayCodeKey As SuComboEntry) As Boolean
        Try
            ' Exit Function leaves the default return value of False.
            If txtEmployeeKey.BusLayer Is Nothing Then Exit Function
            If txtEmployeeKey.PrimaryKeyValue Is DBNull.Value Then
                txtPayCodeKey.TextBoxReadOnly = True
                Return False
            Else
                txtPayCodeKey.TextBoxReadOnly = False
            End If
            Dim oParams() As SqlParameter
            oParams = _
                If(txtEmployeeKey.PrimaryKeyValue Is DBNull.Value, Nothing, _
                New SqlParameter() {New SqlParameter("@EmployeeKey", txtEmployeeKey.PrimaryKeyValue), _
                                    New SqlParameter("@FiscalYearEnd", BatchDataRow(SU.Fields.bus_JobFiscalYearEnd1004.ToString))})

            txtPayCodeKey.CommandParameters = oParams
            If Not txtPayCodeKey Is Nothing Then
                ' The key is captured before the search view is replaced, so the earlier choice
                ' can be restored below if the control no longer holds a key.
                Dim PayCodeKeyValue As Object = txtPayCodeKey.PrimaryKeyValue
                txtPayCodeKey.SearchDataView = Nothing
                txtPayCodeKey.SearchDataView = BusLayer.GetDataView(SU.Procedures.Search.EmployeePayCodeSearchOffset.ToString, oParams)
                If txtEmployeeKey.PrimaryKeyValue Is DBNull.Value Then Return False
                ' try a circumvention to filter the dropdown to ensure that pay code is correct and active:
                Dim dvPayCodeSearch As New DataView(txtPayCodeKey.SearchDataView.Table)
                ' For example, if the key was 12 and the control is now empty, the filter becomes
                ' "pr_PayCodeKey1526=12" and the first match becomes the selected row. If the new
                ' employee has no such code, nothing is selected.
                If EVDERELNumbers.IntegerValue(PayCodeKeyValue) > 0 Then
                    If txtPayCodeKey.PrimaryKeyValue Is Nothing OrElse txtPayCodeKey.PrimaryKeyValue Is DBNull.Value Then
                        dvPayCodeSearch.RowFilter = SU.Fields.pr_PayCodeKey1526.ToString & "=" & PayCodeKeyValue.ToString
                        If dvPayCodeSearch.Count > 0 Then
                            txtPayCodeKey.SearchDataRow = dvPayCodeSearch.Item(0).Row()
                        End If
                    End If
                End If
                If Not txtPayCodeKey.SearchDataRow Is Nothing Then
                    txtPayCodeKey.ValidationMessageReference = EVDERELStrings.StringValue(txtPayCodeKey.SearchDataRow, SU.Fields.pr_PayCodeDescription2306.ToString)
                End If
                ' default to Regular
                dvPayCodeSearch.RowFilter = SU.Fields.rst_DefaultOnEntrySheet1677.ToString & "=1"
                If dvPayCodeSearch.Count > 0 Then
                    If Not txtPayCodeKey.Repeat And dcMainDataControl.DataIsNew = True Then
                        ' Only a new record without Repeat gets the text filled in directly;
                        ' otherwise the abbreviation is offered only as DefaultText.
                        txtPayCodeKey.TextBoxText = dvPayCodeSearch.Item(0)(SU.Fields.pr_PayCodeAbbreviation1525.ToString()).ToString
                        Return True
                    Else
                        txtPayCodeKey.DefaultText = dvPayCodeSearch.Item(0)(SU.Fields.pr_PayCodeAbbreviation1525.ToString()).ToString
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Function
    ''' <summary>
    ''' When the form's current data group is MainDataGroup, the balance is computed from the entry
    ''' controls and shown in the two status panels. Otherwise the grid's active row is used through
    ''' the other overload, and the function returns 0. On the entry path it returns the pay code's
    ''' leave key when both controls are valid and the pay code carries a leave key above zero.
    ''' </summary>
    Protected Overridable Function LeaveBalances(ByVal MainDataGroup As String, ByVal LeaveDate As Date, _
        ByVal txtEmployeeKey As SuControlParent, ByVal txtPayCodeKey As SuControlParent, _
        ByVal txtUnits As SuControlParent, ByVal grdGridEntry As SuGrid, ByVal sbTotals As UltraWinStatusBar.UltraStatusBar, _
        ByVal LeaveBalancePanel As Integer, ByVal MainLeaveBalancePanel As Integer) As Integer
        'Return Leave Key of selected PayCode if it is a leave.
        ' ReturnValue default to zero.  Only return LeaveKey if there is a message to return.
        Dim ReturnValue As Integer = 0
        Try
            Dim dLeave, dMainBalance As Decimal, strLeaveString, strMainString As String, dr As DataRow, bolLeaveWarning, bolMainWarning As Boolean
            If dcMainDataControl.DataGroup = MainDataGroup Then

                strLeaveString = ""
                strMainString = ""
                If txtEmployeeKey.IsValid And txtPayCodeKey.IsValid Then
                    ReturnValue = EVDERELNumbers.IntegerValue(txtPayCodeKey.SearchDataRow, SU.Fields.pr_LeaveKey1254.ToString)
                    If ReturnValue > 0 Then
                        ' The last parameter is named after the data control's primary key name,
                        ' so the stored procedure gets "@" plus that name with the current
                        ' record's key.
                        dr = BusLayer.GetDataRow(SU.Procedures.Select.PayPeriodEntryNextLeaveBalance.ToString, _
                            New SqlParameter() {New SqlParameter("@EmployeeKey", txtEmployeeKey.PrimaryKeyValue), _
                            New SqlParameter("@LeaveKey", ReturnValue), _
                            New SqlParameter("@LeaveDate", LeaveDate), _
                            New SqlParameter("@" & dcMainDataControl.PrimaryKeyName.ToString, dcMainDataControl.PrimaryKey)})
                        ' A null leave date in the returned row means the employee has no such
                        ' leave for the date, and this is shown as a warning instead of a balance.
                        If dr(SU.Fields.bmp_LeaveDate835.ToString) Is DBNull.Value Then
                            strLeaveString = "Employee does not have leave """ & dr(SU.Fields.bln_LeaveDescription1253.ToString).ToString & """ for this date."
                            bolLeaveWarning = True
                        Else
                            ' The units being entered are subtracted from the balance. For
                            ' example, a balance of 40 less 8 units shows "Leave Balance: 32.00",
                            ' and 45 units gives -5.00 with the warning flag set. The format shows
                            ' two to four decimals.
                            dLeave = EVDERELNumbers.DecimalValue(dr, SU.Fields.bln_Balance1250.ToString) - txtUnits.TextBoxValue
                            If dLeave < 0 Then bolLeaveWarning = True
                            strLeaveString = "Leave Balance: " & dLeave.ToString("###0.00##")
                            If Not dr(SU.Fields.rst_NextMainLeaveBalance1307.ToString) Is DBNull.Value Then
                                ' The main balance is read from the column named "Main" plus the
                                ' balance field name, and is shown only when
                                ' rst_NextMainLeaveBalance1307 is not null.
                                dMainBalance = EVDERELNumbers.DecimalValue(dr, "Main" & SU.Fields.bln_Balance1250.ToString) - txtUnits.TextBoxValue
                                If dMainBalance < 0 Then bolMainWarning = True
                                strMainString = "Main Leave Balance: " & dMainBalance.ToString("###0.00##")
                            End If
                        End If
                    End If
                End If
                ' Empty strings hide the matching panel, so a pay code that is not a leave clears
                ' both panels.
                LeaveBalanceMessage(strLeaveString, strMainString, bolLeaveWarning, bolMainWarning, sbTotals, LeaveBalancePanel, MainLeaveBalancePanel)
            Else
                ' With no active grid row, both panels are hidden.
                If grdGridEntry.ActiveRow Is Nothing Then
                    LeaveBalanceMessage("", "", False, False, sbTotals, LeaveBalancePanel, MainLeaveBalancePanel)
                Else
                    LeaveBalances(grdGridEntry, grdGridEntry.ActiveRow)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return ReturnValue
    End Function
    Protected Sub LeaveBalances(ByVal grdGridEntry As SuGrid, ByVal row As UltraWinGrid.UltraGridRow)
        Try
            ' Chooses the Payroll business method by the data control's primary key: the timesheet
            ' key goes to TimeCardLeaveBalances, and anything else goes to
            ' PayPeriodEntriesLeaveBalances. If BusLayer is not a Payroll, the cast throws and the
            ' error is logged.
            If CInt(dcMainDataControl.PrimaryKeyName) = SU.Fields.prt_TimesheetKey2210 Then
                CType(BusLayer, Payroll).TimeCardLeaveBalances(grdGridEntry, row)
            Else
                CType(BusLayer, Payroll).PayPeriodEntriesLeaveBalances(grdGridEntry, row)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Each panel is handled on its own: an empty text hides it, and otherwise the text is shown
    ''' with a warning image when the flag is set. The image is cleared when the flag is not set, so
    ''' a warning does not stay on from an earlier call. Panel indexes outside the status bar's
    ''' collection throw and are logged.
    ''' </summary>
    Protected Sub LeaveBalanceMessage(ByVal strLeaveBalance As String, ByVal strMainBalance As String, _
        ByVal bolLeaveWarning As Boolean, ByVal bolMainWarning As Boolean, ByVal sbTotals As UltraWinStatusBar.UltraStatusBar, _
        ByVal LeaveBalancePanel As Integer, ByVal MainLeaveBalancePanel As Integer)
        Try
            Dim panel As UltraWinStatusBar.UltraStatusPanel
            panel = sbTotals.Panels(LeaveBalancePanel)
            If strLeaveBalance = "" Then
                panel.Visible = False
            Else
                panel.Visible = True
                panel.Text = strLeaveBalance
                If bolLeaveWarning Then panel.Appearance.Image = SasBaseForm.Images.Warning Else panel.Appearance.Image = Nothing
            End If
            panel = Nothing
            panel = sbTotals.Panels(MainLeaveBalancePanel)
            If strMainBalance = "" Then
                panel.Visible = False
            Else
                panel.Visible = True
                panel.Text = strMainBalance
                If bolMainWarning Then panel.Appearance.Image = SasBaseForm.Images.Warning Else panel.Appearance.Image = Nothing
            End If
            panel = Nothing
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Sub EmployeeDefaults(ByVal txtEmployeeKey As SuComboEntry, ByVal txtCheckingAccountKey As SuComboEntry)
        Try
            ' Queries the employee only when the selected employee differs from the cached one, so
            ' picking the same employee again makes no database call.
            If mintLastEmployee <> EVDERELNumbers.IntegerValue(txtEmployeeKey.PrimaryKeyValue) Then
                ' get current employee's default accounts
                mintLastEmployee = EVDERELNumbers.IntegerValue(txtEmployeeKey.PrimaryKeyValue)
                Dim row As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.EmployeeByKey.ToString, "@Key", mintLastEmployee)
                mstrEmployeeCheckingAccountID = CheckingAccountID(EVDERELNumbers.IntegerValue(row, SU.Fields.per_CheckingAccountKey438.ToString), txtCheckingAccountKey)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Finds the account's ID in the combo's already loaded search table, so the account must be
    ''' present there. It returns "" when there is no match or on error. A new DataView is used so
    ''' the combo's own view and filter are left unchanged.
    ''' </summary>
    Protected Function CheckingAccountID(ByVal CheckingAccountKey As Integer, ByVal txtCheckingAccountKey As SuComboEntry) As String
        Try
            Dim dv As New DataView(txtCheckingAccountKey.SearchDataView.Table)
            ' For example, a key of 5 gives the filter "per_CheckingAccountKey438=5".
            dv.RowFilter = SU.Fields.per_CheckingAccountKey438.ToString & "=" & CheckingAccountKey.ToString
            If dv.Count > 0 Then
                Return EVDERELStrings.StringValue(dv.Item(0).Row, SU.Fields.cli_ClientId437.ToString)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Same as the overload below, with an empty name prefix.
    ''' </summary>
    Protected Overridable Sub ImportEmployeeIDFields(ByRef dsImportSpecs As dsImport, ByVal intStartingTab As Integer)
        ImportEmployeeIDFields(dsImportSpecs, intStartingTab, "")
    End Sub
    ''' <summary>
    ''' Adds up to four employee identification fields (Employee ID, Federal ID, First Name, Last
    ''' Name) to the import specification. They get consecutive tab positions from intStartingTab to
    ''' intStartingTab + 3 and widths of 10, 11, 30 and 40, and any field already present is
    ''' skipped. The prefix goes on every caption except Employee ID; for example, prefix "Payee "
    ''' and start 5 give "Payee Federal ID" at tab 6.
    ''' </summary>
    Protected Overridable Sub ImportEmployeeIDFields(ByRef dsImportSpecs As dsImport, ByVal intStartingTab As Integer, ByVal NamePrefix As String)
        ' One view is reused for all four checks, because each check replaces its RowFilter.
        Dim dv As New DataView(dsImportSpecs.ImportSpecificationFields)
        If Not ImportHasEmployeeIDField(dv, SU.Fields.emp_EmployeeID834) Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.tmp_Temp341.ToString, SU.Fields.emp_EmployeeID834.ToString, _
                SU.Fields.net_EmployeeID833.ToString, "Employee ID", "", EditTypes.EmployeeID, intStartingTab, 10, "", False)
        End If
        If Not ImportHasEmployeeIDField(dv, SU.Fields.per_FederalIdentificationNumber968) Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.tmp_Temp341.ToString, SU.Fields.per_FederalIdentificationNumber968.ToString, _
                SU.Fields.sys_ColumnName0.ToString, NamePrefix & "Federal ID", "", EditTypes.MaskEdit_FederalIdentificationNumber, intStartingTab + 1, 11, "", False)
        End If
        If Not ImportHasEmployeeIDField(dv, SU.Fields.per_PersonFirstName994) Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.tmp_Temp341.ToString, SU.Fields.per_PersonFirstName994.ToString, _
                SU.Fields.sys_ColumnName0.ToString, NamePrefix & "First Name", "", EditTypes.TextBox, intStartingTab + 2, 30, "", False)
        End If
        If Not ImportHasEmployeeIDField(dv, SU.Fields.per_SearchLastName1239) Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.tmp_Temp341.ToString, SU.Fields.per_SearchLastName1239.ToString, _
                SU.Fields.sys_ColumnName0.ToString, NamePrefix & "Last Name", "", EditTypes.TextBox, intStartingTab + 3, 40, "", False)
        End If
    End Sub
    ''' <summary>
    ''' Leaves the caller's view filtered, for example to FieldName = 'emp_EmployeeID834', and
    ''' returns whether any specification row has that field name.
    ''' </summary>
    Protected Function ImportHasEmployeeIDField(ByVal dvImport As DataView, ByVal FieldName As SU.Fields) As Boolean
        dvImport.RowFilter = dsImport.Fields.FieldName.ToString & " = '" & FieldName.ToString & "'"
        Return dvImport.Count > 0
    End Function
#End Region
End Class
