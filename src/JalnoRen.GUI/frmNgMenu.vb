' Builds the menu form for the Negotiations business layer on top of the inherited menu parent,
' filling in the parent's overridable hooks. On load it sets the inherited business layer and menu
' bar. It then adds a reports submenu for one report category and remembers that category's key in
' _CategoryKey, which ReportList later sends to the report list. The other hooks set report
' parameter defaults, show or hide menu tools for child forms, and open child forms by tool key.
' Each open brings an already loaded instance forward before creating a new one. Option Compare
' Text makes every Select Case on form names and tool keys case-insensitive.
Option Compare Text

Imports JalnoRen.Business
Imports EVDEREL
Imports SasBaseClasses

Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Marked as not CLS-compliant, so the compiler does not check this class's public members for CLS
''' compliance.
''' </summary>
<CLSCompliant(False)> _
Public Class frmNgMenu
    Inherits JalnoRen.GUI.frmMenuParent

    Private _CategoryKey As Integer = 0

#Region "Events"
    ''' <summary>
    ''' Brings the master menu forward again when this menu closes; the Boolean result of
    ''' ShowLoadedForm is ignored here.
    ''' </summary>
    Private Sub frmNgMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ShowLoadedForm(frmSuMasterMenu.Name)
    End Sub

    ''' <summary>
    ''' Sets the inherited _BusLayer and mainMenuBar fields that FormInformationAdditional relies on
    ''' to fetch form data and attach the reports submenu.
    ''' </summary>
    Private Sub frmNgMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _BusLayer = New Negotiations
        mainMenuBar = barMenu
    End Sub
#End Region

#Region "Methods/Functions/Procedures"
    ''' <summary>
    ''' Ignores the passed data set and asks the business layer for this form's own information. It
    ''' then narrows the FormTaskReports table to a single category.
    ''' </summary>
    Protected Overrides Sub FormInformationAdditional(ByVal ds As DataSet)
        Try
            Dim ds2 As DataSet = _BusLayer.FormInformation(SU.Forms.frmNgMenu.ToString, True)
            Dim dvReports As New DataView()

            dvReports.Table = ds2.Tables(SU.Tables.FormTaskReports.ToString)
            ' The filter is an exact match on the category description. For example, three report
            ' rows with that description give a Count of 3, and all three go into the submenu.
            dvReports.RowFilter = SU.Fields.CategoryDesc.ToString & "='" & "Pre-Check Reports (PR)" & "'"
            ' With no matching rows, no submenu is added and _CategoryKey keeps its earlier value.
            If dvReports.Count > 0 Then
                _CategoryKey = EVDERELNumbers.IntegerValue(dvReports, SU.Fields.CategoryKey.ToString)
                ReportSubMenus(mainMenuBar, frmMenuParent.Tools.PayrollReports.ToString, "PrReports", "Reports", dvReports)
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the menu still opens, without the reports
            ' submenu.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a check cycle batch, stores its key as the saved ReportKey setting, and then opens
    ''' a fresh report list for the selected row's login.
    ''' </summary>
    Protected Overrides Sub ReportList(ByVal Tool As ToolBase)
        Try
            Dim search As New Search
            Dim p As New Payroll

            ' The search procedure receives @Locked as False, and the selected row is keyed on
            ' CheckCycleBatchKey.
            Select Case search.SearchShow(SU.Procedures.Search.CheckCycleBatchSearch.ToString, "Check Cycle Batch Search", Nothing, True, False, _
                                          False, SU.Fields.CheckCycleBatchKey, "", _
                                          New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.Locked.ToString, False)}, _
                                          Nothing, Nothing, p, Nothing, HelpNamespace, "", "")
                Case SearchSelection.Selected
                    Dim drSearch As DataRow = search.SearchDataRow
                    Dim setting As New dsSavedSettings

                    ' ReportParametersSet later reads this saved ReportKey when it sets up the
                    ' PayrollReports defaults.
                    setting.SaveSetting(dsSavedSettings.Fields.ReportKey, drSearch(SU.Fields.CheckCycleBatchKey.ToString))
                    setting.Dispose()

                    ' A report list that is already loaded is closed first, so a new one is built
                    ' with the batch just chosen.
                    CloseLoadedForm(SU.Forms.frmSuReportList.ToString)
                    If ShowLoadedForm(SU.Forms.frmSuReportList.ToString) = False Then
                        Dim frmReport As New frmSuReportList

                        ' The list is tied to the selected row's LoginKey value, sent as a Login
                        ' parameter type.
                        frmReport.ParameterValue = drSearch(SU.Fields.LoginKey.ToString)
                        frmReport.ParameterType = SU.RwParameterTypes.Login
                        frmReport.IdFieldName = SU.Fields.LoginKey

                        ' Combines the category found in FormInformationAdditional with the
                        ' Negotiations parameter type and the current user.
                        frmReport.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CategoryKey", _CategoryKey), _
                                                                                   New SqlClient.SqlParameter("@ParameterTypeKey", SU.RwParameterTypes.Negotiations), _
                                                                                   New SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey)}

                        frmReport.Show()
                    End If

                ' Only an empty search result warns the user; any other result, such as closing
                ' the search, does nothing.
                Case SearchSelection.NoRecords
                    MessageBox.Show("You must calculate payroll before continuing.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' For the PayrollReports tool, sets login defaults from the saved ReportKey and then fixed
    ''' address and bank defaults. Every other key goes to the base class.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As ReportDefaults, ByVal MenuToolKey As String)
        Select Case MenuToolKey
            Case frmMenuParent.Tools.PayrollReports.ToString
                ' Calls a three-argument overload, not this override, so this line does not
                ' recurse.
                ReportParametersSet(ReportDefaults, SU.RwParameterTypes.Login, dsSavedSettings.Fields.ReportKey)
                ReportDefaults.SetValues(SU.RwParameterTypes.Addresses, "Primary Address")
                ReportDefaults.SetValues(SU.RwParameterTypes.Banks, "'Budget'", "Budget", Nothing)
            Case Else
                MyBase.ReportParametersSet(ReportDefaults, MenuToolKey)
        End Select
    End Sub

    ''' <summary>
    ''' Maps each known child form name to its menu tool and parent group and sets the tool's
    ''' visibility. It returns OptionVisible for a known name, including after a logged error, and
    ''' False for an unknown name.
    ''' </summary>
    Protected Overrides Function ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean) As Boolean
        Try
            Select Case FormName
                Case SU.Forms.frmNgDeductionRates.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.DeductionRates.ToString, frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.frmNgEmployeeRates.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.EmployeeNegotiationRates.ToString, frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.frmNgPackage.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Packages.ToString, frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.frmNgSalarySchedules.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.SalarySchedules.ToString, frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.frmNgSystem.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.SystemFile.ToString, frmMenuParent.Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.frmPrDeductions.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Deductions.ToString, frmMenuParent.Tools.Payroll.ToString, OptionVisible)

                Case SU.Forms.frmPrEmployees.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Employees.ToString, frmMenuParent.Tools.Payroll.ToString, OptionVisible)

                Case SU.Forms.frmPrPayCodes.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.PayCodes.ToString, frmMenuParent.Tools.Payroll.ToString, OptionVisible)

                Case SU.Forms.frmPrPayGroups.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.PayGroups.ToString, frmMenuParent.Tools.Payroll.ToString, OptionVisible)

                Case SU.Forms.frmPrTaxes.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Taxes.ToString, frmMenuParent.Tools.Payroll.ToString, OptionVisible)

                Case SU.Forms.frmNgBudgetBatch.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.Budgets.ToString, frmMenuParent.Tools.Options.ToString, OptionVisible)

                Case SU.Forms.frmNgCalculateBudget.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.CalculatePayroll.ToString, frmMenuParent.Tools.Options.ToString, OptionVisible)

                Case SU.Forms.frmNgCreateNewWages.ToString
                    ToolShow(barMenu, frmMenuParent.Tools.CreatePayrollWagesForNewYear.ToString, frmMenuParent.Tools.Options.ToString, OptionVisible)

                Case SU.Forms.frmNgExportContract.ToString
                    ' Export and the payroll update tool are shown or hidden directly by key on
                    ' barMenu, not through ToolShow with a parent group.
                    barMenu.Tools(frmMenuParent.Tools.Export.ToString).SharedProps.Visible = OptionVisible

                Case SU.Forms.frmNgUpdatePayroll.ToString
                    barMenu.Tools(frmMenuParent.Tools.UpdatePayrollWithNegotiationPackages.ToString).SharedProps.Visible = OptionVisible
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return OptionVisible
    End Function

    ''' <summary>
    ''' Each case brings a loaded form forward or creates a new one. f stays Nothing when the form
    ''' is already loaded or the key is not listed. Unlike PayrollOpts and Options, this method
    ''' hands f to the inherited ShowForm.
    ''' </summary>
    Protected Overrides Sub MaintenanceOpts(ByVal ToolKey As String)
        Try
            Dim f As frmMaint = Nothing

            Select Case ToolKey
                Case frmMenuParent.Tools.DeductionRates.ToString
                    If ShowLoadedForm(SU.Forms.frmNgDeductionRates.ToString) = False Then
                        f = New frmNgDeductionRates
                    End If

                Case frmMenuParent.Tools.EmployeeNegotiationRates.ToString
                    If ShowLoadedForm(SU.Forms.frmNgEmployeeRates.ToString) = False Then
                        f = New frmNgEmployeeRates
                    End If

                Case frmMenuParent.Tools.Packages.ToString
                    If ShowLoadedForm(SU.Forms.frmNgPackage.ToString) = False Then
                        f = New frmNgPackage
                    End If

                Case frmMenuParent.Tools.SystemFile.ToString
                    If ShowLoadedForm(SU.Forms.frmNgSystem.ToString) = False Then
                        f = New frmNgSystem
                    End If

                Case frmMenuParent.Tools.SalarySchedules.ToString
                    If ShowLoadedForm(SU.Forms.frmNgSalarySchedules.ToString) = False Then
                        f = New frmNgSalarySchedules
                    End If
            End Select

            ShowForm(f)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub PayrollOpts(ByVal ToolKey As String)
        Try
            Dim f As frmMaint = Nothing

            Select Case ToolKey
                Case frmMenuParent.Tools.Employees.ToString
                    ' AndAlso short-circuits: if the HR employees form is loaded and shown, the
                    ' payroll employees form is not checked. A new payroll employees form is
                    ' created only when neither form is loaded.
                    If ShowLoadedForm(SU.Forms.frmHrEmployees.ToString) = False AndAlso _
                       ShowLoadedForm(SU.Forms.frmPrEmployees.ToString) = False Then

                        f = New frmPrEmployees
                    End If

                Case frmMenuParent.Tools.Deductions.ToString
                    If ShowLoadedForm(SU.Forms.frmPrDeductions.ToString) = False Then
                        f = New frmPrDeductions
                    End If

                Case frmMenuParent.Tools.Taxes.ToString
                    If ShowLoadedForm(SU.Forms.frmPrTaxes.ToString) = False Then
                        f = New frmPrTaxes
                    End If

                Case frmMenuParent.Tools.PayGroups.ToString
                    If ShowLoadedForm(SU.Forms.frmPrPayGroups.ToString) = False Then
                        f = New frmPrPayGroups
                    End If

                Case frmMenuParent.Tools.PayCodes.ToString
                    If ShowLoadedForm(SU.Forms.frmPrPayCodes.ToString) = False Then
                        f = New frmPrPayCodes
                    End If
            End Select

            If f IsNot Nothing Then
                ' Module is assigned before Show, and only when a new form was created.
                f.Module = SU.LookUpValues.Modules.Negotiations
                f.Show()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub Options(ByVal ToolKey As String)
        Try
            Dim f As frmMaint = Nothing

            Select Case ToolKey
                Case frmMenuParent.Tools.Budgets.ToString
                    ' Only the edit-budget and GL budget forms are looked for here, although the
                    ' form created is the budget batch form.
                    If ShowLoadedForm(SU.Forms.frmNgEditBudget.ToString) = False AndAlso _
                       ShowLoadedForm(SU.Forms.frmGlBudget.ToString) = False Then

                        f = New frmNgBudgetBatch
                        ' The budget batch form is the only one in this method given an explicit
                        ' permission, looked up for the Negotiations module as a maintenance form
                        ' type.
                        f.FormPermission = GetFormPermission(SU.Forms.frmNgBudgetBatch, SU.LookUpValues.Modules.Negotiations, SU.FormTypes.frmMaint)
                    End If

                Case frmMenuParent.Tools.CalculatePayroll.ToString
                    If ShowLoadedForm(SU.Forms.frmNgCalculateBudget.ToString) = False Then
                        f = New frmNgCalculateBudget
                    End If

                Case frmMenuParent.Tools.CreatePayrollWagesForNewYear.ToString
                    If ShowLoadedForm(SU.Forms.frmNgCreateNewWages.ToString) = False Then
                        f = New frmNgCreateNewWages
                    End If

                Case frmMenuParent.Tools.Export.ToString
                    If ShowLoadedForm(SU.Forms.frmNgExportContract.ToString) = False Then
                        f = New frmNgExportContract
                    End If

                Case frmMenuParent.Tools.UpdatePayrollWithNegotiationPackages.ToString
                    If ShowLoadedForm(SU.Forms.frmNgUpdatePayroll.ToString) = False Then
                        f = New frmNgUpdatePayroll
                    End If
            End Select

            If f IsNot Nothing Then
                ' The same Module-then-Show order as PayrollOpts applies, so already loaded forms
                ' are left as they were.
                f.Module = SU.LookUpValues.Modules.Negotiations
                f.Show()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
End Class
