Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' Human Resources and Negotiations jobs: each menu tool opens its form through the module menu's
' own handler against the SQL Server stand-in; then the rules the jobs rest on.
Public Class HrNgJobsTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mStandIn As SqlStandIn
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin
    Private ReadOnly mUnhandled As New List(Of Exception)

    Public Sub New(standIn As SqlStandIn)
        mStandIn = standIn
        SystemSettings.connectionString = standIn.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & standIn.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "tester"
        SystemSettings.CurrentUserName = "Tester"
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
        AddHandler Application.ThreadException, AddressOf Unhandled
    End Sub

    Private Sub Unhandled(sender As Object, e As Threading.ThreadExceptionEventArgs)
        mUnhandled.Add(e.Exception)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        RemoveHandler Application.ThreadException, AddressOf Unhandled
        SystemSettings.WebLogin = mWebLogin
    End Sub

    <Theory>
    <InlineData("frmHrMenu", "MaintenanceOpts", "BenefitTypes", "frmHrBenefitTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Benefits", "frmHrBenefits")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Buildings", "frmHrBuildings")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "CertificateTypes", "frmHrCertificateTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Endorsements", "frmHrEndorsementTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "GradeLevels", "frmHrGradeLevels")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "CheckLists", "frmHrCheckLists")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Courses", "frmHrCourseTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Schools", "frmHrSchoolTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "CustomFields", "frmHrCustomFields")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Employees", "frmHrEmployees")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "EmployerHistory", "frmHrEmployerHistory")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "EvaluationRatings", "frmHrEvaluationRatings")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "EvaluationTypes", "frmHrEvaluationTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "NegotiationLanes", "frmHrNegotiationLanes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Positions", "frmHrPositions")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "PositionTitles", "frmHrPositionTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Departments", "frmHrDepartments")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Sites", "frmHrSites")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "SickBanks", "frmHrSickBanks")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "SystemFile", "frmHrSystem")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Training", "frmHrTrainingTypes")>
    <InlineData("frmHrMenu", "Options", "CheckListInstances", "frmHrCheckListInstances")>
    <InlineData("frmHrMenu", "Options", "EEO5Report", "frmHrEEO5Report")>
    <InlineData("frmHrMenu", "Options", "SelectEmployeesForEmail", "frmHrSelect")>
    <InlineData("frmHrMenu", "Options", "SickBankDeposits", "frmHrSickBankDeposits")>
    <InlineData("frmHrMenu", "Options", "SickBankWithdrawals", "frmHrSickBankWithdrawals")>
    <InlineData("frmHrMenu", "Options", "TrainingEventsClasses", "frmHrTrainingEvents")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "DeductionRates", "frmNgDeductionRates")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "EmployeeNegotiationRates", "frmNgEmployeeRates")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "Packages", "frmNgPackage")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "SalarySchedules", "frmNgSalarySchedules")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "SystemFile", "frmNgSystem")>
    <InlineData("frmNgMenu", "Options", "Budgets", "frmNgBudgetBatch")>
    <InlineData("frmNgMenu", "Options", "CalculatePayroll", "frmNgCalculateBudget")>
    <InlineData("frmNgMenu", "Options", "CreatePayrollWagesForNewYear", "frmNgCreateNewWages")>
    <InlineData("frmNgMenu", "Options", "Export", "frmNgExportContract")>
    <InlineData("frmNgMenu", "Options", "UpdatePayrollWithNegotiationPackages", "frmNgUpdatePayroll")>
    Public Sub MenuToolOpensItsFormAndReachesTheHost(menuName As String, handler As String, toolKey As String, formName As String)
        Dim gui As Assembly = GetType(frmHrMenu).Assembly
        Dim menu As Form = CType(Activator.CreateInstance(gui.GetType("JalnoRen.GUI." & menuName)), Form)
        Dim before As Integer = mStandIn.Requests().Length

        Try
            menu.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(String)}, Nothing).Invoke(menu, {toolKey})
            For i As Integer = 1 To 5
                Application.DoEvents()
            Next
        Finally
            menu.Dispose()
        End Try

        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) f.GetType().Name = formName)
        Assert.Contains(mStandIn.Requests().Skip(before), Function(r) r.StartsWith("RPC "))
    End Sub

    ' frmNgSalarySchedules reads a step's or lane's number and label from the columns that its
    ' own field enums name; the description is rebuilt from them.
    <Fact>
    Public Sub SalaryScheduleStepLaneDescriptionComesFromTheStepAndLaneColumns()
        Using form As New frmNgSalarySchedules
            Dim describe As MethodInfo = GetType(frmNgSalarySchedules).GetMethod("SetStepLaneDescription", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim lanes As New DataTable
            lanes.Columns.Add(SU.StepLaneFields.StepLane.ToString, GetType(Decimal))
            lanes.Columns.Add(SU.StepLaneFields.StepLaneLabel.ToString, GetType(String))
            Dim lane As DataRow = lanes.Rows.Add(2.5D, "{  1} Masters")

            Dim text As String = CStr(describe.Invoke(form, {lane, SU.StepLaneFields.StepLane, SU.StepLaneFields.StepLaneLabel}))

            Assert.Equal(EVDEREL.EVDERELMisc.SetStepLaneDescription(2.5D, "{  1} Masters"), text)
            Assert.EndsWith("Masters", text)
            Assert.Contains("2.5", text)
        End Using
    End Sub

    ' A sick bank deposit may not lift the bank over its upper limit; a limit of zero means none.
    <Fact>
    Public Sub SickBankDepositNewBalanceIsHeldToTheBanksUpperLimit()
        Using form As New frmHrSickBankDeposits
            Dim banks As New DataTable
            banks.Columns.Add(SU.Fields.UpperLimit.ToString, GetType(Decimal))
            Dim bankField As FieldInfo = GetType(frmHrSickBankDeposits).GetField("drSickBanks", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim validate As MethodInfo = GetType(frmHrSickBankDeposits).GetMethod("NewBalanceValidate", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim check = Function(limit As Decimal, balance As Decimal) As Boolean
                            bankField.SetValue(form, banks.Rows.Add(limit))
                            form.txtNewBalance.NewData(balance, JalnoRen.SasControls.ValidationCodes.MissingInformation)
                            Return CBool(validate.Invoke(form, Nothing))
                        End Function

            Assert.False(check(200D, 210D))
            Assert.True(check(200D, 200D))
            Assert.True(check(0D, 5000D))
        End Using
    End Sub
End Class
