' Runs the payroll module's menu form. It fills the frmMenuParent hooks with payroll tools, report
' defaults and alerts, and opens the matching child form when a tool is clicked. Load creates the
' Payroll business layer and a view of the customer state's reports, which StateReportsLoad
' filters to decide which government-reporting tools appear. The check cycle tools and the report
' list go through ChecksSearch, which lets the user pick a batch, rejects unsuitable ones and
' saves the pick as PrCheckBatch for ReportParametersSet. AlertsLoad, BackgroundWorker1DoWork and
' BackgroundWorker1RunWorkerCompleted run in that order to refresh the alert rows.
Option Compare Text

Imports JalnoRen.Business
Imports NortaNix
Imports NortaNix.SU.LookUpValues
Imports NortaNix.SU
Imports JalnoRen.GUI.frmMenuParent
Imports EVDEREL

<CLSCompliant(False)> Partial Public Class frmPrMenu
	Inherits frmMenuParent

	'------------------------------------------------------------------------------------------------------------------
	Private _StateReportsView As DataView
	''' <summary>
	''' Index of the last spreadsheet row that AlertsLoad turned into an alert placeholder;
	''' BackgroundWorker1RunWorkerCompleted deletes rows from _Row up to it. It is only written when
	''' a cell reading ALERT: is found, so a later AlertsLoad that finds none leaves the earlier
	''' value in place.
	''' </summary>
	Private _LastAlertRow As Int32 = 0
	'------------------------------------------------------------------------------------------------------------------

	Private Sub frmPrMenu_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' When this menu closes, the master menu form is looked up by name and shown again, so the
		' user returns to it.
		ShowLoadedForm(frmSuMasterMenu.Name)
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Private Sub frmPrMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' The Payroll business object is created before anything else uses _BusLayer. The
		' system-file lookup below, the state report view and every later query, reset and alert
		' search go through it.
		_BusLayer = New Business.Payroll
		' Hands the form's toolbar to the base menu as its main bar. The two lookups that follow
		' read the system-file row for the current customer key and use its State_ProvinceKey to
		' load the state reports view. That view is loaded only here; StateReportsLoad filters the
		' same view on every call and never reloads it.
		mainMenuBar = barMenu
		'------------------------------------------------------------------------------------------------------------
		Dim drSystemFile As DataRow = _BusLayer.GetDataRow(Procedures.Select.PrSystemFile.ToString, "@Key", SystemSettings.CustomerKey)
		'------------------------------------------------------------------------------------------------------------
		_StateReportsView = _BusLayer.GetDataView(Procedures.Search.PrStateReports.ToString, "@StateProvinceKey", drSystemFile(Fields.State_ProvinceKey.ToString))
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub ReportsLoad(ByRef intRptToolNum As Integer, ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal KeyPrefix As String, ByVal Category As String, ByVal drReports As DataRow, ByVal intImage As Integer)
		'------------------------------------------------------------------------------------------------------------
		Static PreCheckReportToolNum As Integer = 0
		' Static locals keep their values between calls on this form instance. The pre- and
		' post-check counters therefore keep counting across every report row passed in, giving
		' each added tool a distinct key and position. They are never reset, so loading the
		' reports a second time on the same instance continues from the last number.
		Static PostCheckReportToolNum As Integer = 0
		Dim strCategory As String
		'------------------------------------------------------------------------------------------------------------
		strCategory = drReports(Fields.IconCategory.ToString).ToString
		' Option Compare Text makes this test and the next one case-insensitive, so "pre-check
		' reports (pr)" also matches. Rows in either category become sub-tools of a fixed menu
		' tool; any other category is left to the base class.
		If strCategory = "Pre-Check Reports (PR)" Then
			' The parent tool's Tag is overwritten by each matching row's report file name. After
			' loading it therefore holds the file name of the last pre-check row seen.
			MenuBar.Tools(Tools.PreCheckReports.ToString).SharedProps.Tag = drReports(Fields.ReportFilename.ToString)
			'------------------------------------------------------------------------------------------------------------
			PreCheckReportToolNum += 1
			' Adds the row as a child of the PreCheckReports tool, captioned with Expr1. Example:
			' the third pre-check row gets key PreCheckReport3 and position 3. intRptToolNum is
			' not touched on this path; only the base call below can change it.
			MenuBarToolAdd(MenuBar, "PreCheckReport" & PreCheckReportToolNum.ToString, drReports(Fields.Expr1.ToString).ToString, "Reports", drReports(Fields.PathImageIndex.ToString), intImage, Tools.PreCheckReports.ToString, PreCheckReportToolNum)
		ElseIf strCategory = "Post-Check Reports (PR)" Then
			MenuBar.Tools(Tools.PostCheckReports.ToString).SharedProps.Tag = drReports(Fields.ReportFilename.ToString)
			'------------------------------------------------------------------------------------------------------------
			PostCheckReportToolNum += 1
			' Works like the pre-check branch but keeps its own counter. The first post-check row
			' becomes PostCheckReport1 even if pre-check rows came before it.
			MenuBarToolAdd(MenuBar, "PostCheckReport" & PostCheckReportToolNum.ToString, drReports(Fields.Expr1.ToString).ToString, "Reports", drReports(Fields.PathImageIndex.ToString), intImage, Tools.PostCheckReports.ToString, PostCheckReportToolNum)
		Else
			' All other categories go to the base loader, which receives intRptToolNum by
			' reference and so keeps the shared report tool count.
			MyBase.ReportsLoad(intRptToolNum, MenuBar, KeyPrefix, Category, drReports, intImage)
		End If
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub ReportList(ByVal Tool As Infragistics.Win.UltraWinToolbars.ToolBase)
		'------------------------------------------------------------------------------------------------------------
		Dim drChecks As DataRow
		Dim intCategory As Integer
		Dim frmReportList As frmSuReportList
		'------------------------------------------------------------------------------------------------------------
		Try
			' Report lists accept any calculated batch, whatever its errors, test flag or batch
			' type. The choice is still saved as PrCheckBatch.
			drChecks = ChecksSearch(False, False, True)
			' Nothing here means the search offered no batch, ended without a pick, or
			' ChecksSearch rejected the batch. In each of these cases no report list is opened.
			If drChecks IsNot Nothing Then
				' The report category key is looked up by description, using the text stored in
				' the clicked tool's instance Tag. It becomes the @CategoryKey search parameter
				' below.
				intCategory = EVDERELNumbers.IntegerValue(_BusLayer.ExecuteScalar(Procedures.LookUp.RwCategories.ToString, New System.Data.SqlClient.SqlParameter("@Description", Tool.InstanceProps.Tag.ToString)))
				' A report list that is already loaded is closed first, so a new one is built
				' with the batch just selected.
				CloseLoadedForm(Forms.frmSuReportList.ToString)
				' The list was closed just before, so this normally finds no loaded list and a new
				' one is built for the chosen batch.
				If Not ShowLoadedForm(Forms.frmSuReportList.ToString) Then
					frmReportList = New frmSuReportList
					' The chosen batch's BatchId is the value the list passes for its
					' Batch_Payroll parameter, and IdFieldName tells it which field that value
					' belongs to.
					frmReportList.ParameterValue = drChecks(Fields.BatchId.ToString)
					frmReportList.ParameterType = RwParameterTypes.Batch_Payroll
					frmReportList.IdFieldName = Fields.BatchId
					' The search limits the list to the looked-up category, the Batch_Payroll
					' parameter type and the current user.
					frmReportList.SearchParameters = New SqlClient.SqlParameter() _
																{New System.Data.SqlClient.SqlParameter("@CategoryKey", intCategory), _
																	New System.Data.SqlClient.SqlParameter("@ParameterTypeKey", RwParameterTypes.Batch_Payroll), _
																	New System.Data.SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey)}
					frmReportList.Show()
				End If
			End If
		Catch ex As Exception
			' Any failure in the category lookup or while building the list is logged under this
			' method's name instead of being raised to the toolbar click.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults, ByVal MenuToolKey As String)
		'------------------------------------------------------------------------------------------------------------
		Select Case MenuToolKey
			' Both check-report tools share these defaults. The two batch parameters come from the
			' saved PrCheckBatch setting that ChecksSearch writes, so they follow the last batch
			' accepted in a check cycle or report list search.
			Case Tools.PreCheckReports.ToString, Tools.PostCheckReports.ToString
				ReportParametersSet(ReportDefaults, RwParameterTypes.Report_On, JalnoRen.Business.dsSavedSettings.Fields.PrCheckBatch)
				ReportParametersSet(ReportDefaults, RwParameterTypes.Batch_Payroll, JalnoRen.Business.dsSavedSettings.Fields.PrCheckBatch)
				' Payee_Location is fixed to the primary address for these reports.
				ReportDefaults.SetValues(RwParameterTypes.Payee_Location, "Primary Address")
				' The first argument lists the six batch types as single-quoted, comma-separated
				' names, and the second gives the same names without quotes. Void is not among
				' them.
				ReportDefaults.SetValues(RwParameterTypes.Batch_Type, "'Expense Contracts','Extra','Pay Off Contracts','Purchase Order','Regular','Reversing GAAP'", "Expense Contracts,Extra,Pay Off Contracts,Purchase Order,Regular,Reversing GAAP", Nothing)
			Case Else
				' The base defaults are set first and Batch_Type is then overwritten, so the four
				' types below replace whatever the base put there. Swapping the two calls would
				' let the base value win.
				MyBase.ReportParametersSet(ReportDefaults, MenuToolKey)
				'  Remove Uncleared/Cleared Batches from the Report Default Values
				ReportDefaults.SetValues(RwParameterTypes.Batch_Type, "'Extra','Pay Off Contracts','Regular','Void'", "Extra,Pay Off Contracts,Regular,Void", Nothing)
		End Select
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub F5Key()
		'------------------------------------------------------------------------------------------------------------
		Dim drBatch As DataRow
		Dim srResults As UpdateResults
		'------------------------------------------------------------------------------------------------------------
		Try
			' The reset is only offered when the base F5 check passes.
			If F5KeyValidate() Then
				' This select takes no parameters and returns the row of a batch still marked as
				' calculating, or Nothing when there is none. CheckCycle uses the same query to
				' block its tools.
				drBatch = _BusLayer.GetDataRow(Procedures.Select.PrBatchCalculating.ToString)
				If Not drBatch Is Nothing Then
					' The user is asked before anything changes; answering No leaves the batch as
					' it is.
					If System.Windows.Forms.MessageBox.Show("Payroll Batch: """ & EVDERELStrings.StringValue(drBatch, Fields.BatchId.ToString) & """ is currently calculating. Do you want to reset it?", _
							  SystemSettings.ApplicationTitle, _
							  Windows.Forms.MessageBoxButtons.YesNo, _
							  Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
						' The parameter name is built from the field name, giving @BatchKey, and
						' carries the calculating batch's key to the reset procedure.
						srResults = _BusLayer.ExecuteStoredProcedure(Procedures.Update.PrBatchCalculatingReset.ToString, New System.Data.SqlClient.SqlParameter("@" & Fields.BatchKey.ToString, drBatch(Fields.BatchKey.ToString)))
						' ErrorNumber 0 is taken as success. Any other value has its ResultMessage
						' written to the SQL error log before the user sees a general failure
						' message.
						If srResults.ErrorNumber = 0 Then
							System.Windows.Forms.MessageBox.Show("Payroll batch has been reset.")
						Else
							ExceptionHandling.WriteToSqlDatabase(Nothing, System.Reflection.MethodBase.GetCurrentMethod.Name, srResults.ResultMessage)
							System.Windows.Forms.MessageBox.Show("There was an error resetting the batch")
						End If
					End If
				End If
			End If
		Catch ex As Exception
			' Exceptions from the validation, the query or the reset are logged rather than
			' raised.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Function ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean) As Boolean
		'------------------------------------------------------------------------------------------------------------
		Try
			' Maps a child form name to the menu tool that opens it and that tool's parent group,
			' then shows or hides the tool. A listed name returns OptionVisible, and so does one
			' whose handling throws, since the error is logged and control falls to the final
			' Return. A name not listed returns False.
			Select Case FormName
				'------------------------------------------------------------------------------------------------------
				Case Forms.frmPrDeductionAdjustments.ToString
					'  Data Entry
					ToolShow(barMenu, Tools.DeductionAdjustments.ToString, Tools.DataEntry.ToString, OptionVisible)
				Case Forms.frmPrEmployeeAbsence.ToString
					'  Data Entry
					ToolShow(barMenu, Tools.EmployeeAbsences.ToString, Tools.DataEntry.ToString, OptionVisible)
				Case Forms.frmPrTimeCards.ToString
					'  Data Entry
					ToolShow(barMenu, Tools.TimeCards.ToString, Tools.DataEntry.ToString, OptionVisible)
				Case Forms.frmPrPayPeriodEntries.ToString
					'  Data Entry
					ToolShow(barMenu, Tools.PayPeriodEntries.ToString, Tools.DataEntry.ToString, OptionVisible)
				Case Forms.frmPrRun.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.CalculatePayroll.ToString, Tools.CheckCycle.ToString, OptionVisible)
				Case Forms.frmPrCheckPrint.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.Checks.ToString, Tools.CheckCycle.ToString, OptionVisible)
				Case Forms.frmPrChecksUpdate.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.UpdateChecks.ToString, Tools.CheckCycle.ToString, OptionVisible)
				Case Forms.frmPrDirectDepositStubs.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.DirectDepositStubs.ToString, Tools.CheckCycle.ToString, OptionVisible)
				Case Forms.frmPrEmailDirectDeposit.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.EmailDirectDepositStubs.ToString, Tools.CheckCycle.ToString, OptionVisible)
					' The e-mail stubs tool is shown like the others. When the payroll system
					' setting EmailDirectDeposit reads false, it is disabled right after being
					' made visible. This method never sets Enabled back to True.
					If OptionVisible AndAlso Not EVDERELMisc.ToBoolean(_BusLayer.SystemDataRead(SystemFields.PR.EmailDirectDeposit.ToString, Modules.Payroll)) Then _
						barMenu.Tools(Tools.EmailDirectDepositStubs.ToString).SharedProps.Enabled = False
				Case Forms.frmPrDirectDeposit.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.CreateDirectDeposit.ToString, Tools.CheckCycle.ToString, OptionVisible)
					' One form backs two tools: Create Direct Deposit in the check cycle and
					' Recreate Direct Deposit under Options, so both follow the same visibility.
					ToolShow(barMenu, Tools.RecreateDirectDeposit.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrAutopayStubs.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.AutoPayStubs.ToString, Tools.CheckCycle.ToString, OptionVisible)
				Case Forms.frmPrChecks.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.ChecksFileMaintenance.ToString, Tools.CheckOptions.ToString, OptionVisible)
				Case Forms.frmPrRenumberchecks.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.RenumberChecks.ToString, Tools.CheckOptions.ToString, OptionVisible)
				Case Forms.frmPrReprintCheck.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.ReplaceReprintChecks.ToString, Tools.CheckOptions.ToString, OptionVisible)
				Case Forms.frmPrVoidChecks.ToString
					'  Check Cycle
					ToolShow(barMenu, Tools.VoidChecks.ToString, Tools.CheckOptions.ToString, OptionVisible)
				Case Forms.frmPrChkStpEmpl.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.CheckSetup.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrChckStpPayee.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.CheckSetup2.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrCustomFields.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.CustomFields.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrDeductions.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.Deductions.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrEmployees.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.Employees.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrEmployeeSortGroups.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.SortGroups.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrLeaveType.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.LeaveTypes.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrPayees.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.Payees.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrLabelSetup.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.LabelSetup.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrPayCodes.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.PayCodes.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrPayGroups.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.PayGroups.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrSystem.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.SystemFile.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrTaxes.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.Taxes.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrWorkersComp.ToString
					'  Maintenance
					ToolShow(barMenu, Tools.WorkersCompClasses.ToString, Tools.Maintenance.ToString, OptionVisible)
				Case Forms.frmPrAccumulatePayrollTotals.ToString
					'  Options
					ToolShow(barMenu, Tools.AccumulatePayrollTotals.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrInquiry.ToString
					'  Options
					ToolShow(barMenu, Tools.EmployeePayeeInquiry.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrCheckCalc.ToString
					'  Options
					ToolShow(barMenu, Tools.EmployeeCheckCalc.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrTestTaxableWages.ToString
					'  Options
					ToolShow(barMenu, Tools.Test.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrCheckingAccounts.ToString
					'  Options - Direct Deposit Options
					ToolShow(barMenu, Tools.CheckingAccounts.ToString, Tools.DirectDepositOptions.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrDirectDepositBanks.ToString
					'  Options - Direct Deposit Options
					ToolShow(barMenu, Tools.DirectDepositBanks.ToString, Tools.DirectDepositOptions.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrDirectDepositDebitRecords.ToString
					'  Options - Direct Deposit Options
					ToolShow(barMenu, Tools.DirectDepositDebitRecords.ToString, Tools.DirectDepositOptions.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrDirectDepositPrenote.ToString
					'  Options - Direct Deposit Options
					ToolShow(barMenu, Tools.DirectDepositPrenotification.ToString, Tools.DirectDepositOptions.ToString, Tools.Options.ToString, OptionVisible)
				Case Forms.frmPrSSNVS.ToString
					'  Options - Government Reporting
					ToolShow(barMenu, Tools.SSNVerificationSystem.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
				Case Forms.frmPrW2.ToString
					'  Options - Government Reporting
					ToolShow(barMenu, Tools.EmployeeW2s.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
				Case Forms.frmPrSelectVendor.ToString
					'  Options - Government Reporting
					ToolShow(barMenu, Tools.Reporting403b.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
				Case Forms.frmPr941.ToString
					'  Options - Government Reporting
					ToolShow(barMenu, Tools.Quarterly941s.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
				Case Forms.frmPrIaBEDS.ToString, Forms.frmPrIxraTro.ToString, Forms.frmPrMOSIS.ToString, Forms.frmPrNEStaffTemplate.ToString, _
							Forms.frmPrNDEmployeeComp.ToString, Forms.frmPrNdPersDffrdComp.ToString, "frmPrStateReports" To "frmPrStateReportszzz"
					'  Options - Government Reporting
					StateReportsLoad(FormName, OptionVisible)
				Case Else
					'------------------------------------------------------------------------------------------------------
					Return False
			End Select
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
		Return OptionVisible
	End Function
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub DataEntryOpts(ByVal ToolKey As String)
		'------------------------------------------------------------------------------------------------------------
		Dim frmMaintenance As frmMaint
		'------------------------------------------------------------------------------------------------------------
		Try
			' frmMaintenance starts as Nothing. It stays Nothing for ShowForm when the tool key
			' matches no case or the batch form is already open.
			frmMaintenance = Nothing
			'------------------------------------------------------------------------------------------------------------
			Select Case ToolKey
				Case Tools.PayPeriodEntries.ToString
					' Each data-entry tool opens a batch form, but the permission is read for the
					' matching entry form. For example, Pay Period Entries opens
					' frmPrPayPeriodEntriesBatch with the rights of frmPrPayPeriodEntries.
					If Not ShowLoadedForm(Forms.frmPrPayPeriodEntriesBatch.ToString) Then
						frmMaintenance = New frmPrPayPeriodEntriesBatch
						frmMaintenance.FormPermission = GetFormPermission(Forms.frmPrPayPeriodEntries, Modules.Payroll, FormTypes.Maintenance)
					End If
				Case Tools.TimeCards.ToString
					If Not ShowLoadedForm(Forms.frmPrTimeCardBatch.ToString) Then
						frmMaintenance = New frmPrTimeCardBatch
						frmMaintenance.FormPermission = GetFormPermission(Forms.frmPrTimeCards, Modules.Payroll, FormTypes.Maintenance)
					End If
				Case Tools.DeductionAdjustments.ToString
					If Not ShowLoadedForm(Forms.frmPrDeductionAdjustmentsBatch.ToString) Then
						frmMaintenance = New frmPrDeductionAdjustmentsBatch
						frmMaintenance.FormPermission = GetFormPermission(Forms.frmPrDeductionAdjustments, Modules.Payroll, FormTypes.Maintenance)
					End If
				Case Tools.EmployeeAbsences.ToString
					If Not ShowLoadedForm(Forms.frmPrEmployeeAbsenceBatch.ToString) Then
						frmMaintenance = New frmPrEmployeeAbsenceBatch
						frmMaintenance.FormPermission = GetFormPermission(Forms.frmPrEmployeeAbsence, Modules.Payroll, FormTypes.Maintenance)
					End If
			End Select
			'------------------------------------------------------------------------------------------------------------
			ShowForm(frmMaintenance)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub CheckOptions(ByVal ToolKey As String)
		'------------------------------------------------------------------------------------------------------------
		Dim frmMaintenance As frmMaint
		'------------------------------------------------------------------------------------------------------------
		Try
			' These four check forms are built without setting FormPermission. Unlike the other
			' option handlers, the form is shown directly with Show, and only when one was
			' created.
			frmMaintenance = Nothing
			'------------------------------------------------------------------------------------------------------------
			Select Case ToolKey
				Case Tools.ChecksFileMaintenance.ToString
					If Not ShowLoadedForm(Forms.frmPrChecks.ToString) Then frmMaintenance = New frmPrChecks
				Case Tools.RenumberChecks.ToString
					If Not ShowLoadedForm(Forms.frmPrRenumberchecks.ToString) Then frmMaintenance = New frmPrRenumberchecks
				Case Tools.ReplaceReprintChecks.ToString
					If Not ShowLoadedForm(Forms.frmPrReprintCheck.ToString) Then frmMaintenance = New frmPrReprintCheck
				Case Tools.VoidChecks.ToString
					If Not ShowLoadedForm(Forms.frmPrVoidChecks.ToString) Then frmMaintenance = New frmPrVoidChecks
			End Select
			'------------------------------------------------------------------------------------------------------------
			If frmMaintenance IsNot Nothing Then
				frmMaintenance.Show()
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub MaintenanceOpts(ByVal ToolKey As String)
		'------------------------------------------------------------------------------------------------------------
		Dim frmMaintenance As frmMaint
		'------------------------------------------------------------------------------------------------------------
		Try
			' Each case first asks ShowLoadedForm to bring forward a form already open under that
			' name. Only when it reports False is a new form created and passed to ShowForm.
			frmMaintenance = Nothing
			'------------------------------------------------------------------------------------------------------------
			Select Case ToolKey
				Case Tools.CheckSetup.ToString
					If Not ShowLoadedForm(Forms.frmPrChkStpEmpl.ToString) Then frmMaintenance = New frmPrChkStpEmpl
				Case Tools.CheckSetup2.ToString
					If Not ShowLoadedForm(Forms.frmPrChckStpPayee.ToString) Then frmMaintenance = New frmPrChckStpPayee
				Case Tools.CustomFields.ToString
					If Not ShowLoadedForm(Forms.frmPrCustomFields.ToString) Then frmMaintenance = New frmPrCustomFields
				Case Tools.Deductions.ToString
					If Not ShowLoadedForm(Forms.frmPrDeductions.ToString) Then frmMaintenance = New frmPrDeductions
				Case Tools.Employees.ToString
					' Employees has two candidate forms. AndAlso stops at the first one found
					' open, so frmUsrEdit is only checked when frmPrEmployees is not loaded. A new
					' employee form is created only when neither is open.
					If Not ShowLoadedForm(Forms.frmPrEmployees.ToString) AndAlso Not ShowLoadedForm(Forms.frmUsrEdit.ToString) Then _
						frmMaintenance = New frmPrEmployees
				Case Tools.SortGroups.ToString
					If Not ShowLoadedForm(Forms.frmPrEmployeeSortGroups.ToString) Then frmMaintenance = New frmPrEmployeeSortGroups
				Case Tools.LabelSetup.ToString
					If Not ShowLoadedForm(Forms.frmPrLabelSetup.ToString) Then frmMaintenance = New frmPrLabelSetup
				Case Tools.LeaveTypes.ToString
					If Not ShowLoadedForm(Forms.frmPrLeaveType.ToString) Then frmMaintenance = New frmPrLeaveType
				Case Tools.PayCodes.ToString
					If Not ShowLoadedForm(Forms.frmPrPayCodes.ToString) Then frmMaintenance = New frmPrPayCodes
				Case Tools.PayGroups.ToString
					If Not ShowLoadedForm(Forms.frmPrPayGroups.ToString) Then frmMaintenance = New frmPrPayGroups
				Case Tools.Payees.ToString
					If Not ShowLoadedForm(Forms.frmPrPayees.ToString) Then frmMaintenance = New frmPrPayees
				Case Tools.SystemFile.ToString
					If Not ShowLoadedForm(Forms.frmPrSystem.ToString) Then frmMaintenance = New frmPrSystem
				Case Tools.Taxes.ToString
					If Not ShowLoadedForm(Forms.frmPrTaxes.ToString) Then frmMaintenance = New frmPrTaxes
				Case Tools.WorkersCompClasses.ToString
					If Not ShowLoadedForm(Forms.frmPrWorkersComp.ToString) Then frmMaintenance = New frmPrWorkersComp
			End Select
			'------------------------------------------------------------------------------------------------------------
			ShowForm(frmMaintenance)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'-------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub DirectDepositOptions(ByVal ToolKey As String)
		'------------------------------------------------------------------------------------------------------------
		Dim frmMaintenance As frmMaint
		'------------------------------------------------------------------------------------------------------------
		Try
			frmMaintenance = Nothing
			'------------------------------------------------------------------------------------------------------------
			Select Case ToolKey
				Case Tools.CheckingAccounts.ToString
					If Not ShowLoadedForm(Forms.frmPrCheckingAccounts.ToString) Then frmMaintenance = New frmPrCheckingAccounts
				Case Tools.DirectDepositBanks.ToString
					If Not ShowLoadedForm(Forms.frmPrDirectDepositBanks.ToString) Then frmMaintenance = New frmPrDirectDepositBanks
				Case Tools.DirectDepositDebitRecords.ToString
					If Not ShowLoadedForm(Forms.frmPrDirectDepositDebitRecords.ToString) Then frmMaintenance = New frmPrDirectDepositDebitRecords
				Case Tools.DirectDepositPrenotification.ToString
					If Not ShowLoadedForm(Forms.frmPrDirectDepositPrenote.ToString) Then frmMaintenance = New frmPrDirectDepositPrenote
				Case Tools.RecreateDirectDeposit.ToString
					' frmPrDirectDeposit is also opened by Create Direct Deposit in CheckCycle,
					' with a batch row. If either use is already open, that instance is shown
					' unchanged. Otherwise a new one opens with Posted set to True and without
					' BatchDataRow being set.
					If Not ShowLoadedForm(Forms.frmPrDirectDeposit.ToString) Then
						frmMaintenance = New frmPrDirectDeposit
						DirectCast(frmMaintenance, frmPrDirectDeposit).Posted = True
					End If
			End Select
			'------------------------------------------------------------------------------------------------------------
			ShowForm(frmMaintenance)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'-------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub Options(ByVal ToolKey As String)
		'------------------------------------------------------------------------------------------------------------
		Dim frmMaintenance As frmMaint
		'------------------------------------------------------------------------------------------------------------
		Try
			frmMaintenance = Nothing
			'------------------------------------------------------------------------------------------------------------
			Select Case ToolKey
				Case Tools.AccumulatePayrollTotals.ToString
					If Not ShowLoadedForm(Forms.frmPrAccumulatePayrollTotals.ToString) Then frmMaintenance = New frmPrAccumulatePayrollTotals
				Case Tools.EmployeeCheckCalc.ToString
					If Not ShowLoadedForm(Forms.frmPrCheckCalc.ToString) Then frmMaintenance = New frmPrCheckCalc
				Case Tools.EmployeePayeeInquiry.ToString
					If Not ShowLoadedForm(Forms.frmPrInquiry.ToString) Then frmMaintenance = New frmPrInquiry
				Case Tools.Test.ToString
					If Not ShowLoadedForm(Forms.frmPrTestTaxableWages.ToString) Then frmMaintenance = New frmPrTestTaxableWages
			End Select
			'------------------------------------------------------------------------------------------------------------
			ShowForm(frmMaintenance)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub GovernmentReportingOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		'------------------------------------------------------------------------------------------------------------
		Dim frmMaintenance As frmMaint
		'------------------------------------------------------------------------------------------------------------
		Try
			frmMaintenance = Nothing
			'------------------------------------------------------------------------------------------------------------
			Select Case e.Tool.Key
				Case Tools.EmployeeW2s.ToString
					' An open W-2 form of either kind is brought forward, and a new frmPrW2 is
					' created only when neither frmPrW2 nor frmPrW2V2 is loaded. The 941 case
					' below follows the same rule with frmPr941V2.
					If Not ShowLoadedForm(Forms.frmPrW2.ToString) AndAlso Not ShowLoadedForm(Forms.frmPrW2V2.ToString) Then frmMaintenance = New frmPrW2
				Case Tools.Quarterly941s.ToString
					If Not ShowLoadedForm(Forms.frmPr941.ToString) AndAlso Not ShowLoadedForm(Forms.frmPr941V2.ToString) Then frmMaintenance = New frmPr941
				Case Tools.Reporting403b.ToString
					' For Reporting403b, an open frmPr403bReport comes first. Failing that,
					' ShowLoadedPartialForm looks for the vendor selection form, and a new one is
					' built only when that also finds nothing.
					If Not ShowLoadedForm(Forms.frmPr403bReport.ToString) Then
						If Not ShowLoadedPartialForm(Forms.frmPrSelectVendor.ToString) Then frmMaintenance = New frmPrSelectVendor
					End If
				Case Tools.IowaBEDSReport.ToString
					If Not ShowLoadedForm(Forms.frmPrIaBEDS.ToString) Then
						frmMaintenance = New frmPrIaBEDS
					End If
				Case Tools.IllinoisEmploymentInformationSystem.ToString
					If Not ShowLoadedForm(Forms.frmPrIxraTro.ToString) Then
						frmMaintenance = New frmPrIxraTro
					End If
				Case Tools.IowaMonthlyRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsIAMTD.ToString) Then
						frmMaintenance = New frmPrStateReportsIAMTD
					End If
				Case Tools.IowaUnemploymentReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsIASUTA.ToString) Then
						frmMaintenance = New frmPrStateReportsIASUTA
					End If
				Case Tools.IllinoisMunicipalRetirementFundReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsILIMRF.ToString) Then
						frmMaintenance = New frmPrStateReportsILIMRF
					End If
				Case Tools.IllinoisTeachersRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsILITRS.ToString) Then
						frmMaintenance = New frmPrStateReportsILITRS
					End If
				Case Tools.IllinoisUnemploymentReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsILSUTA.ToString) Then
						frmMaintenance = New frmPrStateReportsILSUTA
					End If
				Case Tools.KansasCityRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsKCRet.ToString) Then
						frmMaintenance = New frmPrStateReportsKCRet
					End If
				Case Tools.KansasAnnualRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsKSRet.ToString) Then
						frmMaintenance = New frmPrStateReportsKSRet
					End If
				Case Tools.KansasUnemploymentReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsKSSUTA.ToString) Then
						frmMaintenance = New frmPrStateReportsKSSUTA
					End If
				Case Tools.MissouriRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsMORet.ToString) Then
						frmMaintenance = New frmPrStateReportsMORet
					End If
				Case Tools.MissouriRetirementReport2.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsMORet2.ToString) Then
						frmMaintenance = New frmPrStateReportsMORet2
					End If
				Case Tools.MissouriUnemploymentReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsMOSUTA.ToString) Then
						frmMaintenance = New frmPrStateReportsMOSUTA
					End If
				Case Tools.MOSIS.ToString
					If Not ShowLoadedForm(Forms.frmPrMOSIS.ToString) Then
						frmMaintenance = New frmPrMOSIS
					End If
				Case Tools.NorthDakotaEmployeeCompensationReport.ToString
					If Not ShowLoadedForm(Forms.frmPrNDEmployeeComp.ToString) Then
						frmMaintenance = New frmPrNDEmployeeComp
					End If
				Case Tools.NdPERSDfrrdComp.ToString
					If Not ShowLoadedForm(Forms.frmPrNdPersDffrdComp.ToString) Then
						frmMaintenance = New frmPrNdPersDffrdComp
					End If
				Case Tools.NorthDakotaPublicEmployeesRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsNDPERS.ToString) Then
						frmMaintenance = New frmPrStateReportsNDPERS
					End If
				Case Tools.NorthDakotaUnemploymentReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsNDSUTA.ToString) Then
						frmMaintenance = New frmPrStateReportsNDSUTA
					End If
				Case Tools.NorthDakotaTeachersRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsNDTFFR.ToString) Then
						frmMaintenance = New frmPrStateReportsNDTFFR
					End If
				Case Tools.NebraskaStaffReporting.ToString
					If Not ShowLoadedForm(Forms.frmPrNEStaffTemplate.ToString) Then
						frmMaintenance = New frmPrNEStaffTemplate
					End If
				Case Tools.NebraskaMonthlyRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsNERet.ToString) Then
						frmMaintenance = New frmPrStateReportsNERet
					End If
				Case Tools.NebraskaUnemploymentReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsNESUTA.ToString) Then
						frmMaintenance = New frmPrStateReportsNESUTA
					End If
				Case Tools.SouthDakotaMonthlyRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsSDRet.ToString) Then
						frmMaintenance = New frmPrStateReportsSDRet
					End If
				Case Tools.SouthDakotaUnemploymentReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsSDSUTA.ToString) Then
						frmMaintenance = New frmPrStateReportsSDSUTA
					End If
				Case Tools.SSNVerificationSystem.ToString
					If Not ShowLoadedForm(Forms.frmPrSSNVS.ToString) Then
						frmMaintenance = New frmPrSSNVS
					End If
				Case Tools.WorkCompRptByClass.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsWorkCompByClass.ToString) Then
						frmMaintenance = New frmPrStateReportsWorkCompByClass
					End If
				Case Tools.WyomingMonthlyRetirementReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsWYRet.ToString) Then
						frmMaintenance = New frmPrStateReportsWYRet
					End If
				Case Tools.WyomingUnemploymentReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsWYSUTA.ToString) Then
						frmMaintenance = New frmPrStateReportsWYSUTA
					End If
				Case Tools.WyomingWorkersCompensationReport.ToString
					If Not ShowLoadedForm(Forms.frmPrStateReportsWYWC.ToString) Then
						frmMaintenance = New frmPrStateReportsWYWC
					End If
			End Select
			'------------------------------------------------------------------------------------------------------------
			ShowForm(frmMaintenance)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub CheckCycle(ByVal ToolKey As String)
		'------------------------------------------------------------------------------------------------------------
		Dim drBatch As DataRow
		Dim drChecks As DataRow
		Dim drDirectStubs As DataRow
		Dim drEmailDirectDeposit As DataRow
		Dim drAutopayStubs As DataRow
		Dim drDirectDeposit As DataRow
		Dim drChecksUpdate As DataRow
		Dim frmMaintenance As frmMaint
		'------------------------------------------------------------------------------------------------------------
		Try
			' Every check cycle tool, Backup and Report List included, is refused while any
			' payroll batch is calculating. The user is told which batch it is, and the method
			' returns before any form is touched. F5Key offers the reset for this state.
			drBatch = _BusLayer.GetDataRow(Procedures.Select.PrBatchCalculating.ToString)
			If drBatch IsNot Nothing Then
				System.Windows.Forms.MessageBox.Show("Payroll Batch: """ & EVDERELStrings.StringValue(drBatch, Fields.BatchId.ToString) & """ is currently calculating.", _
						  SystemSettings.ApplicationTitle, _
						  Windows.Forms.MessageBoxButtons.OK, _
						  Windows.Forms.MessageBoxIcon.Error)
				Return
			End If
			frmMaintenance = Nothing
			'------------------------------------------------------------------------------------------------------------
			Select Case ToolKey
				Case Tools.CalculatePayroll.ToString
					If Not ShowLoadedForm(Forms.frmPrRun.ToString) Then frmMaintenance = New frmPrRun
				' Report List opens nothing here; Exit Select leaves frmMaintenance Nothing for
				' ShowForm.
				Case Tools.ReportList.ToString
					Exit Select
				Case Tools.Checks.ToString
					If Not ShowLoadedForm(Forms.frmPrCheckPrint.ToString) Then
						' The four print forms are closed before a batch is asked for, so none of
						' them stays open alongside the new one.
						Call CloseCheckForms()
						' Arguments: checks-only batch types, batch must be error-free, test
						' payrolls refused. Example: a calculated Reversing_GAAP batch is rejected
						' inside ChecksSearch, which returns Nothing, so no form opens.
						drChecks = ChecksSearch(True, True, False)
						If Not drChecks Is Nothing Then
							' A zero count shows a message and opens nothing. The selected batch
							' has still been saved as PrCheckBatch.
							If EVDERELNumbers.IntegerValue(drChecks, "CheckCount") = 0 Then
								System.Windows.Forms.MessageBox.Show("This payroll has no checks to print.", _
																			SystemSettings.ApplicationTitle, _
																			Windows.Forms.MessageBoxButtons.OK, _
																			Windows.Forms.MessageBoxIcon.Error)
							Else
								frmMaintenance = New frmPrCheckPrint
								frmMaintenance.BatchDataRow = drChecks
							End If
						End If
					End If
				Case Tools.DirectDepositStubs.ToString
					If Not ShowLoadedForm(Forms.frmPrDirectDepositStubs.ToString) Then
						Call CloseCheckForms()
						drDirectStubs = ChecksSearch(True, True, False)
						If Not drDirectStubs Is Nothing Then
							' The stub count decides whether the stub form opens. A count of zero
							' gives a message instead, while the batch stays saved as
							' PrCheckBatch.
							If EVDERELNumbers.IntegerValue(drDirectStubs, "DirectDepositStubCount") = 0 Then
								System.Windows.Forms.MessageBox.Show("This payroll has no direct deposit stubs to print.", _
																			SystemSettings.ApplicationTitle, _
																			Windows.Forms.MessageBoxButtons.OK, _
																			Windows.Forms.MessageBoxIcon.Error)
							Else
								frmMaintenance = New frmPrDirectDepositStubs
								frmMaintenance.BatchDataRow = drDirectStubs
							End If
						End If
					End If
				Case Tools.EmailDirectDepositStubs.ToString
					If Not ShowLoadedForm(Forms.frmPrEmailDirectDeposit.ToString) Then
						Call CloseCheckForms()
						drEmailDirectDeposit = ChecksSearch(True, True, False)
						If Not drEmailDirectDeposit Is Nothing Then
							' E-mailing is gated by the same DirectDepositStubCount field as
							' printing the stubs.
							If EVDERELNumbers.IntegerValue(drEmailDirectDeposit, "DirectDepositStubCount") = 0 Then
								System.Windows.Forms.MessageBox.Show("This payroll has no direct deposit stubs to email.", _
																			SystemSettings.ApplicationTitle, _
																			Windows.Forms.MessageBoxButtons.OK)
							Else
								frmMaintenance = New frmPrEmailDirectDeposit
								frmMaintenance.BatchDataRow = drEmailDirectDeposit
							End If
						End If
					End If
				Case Tools.AutoPayStubs.ToString
					If Not ShowLoadedForm(Forms.frmPrAutopayStubs.ToString) Then
						CloseCheckForms()
						drAutopayStubs = ChecksSearch(True, True, False)
						If Not drAutopayStubs Is Nothing Then
							' Autopay stubs are gated by AutomaticPaymentCount instead.
							If EVDERELNumbers.IntegerValue(drAutopayStubs, "AutomaticPaymentCount") = 0 Then
								System.Windows.Forms.MessageBox.Show("This payroll has no automatic payment stubs to print.", _
																			SystemSettings.ApplicationTitle, _
																			Windows.Forms.MessageBoxButtons.OK)
							Else
								frmMaintenance = New frmPrAutopayStubs
								frmMaintenance.BatchDataRow = drAutopayStubs
							End If
						End If
					End If
				Case Tools.CreateDirectDeposit.ToString
					If Not ShowLoadedForm(Forms.frmPrDirectDeposit.ToString) Then
						' Unlike the print tools, creating the direct deposit does not close the
						' check forms first. It only needs a batch whose DirectDepositStubCount is
						' above zero.
						drDirectDeposit = ChecksSearch(True, True, False)
						If Not drDirectDeposit Is Nothing Then
							If EVDERELNumbers.IntegerValue(drDirectDeposit, "DirectDepositStubCount") = 0 Then
								System.Windows.Forms.MessageBox.Show("This payroll has no direct deposit.", _
																			SystemSettings.ApplicationTitle, _
																			Windows.Forms.MessageBoxButtons.OK)
							Else
								frmMaintenance = New frmPrDirectDeposit
								frmMaintenance.BatchDataRow = drDirectDeposit
							End If
						End If
					End If
				Case Tools.Backup.ToString
					If Not ShowLoadedForm(Forms.frmSuBackup.ToString) Then
						frmMaintenance = New frmSuBackup
						' Backup needs no batch. A database administrator gets full access, and
						' anyone else gets this menu's own permission. The backup comment marks it
						' as taken from the payroll check cycle.
						If SystemSettings.DatabaseAdministrator Then
							frmMaintenance.FormPermission = PermissionTypes.Full_Access
						Else
							frmMaintenance.FormPermission = FormPermission
						End If
						CType(frmMaintenance, frmSuBackup).BackupComment = "PR Check Cycle Backup"
					End If
				Case Tools.UpdateChecks.ToString
					If Not ShowLoadedForm(Forms.frmPrChecksUpdate.ToString) Then
						' Update Checks accepts any batch type because ChecksOnly is False, but it
						' still needs an error-free, non-test batch.
						drChecksUpdate = ChecksSearch(False, True, False)
						If Not drChecksUpdate Is Nothing Then
							' The payroll run, the batch update and the four print forms are
							' closed only after a batch is accepted, so a search that ends without
							' a batch leaves them open.
							CloseLoadedForm(Forms.frmPrRun.ToString)
							CloseLoadedForm(Forms.frmPrUpdateBatch.ToString)
							CloseCheckForms()
							frmMaintenance = New frmPrChecksUpdate
							frmMaintenance.BatchDataRow = drChecksUpdate
						End If
					End If
			End Select
			'------------------------------------------------------------------------------------------------------------
			ShowForm(CType(frmMaintenance, System.Windows.Forms.Form))
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Private Sub CloseCheckForms()
		'------------------------------------------------------------------------------------------------------------
		For Each strForm As String In New String() {Forms.frmPrAutopayStubs.ToString, Forms.frmPrCheckPrint.ToString,
																	 Forms.frmPrDirectDepositStubs.ToString,
																	 Forms.frmPrEmailDirectDeposit.ToString}
			' Each of the four print forms is closed by name. CheckCycle calls this for the print,
			' stub, e-mail and autopay tools and for Update Checks.
			CloseLoadedForm(strForm)
		Next
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Private Function ChecksSearch(ByVal ChecksOnly As Boolean, ByVal TestForErrors As Boolean, ByVal AllowTestPayroll As Boolean) As DataRow
		'------------------------------------------------------------------------------------------------------------
		Dim drBatch As DataRow = Nothing
		Dim srSearchParameters As SqlClient.SqlParameter()
		Dim srSelection As SearchSelection
		Dim dsSavedSetting As dsSavedSettings
		'------------------------------------------------------------------------------------------------------------
		Try
			' The search always sends Cleared as the batch type, unposted only, and the flags
			' @ChecksOnly 0, @AllowTestPayroll 1 and @ExcludeErrors 0, whatever arguments this
			' method got. Every caller therefore sees the same list, and the argument rules are
			' applied to the picked row below. SearchScreen receives drBatch, and the
			' RecordSelected branch reads it.
			srSearchParameters = New SqlClient.SqlParameter() _
										{New SqlClient.SqlParameter("@BatchType", LookUpValues.BatchTypes.Cleared.ToString),
										 New SqlClient.SqlParameter("@BatchTypeLkUpKey", LookUpValues.BatchTypes.Cleared),
										 New System.Data.SqlClient.SqlParameter("@Posted", False),
										 New System.Data.SqlClient.SqlParameter("@ChecksOnly", 0),
										 New System.Data.SqlClient.SqlParameter("@AllowTestPayroll", 1),
										 New System.Data.SqlClient.SqlParameter("@ExcludeErrors", 0)}
			'------------------------------------------------------------------------------------------------------------
			srSelection = SearchScreen(Procedures.Search.PrCheckCycleBatches.ToString, "Check Cycle Batch Search", True, Fields.BatchKey, srSearchParameters, Nothing, Nothing, drBatch)
			'------------------------------------------------------------------------------------------------------------
			Select Case srSelection
				'------------------------------------------------------------------------------------------------------
				Case SearchSelection.NoRecordsAvailable
					' With no batch to choose from, the user is told to calculate first and
					' drBatch stays Nothing.
					System.Windows.Forms.MessageBox.Show("You must calculate payroll before continuing.",
																SystemSettings.ApplicationTitle,
																Windows.Forms.MessageBoxButtons.OK)
				Case SearchSelection.RecordSelected
					' The tests below run in order and stop at the first failure, so a batch shows
					' at most one message. A null error status means the batch was never
					' calculated. This test ignores the arguments, so even the report list, which
					' skips the error test, refuses such a batch.
					If System.DBNull.Value Is drBatch(Fields.ErrorStatusLkUpKey.ToString) Then
						System.Windows.Forms.MessageBox.Show("This payroll has not been calculated.",
																	SystemSettings.ApplicationTitle,
																	Windows.Forms.MessageBoxButtons.OK)
						drBatch = Nothing
						'------------------------------------------------------------------------------------------------------
					ElseIf TestForErrors AndAlso EVDERELNumbers.IntegerValue(drBatch, Fields.ErrorStatusLkUpKey.ToString) <> LookUpValues.BatchErrorStatuses.Update_Complete_No_Errors Then
						System.Windows.Forms.MessageBox.Show("You must correct the errors in this batch before continuing.",
																	SystemSettings.ApplicationTitle,
																	Windows.Forms.MessageBoxButtons.OK)
						drBatch = Nothing
						'------------------------------------------------------------------------------------------------------
					ElseIf Not AllowTestPayroll AndAlso EVDERELMisc.BooleanValue(drBatch, Fields.TestPayroll.ToString) Then
						System.Windows.Forms.MessageBox.Show("This option is invalid for the Payroll Type you selected.",
																SystemSettings.ApplicationTitle,
																Windows.Forms.MessageBoxButtons.OK)
						drBatch = Nothing
						'------------------------------------------------------------------------------------------------------
					ElseIf ChecksOnly Then
						' Checks-only callers refuse four batch types: Expense_Contracts,
						' Pay_Off_Contracts, Post_Only and Reversing_GAAP. Any other type passes.
						Select Case EVDERELNumbers.IntegerValue(drBatch, Fields.BatchTypeLkUpKey.ToString)
							'------------------------------------------------------------------------------------------
							Case LookUpValues.BatchTypes.Expense_Contracts, LookUpValues.BatchTypes.Pay_Off_Contracts, LookUpValues.BatchTypes.Post_Only, LookUpValues.BatchTypes.Reversing_GAAP
								'------------------------------------------------------------------------------------------------
								System.Windows.Forms.MessageBox.Show("This option is invalid for the Payroll Type you selected.",
																			SystemSettings.ApplicationTitle,
																			Windows.Forms.MessageBoxButtons.OK)
								drBatch = Nothing
						End Select
					End If
			End Select
			'------------------------------------------------------------------------------------------------------------
			If Not drBatch Is Nothing Then
				' Only an accepted batch is saved as PrCheckBatch. ReportParametersSet uses that
				' value as the default batch for pre- and post-check reports, so choosing a batch
				' here changes those defaults.
				dsSavedSetting = New dsSavedSettings
				' The accepted batch's BatchKey, not its BatchId, is saved under PrCheckBatch. The
				' settings object is disposed straight after.
				dsSavedSetting.SaveSetting(Business.dsSavedSettings.Fields.PrCheckBatch, drBatch(Fields.BatchKey.ToString))
				dsSavedSetting.Dispose()
			End If
		Catch ex As Exception
			' If the search or the save throws, the error is logged and whatever drBatch holds at
			' that point is returned, which may be the accepted row.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
		' Callers treat Nothing as no batch and stop there.
		Return drBatch
	End Function
	'------------------------------------------------------------------------------------------------------------------
	Private Sub StateReportsLoad(ByVal FormName As String, ByVal OptionVisible As Boolean)
		'------------------------------------------------------------------------------------------------------------
		Try
			' Narrows the state reports view to the row whose FormName equals this form name. The
			' filter stays on the shared view until the next call replaces it.
			_StateReportsView.RowFilter = Fields.FormName.ToString & "='" & FormName & "'"
			' Zero rows means the customer's state has no such report. No ToolShow runs then, and
			' the tool keeps whatever visibility it had. If Load never set the view, the resulting
			' exception is caught and logged.
			If _StateReportsView.Count > 0 Then
				' This case-insensitive match picks the government-reporting tool for the form. A
				' name that passes the filter but is listed in no case changes nothing.
				Select Case FormName
					Case Forms.frmPrIaBEDS.ToString
						ToolShow(barMenu, Tools.IowaBEDSReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrIxraTro.ToString
						ToolShow(barMenu, Tools.IllinoisEmploymentInformationSystem.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsIAMTD.ToString
						ToolShow(barMenu, Tools.IowaMonthlyRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsIASUTA.ToString
						ToolShow(barMenu, Tools.IowaUnemploymentReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsILIMRF.ToString
						ToolShow(barMenu, Tools.IllinoisMunicipalRetirementFundReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsILITRS.ToString
						ToolShow(barMenu, Tools.IllinoisTeachersRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsILSUTA.ToString
						ToolShow(barMenu, Tools.IllinoisUnemploymentReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsKCRet.ToString
						ToolShow(barMenu, Tools.KansasCityRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsKSRet.ToString
						ToolShow(barMenu, Tools.KansasAnnualRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsKSSUTA.ToString
						ToolShow(barMenu, Tools.KansasUnemploymentReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsMORet.ToString
						ToolShow(barMenu, Tools.MissouriRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsMORet2.ToString
						ToolShow(barMenu, Tools.MissouriRetirementReport2.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsMOSUTA.ToString
						ToolShow(barMenu, Tools.MissouriUnemploymentReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrMOSIS.ToString
						ToolShow(barMenu, Tools.MOSIS.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsNDPERS.ToString
						ToolShow(barMenu, Tools.NorthDakotaPublicEmployeesRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrNdPersDffrdComp.ToString
						ToolShow(barMenu, Tools.NdPERSDfrrdComp.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrNDEmployeeComp.ToString
						ToolShow(barMenu, Tools.NorthDakotaEmployeeCompensationReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsNDSUTA.ToString
						ToolShow(barMenu, Tools.NorthDakotaUnemploymentReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsNDTFFR.ToString
						ToolShow(barMenu, Tools.NorthDakotaTeachersRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsNERet.ToString
						ToolShow(barMenu, Tools.NebraskaMonthlyRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrNEStaffTemplate.ToString
						ToolShow(barMenu, Tools.NebraskaStaffReporting.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsNESUTA.ToString
						ToolShow(barMenu, Tools.NebraskaUnemploymentReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsSDRet.ToString
						ToolShow(barMenu, Tools.SouthDakotaMonthlyRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsSDSUTA.ToString
						ToolShow(barMenu, Tools.SouthDakotaUnemploymentReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsWorkCompByClass.ToString
						ToolShow(barMenu, Tools.WorkCompRptByClass.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsWYSUTA.ToString
						ToolShow(barMenu, Tools.WyomingUnemploymentReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsWYRet.ToString
						ToolShow(barMenu, Tools.WyomingMonthlyRetirementReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
					Case Forms.frmPrStateReportsWYWC.ToString
						ToolShow(barMenu, Tools.WyomingWorkersCompensationReport.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
				End Select
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub AlertsLoad(ByVal LinksSpreadSheet As FarPoint.Win.Spread.FpSpread, ByVal Row As Integer, ByVal Column As Integer)
		'------------------------------------------------------------------------------------------------------------
		Dim intRow As Integer
		Dim fsSheetView As FarPoint.Win.Spread.SheetView
		'------------------------------------------------------------------------------------------------------------
		Try
			' The spreadsheet, start row and column are kept in the form's fields for the
			' completion step, which writes the alert lines and advances _Row.
			_LinksSpreadSheet = LinksSpreadSheet
			_Row = Row
			_Column = Column
			'------------------------------------------------------------------------------------------------------------
			fsSheetView = LinksSpreadSheet.ActiveSheet
			With fsSheetView
				'------------------------------------------------------------------------------------------------------------
				For intRow = Row To fsSheetView.Rows.Count - 1
					If .Cells(intRow, Column).Text = "ALERT:" Then
						' Each alert cell's text becomes a dot while its Tag keeps ALERT:, marking
						' the row as a placeholder until the search results arrive.
						.Cells(intRow, Column).Text = "."
						.Cells(intRow, Column).Tag = "ALERT:"
						_LastAlertRow = intRow
					Else
						Exit For
					End If
				Next
				'------------------------------------------------------------------------------------------------------------
			End With
			fsSheetView = Nothing
			' Starts the alert query on a worker thread. BackgroundWorker raises
			' InvalidOperationException if the worker is still busy. The empty Catch drops that
			' and any other error here, leaving the placeholders as they are.
			BackgroundWorker1.RunWorkerAsync()
		Catch
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub BackgroundWorker1RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
		'------------------------------------------------------------------------------------------------------------
		Dim dsResults As DataSet
		'------------------------------------------------------------------------------------------------------------
		Try
			' e.Result is the DataSet from BackgroundWorker1DoWork, or Nothing when that query
			' failed. Any error while reading it lands in the empty Catch, and the Finally cleanup
			' still runs.
			dsResults = CType(e.Result, DataSet)
			'------------------------------------------------------------------------------------------------------------
			If EVDERELNumbers.IntegerValue(dsResults, "ExpenseErrorCount") > 0 Then
				UpdateSpread("Expense Payroll Entries Contain Errors.", "")
				_Row += 1
			End If
			'------------------------------------------------------------------------------------------------------------
			If EVDERELNumbers.IntegerValue(dsResults, "DuplicateTaxLines") > 0 Then
				' The DuplicateTaxLines count is reported with a general payroll-errors message.
				UpdateSpread("Your Data Contains Possible Payroll Errors.", "")
				_Row += 1
			End If
			'------------------------------------------------------------------------------------------------------------
			If EVDERELNumbers.IntegerValue(dsResults, "DirectDepositErrors") > 0 Then
				UpdateSpread("Possible Direct Deposit Errors.", "")
				_Row += 1
			End If
		Catch
		Finally
			' Whatever happened above, the placeholder rows from _Row through _LastAlertRow are
			' removed, one UpdateSpread call per row; the loop variable is not used in the body.
			' Example: placeholders 3 to 5 with one alert written leave _Row at 4, so two delete
			' calls run. If _Row is already past _LastAlertRow, the loop runs zero times.
			For Row As Integer = _Row To _LastAlertRow
				UpdateSpread(String.Empty, "delete")
			Next
		End Try
	End Sub
	'------------------------------------------------------------------------------------------------------------------
	Protected Overrides Sub BackgroundWorker1DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
		'------------------------------------------------------------------------------------------------------------
		Dim dsResults As DataSet = Nothing
		'------------------------------------------------------------------------------------------------------------
		Try
			' Runs the alert search, which takes no parameters, on the worker thread.
			dsResults = _BusLayer.GetDataSet(Procedures.Search.PrMenuAlerts.ToString)
		Catch ex As Exception
			' A failed query is logged, and dsResults stays Nothing.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		Finally
		End Try
		' The result is assigned outside the Try, so the completion step always receives a value,
		' Nothing included.
		e.Result = dsResults
	End Sub
End Class
