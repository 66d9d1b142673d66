Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' The Payroll jobs against the SQL Server stand-in, whose database exists but holds no
' procedures: each job's form is opened through frmPrMenu's own tool handler, and what reached the
' host is read from the stand-in's log. The module licences are not touched: the tests start
' behind them.
Public Class PayrollMTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    ''' <summary>
    ''' One instance is shared by every test in the class, so its request log keeps growing;
    ''' CallsDuring therefore counts only the lines added after its own start.
    ''' </summary>
    Private ReadOnly mServer As SqlStandIn
    ''' <summary>
    ''' Captured before the constructor overwrites WebLogin; Dispose restores it.
    ''' </summary>
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin

    Public Sub New(server As SqlStandIn)
        mServer = server
        SystemSettings.connectionString = server.ConnectionString
        ' SQL Server's "host,port" form, pointing at the same server as the connection string.
        SystemSettings.ServerName = "127.0.0.1," & server.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "ann"
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
        ' Each test gets its own instance, which adds the handler here and removes it in Dispose,
        ' so handlers never pile up across tests.
        AddHandler Application.ThreadException, AddressOf Unhandled
    End Sub

    ' An error that the stand-in's missing procedures raise inside a form's events ends here.
    Private Sub Unhandled(sender As Object, e As Threading.ThreadExceptionEventArgs)
    End Sub

    ''' <summary>
    ''' Disposes every open form, including the ones a job's form opened itself, so the next test's
    ''' searches of OpenForms by type find only its own forms.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot first, because disposing a form removes it from OpenForms while
        ' the loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        ' Removed before the setting is restored, matching the order in which the constructor set
        ' them up.
        RemoveHandler Application.ThreadException, AddressOf Unhandled
        SystemSettings.WebLogin = mWebLogin
    End Sub

    ''' <summary>Runs the action and returns the procedure calls that reached the host meanwhile.</summary>
    Private Function CallsDuring(action As Action) As String()
        ' The log's length before the action; only lines after it belong to this call.
        Dim before = mServer.Requests().Length
        Try
            action()
        Catch ex As Exception
            ' A missing procedure ends in a logged error; the call has reached the host by then.
        End Try
        ' Three passes let messages the action posted, such as a form's Load or a background
        ' completion, run and reach the host before the log is read.
        For i = 1 To 3
            Application.DoEvents()
        Next
        ' Keeps only procedure calls: with 10 lines before and 14 after, the last 4 are scanned
        ' and those beginning "RPC " are returned.
        Return mServer.Requests().Skip(before).Where(Function(l) l.StartsWith("RPC ")).ToArray()
    End Function


    ''' <summary>Opens a job's form through the menu's tool handler.</summary>
    Private Function OpenFromMenu(menu As frmPrMenu, handler As String, toolKey As String, formName As String) As Form
        ' The calls made while opening are dropped; callers measure their own step separately.
        CallsDuring(Sub() MenuTool(menu, handler, toolKey))
        ' Matched by type name and first match; if the tool opened no such form, the assertion
        ' below fails the test.
        Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = formName)
        Assert.NotNull(form)
        Return form
    End Function

    ''' <summary>Calls one of frmPrMenu's tool handlers the way its toolbar does.</summary>
    Private Shared Sub MenuTool(menu As frmPrMenu, handler As String, toolKey As String)
        ' This handler takes a toolbar click, so a ButtonTool keyed by toolKey is wrapped in
        ' ToolClickEventArgs.
        If handler = "GovernmentReportingOpts" Then
            Dim tool As New Infragistics.Win.UltraWinToolbars.ButtonTool(toolKey)
            Invoke(menu, handler, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tool))
        Else
            ' The explicit {String} parameter list picks the private overload that takes just the
            ' tool key; if no such method exists, GetMethod returns Nothing and the call throws.
            GetType(frmPrMenu).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(String)}, Nothing).Invoke(menu, {toolKey})
        End If
    End Sub

    ' Save on a record screen: the business layer finds the form's save routine under the select procedure
    ' that its designer names, and the changed record reaches the host.
    <Fact>
    Public Sub SaveHandsTheChangedWorkersCompClassToTheHost()
        Using menu As New frmPrMenu
            Dim form = OpenFromMenu(menu, "MaintenanceOpts", "WorkersCompClasses", "frmPrWorkersComp")
            ' A class as the host's select would read it (the save routine's own field names).
            Dim ds As New DataSet(SU.Procedures.Select.PrWorkersCompensation_Select.ToString)
            ' Columns added by name alone are String columns, so every value below is held as
            ' text.
            With ds.Tables.Add("WorkersCompensation").Columns
                For Each name In {"WorkersCompKey", "WorkersCompCode", "WorkersCompDescription", "WorkersCompRate", "CreateBy", "CreateDate"}
                    .Add(name)
                Next
            End With
            ' Accepted first, so the rate change below leaves the row Modified, with 1.5 as its
            ' original and 1.75 as its current value.
            ds.Tables(0).Rows.Add(6, "CLER", "Clerical", 1.5, 1, #1/3/2020#)
            ds.AcceptChanges()
            ds.Tables(0).Rows(0)("WorkersCompRate") = 1.75
            ' The form's main data control is given the dataset, its row and the changed flag,
            ' which is what the save checks before handing the row on.
            Dim data = MainDataControl(form)
            data.EditDataSet = ds
            data.EditDataRow = ds.Tables(0).Rows(0)
            ' Without this flag the data control would treat the record as unchanged.
            data.DataIsChanged = True
            ' The Record toolbar's Save (the toolbar itself waits for a load that the empty database never lets finish).
            Assert.Contains(CallsDuring(Sub() Invoke(form, "Record", "Save")),
                            Function(l) l.StartsWith("RPC PrWorkersCompUpdate @WorkersCompKey=6 "))
        End Using
    End Sub

    ' Save on an employee's tab: the tab's data control hands its changed row to that tab's save routine.
    <Fact>
    Public Sub SaveHandsTheChangedEmployeeLeaveToTheHost()
        Using menu As New frmPrMenu
            Dim form = CType(OpenFromMenu(menu, "MaintenanceOpts", "Employees", "frmPrEmployees"), frmPrEmployees)
            Dim main = MainDataControl(form)
            ' Sets the main control's group to the Leaves tab's key, so the save goes to that
            ' tab's data control and not to the employee record.
            main.DataGroup = form.tpLeaves.Tab.Key
            ' Marks the main record as new.
            main.DataIsNew = True
            ' A leave as the tab's select would read it (the save routine's own field names).
            Dim ds As New DataSet(SU.Procedures.Select.HR_EMP_LEAVES_SELECT.ToString)
            With ds.Tables.Add("EmployeeLeaves").Columns
                For Each name In {"EmployeeLeaveKey", "EmployeeKey", "LeaveTypeKey", "Active", "EffectiveDate", "AccrualDate", "AccrualDaysPerYear", "AccrualDaysYTD", "AccrualDaysForward", "AccruedHoursYTD", "Carryover", "AccrualRecalc", "LastMaintDate", "RecordKey"}
                    .Add(name)
                Next
            End With
            ds.Tables(0).Rows.Add(4, 7, 2, True, #1/1/2020#, #1/1/2020#, 10, 1, 0, 8, False, False, #1/2/2020#, 4)
            ds.AcceptChanges()
            ' Changed after AcceptChanges, so the row is Modified: 10 days per year originally, 12
            ' now.
            ds.Tables(0).Rows(0)("AccrualDaysPerYear") = 12
            ' The tab's data control gets the form's business layer, whose save routine the
            ' changed row is handed to.
            form.dcLeaves.BusLayer = form.BusLayer
            form.dcLeaves.EditDataSet = ds
            form.dcLeaves.EditDataRow = ds.Tables(0).Rows(0)
            ' Without this flag dcLeaves reports nothing to save.
            form.dcLeaves.DataIsChanged = True
            ' The form's own save, which MaintSave runs once the whole employee record validates.
            Assert.Contains(CallsDuring(Sub() Invoke(form, "DataSave", False)),
                            Function(l) l.StartsWith("RPC PrEmployeeLeaves @"))
        End Using
    End Sub

    ' Each job's form reads its record through its data control: the host records the procedure and key.
    <Theory>
    <InlineData("DataEntryOpts", "PayPeriodEntries", "frmPrPayPeriodEntriesBatch", "BatchesSelectForKey")>
    <InlineData("DataEntryOpts", "TimeCards", "frmPrTimeCardBatch", "PR_UP_SelectPRTimeCardBatchesControl")>
    <InlineData("DataEntryOpts", "DeductionAdjustments", "frmPrDeductionAdjustmentsBatch", "AR_100")>
    <InlineData("DataEntryOpts", "EmployeeAbsences", "frmPrEmployeeAbsenceBatch", "BatchesSelectForKey")>
    <InlineData("CheckOptions", "ChecksFileMaintenance", "frmPrChecks", "spSelectCheckMaint")>
    <InlineData("CheckOptions", "RenumberChecks", "frmPrRenumberchecks", "lkuGetOriginalCheckInfo")>
    <InlineData("CheckOptions", "ReplaceReprintChecks", "frmPrReprintCheck", "CheckForReplacement")>
    <InlineData("CheckOptions", "VoidChecks", "frmPrVoidChecks", "GLChecksVoid")>
    <InlineData("MaintenanceOpts", "CheckSetup", "frmPrChkStpEmpl", "prChecksSelect")>
    <InlineData("MaintenanceOpts", "CheckSetup2", "frmPrChckStpPayee", "vReportWizardReportGroupingDistinctSP")>
    <InlineData("MaintenanceOpts", "CustomFields", "frmPrCustomFields", "EmployeeCustomFieldsSelect")>
    <InlineData("MaintenanceOpts", "Deductions", "frmPrDeductions", "Deductions")>
    <InlineData("MaintenanceOpts", "Employees", "frmPrEmployees", "PrEmployeeSelect")>
    <InlineData("MaintenanceOpts", "SortGroups", "frmPrEmployeeSortGroups", "prSortDetail")>
    <InlineData("MaintenanceOpts", "LabelSetup", "frmPrLabelSetup", "RptLabelWizard_Select")>
    <InlineData("MaintenanceOpts", "LeaveTypes", "frmPrLeaveType", "LeaveSelect")>
    <InlineData("MaintenanceOpts", "PayCodes", "frmPrPayCodes", "spprPayCodesFormSelect")>
    <InlineData("MaintenanceOpts", "PayGroups", "frmPrPayGroups", "GetPayGroupListItem1")>
    <InlineData("MaintenanceOpts", "Payees", "frmPrPayees", "spprPayeesFormSelect")>
    <InlineData("MaintenanceOpts", "SystemFile", "frmPrSystem", "PROVEPA")>
    <InlineData("MaintenanceOpts", "Taxes", "frmPrTaxes", "PrTaxesSelect")>
    <InlineData("MaintenanceOpts", "WorkersCompClasses", "frmPrWorkersComp", "PrWorkersCompensation_Select")>
    <InlineData("DirectDepositOptions", "CheckingAccounts", "frmPrCheckingAccounts", "SEL_Checks_Account_ById")>
    <InlineData("DirectDepositOptions", "DirectDepositBanks", "frmPrDirectDepositBanks", "spglDirectDepositBanksSelect")>
    <InlineData("DirectDepositOptions", "DirectDepositDebitRecords", "frmPrDirectDepositDebitRecords", "spglDirectDepositDebitRecordsSelect")>
    <InlineData("DirectDepositOptions", "DirectDepositPrenotification", "frmPrDirectDepositPrenote", "Select_DirectDepositFromParemeterKey")>
    <InlineData("DirectDepositOptions", "RecreateDirectDeposit", "frmPrDirectDeposit", "PrDirectDepositSelect")>
    <InlineData("Options", "AccumulatePayrollTotals", "frmPrAccumulatePayrollTotals", "PayrollMasterSelect")>
    <InlineData("Options", "EmployeeCheckCalc", "frmPrCheckCalc", "prPrPayrollBatch_sp_PRCheckCalc")>
    <InlineData("Options", "Test", "frmPrTestTaxableWages", "spprStateReportsFormSelect")>
    <InlineData("GovernmentReportingOpts", "Reporting403b", "frmPrSelectVendor", "frmPrSelectVendor_Select")>
    <InlineData("GovernmentReportingOpts", "IowaBEDSReport", "frmPrIaBEDS", "IaBEDS")>
    <InlineData("GovernmentReportingOpts", "IllinoisEmploymentInformationSystem", "frmPrIxraTro", "PayrollReportsIEIS_Select")>
    <InlineData("GovernmentReportingOpts", "IowaMonthlyRetirementReport", "frmPrStateReportsIAMTD", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "IowaUnemploymentReport", "frmPrStateReportsIASUTA", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "IllinoisMunicipalRetirementFundReport", "frmPrStateReportsILIMRF", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "IllinoisTeachersRetirementReport", "frmPrStateReportsILITRS", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "IllinoisUnemploymentReport", "frmPrStateReportsILSUTA", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "KansasCityRetirementReport", "frmPrStateReportsKCRet", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "KansasAnnualRetirementReport", "frmPrStateReportsKSRet", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "KansasUnemploymentReport", "frmPrStateReportsKSSUTA", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "MissouriRetirementReport", "frmPrStateReportsMORet", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "MissouriRetirementReport2", "frmPrStateReportsMORet2", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "MissouriUnemploymentReport", "frmPrStateReportsMOSUTA", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "MOSIS", "frmPrMOSIS", "tr_MO_Employee")>
    <InlineData("GovernmentReportingOpts", "NorthDakotaEmployeeCompensationReport", "frmPrNDEmployeeComp", "PrNDEmployeeCompSelect")>
    <InlineData("GovernmentReportingOpts", "NdPERSDfrrdComp", "frmPrNdPersDffrdComp", "sppr403bSelect")>
    <InlineData("GovernmentReportingOpts", "NorthDakotaPublicEmployeesRetirementReport", "frmPrStateReportsNDPERS", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "NorthDakotaUnemploymentReport", "frmPrStateReportsNDSUTA", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "NorthDakotaTeachersRetirementReport", "frmPrStateReportsNDTFFR", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "NebraskaStaffReporting", "frmPrNEStaffTemplate", "DistrictSelect")>
    <InlineData("GovernmentReportingOpts", "NebraskaMonthlyRetirementReport", "frmPrStateReportsNERet", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "NebraskaUnemploymentReport", "frmPrStateReportsNESUTA", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "SouthDakotaMonthlyRetirementReport", "frmPrStateReportsSDRet", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "SouthDakotaUnemploymentReport", "frmPrStateReportsSDSUTA", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "WorkCompRptByClass", "frmPrStateReportsWorkCompByClass", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "WyomingMonthlyRetirementReport", "frmPrStateReportsWYRet", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "WyomingUnemploymentReport", "frmPrStateReportsWYSUTA", "PRBatches_SearchStateReports")>
    <InlineData("GovernmentReportingOpts", "WyomingWorkersCompensationReport", "frmPrStateReportsWYWC", "PRBatches_SearchStateReports")>
    Public Sub MenuToolOpensItsFormWhichReadsItsRecordFromTheHost(handler As String, toolKey As String, formName As String, procedure As String)
        ' Each data row names the handler, the tool key, the form's type name and the procedure
        ' its data control reads with; "Taxes", for example, expects "RPC PrTaxesSelect @Key=41".
        Using menu As New frmPrMenu
            Dim form = OpenFromMenu(menu, handler, toolKey, formName)
            ' The main data control is read from frmMaint's private field, so the lookup works for
            ' every form in the list.
            Dim dc = CType(GetType(frmMaint).GetField("_dcMainDataControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), JalnoRen.SasControls.SuDataControl)
            ' The key 41 must reach the host as the @Key parameter of that form's procedure.
            Assert.Contains("RPC " & procedure & " @Key=41", CallsDuring(Sub() dc.DataFind(41L)))
        End Using
    End Sub

    ' Without the system's Federal ID (W-2s read the default account) the year search never runs:
    ' after the error form for the missing setting, the form says so.
    <Theory>
    <InlineData("Quarterly941s", "frmPr941", "Cannot edit 941s without a valid Federal ID.", "Pr941Search")>
    <InlineData("EmployeeW2s", "frmPrW2", "Cannot edit W2s without a valid Federal ID.", "Year")>
    Public Sub TaxFormsNeedTheFederalIdBeforeTheirSearch(toolKey As String, formName As String, message As String, search As String)
        ' The timer passed to AnswerModals, which answers the error form the missing setting
        ' raises.
        Using menu As New frmPrMenu, closer As New Timer With {.Interval = 100}
            Dim form = OpenFromMenu(menu, "GovernmentReportingOpts", toolKey, formName)
            Dim shown = AnswerModals(closer, DialogResult.OK)
            ' The program's own error path: the missing procedure shows the error form, which is answered above.
            SystemSettings.WebLogin = False
            ' Runs the form's data-loaded step directly. The system data read must appear, and the
            ' year search, Pr941Search or Year, must not.
            Dim calls = CallsDuring(Sub() Invoke(form, "FormLoadedDataView", True))
            Assert.Contains(calls, Function(l) l.StartsWith("RPC SystemSelectSystemData"))
            Assert.DoesNotContain(calls, Function(l) l.StartsWith("RPC " & search))
            ' The refusal message is one of the texts the answered dialogs showed.
            Assert.Contains(message, shown)
        End Using
    End Sub

    ''' <summary>
    ''' Update is pressed as the toolbar would press it, keyed by the name of frmMaint.Tools.Update;
    ''' with no employee ticked, the form reports that and nothing is sent.
    ''' </summary>
    <Fact>
    Public Sub SsnVerificationUpdateNeedsAnEmployeeSelected()
        Using menu As New frmPrMenu
            Dim form = CType(OpenFromMenu(menu, "GovernmentReportingOpts", "SSNVerificationSystem", "frmPrSSNVS"), frmPrSSNVS)
            Dim tool As New Infragistics.Win.UltraWinToolbars.ButtonTool(frmMaint.Tools.Update.ToString)
            Dim calls = CallsDuring(Sub() Invoke(form, "ModuleSpecificOptions", New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tool)))
            Assert.Equal("There are no employees selected.", form.sbStatus.Panels(0).Text)
            Assert.DoesNotContain(calls, Function(l) l.StartsWith("RPC VerificationSent"))
        End Using
    End Sub

    ' Activating an employee's check asks the host for its wage and deduction detail.
    <Fact>
    Public Sub InquiryReadsTheActivatedChecksDetailFromTheHost()
        Using menu As New frmPrMenu
            Dim form = CType(OpenFromMenu(menu, "Options", "EmployeePayeeInquiry", "frmPrInquiry"), frmPrInquiry)
            ' Only the two columns the detail select reads: the check's header key and its payee
            ' type.
            Dim checks As New DataTable
            checks.Columns.Add("dPrHeaderId", GetType(Integer))
            checks.Columns.Add("PayeeType", GetType(Integer))
            ' Stored as the PayeeTypes.Employee value; the assertion below expects it to reach the
            ' host as the text 'Employee'.
            checks.Rows.Add(5, SU.LookUpValues.PayeeTypes.Employee)
            form.grdChecks.DataView = checks.DefaultView
            ' Making the row active is what triggers the detail read. No click or button is
            ' involved.
            Dim calls = CallsDuring(Sub() form.grdChecks.ActiveRow = form.grdChecks.Rows(0))
            Assert.Contains("RPC PrDetailSelect @dPrHeaderId=5 @sPayeeType='Employee'", calls)
        End Using
    End Sub

    ' Every check cycle tool first asks the host whether a payroll batch is still calculating; the printing,
    ' direct deposit and update tools then search the cleared, unposted batches.
    <Theory>
    <InlineData("Checks")>
    <InlineData("DirectDepositStubs")>
    <InlineData("EmailDirectDepositStubs")>
    <InlineData("AutoPayStubs")>
    <InlineData("CreateDirectDeposit")>
    <InlineData("UpdateChecks")>
    Public Sub CheckCycleToolsAskForACalculatingBatchThenSearchTheBatches(toolKey As String)
        Using menu As New frmPrMenu
            ' Shown first, with its load calls dropped, so only the tool's own calls are compared.
            CallsDuring(Sub() menu.Show())
            ' Log writes are set aside, since they depend on which errors were logged on the way.
            Dim calls = CallsDuring(Sub() MenuTool(menu, "CheckCycle", toolKey)).Where(Function(l) Not l.StartsWith("RPC spsuSystemLogInsert"))
            ' An exact, ordered match: the same two calls with these parameters for each of the
            ' six tools, and nothing else.
            Assert.Equal({"RPC PrBatchCalculating", "RPC PrCheckCycleBatches @BatchType='Cleared' @BatchTypeLkUpKey=623 @Posted=0 @ChecksOnly=0 @AllowTestPayroll=1 @ExcludeErrors=0"}, calls)
        End Using
    End Sub

    ' After the calculating-batch check the run form opens; its Execute asks to go on and, on Yes, hands the
    ' batch to the process form.
    <Fact>
    Public Sub CalculatePayrollHandsTheBatchToTheProcessFormOnConfirmation()
        Using menu As New frmPrMenu, confirm As New Timer With {.Interval = 100}
            CallsDuring(Sub() menu.Show())
            ' The only procedure call before the run form opens is the calculating-batch check.
            Assert.Equal("RPC PrBatchCalculating", CallsDuring(Sub() MenuTool(menu, "CheckCycle", "CalculatePayroll")).FirstOrDefault())
            Dim run = Application.OpenForms.OfType(Of frmPrRun)().Single()
            ' Answers Yes to the confirmation and collects the texts shown. Exactly one question
            ' is expected.
            Dim asked = AnswerModals(confirm, DialogResult.Yes)
            Dim calls = CallsDuring(Sub() Invoke(run, "Execute"))
            Assert.Equal({"Do you want to continue calculating the payroll?"}, asked)
            ' On Yes, the run form checks the user's permission for the child form before opening
            ' it: parent key 0, user key 1.
            Assert.Contains("RPC SUFormsChildPermission @ParentFormKey=0 @ChildFormName='frmPrRunProcess' @UserKey=1", calls)
            ' The process form has to be open after Execute.
            Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmPrRunProcess)
        End Using
    End Sub

    ' The state reports whose View/Edit Data tab loads the report's rows: selecting the tab runs
    ' ViewEditData, which asks the host for the report's own data.
    <Theory>
    <InlineData(GetType(frmPrStateReportsIASUTA), "RPC PrStateReportsIASUTA")>
    <InlineData(GetType(frmPrStateReportsILSUTA), "RPC UI_GetEmployeeWages")>
    <InlineData(GetType(frmPrStateReportsKCRet), "RPC EndOfYearDataKCRetirement")>
    <InlineData(GetType(frmPrStateReportsKSRet), "RPC spprKSRetirementSelect")>
    <InlineData(GetType(frmPrStateReportsKSSUTA), "RPC PrStateReportsGet")>
    <InlineData(GetType(frmPrStateReportsMOSUTA), "RPC PrStateReportsMOSUTA")>
    <InlineData(GetType(frmPrStateReportsNDSUTA), "RPC PrStateReportsNDSUTA")>
    <InlineData(GetType(frmPrStateReportsNESUTA), "RPC PrStateReportsNESUTA")>
    <InlineData(GetType(frmPrStateReportsSDSUTA), "RPC selPrPaycodesDeductLimits")>
    <InlineData(GetType(frmPrStateReportsWYSUTA), "RPC PrStateReportsWYSUTA")>
    Public Sub EachStateReportAsksTheHostForItsDataOnViewEditData(formType As Type, expected As String)
        ' Each type is created through its parameterless constructor and used through the
        ' frmPrStateReports base; Using disposes it even when the assertion fails.
        Using form = CType(Activator.CreateInstance(formType), frmPrStateReports)
            ' Shown first so the calls made while loading are dropped and only ViewEditData's
            ' calls are checked.
            CallsDuring(Sub() form.Show())
            ' Runs the tab's loader directly, without selecting the tab.
            Dim calls = CallsDuring(Sub() Invoke(form, "ViewEditData"))
            Assert.Contains(calls, Function(l) l.StartsWith(expected))
        End Using
    End Sub

    ''' <summary>
    ''' AppendDate and FormatBoolean are private and are reached through Invoke with both of
    ''' AppendDate's argument shapes: a string value or a row and column name.
    ''' </summary>
    <Fact>
    Public Sub StateReportFilesWriteDatesInTheirFormatAndKeepTheWidthWhenADateIsMissing()
        Using form As New frmPrStateReportsMOSUTA
            ' "2024-03-05" parses as 5 March 2024 and is written in MMddyyyy as "03052024".
            Assert.Equal("03052024", CStr(Invoke(form, "AppendDate", "2024-03-05", "MMddyyyy")))
            ' Text that is not a date gives as many spaces as the format has characters, 8 here,
            ' so fixed-width records keep their layout.
            Assert.Equal(New String(" "c, 8), CStr(Invoke(form, "AppendDate", "not a date", "MMddyyyy")))
            Dim table As New DataTable
            table.Columns.Add("Hired", GetType(Object))
            Dim row = table.Rows.Add(DBNull.Value)
            ' A null column value gives blanks too, 6 for MMyyyy.
            Assert.Equal(New String(" "c, 6), CStr(Invoke(form, "AppendDate", row, "Hired", "MMyyyy")))
            row("Hired") = #7/1/2023#
            ' The literal #7/1/2023# is 1 July 2023, which gives "072023".
            Assert.Equal("072023", CStr(Invoke(form, "AppendDate", row, "Hired", "MMyyyy")))
            Assert.Equal("1", CStr(Invoke(form, "FormatBoolean", True)))
            ' True gives "1", and a database null gives "0", the same as false.
            Assert.Equal("0", CStr(Invoke(form, "FormatBoolean", DBNull.Value)))
        End Using
    End Sub

End Class
