Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' The Payroll jobs against the SQL Server stand-in, whose database exists but holds no
' procedures: each job's form is opened through frmPrMenu's own tool handler, and what reached the
' host is read from the stand-in's log. The module licences are not touched: the tests start
' behind them.
Public Class PayrollMTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mServer As SqlStandIn
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin

    Public Sub New(server As SqlStandIn)
        mServer = server
        SystemSettings.connectionString = server.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & server.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "ann"
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
        AddHandler Application.ThreadException, AddressOf Unhandled
    End Sub

    ' An error that the stand-in's missing procedures raise inside a form's events ends here.
    Private Sub Unhandled(sender As Object, e As Threading.ThreadExceptionEventArgs)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        RemoveHandler Application.ThreadException, AddressOf Unhandled
        SystemSettings.WebLogin = mWebLogin
    End Sub

    ''' <summary>Runs the action and returns the procedure calls that reached the host meanwhile.</summary>
    Private Function CallsDuring(action As Action) As String()
        Dim before = mServer.Requests().Length
        Try
            action()
        Catch ex As Exception
            ' A missing procedure ends in a logged error; the call has reached the host by then.
        End Try
        For i = 1 To 3
            Application.DoEvents()
        Next
        Return mServer.Requests().Skip(before).Where(Function(l) l.StartsWith("RPC ")).ToArray()
    End Function

    Private Shared Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Dim t = target.GetType()
        Do
            Dim m = t.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly).
                FirstOrDefault(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
            If m IsNot Nothing Then Return m.Invoke(target, args)
            t = t.BaseType
        Loop
    End Function

    ''' <summary>Calls one of frmPrMenu's tool handlers the way its toolbar does.</summary>
    Private Shared Sub MenuTool(menu As frmPrMenu, handler As String, toolKey As String)
        If handler = "GovernmentReportingOpts" Then
            Dim tool As New Infragistics.Win.UltraWinToolbars.ButtonTool(toolKey)
            Invoke(menu, handler, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tool))
        Else
            GetType(frmPrMenu).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(String)}, Nothing).Invoke(menu, {toolKey})
        End If
    End Sub

    <Theory>
    <InlineData("DataEntryOpts", "PayPeriodEntries", "frmPrPayPeriodEntriesBatch")>
    <InlineData("DataEntryOpts", "TimeCards", "frmPrTimeCardBatch")>
    <InlineData("DataEntryOpts", "DeductionAdjustments", "frmPrDeductionAdjustmentsBatch")>
    <InlineData("DataEntryOpts", "EmployeeAbsences", "frmPrEmployeeAbsenceBatch")>
    <InlineData("CheckOptions", "ChecksFileMaintenance", "frmPrChecks")>
    <InlineData("CheckOptions", "RenumberChecks", "frmPrRenumberchecks")>
    <InlineData("CheckOptions", "ReplaceReprintChecks", "frmPrReprintCheck")>
    <InlineData("CheckOptions", "VoidChecks", "frmPrVoidChecks")>
    <InlineData("MaintenanceOpts", "CheckSetup", "frmPrChkStpEmpl")>
    <InlineData("MaintenanceOpts", "CheckSetup2", "frmPrChckStpPayee")>
    <InlineData("MaintenanceOpts", "CustomFields", "frmPrCustomFields")>
    <InlineData("MaintenanceOpts", "Deductions", "frmPrDeductions")>
    <InlineData("MaintenanceOpts", "Employees", "frmPrEmployees")>
    <InlineData("MaintenanceOpts", "SortGroups", "frmPrEmployeeSortGroups")>
    <InlineData("MaintenanceOpts", "LabelSetup", "frmPrLabelSetup")>
    <InlineData("MaintenanceOpts", "LeaveTypes", "frmPrLeaveType")>
    <InlineData("MaintenanceOpts", "PayCodes", "frmPrPayCodes")>
    <InlineData("MaintenanceOpts", "PayGroups", "frmPrPayGroups")>
    <InlineData("MaintenanceOpts", "Payees", "frmPrPayees")>
    <InlineData("MaintenanceOpts", "SystemFile", "frmPrSystem")>
    <InlineData("MaintenanceOpts", "Taxes", "frmPrTaxes")>
    <InlineData("MaintenanceOpts", "WorkersCompClasses", "frmPrWorkersComp")>
    <InlineData("DirectDepositOptions", "CheckingAccounts", "frmPrCheckingAccounts")>
    <InlineData("DirectDepositOptions", "DirectDepositBanks", "frmPrDirectDepositBanks")>
    <InlineData("DirectDepositOptions", "DirectDepositDebitRecords", "frmPrDirectDepositDebitRecords")>
    <InlineData("DirectDepositOptions", "DirectDepositPrenotification", "frmPrDirectDepositPrenote")>
    <InlineData("DirectDepositOptions", "RecreateDirectDeposit", "frmPrDirectDeposit")>
    <InlineData("Options", "AccumulatePayrollTotals", "frmPrAccumulatePayrollTotals")>
    <InlineData("Options", "EmployeeCheckCalc", "frmPrCheckCalc")>
    <InlineData("Options", "EmployeePayeeInquiry", "frmPrInquiry")>
    <InlineData("Options", "Test", "frmPrTestTaxableWages")>
    <InlineData("GovernmentReportingOpts", "EmployeeW2s", "frmPrW2")>
    <InlineData("GovernmentReportingOpts", "Quarterly941s", "frmPr941")>
    <InlineData("GovernmentReportingOpts", "Reporting403b", "frmPrSelectVendor")>
    <InlineData("GovernmentReportingOpts", "SSNVerificationSystem", "frmPrSSNVS")>
    <InlineData("GovernmentReportingOpts", "IowaBEDSReport", "frmPrIaBEDS")>
    <InlineData("GovernmentReportingOpts", "IllinoisEmploymentInformationSystem", "frmPrIxraTro")>
    <InlineData("GovernmentReportingOpts", "IowaMonthlyRetirementReport", "frmPrStateReportsIAMTD")>
    <InlineData("GovernmentReportingOpts", "IowaUnemploymentReport", "frmPrStateReportsIASUTA")>
    <InlineData("GovernmentReportingOpts", "IllinoisMunicipalRetirementFundReport", "frmPrStateReportsILIMRF")>
    <InlineData("GovernmentReportingOpts", "IllinoisTeachersRetirementReport", "frmPrStateReportsILITRS")>
    <InlineData("GovernmentReportingOpts", "IllinoisUnemploymentReport", "frmPrStateReportsILSUTA")>
    <InlineData("GovernmentReportingOpts", "KansasCityRetirementReport", "frmPrStateReportsKCRet")>
    <InlineData("GovernmentReportingOpts", "KansasAnnualRetirementReport", "frmPrStateReportsKSRet")>
    <InlineData("GovernmentReportingOpts", "KansasUnemploymentReport", "frmPrStateReportsKSSUTA")>
    <InlineData("GovernmentReportingOpts", "MissouriRetirementReport", "frmPrStateReportsMORet")>
    <InlineData("GovernmentReportingOpts", "MissouriRetirementReport2", "frmPrStateReportsMORet2")>
    <InlineData("GovernmentReportingOpts", "MissouriUnemploymentReport", "frmPrStateReportsMOSUTA")>
    <InlineData("GovernmentReportingOpts", "MOSIS", "frmPrMOSIS")>
    <InlineData("GovernmentReportingOpts", "NorthDakotaEmployeeCompensationReport", "frmPrNDEmployeeComp")>
    <InlineData("GovernmentReportingOpts", "NdPERSDfrrdComp", "frmPrNdPersDffrdComp")>
    <InlineData("GovernmentReportingOpts", "NorthDakotaPublicEmployeesRetirementReport", "frmPrStateReportsNDPERS")>
    <InlineData("GovernmentReportingOpts", "NorthDakotaUnemploymentReport", "frmPrStateReportsNDSUTA")>
    <InlineData("GovernmentReportingOpts", "NorthDakotaTeachersRetirementReport", "frmPrStateReportsNDTFFR")>
    <InlineData("GovernmentReportingOpts", "NebraskaStaffReporting", "frmPrNEStaffTemplate")>
    <InlineData("GovernmentReportingOpts", "NebraskaMonthlyRetirementReport", "frmPrStateReportsNERet")>
    <InlineData("GovernmentReportingOpts", "NebraskaUnemploymentReport", "frmPrStateReportsNESUTA")>
    <InlineData("GovernmentReportingOpts", "SouthDakotaMonthlyRetirementReport", "frmPrStateReportsSDRet")>
    <InlineData("GovernmentReportingOpts", "SouthDakotaUnemploymentReport", "frmPrStateReportsSDSUTA")>
    <InlineData("GovernmentReportingOpts", "WorkCompRptByClass", "frmPrStateReportsWorkCompByClass")>
    <InlineData("GovernmentReportingOpts", "WyomingMonthlyRetirementReport", "frmPrStateReportsWYRet")>
    <InlineData("GovernmentReportingOpts", "WyomingUnemploymentReport", "frmPrStateReportsWYSUTA")>
    <InlineData("GovernmentReportingOpts", "WyomingWorkersCompensationReport", "frmPrStateReportsWYWC")>
    Public Sub MenuToolOpensItsFormAndReachesTheHost(handler As String, toolKey As String, formName As String)
        Dim calls As String()
        Using menu As New frmPrMenu
            calls = CallsDuring(Sub() MenuTool(menu, handler, toolKey))
        End Using

        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) f.GetType().Name = formName)
        Assert.NotEmpty(calls)
    End Sub

    ' Every check cycle tool first asks the host whether a payroll batch is still calculating.
    <Fact>
    Public Sub CheckCycleToolsAskTheHostForACalculatingBatchFirst()
        Using menu As New frmPrMenu
            CallsDuring(Sub() menu.Show())
            Dim calls = CallsDuring(Sub() MenuTool(menu, "CheckCycle", "CalculatePayroll"))
            Assert.Equal("RPC PrBatchCalculating", calls.FirstOrDefault())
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
        Using form = CType(Activator.CreateInstance(formType), frmPrStateReports)
            CallsDuring(Sub() form.Show())
            Dim calls = CallsDuring(Sub() Invoke(form, "ViewEditData"))
            Assert.Contains(calls, Function(l) l.StartsWith(expected))
        End Using
    End Sub

    <Fact>
    Public Sub StateReportFilesWriteDatesInTheirFormatAndKeepTheWidthWhenADateIsMissing()
        Using form As New frmPrStateReportsMOSUTA
            Assert.Equal("03052024", CStr(Invoke(form, "AppendDate", "2024-03-05", "MMddyyyy")))
            Assert.Equal(New String(" "c, 8), CStr(Invoke(form, "AppendDate", "not a date", "MMddyyyy")))
            Dim table As New DataTable
            table.Columns.Add("Hired", GetType(Object))
            Dim row = table.Rows.Add(DBNull.Value)
            Assert.Equal(New String(" "c, 6), CStr(Invoke(form, "AppendDate", row, "Hired", "MMyyyy")))
            row("Hired") = #7/1/2023#
            Assert.Equal("072023", CStr(Invoke(form, "AppendDate", row, "Hired", "MMyyyy")))
            Assert.Equal("1", CStr(Invoke(form, "FormatBoolean", True)))
            Assert.Equal("0", CStr(Invoke(form, "FormatBoolean", DBNull.Value)))
        End Using
    End Sub

End Class
