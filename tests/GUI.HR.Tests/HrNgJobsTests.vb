Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' Human Resources and Negotiations jobs: each menu tool opens its form through the module menu's
' own handler against the SQL Server stand-in (an empty database), and the form's main action is
' driven until the host is reached or a validation message shows; then the rules the jobs rest on.
Public Class HrNgJobsTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mStandIn As SqlStandIn
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin

    Public Sub New(standIn As SqlStandIn)
        mStandIn = standIn
        ' The program's connection strings end with a separator, which its business layer appends to.
        SystemSettings.connectionString = standIn.ConnectionString & ";"
        SystemSettings.ServerName = "127.0.0.1," & standIn.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "tester"
        SystemSettings.CurrentUserName = "Tester"
        SystemSettings.ErrorLogFile = IO.Path.Combine(IO.Path.GetTempPath(), "hrng-tests", "error.log")
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        SystemSettings.WebLogin = mWebLogin
    End Sub

    ' Runs an action the way the program does; the empty database answers every procedure as missing,
    ' which LogException rethrows here. Returns what reached the host meanwhile.
    Private Function CallsDuring(action As Action) As String()
        Dim before As Integer = mStandIn.Requests().Length
        Try
            action()
        Catch ex As Exception When ex.GetBaseException().Message.StartsWith("Could not find stored procedure")
        End Try
        Application.DoEvents()
        Return mStandIn.Requests().Skip(before).ToArray()
    End Function

    Private Function OpenFromMenu(menu As Form, handler As String, toolKey As String, formName As String) As frmMaint
        CallsDuring(Sub() menu.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(String)}, Nothing).Invoke(menu, {toolKey}))
        Dim form = Application.OpenForms.OfType(Of frmMaint)().FirstOrDefault(Function(f) f.GetType().Name = formName)
        Assert.NotNull(form)
        Return form
    End Function

    Private Shared Sub Execute(form As frmMaint)
        GetType(frmMaint).GetMethod("Execute", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
    End Sub

    ' Save on a record screen: the business layer finds the form's save routine under the name of the
    ' select that read the record, and the changed record reaches the host.
    <Fact>
    Public Sub SaveHandsTheChangedSiteToTheHost()
        Using menu As New frmHrMenu
            Dim form = OpenFromMenu(menu, "MaintenanceOpts", "Sites", "frmHrSites")
            Dim ds As New DataSet(SU.Procedures.Select.Sites.ToString)
            With ds.Tables.Add(SU.Procedures.Select.Sites.ToString).Columns
                For Each name In {"SitesKey", "PaycodeDescription", "Sites", "BenefitPaycodeKey", "BenefitBeginDate"}
                    .Add(name)
                Next
            End With
            ds.Tables(0).Rows.Add(3, "", "North", 0, #1/3/2020#)
            ds.AcceptChanges()
            ds.Tables(0).Rows(0)("Sites") = "South"
            MainDataControl(form).EditDataSet = ds
            MainDataControl(form).EditDataRow = ds.Tables(0).Rows(0)
            MainDataControl(form).DataIsChanged = True
            ' The Record toolbar's Save (the toolbar itself waits for a load that the empty database never lets finish).
            Assert.Contains(CallsDuring(Sub() Invoke(form, "Record", "Save")),
                            Function(l) l.StartsWith("RPC hrSitesUpdate @SitesKey=3 "))
        End Using
    End Sub

    ' A record screen opened from the menu shows its Record toolbar's Save; only the ID-move and
    ' process screens take the Process toolbar instead.
    <Fact>
    Public Sub RecordScreenShowsItsSaveTool()
        Using menu As New frmHrMenu
            Dim form = OpenFromMenu(menu, "MaintenanceOpts", "Sites", "frmHrSites")
            Assert.NotNull(ShownTool(form, "Save"))
        End Using
    End Sub

    ' Import on a list screen: the import grid holds rows read by the form's import select, and the
    ' grid save finds the save routine under that select's name, so the imported rows reach the host.
    <Fact>
    Public Sub ImportHandsThePositionTitlesToTheHost()
        Using menu As New frmHrMenu
            Dim form = OpenFromMenu(menu, "MaintenanceOpts", "PositionTitles", "frmHrPositionTypes")
            Dim ds As New DataSet(SU.Procedures.Select.hr_position_titles_EmptySelect.ToString)
            With ds.Tables.Add(SU.Procedures.Select.hr_position_titles_EmptySelect.ToString).Columns
                For Each name In {"PositionTypeKey", "PositionKey", "PositionCode", "PositionDescription", "EmployeeKey"}
                    .Add(name)
                Next
            End With
            ds.Tables(0).Rows.Add(7, 0, "T1", "Teacher", 0)
            ' The import screen's grid, as frmSuFileImport sets it up for the form's Import tool.
            Dim grid As New JalnoRen.SasControls.SuGrid With {.DataTableName = SU.Tables.hr_position_titles}
            grid.DataView = ds.Tables(0).DefaultView
            Assert.Contains(CallsDuring(Sub() form.BusLayer.SaveDataset(DirectCast(grid, JalnoRen.Interfaces.ISasControls), Nothing)),
                            Function(l) l.StartsWith("RPC HrPositionTitleInsert "))
        End Using
    End Sub

    ' Record screens: the form's data control reads the found record from the host by its key.
    <Theory>
    <InlineData("frmHrMenu", "MaintenanceOpts", "BenefitTypes", "frmHrBenefitTypes", "Benefit_Types_SEL")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Benefits", "frmHrBenefits", "HRP_BenefitTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Buildings", "frmHrBuildings", "HumanResources_Buildings")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "CertificateTypes", "frmHrCertificateTypes", "SelectCertificateType")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Endorsements", "frmHrEndorsementTypes", "GetEndorsementTypesSelectData")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "GradeLevels", "frmHrGradeLevels", "frmHrGradeLevelsSelect01")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "CheckLists", "frmHrCheckLists", "sphrChecklistsFormSelect")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Courses", "frmHrCourseTypes", "CourseTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Schools", "frmHrSchoolTypes", "selectschool_treport")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "CustomFields", "frmHrCustomFields", "EmployeeCustomFieldsSelect")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Employees", "frmHrEmployees", "PrEmployeeSelect")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "EmployerHistory", "frmHrEmployerHistory", "usp_Company_Select")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "EvaluationRatings", "frmHrEvaluationRatings", "Select_HumanResources_EvaluationRatingTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "EvaluationTypes", "frmHrEvaluationTypes", "Select_HumanResources_EvaluationTypes")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "NegotiationLanes", "frmHrNegotiationLanes", "NegotiationLanes_Select")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Positions", "frmHrPositions", "Positions")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "PositionTitles", "frmHrPositionTypes", "hr_position_types_Select")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Departments", "frmHrDepartments", "usp_select_Department")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Sites", "frmHrSites", "Sites")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "SickBanks", "frmHrSickBanks", "SickBanks")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "SystemFile", "frmHrSystem", "HumanResourcesExtendedInfoSelect")>
    <InlineData("frmHrMenu", "MaintenanceOpts", "Training", "frmHrTrainingTypes", "GetTrainingByTrainingType")>
    <InlineData("frmHrMenu", "Options", "CheckListInstances", "frmHrCheckListInstances", "GetCheckListInstance")>
    <InlineData("frmHrMenu", "Options", "TrainingEventsClasses", "frmHrTrainingEvents", "sas_spHrTrainingEvent_select")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "DeductionRates", "frmNgDeductionRates", "dms_sp_NgDedRatesSelect")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "EmployeeNegotiationRates", "frmNgEmployeeRates", "ngEmployeeNegotiationRatesSelect")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "Packages", "frmNgPackage", "NG_SELECT_Package")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "SalarySchedules", "frmNgSalarySchedules", "spG_R_Salary_Schedules")>
    <InlineData("frmNgMenu", "MaintenanceOpts", "SystemFile", "frmNgSystem", "NgSystemSelect")>
    <InlineData("frmNgMenu", "Options", "Budgets", "frmNgBudgetBatch", "Pr_BatchesFPP")>
    <InlineData("frmNgMenu", "Options", "CalculatePayroll", "frmNgCalculateBudget", "spr_SelectCalculateBudgetBatchMaint")>
    Public Sub MenuToolOpensItsFormWhichReadsItsRecordFromTheHost(menuName As String, handler As String, toolKey As String, formName As String, procedure As String)
        Using menu = CType(Activator.CreateInstance(GetType(frmHrMenu).Assembly.GetType("JalnoRen.GUI." & menuName)), Form)
            Dim form = OpenFromMenu(menu, handler, toolKey, formName)
            Assert.Contains("RPC " & procedure & " @Key=41", CallsDuring(Sub() MainDataControl(form).DataFind(41L)))
        End Using
    End Sub

    ' Process screens: Execute with nothing picked stops at its message (status bar | message box)
    ' and sends nothing to the host.
    <Theory>
    <InlineData("CreatePayrollWagesForNewYear", "frmNgCreateNewWages", "|There are no pay groups selected.")>
    <InlineData("Export", "frmNgExportContract", "No Employees selected.|")>
    Public Sub ExecuteWithNothingPickedStopsAtItsMessage(toolKey As String, formName As String, message As String)
        Using menu As New frmNgMenu, answerer As New Timer With {.Interval = 100}
            Dim form = OpenFromMenu(menu, "Options", toolKey, formName)
            Dim asked = AnswerModals(answerer, DialogResult.OK)
            Dim calls = CallsDuring(Sub() Execute(form))
            Assert.Equal(message, form.sbStatus.Panels(0).Text & "|" & String.Join("|", asked))
            Assert.Empty(calls)
        End Using
    End Sub

    ' Updating payroll with a package asks first, then counts the package's existing wages at the host.
    <Fact>
    Public Sub UpdatePayrollWithPackageCountsTheExistingWagesOnConfirmation()
        Using menu As New frmNgMenu, answerer As New Timer With {.Interval = 100}
            Dim form = OpenFromMenu(menu, "Options", "UpdatePayrollWithNegotiationPackages", "frmNgUpdatePayroll")
            Dim asked = AnswerModals(answerer, DialogResult.Yes)
            Dim calls = CallsDuring(Sub() Execute(form))
            Assert.Equal({"Do you want to update payroll with this package?"}, asked)
            Assert.Contains(calls, Function(c) c.StartsWith("RPC NgPackageExistingWages @PackageKey="))
        End Using
    End Sub

    ' A withdrawal first checks with the host that the employee belongs to the sick bank on that date.
    <Fact>
    Public Sub SickBankWithdrawalChecksTheEmployeesBankAtTheHost()
        Using menu As New frmHrMenu, answerer As New Timer With {.Interval = 100}
            Dim form = OpenFromMenu(menu, "Options", "SickBankWithdrawals", "frmHrSickBankWithdrawals")
            AnswerModals(answerer, DialogResult.No)
            Dim calls = CallsDuring(Sub() Execute(form))
            ' Blank entries pass the data control's validation (an open gap of the lower parts), so the
            ' check goes out with no employee or bank.
            Assert.Contains($"RPC AssignedSickBank @EmployeeKey=NULL @SickBankKey=NULL @EffectiveDate='{Today:yyyy-MM-dd} 00:00:00.000'", calls)
        End Using
    End Sub

    ' A deposit posts only for the employees selected in its grid.
    <Fact>
    Public Sub SickBankDepositPostsNothingWithoutSelectedEmployees()
        Using menu As New frmHrMenu, answerer As New Timer With {.Interval = 100}
            Dim form = CType(OpenFromMenu(menu, "Options", "SickBankDeposits", "frmHrSickBankDeposits"), frmHrSickBankDeposits)
            Dim employees As New DataTable
            employees.Columns.Add(SU.Fields.Selected.ToString, GetType(Boolean))
            employees.Rows.Add(False)
            form.grdSickBankDeposits.DataView = employees.DefaultView
            Dim asked = AnswerModals(answerer, DialogResult.No)
            Dim calls = CallsDuring(Sub() Execute(form))
            Assert.Equal("No employeees selected.", form.sbStatus.Panels(0).Text)
            Assert.Empty(asked)
            Assert.Empty(calls)
        End Using
    End Sub

    ' The email selection lists the employees by the date picked; the plain date options share one
    ' view from the host.
    <Fact>
    Public Sub EmailSelectionByDateAsksTheHostForTheEmployeesDates()
        Using menu As New frmHrMenu
            Dim form = CType(OpenFromMenu(menu, "Options", "SelectEmployeesForEmail", "frmHrSelect"), frmHrSelect)
            ' Display shows the grid for the option picked in the select list (its text without spaces).
            Dim calls = CallsDuring(Sub() GetType(frmHrSelect).GetMethod("DisplayGrid", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {"HireDate"}))
            Assert.Contains("RPC EmployeeDatesEmployeeLookUp", calls)
        End Using
    End Sub

    ' The EEO-5 report screen opens from the menu and asks the host for its screen settings; with
    ' none in the empty database it goes no further.
    <Fact>
    Public Sub Eeo5ReportOpensAndAsksTheHostForItsScreen()
        Using menu As New frmHrMenu
            Dim calls = CallsDuring(Sub() OpenFromMenu(menu, "Options", "EEO5Report", "frmHrEEO5Report"))
            Assert.Contains(calls, Function(c) c.StartsWith("RPC spFormInformation @ID='frmHrEEO5Report' "))
        End Using
    End Sub

    ' A step's or lane's label is rebuilt from its number: the old number in braces gives way to the
    ' new one, the rest of the label stays.
    <Fact>
    Public Sub StepLaneLabelTakesTheNumberAndKeepsTheText()
        Using form As New frmNgSalarySchedules
            Dim describe As MethodInfo = GetType(frmNgSalarySchedules).GetMethod("SetStepLaneDescription", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim lanes As New DataTable
            lanes.Columns.Add(SU.StepLaneFields.StepLane.ToString, GetType(Decimal))
            lanes.Columns.Add(SU.StepLaneFields.StepLaneLabel.ToString, GetType(String))
            Dim label = Function(lane As Decimal, text As String) CStr(describe.Invoke(form, {lanes.Rows.Add(lane, text), SU.StepLaneFields.StepLane, SU.StepLaneFields.StepLaneLabel}))

            Assert.Equal("{  2.5} Masters", label(2.5D, "{  1} Masters"))
            Assert.Equal("{ 12} BA+15", label(12D, "BA+15"))
            Assert.Equal("{  4}", label(4D, "{  1}"))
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
            Assert.Equal("Upper limit exceeded.", form.txtNewBalance.ValidationMessageError)
            Assert.True(check(200D, 200D))
            Assert.True(check(0D, 5000D))
        End Using
    End Sub
End Class
