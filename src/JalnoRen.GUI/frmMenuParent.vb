' Acts as the shared base for the module menu forms. It loads form information, permissions and
' report categories into the Infragistics menu bar, then sends each tool click by its category
' string to Overridable handlers that are empty here and filled in by derived menus. It also
' builds a welcome screen: the WelcomeScreen.ar workbook is loaded into two FarPoint spreads,
' marker cells are turned into tagged link cells, and a click on a cell opens a web link, a form,
' help or a LinkClick override. Every path that shows a form writes SystemSettings.LoadingForm and
' LoadingFormTime. For a moment afterwards, Activated and the spread mouse handlers hand focus
' back to that form instead of keeping this menu in front. Option Compare Text makes the string
' comparisons in this file, including Select Case ranges, ignore case.
Option Compare Text
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports NortaNix
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.DrawingSpace
Imports FarPoint.Win.Spread.Model
Imports Infragistics.Win.UltraWinStatusBar
Imports System.Security.Principal
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinToolbars

Public Class frmMenuParent
    Inherits SasBaseClasses.SasBaseForm
    Protected Enum SpreadSheets
        Links1
        Links2
        RSS
    End Enum
    Protected Enum SpreadImages
        CommonTasks
        News
        Alerts
        Help
        ContactUs
        Tutorials
        RSS
    End Enum
    ''' <summary>
    ''' Each member name must equal a tool's SharedProps.Category string. mainMenuBar_ToolClick
    ''' compares the category against Member.ToString(), so a tool whose category has no match falls
    ''' through to ModuleSpecificOptions.
    ''' </summary>
    Friend Enum Categories
        Assets
        CheckCycle
        CheckOptions
        DataEntry
        DirectDepositOptions
        File
        GovernmentReporting
        Help
        Maintenance
        Menus
        Options
        Payroll
        PinTo
        Reference
        Remote
        Reports
        Requisitions
        Rights
        Utilities
    End Enum
    Protected Enum Panels
        StatusMessage
    End Enum
    ''' <summary>
    ''' Member names double as menu bar tool keys. Code compares Tool.Key to Tools.X.ToString() and
    ''' indexes mainMenuBar.Tools by that string, so renaming a member breaks the match with the
    ''' tool defined on the bar. The xxTasks members are also looked up by a key built as a MODULE
    ''' value plus "Tasks".
    ''' </summary>
    Friend Enum Tools
        About
        AccountGroups
        AccountsPayable
        AccumulatePayrollTotals
        AccrualOutstandingPurchaseOrders
        AddNewAssets
        AdjustAssets
        AdjustPostedEntries
        AnnualReports
        AP
        APTasks
        AssetFileMaintenance
        Assets
        AutoPayStubs
        Backup
        BenefitMenu
        Benefits
        BenefitTypes
        BoardReportSetup
        BudgetReports
        Budgets
        Buildings
        CalculatePayroll
        CancelOutstandingReqs
        CashReceipts
        CertificateTypes
        Certification
        ChangeProcessingMonth
        ChangeVoidCheckMonth
        ChartofAccounts
        CheckCycle
        CheckForUpdates
        CheckingAccountChange
        CheckingAccounts
        CheckListInstances
        CheckLists
        CheckOptions
        CheckReconciliation
        Checks
        CheckSetup
        CheckSetup2
        ChecksFileMaintenance
        Classes
        ClearOutstandingPOs
        Close
        Conditions
        CostCenters
        Courses
        CreateDirectDeposit
        CreatePayrollWagesForNewYear
        CurrentUsers
        CustomFields
        CustomLookupLists
        DatabaseUtilities
        DataEntry
        DeductionAdjustments
        DeductionRates
        DeductionCrossRef
        Deductions
        DeleteBatch
        Departments
        DirectDepositBanks
        DirectDepositDebitRecords
        DirectDepositOptions
        DirectDepositPrenotification
        DirectDepositStubs
        DisposalTypes
        Education
        EducationLevels
        EEO5Report
        EmailDirectDepositStubs
        EmailPurchaseOrders
        EmployeeAbsences
        EmployeeBeginningBalances
        EmployeeCheckCalc
        EmployeeNegotiationRates
        EmployeePayeeInquiry
        Employees
        EmployeeW2s
        EmployerHistory
        Endorsements
        EvaluationRatings
        Evaluations
        EvaluationTypes
        ExpenseOutstandingPayables
        Export
        FA
        FATasks
        File
        FixedAssets
        FixFiscalYearBeginningBalances
        FixGAAPBeginningBalances
        FlexibleFinancialsSetup
        Fund
        GASB34Reports
        GeneralLedger
        GeneralLedgerBeginningBalances
        GeneralLedgerGAAPBeginningBalances
        GL
        GLTasks
        GovernmentReporting
        GradeLevels
        Help
        HelpWithThisProduct
        HelpWithThisScreen
        HR
        HRTasks
        IllinoisEmploymentInformationSystem
        IllinoisMunicipalRetirementFundReport
        IllinoisTeachersRetirementReport
        IllinoisUnemploymentReport
        ImportFAI
        ImportPurchaseOrders
        ImportReports
        ImportRequisitions
        Invoices
        IowaBEDSReport
        IowaMonthlyRetirementReport
        IowaUnemploymentReport
        InvoiceTransfer
        KansasAnnualRetirementReport
        KansasCityRetirementReport
        KansasUnemploymentReport
        LabelSetup
        LeaveTypes
        LoginDifferentUser
        Maintenance
        ManualJournalEntries
        Menus
        MissouriRetirementReport
        MissouriRetirementReport2
        MissouriUnemploymentReport
        MOSIS
        Move
        NebraskaMonthlyRetirementReport
        NebraskaStaffReporting
        NebraskaUnemploymentReport
        NegotiationLanes
        NG
        NGTasks
        NdPERSDfrrdComp
        NorthDakotaEmployeeCompensationReport
        NorthDakotaPublicEmployeesRetirementReport
        NorthDakotaTeachersRetirementReport
        NorthDakotaUnemploymentReport
        OpenDatabase
        Options
        Owners
        Packages
        Parrascope
        PayCodes
        Payees
        PayGroups
        PayPeriodEntries
        Payroll
        PayrollReports
        PinTo
        POFormatSetup
        PositionMenu
        Positions
        PositionTitles
        PostCheckReports
        PR
        PreCheckReports
        PrinterSetup
        PrintScreen
        ProcessAssetDisposal
        ProcessCatchUpDepreciation
        ProcessDepreciation
        ProcessReplacementCost
        ProcessRoom
        ProcessScannerData
        ProcessWebLink
        PRTasks
        PurchaseOrderInquiry
        PurchaseOrders
        PurgeData
        Quarterly941s
        Queue
        ReceivedFrom
        RecreateDirectDeposit
        RecreateChartOfAccountReferences
        ReferenceFiles
        RemotePurchaseOrder
        RenumberChecks
        RenumberPurchaseOrders
        RenumberRequisitions
        ReplaceReprintChecks
        Reporting403b
        ReportList
        Reports
        ReportSearch
        ReportWriter
        ReportWriterCustom
        ReportWriterStandard
        RequisitionApproval
        RequisitionEntry
        RequisitionInquiry
        RequisitionOptions
        Requisitions
        RequisitionStatus
        Rights
        Rooms
        RW
        SalarySchedules
        Schools
        SDAC
        SearchForHelpOn
        SelectEmployeesForEmail
        SelectInvoicesToPay
        Setup
        ShipToAddress
        SickBankDeposits
        SickBanks
        SickBankWithdrawals
        Sites
        SortGroups
        SouthDakotaMonthlyRetirementReport
        SouthDakotaUnemploymentReport
        SSNVerificationSystem
        SubClasses
        SystemFile
        Taxes
        Test
        TimeCards
        Training
        TrainingEventsClasses
        TrainingMenu
        UnlockBatch
        UnpostBatch
        UpdateChecks
        UpdatePayrollWithNegotiationPackages
        UpdateRemainingContractPayments
        UploadDatabase
        UserOptions
        UserSecurity
        Utilities
        Vendor1099s
        VendorGroups
        VendorInquiry
        Vendors
        ViewLogFile
        ViewRoomInventory
        VoidChecks
        VoidInvoices
        VoucherJacketSetup
        WebLink
        WhatsThisHelp
        WorkersCompClasses
        WorkCompRptByClass
        WyomingMonthlyRetirementReport
        WyomingUnemploymentReport
        WyomingWorkersCompensationReport
    End Enum
    ''' <summary>
    ''' Load creates a SasBusiness here only if a derived form has not already assigned one. PinTo
    ''' casts it back to SasBusiness, so any other IBusiness implementation would fail there.
    ''' </summary>
    Protected _BusLayer As IBusiness
    ''' <summary>
    ''' True only while mainMenuBar_ToolClick is dispatching, and reset in its Finally. Overridden
    ''' handlers can test it to know they are running inside a menu click.
    ''' </summary>
    Protected bolInToolClickEvents As Boolean = False
    Private ttRefresh As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo
    ''' <summary>
    ''' Chosen per cell in LinksMouseMove and reapplied by LinksCursorChanged whenever the spread
    ''' resets its own cursor.
    ''' </summary>
    Private _spreadCursor As Cursor = Cursors.Default
    ''' <summary>
    ''' _LinksSpreadSheet, _Row and _Column must point at the target alert cell before UpdateSpread
    ''' is called. UpdateSpread has no parameters for the location.
    ''' </summary>
    Protected _LinksSpreadSheet As FpSpread
    Protected _Row As Integer
    Protected _Column As Integer
    ''' <summary>
    ''' Kept between calls to ReportSearch and passed ByRef into SearchScreen, so the filters and
    ''' sorts saved in one search are offered again in the next.
    ''' </summary>
    Private columnSorts() As NortaNix.ColumnSort
    ''' <summary>
    ''' Lets the Shown work run only once per instance.
    ''' </summary>
    Private bolFormShown As Boolean
    ''' <summary>
    ''' Re-entrancy guard for PinTo. While SasBusiness.PinTo is changing state buttons, any further
    ''' PinTo click that reaches this form is ignored.
    ''' </summary>
    Private bolSkipCurrentEvent As Boolean
    Private columnFilters() As NortaNix.ColumnFilter
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Get always returns the designer's imgList component. Set passes the value to the base class
    ''' and does not replace imgList.
    ''' </summary>
    Public Overrides Property ImageList() As System.Windows.Forms.ImageList
        Get
            Return imgList
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            MyBase.ImageList = value
        End Set
    End Property
#Region " Load Options "
    ''' <summary>
    ''' If another form was marked as loading a moment ago, it is pushed back to the front. This
    ''' keeps the menu's own activation from covering a window that was just opened. Exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub frmMenuParent_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If LoadingFormToFront() Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first showing sets up the menu bar and the welcome screen. A non-modal menu then
    ''' registers itself as the loading form, so for about a second other forms' Activated handlers
    ''' return the focus to it.
    ''' </summary>
    Private Sub frmMenuParent_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Me.DesignMode Then Exit Sub
        If Not bolFormShown Then
            bolFormShown = True
            MenuBarProperties()
            LoadWelcomeScreen()
            If Not Me.Modal Then
                Me.BringToFront()
                SystemSettings.LoadingForm = Me
                SystemSettings.LoadingFormTime = System.DateTime.Now
            End If
        End If
    End Sub

    ''' <summary>
    ''' FormActivityKey is the key returned by FormActivityInsert in FormInformation. Only a
    ''' positive key is reported back, so a form whose insert never ran sends no update.
    ''' </summary>
    Private Sub frmMenuParent_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            If FormActivityKey > 0 Then
                Dim fn As New Business.Functions
                fn.FormActivityUpdate(FormActivityKey)
                fn = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only an unmodified F5 reaches F5Key. The busy state is sampled after the early exit, so the
    ''' Finally calls FormBusy(False) only when the form was not busy on entry.
    ''' </summary>
    Private Sub frmMenuParent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Me.DesignMode Then Exit Sub
        If FormIsBusy() Then Exit Sub
        Dim bolFormIsBusy As Boolean = FormIsBusy()
        Try
            Try
                ' Control is checked both on the event and through ModifierKeys, so Ctrl+F5 is
                ' ignored either way.
                If e.Control Or (ModifierKeys And Keys.Control) <> 0 Then Exit Sub
                If e.Alt Then Exit Sub
                If e.Shift Then Exit Sub
                Select Case e.KeyCode
                    Case Keys.F5
                        F5Key()
                End Select
            Catch ex As Exception

            End Try
        Finally
            If Not bolFormIsBusy Then FormBusy(False)

        End Try
    End Sub
    ''' <summary>
    ''' Hook for derived menus; the base form does nothing on F5.
    ''' </summary>
    Protected Overridable Sub F5Key()

    End Sub
    ''' <summary>
    ''' Design mode gets no business layer and no news load. Any exception here is swallowed, so a
    ''' failed news load does not stop the form from opening.
    ''' </summary>
    Private Sub frmMenuParent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Me.DesignMode Then Exit Sub
            If _BusLayer Is Nothing Then
                _BusLayer = New SasBusiness
            End If
            dsNewsUpdate.LoadNewsUpdates()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when a different form was registered as loading and DateDiff counts at
    ''' most one whole second since then. For example, a form registered at 10:00:00 is still raised
    ''' at 10:00:01 but not at 10:00:03, when normal activation goes ahead.
    ''' </summary>
    Protected Function LoadingFormToFront() As Boolean
        If Not SystemSettings.LoadingForm Is Nothing AndAlso Not SystemSettings.LoadingForm Is Me Then
            If DateDiff(DateInterval.Second, SystemSettings.LoadingFormTime, System.DateTime.Now) <= 1 Then
                SystemSettings.LoadingForm.BringToFront()
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Runs only when a background colour is configured. Both menu bar gradient colours are set to
    ''' the form colour so the bar blends in with a flat fill.
    ''' </summary>
    Protected Overrides Sub FormBackColor()
        If SystemSettings.Backcolor.HasValue Then
            Me.BackColor = System.Drawing.Color.FromArgb(SystemSettings.Backcolor.Value)
            Me.mainMenuBar.Appearance.BackColor = Me.BackColor
            Me.mainMenuBar.Appearance.BackColor2 = Me.BackColor
        End If
    End Sub
    ''' <summary>
    ''' Returns False when the user has no access. If an exception is logged, the function falls off
    ''' the end and so returns the Boolean default, False. The Finally still marks the data as
    ''' loaded and clears the busy state, so menu clicks are accepted even after a failed load.
    ''' </summary>
    Protected Overrides Function FormInformation() As Boolean
        Try
            FormBusy(True, "Loading...")
            Dim fn As New Business.Functions
            ' The key stored here is what FormClosed later sends to FormActivityUpdate.
            FormActivityKey = fn.FormActivityInsert(Me.Name, True)
            fn = Nothing
            Dim ds As DataSet = _BusLayer.FormInformation(Me.Name, True)
            ' With no dataset the form is only centred. Permissions, report menus and PinTo are
            ' all skipped and the function returns True.
            If ds Is Nothing Then
                CenterForm()
            Else
                FormKeySet(ds.Tables(SU.Procedures.Select.FormsSelect.ToString()))
                Dim DrivingPermission As SU.LookUpValues.PermissionTypes = _BusLayer.FormPermission(ds, [Module], Me.FormType)
                Me.FormPermission = DrivingPermission
                ' A NoAccess permission ends the load here, except for the login-different-user
                ' form, which must stay reachable. The Finally still runs on this early return.
                If Me.FormPermission = SU.LookUpValues.PermissionTypes.NoAccess AndAlso Me.Name <> SU.Forms.frmLoginDifferentUser.ToString() Then Return False
                SizeMe(ds.Tables(SU.Tables.FormsView.ToString()))


                ' Report Menu
                Dim reportCount As Integer = ReportCategoriesLoad(mainMenuBar, ds.Tables(SU.Tables.tblRwCategories.ToString())) + ReportsLoad(mainMenuBar, Tools.ReportWriterStandard.ToString(), Tools.ReportWriterCustom.ToString(), "Report", "Reports", True, ds.Tables(SU.Tables.tblRwCategories.ToString()))
                ' Not every menu defines a Reports tool, hence the IndexOf check. The tool is
                ' hidden when the categories plus reports total zero. Any error while changing
                ' visibility is ignored.
                Try
                    If mainMenuBar.Tools.IndexOf(Tools.Reports.ToString()) >= 0 Then
                        mainMenuBar.Tools(Tools.Reports.ToString()).SharedProps.Visible = (reportCount > 0)
                    End If
                Catch ex As Exception

                End Try

                ' Form Permissions
                Dim FormPermissionsExist As Boolean = False
                ' Each permission row is passed through ChildFormVisible, which derived menus
                ' override to show or hide that child's tools. The results are OR-ed, so one
                ' visible child is enough to set FormPermissionsExist.
                For Each dr As DataRow In ds.Tables(SU.Tables.vFormPermissions.ToString()).Rows
                    Dim Permission As SU.LookUpValues.PermissionTypes = SystemSettings.ModulePermission(dr(SU.Fields.MODULE.ToString()).ToString(), dr(SU.Fields.FORMTYPE.ToString()).ToString())
                    FormPermissionsExist = FormPermissionsExist Or ChildFormVisible(dr(SU.Fields.FORMNAME.ToString()).ToString(), _BusLayer.FormRights("Load", Permission, dr(SU.Fields.LOAD.ToString()).ToString))
                Next

                ' After the earlier return, NoAccess can only remain here for the
                ' login-different-user form. That form still closes unless some child is visible
                ' or the user is a database administrator.
                If Me.FormPermission = SU.LookUpValues.PermissionTypes.NoAccess Then
                    If Not FormPermissionsExist And Not SystemSettings.DatabaseAdministrator Then
                        Return False
                    End If

                End If

                ' PinTo check boxes
                If Me.mainMenuBar.Tools.IndexOf(Tools.PinTo.ToString()) >= 0 Then
                    ' A null CHILDFORMID on the first row of the first table hides the PinTo menu.
                    ' Otherwise each UserOptionsByUser row checks the state button whose key is
                    ' its MODULE value plus "Tasks", for example GL becomes GLTasks. A row whose
                    ' key has no such tool throws and is logged by the outer Catch.
                    If ds.Tables(0).Rows(0)(SU.Fields.CHILDFORMID.ToString()) Is DBNull.Value Then
                        mainMenuBar.Tools(Tools.PinTo.ToString()).SharedProps.Visible = False
                    Else
                        For Each dr As DataRow In ds.Tables(SU.Tables.UserOptionsByUser.ToString()).Rows
                            CType(Me.mainMenuBar.Tools(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.MODULE.ToString()) + "Tasks"), StateButtonTool).Checked = True
                        Next
                        ' Each module's Tasks button is shown only where the user has menu rights
                        ' to that module. TaskVisible leaves this menu's own module untouched.
                        TaskVisible(Tools.GLTasks, SU.LookUpValues.Modules.General_Ledger)
                        TaskVisible(Tools.APTasks, SU.LookUpValues.Modules.Accounts_Payable)
                        TaskVisible(Tools.PRTasks, SU.LookUpValues.Modules.Payroll)
                        TaskVisible(Tools.HRTasks, SU.LookUpValues.Modules.Human_Resources)
                        TaskVisible(Tools.NGTasks, SU.LookUpValues.Modules.Negotiations)
                        TaskVisible(Tools.FATasks, SU.LookUpValues.Modules.Fixed_Assets)

                    End If
                End If
                ' Runs last, after the base permissions and menus are set, so overrides can adjust
                ' them.
                FormInformationAdditional(ds)
            End If
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = True
            FormBusy(False, "")
        End Try
    End Function
    ''' <summary>
    ''' Skips the menu's own module. Otherwise the button is visible when the module's Menu
    ''' permission is anything other than NoAccess. The module is stored in the tool's Tag for later
    ''' use by PinTo handling.
    ''' </summary>
    Private Sub TaskVisible(ByVal ToolKey As Tools, ByVal ModuleLkupKey As SU.LookUpValues.Modules)
        If ModuleLkupKey = [Module] Then Exit Sub
        mainMenuBar.Tools(ToolKey.ToString).SharedProps.Visible = CBool(SystemSettings.ModulePermission(ModuleLkupKey.ToString, SU.FormTypes.Menu.ToString()) <> SU.LookUpValues.PermissionTypes.NoAccess)
        mainMenuBar.Tools(ToolKey.ToString).SharedProps.Tag = ModuleLkupKey
    End Sub
    ''' <summary>
    ''' Default is to report the option's visibility unchanged. Overrides return a value that feeds
    ''' FormPermissionsExist in FormInformation.
    ''' </summary>
    Protected Overridable Function ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean) As Boolean
        Return OptionVisible

    End Function
    ''' <summary>
    ''' Showing a tool also makes its menu, and the parent menu if given, visible, so it is not left
    ''' inside a hidden popup. Hiding a tool never hides its parents. Errors such as a missing key
    ''' are swallowed.
    ''' </summary>
    Protected Sub ToolShow(ByVal MenuBar As UltraToolbarsManager, ByVal ToolKey As String, ByVal MenuToolKey As String, ByVal ParentMenuToolKey As String, ByVal OptionVisible As Boolean)
        Try
            MenuBar.Tools(ToolKey).SharedProps.Visible = OptionVisible
            If OptionVisible And Not MenuToolKey = "" Then
                MenuBar.Tools(MenuToolKey).SharedProps.Visible = True
                ' Under text comparison any non-empty key sorts above "", so this is a non-empty
                ' test.
                If ParentMenuToolKey > "" Then
                    MenuBar.Tools(ParentMenuToolKey).SharedProps.Visible = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Overload for tools that have no parent menu above their menu.
    ''' </summary>
    Protected Sub ToolShow(ByVal MenuBar As UltraToolbarsManager, ByVal ToolKey As String, ByVal MenuToolKey As String, ByVal OptionVisible As Boolean)
        ToolShow(MenuBar, ToolKey, MenuToolKey, "", OptionVisible)
    End Sub
    ''' <summary>
    ''' Hook called at the end of FormInformation with the same dataset, after the base menus and
    ''' permissions are set.
    ''' </summary>
    Protected Overridable Sub FormInformationAdditional(ByVal ds As DataSet)

    End Sub

    ''' <summary>
    ''' Rows are sorted by category, then category key, so all reports of one category are adjacent.
    ''' One tool is added each time the category key changes, with keys KeyPrefix plus a running
    ''' count, for example "Report1" and "Report2". The size argument is -1 for a favourite row and
    ''' 7 otherwise, taken from the first row of each category. The parent menu's Tag is overwritten
    ''' on every row and ends with the last row's REPORT_KEY.
    ''' </summary>
    Protected Overridable Sub ReportSubMenus(ByVal MenuBar As UltraToolbarsManager, ByVal ParentMenuKey As String, ByVal KeyPrefix As String, ByVal Category As String, ByVal dv As DataView)
        Try
            Dim CategoryCount As Integer = 0
            Dim lngCount As Integer = -1
            Dim lngCategoryKey As Integer = 0
            Dim drv As DataRowView
            dv.Sort = SU.Fields.CATEGORY.ToString() + ", " + SU.Fields.RWCATEGORY_KEY.ToString()
            For Each drv In dv
                If CBool(drv(SU.Fields.FAVORITE.ToString())) Then
                    lngCount = -1
                Else
                    lngCount = 7
                End If
                MenuBar.Tools(ParentMenuKey).SharedProps.Tag = drv(SU.Fields.REPORT_KEY.ToString())
                ' lngCategoryKey starts at 0, so the first row opens a category unless its key is
                ' also 0.
                If lngCategoryKey <> CInt(drv(SU.Fields.RWCATEGORY_KEY.ToString())) Then
                    lngCategoryKey = CInt(drv(SU.Fields.RWCATEGORY_KEY.ToString()))
                    CategoryCount = CategoryCount + 1
                    MenuBarToolAdd(MenuBar, KeyPrefix & CategoryCount.ToString(), drv(SU.Fields.CATEGORY.ToString()).ToString(), Category, drv(SU.Fields.RWCATEGORY_KEY.ToString()), lngCount, ParentMenuKey, CategoryCount)
                End If
            Next

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub
    ''' <summary>
    ''' Saves the form's screen settings through the business layer; failures are only logged.
    ''' </summary>
    Protected Overrides Sub SizeSave()
        Try
            _BusLayer.ScreenSettings(Me, Nothing)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' A supervisor gets the module-level permission directly. Other users get their per-form row
    ''' from UserFormPermissionsSelect when one exists, and fall back to the module permission when
    ''' it does not. Any exception denies access by returning NoAccess.
    ''' </summary>
    Protected Overridable Function GetFormPermission(ByVal FormKey As SU.Forms, ByVal FormModule As SU.LookUpValues.Modules, ByVal FormType As SU.FormTypes) As SU.LookUpValues.PermissionTypes
        Try

            Dim _ModulePermission As SU.LookUpValues.PermissionTypes = SystemSettings.ModulePermission(FormModule.ToString(), FormType.ToString())
            If SystemSettings.Supervisor Then Return _ModulePermission

            Dim parameters As SqlClient.SqlParameter() = New SqlClient.SqlParameter(1) {}
            parameters(0) = New SqlClient.SqlParameter("@FormKey", FormKey)
            parameters(1) = New SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
            Dim dr As DataRow = _BusLayer.GetDataRow(SU.Procedures.Select.UserFormPermissionsSelect.ToString(), parameters)
            If dr Is Nothing Then
                Return _ModulePermission
            Else
                Return CType(CInt(dr(SU.Fields.PERMISSIONLKUPKEY.ToString())), SU.LookUpValues.PermissionTypes)

            End If
        Catch ex As Exception
            Return SU.LookUpValues.PermissionTypes.NoAccess
        End Try

    End Function
#End Region
    ''' <summary>
    ''' Locks the menu bar so users cannot customise, hide or float its toolbars. Silver is treated
    ''' as transparent in tool images.
    ''' </summary>
    Private Sub MenuBarProperties()
        ' Menu Bar Properties
        mainMenuBar.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        mainMenuBar.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
        mainMenuBar.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        mainMenuBar.ImageTransparentColor = Color.Silver
    End Sub

    ''' <summary>
    ''' Clicks are ignored while the form is hidden, busy, or before FormInformation has finished.
    ''' Dispatch is by the tool's category, with the Rights category matched but given no action.
    ''' Unknown categories go to ModuleSpecificOptions. Exceptions from any handler are logged, and
    ''' the Finally always clears the in-click flag.
    ''' </summary>
    Private Sub mainMenuBar_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles mainMenuBar.ToolClick
        If Me.DesignMode Then Exit Sub
        If Not Me.Visible Or FormIsBusy() Or Not bolFormDataIsLoaded Then Exit Sub
        Try
            bolInToolClickEvents = True
            Select Case e.Tool.SharedProps.Category
                Case Categories.Assets.ToString()
                    AssetOpts(e.Tool.Key)
                Case Categories.CheckCycle.ToString()
                    CheckCycle(e.Tool.Key)
                Case Categories.CheckOptions.ToString()
                    CheckOptions(e.Tool.Key)
                Case Categories.DataEntry.ToString()
                    DataEntryOpts(e.Tool.Key)
                Case Categories.DirectDepositOptions.ToString()
                    DirectDepositOptions(e.Tool.Key)
                Case Categories.File.ToString()
                    FileOpts(e.Tool.Key)
                Case Categories.GovernmentReporting.ToString()
                    GovernmentReportingOpts(e)
                Case Categories.Help.ToString()
                    HelpOpts(e.Tool.Key)
                Case Categories.Maintenance.ToString()
                    MaintenanceOpts(e.Tool.Key)
                Case Categories.Menus.ToString()
                    MenusOpts(e.Tool.Key)
                Case Categories.Options.ToString()
                    Options(e.Tool.Key)
                Case Categories.Payroll.ToString()
                    PayrollOpts(e.Tool.Key)
                Case Categories.PinTo.ToString()
                    PinTo(e)
                Case Categories.Reference.ToString()
                    ReferenceOpts(e.Tool)
                Case Categories.Remote.ToString()
                    Remote(e.Tool.Key)
                Case Categories.Reports.ToString()
                    PrintReport(e.Tool)
                Case Categories.Requisitions.ToString()
                    RequisitionOpts(e.Tool.Key)
                Case Categories.Rights.ToString()
                Case Categories.Utilities.ToString()
                    UtilitiesOpts(e.Tool)
                Case Else
                    ModuleSpecificOptions(e.Tool.Key)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolInToolClickEvents = False

        End Try
    End Sub
    ''' <summary>
    ''' Cancelling here keeps the customise dialog from ever opening, matching AllowCustomize False.
    ''' </summary>
    Private Sub mainMenuBar_BeforeDisplayCustomizeDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeDisplayCustomizeDialogEventArgs) Handles mainMenuBar.BeforeDisplayCustomizeDialog
        e.Cancel = True
    End Sub
#Region " Options "
#Region " AP "
    ''' <summary>
    ''' Empty Overridable handlers like this one receive the tool key for their category. Derived
    ''' module menus fill in the ones they use.
    ''' </summary>
    Protected Overridable Sub AssetOpts(ByVal ToolKey As String)
    End Sub
#End Region
#Region " CK "
    Protected Overridable Sub CheckCycle(ByVal Toolkey As String)
    End Sub
#End Region
#Region " CO "
    Protected Overridable Sub CheckOptions(ByVal Toolkey As String)

    End Sub
#End Region
    Protected Overridable Sub DataEntryOpts(ByVal ToolKey As String)

    End Sub
#Region " DD "
    Protected Overridable Sub DirectDepositOptions(ByVal ToolKey As String)

    End Sub
#End Region
#Region " FI "

    ''' <summary>
    ''' PrinterSetup is matched but does nothing, so it does not fall through to
    ''' ModuleSpecificOptions. Other keys outside Print Screen and Close do fall through there.
    ''' </summary>
    Protected Overridable Sub FileOpts(ByVal ToolKey As String)
        Try
            Select Case ToolKey
                Case Tools.PrinterSetup.ToString()
                Case Tools.PrintScreen.ToString()
                    MyBase.PrintForm()
                Case Tools.Close.ToString()
                    Me.Close()
                Case Else
                    ModuleSpecificOptions(ToolKey)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
#Region " GOV "

    ''' <summary>
    ''' Receives the whole click event, not just the key, so overrides can read other tool
    ''' properties.
    ''' </summary>
    Protected Overridable Sub GovernmentReportingOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

    End Sub
#End Region
#Region " HE "
#End Region
#Region " MA "
    Protected Overridable Sub MaintenanceOpts(ByVal ToolKey As String)

    End Sub
    ''' <summary>
    ''' Fallback for ToolClick categories that match no case and for unmatched File keys.
    ''' </summary>
    Protected Overridable Sub ModuleSpecificOptions(ByVal ToolKey As String)

    End Sub

#End Region
#Region " ME "
    Protected Overridable Sub MenusOpts(ByVal ToolKey As String)

    End Sub
#End Region
#Region " OP "
    Protected Overridable Sub Options(ByVal ToolKey As String)

    End Sub
#End Region
#Region " PR "
    Protected Overridable Sub PayrollOpts(ByVal ToolKey As String)

    End Sub
#End Region
#Region " RP "
    ''' <summary>
    ''' Seeds report defaults before frmRwRunReport opens. The check type follows the module: CD for
    ''' Accounts Payable, PR for Payroll. When the form has a current batch row, the report is
    ''' limited to that batch. Without one, the pay date month is set from today and the check type
    ''' title is set to Regular Entry. Errors leave whatever defaults were already set.
    ''' </summary>
    Protected Overridable Sub ReportParametersSet(ByRef ReportDefaults As ReportDefaults, ByVal MenuToolKey As String)
        Try
            Select Case Me.Module
                Case SU.LookUpValues.Modules.Accounts_Payable
                    ReportDefaults.SetValues(SU.RwParameterTypes.CheckType, "CD")
                Case SU.LookUpValues.Modules.Payroll
                    ReportDefaults.SetValues(SU.RwParameterTypes.CheckType, "PR")
            End Select
            ReportDefaults.SetValues(SU.RwParameterTypes.EmpStatus, "Hired")
            ReportDefaults.SetValues(SU.RwParameterTypes.AddtlAddr, "Primary Address")
            If Not BatchDataRow Is Nothing Then
                ReportDefaults.SetValues(SU.RwParameterTypes.Batch, EVDEREL.EVDERELStrings.StringValue(BatchDataRow, SU.Fields.BATCH.ToString()))
            Else
                ReportDefaults.SetMonthParameter(SU.RwParameterTypes.PayDate, System.DateTime.Today)
                ReportDefaults.SetValues(SU.RwParameterTypes.CheckTypeTitle, "Regular Entry")

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Copies one saved user setting into a report parameter. A failed lookup is ignored and leaves
    ''' the parameter unset.
    ''' </summary>
    Protected Sub ReportParametersSet(ByRef ReportDefaults As ReportDefaults, ByVal RwParameterType As SU.RwParameterTypes, ByVal SavedField As dsSavedSettings.Fields)
        Try
            Dim dsSaved As New dsSavedSettings
            ReportDefaults.SetValues(RwParameterType, CType(dsSaved.GetSavedSetting(SavedField), Object))
            dsSaved.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    Protected Overridable Sub ReferenceOpts(ByVal Tool As Infragistics.Win.UltraWinToolbars.ToolBase)


    End Sub
#End Region
#Region " RM "
    Protected Overridable Sub Remote(ByVal ToolKey As String)

    End Sub
#End Region
#Region " RQ "
#End Region
#Region " RW "
    Protected Overridable Sub RequisitionOpts(ByVal ToolKey As String)

    End Sub
#End Region
#Region " RW "

    Protected Overridable Sub UtilitiesOpts(ByVal Tool As Infragistics.Win.UltraWinToolbars.ToolBase)


    End Sub
#End Region
#End Region
#Region " Tools "
#Region " Pin To "
    ''' <summary>
    ''' The business layer receives the clicked state button and this form. The flag drops any
    ''' nested PinTo click until it returns.
    ''' </summary>
    Private Sub PinTo(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        If bolSkipCurrentEvent Then Exit Sub
        Try
            bolSkipCurrentEvent = True
            CType(_BusLayer, SasBusiness).PinTo(CType(e.Tool, StateButtonTool), Me)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolSkipCurrentEvent = False

        End Try

    End Sub
#End Region
#Region " Print "
    ''' <summary>
    ''' Search and List have their own paths. Any other report tool runs the report whose key is in
    ''' its Tag, taking the category key and menu key from the owning popup menu when there is one,
    ''' or 0 and "" otherwise.
    ''' </summary>
    Protected Overridable Sub PrintReport(ByVal Tool As Infragistics.Win.UltraWinToolbars.ToolBase)
        Select Case Tool.Key
            Case Tools.ReportSearch.ToString()
                ReportSearch()
            Case Tools.ReportList.ToString()
                ReportList(Tool)
            Case Else
                Dim lngCategoryKey As Integer = 0
                Dim strMenuToolKey As String = ""
                If TypeOf Tool.Owner Is Infragistics.Win.UltraWinToolbars.PopupMenuTool Then
                    Dim pmtReportCategory As PopupMenuTool = CType(Tool.Owner, Infragistics.Win.UltraWinToolbars.PopupMenuTool)
                    lngCategoryKey = CInt(pmtReportCategory.SharedProps.Tag)
                    strMenuToolKey = pmtReportCategory.Key
                End If
                RunReport(CInt(Tool.SharedProps.Tag), lngCategoryKey, strMenuToolKey)
        End Select

    End Sub
    Protected Overridable Sub ReportList(ByVal Tool As Infragistics.Win.UltraWinToolbars.ToolBase)

    End Sub
    ''' <summary>
    ''' Searches the reports of this module for the current user. A report runs only when a row is
    ''' selected, and RunReport receives "ReportSearch" as its menu tool key with no category.
    ''' </summary>
    Private Sub ReportSearch()

        Dim parameters As SqlClient.SqlParameter() = New SqlClient.SqlParameter(1) {}
        parameters(0) = New SqlClient.SqlParameter("@ModuleLkupKey", [Module])
        parameters(1) = New SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
        Dim ReturnedDataRow As DataRow = Nothing
        If SearchScreen(SU.Procedures.Search.ReportsSearch.ToString(), "Report Search", False, SU.Fields.RWCATEGORY_KEY, parameters, columnFilters, columnSorts, ReturnedDataRow) = SearchSelection.Selected Then
            RunReport(EVDEREL.EVDERELNumbers.IntegerValue(ReturnedDataRow, SU.Fields.REPORT_KEY.ToString()), 0, "ReportSearch")
        End If
    End Sub
    ''' <summary>
    ''' Defaults are built in a fixed order: the form key, then the category, then the Overridable
    ''' parameter seeding. Only after that does the run form receive this form's permission and the
    ''' report key before it is shown.
    ''' </summary>
    Private Sub RunReport(ByVal ReportKey As Integer, ByVal CategoryKey As Integer, ByVal MenuToolKey As String)
        Dim ReportDefaults As New ReportDefaults(FormKey)
        ReportDefaults.CategoryKey = CategoryKey
        ReportParametersSet(ReportDefaults, MenuToolKey)
        Dim rep As New frmRwRunReport
        rep.FormPermission = Me.FormPermission
        rep.ParentKey = ReportKey
        rep.ReportDefaults = ReportDefaults
        ShowForm(rep)

    End Sub
#End Region

#End Region
    ''' <summary>
    ''' Shows the search dialog and returns the choice. On an exception the error is logged and the
    ''' function returns SearchSelection's zero value, with ReturnedDataRow unchanged.
    ''' </summary>
    Protected Function SearchScreen(ByVal SearchProc As String, ByVal Title As String, ByVal AddIfEmpty As Boolean, ByVal SearchField As SU.Fields, ByVal Parameters As SqlClient.SqlParameter(), ByRef columnFilters As NortaNix.ColumnFilter(), ByRef columnSorts As NortaNix.ColumnSort(), ByRef ReturnedDataRow As DataRow) As SearchSelection
        Try
            Dim srch As New Business.Search
            Dim srchSelect As SearchSelection = srch.SearchShow(SearchProc, Title, Nothing, AddIfEmpty, False, False, SearchField, "", Parameters, columnFilters, columnSorts, _BusLayer, Nothing, HelpNamespace, "", "")
            'Save value before search is disposed of
            If srch.SavedSelections Then
                columnFilters = srch.SearchColumnFilters
                columnSorts = srch.SearchColumnSorts
            End If

            ' A row is returned only for Selected and AddNew; every other outcome clears
            ' ReturnedDataRow.
            Select Case srchSelect
                Case SearchSelection.AddNew, SearchSelection.Selected
                    ReturnedDataRow = srch.SearchDataRow
                Case Else
                    ReturnedDataRow = Nothing
            End Select
            srch.Dispose()
            Return srchSelect
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' About opens modally over this menu; every other help key goes to the base class.
    ''' </summary>
    Protected Overrides Sub HelpOpts(ByVal ToolKey As String)
        Try
            Select Case ToolKey
                Case Tools.About.ToString
                    Dim frm As New frmSuAbout
                    frm.ShowDialog(Me)
                Case Else
                    MyBase.HelpOpts(ToolKey)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Closes the first open form with a matching name through frmMaint.FormClose(True). A match
    ''' that is not a frmMaint throws on the cast, and the error is swallowed.
    ''' </summary>
    Protected Sub CloseLoadedForm(ByVal FormName As String)
        Try
            For Each FormLoaded As Form In My.Application.OpenForms
                If FormLoaded.Name = FormName Then
                    CType(FormLoaded, frmMaint).FormClose(True)
                    Exit Sub
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The loop starts at index 1, so the first form in OpenForms is never considered. The prefix
    ''' match uses String.StartsWith, which is case-sensitive despite Option Compare Text; for
    ''' example "frmPr" matches "frmPrMenu". The first match is restored from minimised, raised and
    ''' registered as the loading form.
    ''' </summary>
    Protected Function ShowLoadedPartialForm(ByVal PartialFormName As String) As Boolean
        For i = 1 To My.Application.OpenForms.Count - 1
            If My.Application.OpenForms.Item(i).Name.StartsWith(PartialFormName) Then
                Dim OpenForm As Form = My.Application.OpenForms.Item(i)
                SystemSettings.LoadingForm = OpenForm
                SystemSettings.LoadingFormTime = System.DateTime.Now
                If OpenForm.WindowState = FormWindowState.Minimized Then OpenForm.WindowState = FormWindowState.Normal
                OpenForm.BringToFront()
                OpenForm.Focus()
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Reuses an open non-modal form with this exact name instead of opening a second copy. A modal
    ''' form is left alone and the call returns False.
    ''' </summary>
    Protected Function ShowLoadedForm(ByVal FormName As String) As Boolean
        Dim FormLoaded As Form = My.Application.OpenForms(FormName)
        If Not FormLoaded Is Nothing AndAlso Not FormLoaded.Modal Then
            SystemSettings.LoadingForm = FormLoaded
            SystemSettings.LoadingFormTime = System.DateTime.Now
            If FormLoaded.WindowState = FormWindowState.Minimized Then FormLoaded.WindowState = FormWindowState.Normal
            FormLoaded.BringToFront()
            FormLoaded.Focus()
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Matches only when the open form also has the same BatchKey, so one form can stay open per
    ''' batch. This overload does not register the form as the loading form.
    ''' </summary>
    Protected Function ShowLoadedForm(ByVal FormName As String, ByVal BatchKey As Integer) As Boolean
        Dim FormLoaded As Form = My.Application.OpenForms(FormName)
        If Not FormLoaded Is Nothing AndAlso Not FormLoaded.Modal AndAlso CType(FormLoaded, SasBaseClasses.SasBaseForm).BatchKey = BatchKey Then
            If FormLoaded.WindowState = FormWindowState.Minimized Then FormLoaded.WindowState = FormWindowState.Normal
            FormLoaded.BringToFront()
            FormLoaded.Focus()
            Return True
        End If
        Return False
    End Function

#Region " Welcome Screen "

    ''' <summary>
    ''' sprLinks1 must be loaded first. Its final width is used to place sprLinks2 immediately to
    ''' its right.
    ''' </summary>
    Protected Sub LoadWelcomeScreen()
        Try
            LoadWelcomeScreen(Me.sprLinks1, 0)
            Me.sprLinks2.Left = Me.sprLinks1.Width
            LoadWelcomeScreen(Me.sprLinks2, 1)
            ttRefresh = ttManager.GetUltraToolTip(picRefresh)
            ttRefresh.ToolTipText = "Refresh Screen"
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The spread draws only the cells that hold data. Marker cells are processed in this order:
    ''' TASK: placeholders are filled, ALERT: placeholders are handled, and LINK: cells become tags
    ''' on the cell to their right. The control is then resized to fit the content. Any error leaves
    ''' the spread as it was when the error occurred.
    ''' </summary>
    Private Sub LoadWelcomeScreen(ByVal LinksSpreadSheet As FpSpread, ByVal ActiveSheetIndex As Integer)
        Try
            LinksSpreadSheet.OpenExcel(IO.Path.Combine(Application.StartupPath, "WelcomeScreen.ar"))
            SpreadSettings(LinksSpreadSheet, ActiveSheetIndex)

            With LinksSpreadSheet.ActiveSheet
                ' Sheets are trimmed to their last cell with data, for example last column 4 gives
                ' ColumnCount 5. A last index of 0 or 1 leaves the original count in place.
                Dim sprLinksLastNonEmptyColumn As Integer = .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                If sprLinksLastNonEmptyColumn > 1 Then .ColumnCount = sprLinksLastNonEmptyColumn + 1
                Dim sprLinksLastNonEmptyRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If sprLinksLastNonEmptyRow > 1 Then .RowCount = sprLinksLastNonEmptyRow + 1


                Dim intAlertColumn As Integer = -1
                Dim intTaskColumn As Integer = -1
                ' If markers appear in several columns, the last column scanned is the one
                ' remembered.
                For r As Integer = 0 To sprLinksLastNonEmptyRow
                    For c As Integer = 0 To sprLinksLastNonEmptyColumn
                        Dim strCell As String = .Cells(r, c).Text
                        ' With text comparison these markers match in any case. The LINK: range
                        ' catches text that sorts between "LINK:" and "LINK:zzzzz". For example,
                        ' "LINK:FORMKEY:12" puts "FORMKEY:12" in the next cell's Tag and blanks
                        ' the marker cell.
                        If strCell = "ALERT:" Then
                            intAlertColumn = c

                        ElseIf strCell = "TASK:" Then
                            intTaskColumn = c

                        ElseIf strCell >= "LINK:" AndAlso strCell <= "LINK:zzzzz" Then
                            'Do not show Link: columns
                            .Cells(r, c + 1).Tag = .Cells(r, c).Text.Substring(5)
                            .Cells(r, c).Text = ""
                        End If

                    Next
                Next

                ' TasksLoad starts at the first TASK: row in that column. It can remove rows, so
                ' the last row is measured again afterwards.
                If intTaskColumn >= 0 Then
                    For r As Integer = 0 To sprLinksLastNonEmptyRow
                        If .Cells(r, intTaskColumn).Text = "TASK:" Then
                            TasksLoad(LinksSpreadSheet, r, intTaskColumn)
                            Exit For
                        End If
                    Next
                    sprLinksLastNonEmptyRow = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    If sprLinksLastNonEmptyRow > 1 Then .RowCount = sprLinksLastNonEmptyRow + 1
                End If
                ' This uses the row count as updated after tasks were loaded. Alerts are handled
                ' from the first ALERT: row, and the rows are measured again because AlertsLoad
                ' may remove some.
                If intAlertColumn >= 0 Then
                    For r As Integer = 0 To sprLinksLastNonEmptyRow
                        If .Cells(r, intAlertColumn).Text = "ALERT:" Then
                            AlertsLoad(LinksSpreadSheet, r, intAlertColumn)
                            Exit For
                        End If
                    Next
                    sprLinksLastNonEmptyRow = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    If sprLinksLastNonEmptyRow > 1 Then .RowCount = sprLinksLastNonEmptyRow + 1
                End If

                ' Scroll bars are turned off, so the control is sized to the sum of all row
                ' heights and column widths plus 10 pixels. That shows the whole sheet.
                Dim intHeight As Integer
                For r As Integer = 0 To sprLinksLastNonEmptyRow
                    intHeight += .GetRowHeight(r)
                Next
                Dim intWidth As Integer
                For c As Integer = 0 To sprLinksLastNonEmptyColumn
                    intWidth += .GetColumnWidth(c)
                Next
                LinksSpreadSheet.Size = New System.Drawing.Size(intWidth + 10, intHeight + 10)
            End With
            LinksSpreadSheet.Visible = True

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the workbook, selects the requested sheet, hides tabs, headers and scroll bars, and
    ''' makes the sheet protected and read-only with no visible selection. This makes the spread
    ''' behave as a static page rather than an editor.
    ''' </summary>
    Protected Sub SpreadSettings(ByVal LinksSpreadSheet As FpSpread, ByVal ActiveSheetIndex As Integer)
        With LinksSpreadSheet
            .OpenExcel(IO.Path.Combine(Application.StartupPath, "WelcomeScreen.ar"))
            .ActiveSheetIndex = ActiveSheetIndex
            .SetViewportLeftColumn(0, 0)
            .SetViewportTopRow(0, 0)
            .TabStripPolicy = TabStripPolicy.Never
            .VerticalScrollBarPolicy = ScrollBarPolicy.Never
            .HorizontalScrollBarPolicy = ScrollBarPolicy.Never
            .Cursor = Cursors.Default
            .SetCursor(CursorType.Normal, Cursors.Default)
            .InterfaceRenderer = Nothing
            .EditModePermanent = False
            .EditModeReplace = False
            .BorderStyle = System.Windows.Forms.BorderStyle.None
        End With

        With LinksSpreadSheet.ActiveSheet
            Dim sprLinksLastNonEmptyColumn As Integer = .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
            If sprLinksLastNonEmptyColumn > 1 Then .ColumnCount = sprLinksLastNonEmptyColumn + 1
            Dim sprLinksLastNonEmptyRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            If sprLinksLastNonEmptyRow > 1 Then .RowCount = sprLinksLastNonEmptyRow + 1

            .Protect = True
            .SelectionStyle = SelectionStyles.None
            .OperationMode = OperationMode.ReadOnly
            .SelectionBackColor = Color.White
            .ColumnHeaderVisible = False
            .RowHeaderVisible = False

            .SelectionStyle = SelectionStyles.None
            .GrayAreaBackColor = Color.White
        End With
    End Sub
    ''' <summary>
    ''' Dispatch is on the cell Tag, which the LINK: scan or TasksLoad sets. Under text comparison
    ''' the ranges act as case-insensitive prefix tests. An http tag is passed to Process.Start.
    ''' "FORMKEY:12" drops 8 characters to give "12" and opens form 12. "HelpKey:x" also drops 8
    ''' characters to give the topic "x". Untagged cells do nothing and errors are swallowed.
    ''' </summary>
    Private Sub sprLinks_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprLinks1.CellClick, sprLinks2.CellClick
        Try
            With CType(sender, FpSpread).ActiveSheet.Cells(e.Row, e.Column)
                If .Tag Is Nothing Then
                    Exit Sub
                End If
                Select Case .Tag.ToString()
                    Case "http" To "httpzzzzzzzzzzz"
                        Dim strLink As String = .Tag.ToString()
                        Process.Start(strLink)
                    Case "FORMKEY:" To "FORMKEYzzzzzzzzz"
                        ShowForm(EVDEREL.EVDERELNumbers.IntegerValue(.Tag.ToString().Substring(8)))
                    Case "HelpKey" To "HelpKeyzzzzzzzzzz"
                        Help.ShowHelp(Me, HelpNamespace, HelpNavigator.Topic, .Tag.ToString().Substring(8))
                    Case "HelpWithThisProduct"
                        HelpOpts("HelpWithThisProduct")
                    Case "ViewLogFile"
                        HelpOpts("ViewLogFile")
                    Case "SearchForHelpOn"
                        ' This case matches only a tag equal to the 15-character word, so
                        ' Substring(15) hands an empty keyword to the help Find page.
                        Help.ShowHelp(Me, HelpNamespace, HelpNavigator.Find, .Tag.ToString().Substring(15))
                    Case Else
                        LinkClick(.Tag.ToString())
                End Select
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Receives any tag the base dispatch does not recognise; derived menus give it meaning.
    ''' </summary>
    Protected Overridable Sub LinkClick(ByVal LinkTag As String)

    End Sub
    ''' <summary>
    ''' Looks up the form row by key. Unless HELPONTOPofOPENER is set, an open copy is simply
    ''' brought forward. When the row names a child form, the child is opened instead. Its
    ''' permission is taken from the task's own row unless HIDEPERMS is set. The form class is found
    ''' by simple type name in the calling assembly and created through reflection. Undefined
    ''' permission leaves the form to work out its own. Exit Sub and any error still run the
    ''' Finally, so the busy state is cleared.
    ''' </summary>
    Public Sub ShowForm(ByVal TaskFormKey As Integer)
        Try
            'Check to see if the form can be shown or if it is already loaded
            Try
                FormBusy(True)
                Dim dsTask As DataSet = _BusLayer.GetDataSet(SU.Procedures.Select.FormsViewSelect.ToString(), "@Key", TaskFormKey)
                Dim FormName As String = EVDEREL.EVDERELStrings.StringValue(dsTask, SU.Fields.FORMNAME.ToString())
                If EVDEREL.EVDERELMisc.BooleanValue(dsTask, SU.Fields.HELPONTOPofOPENER.ToString()) OrElse Not ShowLoadedForm(FormName) Then
                    Dim FormPermission As SU.LookUpValues.PermissionTypes = SU.LookUpValues.PermissionTypes.Undefined
                    Dim dsReturn As DataSet = Nothing
                    If Not dsTask.Tables(0).Rows(0)(SU.Fields.CHILDFORMID.ToString()) Is DBNull.Value Then
                        dsReturn = _BusLayer.GetDataSet(SU.Procedures.Select.FormsViewSelect.ToString(), "@Key", dsTask.Tables(0).Rows(0)(SU.Fields.CHILDFORMID.ToString()))
                        FormName = EVDEREL.EVDERELStrings.StringValue(dsReturn, SU.Fields.FORMNAME.ToString())
                        If ShowLoadedForm(FormName) Then Exit Sub
                        If Not EVDEREL.EVDERELMisc.BooleanValue(dsReturn, SU.Fields.HIDEPERMS.ToString()) Then
                            Dim frm As SU.Forms = CType(TaskFormKey, SU.Forms)
                            Dim FormModule As SU.LookUpValues.Modules = CType(EVDEREL.EVDERELNumbers.IntegerValue(dsTask, SU.Fields.MODULELKUPKEY.ToString()), SU.LookUpValues.Modules)
                            'Get form permission for the main form.  Do not check parent form.
                            Dim FormType As SU.FormTypes = CType(EVDEREL.EVDERELNumbers.IntegerValue(dsTask, SU.Fields.FORMTYPELKUPKEY.ToString()), SU.FormTypes)
                            FormPermission = GetFormPermission(frm, FormModule, FormType)
                        End If
                    End If
                    If Not ShowLoadedForm(FormName) Then
                        ' GetCallingAssembly is the assembly that called ShowForm, so only form
                        ' types defined there can be opened this way. The first type whose simple
                        ' name matches wins.
                        Dim thisAppTypes As System.Type() = System.Reflection.Assembly.GetCallingAssembly().GetTypes()
                        For Each t As System.Type In thisAppTypes
                            If t.Name = FormName Then
                                Dim o As Object = Activator.CreateInstance(t)
                                Dim frm As Form = DirectCast(o, Form)
                                'Form permission is set in the forms FormInformation.  Not Showform's job.
                                If FormPermission <> SU.LookUpValues.PermissionTypes.Undefined AndAlso TypeOf frm Is frmMaint Then
                                    DirectCast(frm, frmMaint).FormPermission = FormPermission
                                End If
                                ShowForm(frm)
                                Exit For
                            End If

                        Next
                    End If

                End If
            Catch ex As Exception

            End Try
        Finally
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Registers the form as the loading form before showing it. This ensures Activated events
    ''' raised during Show already know to keep it in front.
    ''' </summary>
    Protected Sub ShowForm(ByVal frm As Form)
        Try
            If Not frm Is Nothing Then
                SystemSettings.LoadingForm = frm
                SystemSettings.LoadingFormTime = System.DateTime.Now
                frm.Show()
                frm.BringToFront()
            End If
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Cell 0,0 of viewport 0 is the only viewport, given that scroll bars are turned off. A hand
    ''' cursor is shown when the cell or its row carries a Tag. A pointer outside any cell gives -1,
    ''' and the cursor is then left unchanged.
    ''' </summary>
    Protected Sub LinksMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sprLinks1.MouseMove, sprLinks2.MouseMove
        Try
            If Me.DesignMode Then Exit Sub
            If LoadingFormToFront() Then
                Exit Sub
            End If

            Dim LinksSpreadSheet As FpSpread = CType(sender, FpSpread)
            Dim viewportCell As FarPoint.Win.Spread.Model.CellRange = LinksSpreadSheet.GetCellFromPixel(0, 0, e.X, e.Y)

            If viewportCell.Row >= 0 And viewportCell.Column >= 0 Then
                If LinksSpreadSheet.ActiveSheet.Cells(viewportCell.Row, viewportCell.Column).Tag Is Nothing Then
                    If LinksSpreadSheet.ActiveSheet.Rows(viewportCell.Row).Tag Is Nothing Then
                        _spreadCursor = Cursors.Default
                    Else
                        _spreadCursor = Cursors.Hand
                    End If
                Else
                    _spreadCursor = Cursors.Hand
                End If
                LinksSpreadSheet.Cursor = _spreadCursor
            End If
            LinksSpreadSheet = Nothing
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Setting Cursor raises CursorChanged again. This flag stops LinksCursorChanged from
    ''' re-entering itself.
    ''' </summary>
    Private IsSettingCursor As Boolean = False
    ''' <summary>
    ''' Puts back the cursor chosen by LinksMouseMove whenever the spread changes its cursor on its
    ''' own.
    ''' </summary>
    Protected Sub LinksCursorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sprLinks1.CursorChanged, sprLinks2.CursorChanged
        If Me.DesignMode Then Exit Sub
        If LoadingFormToFront() Then
            Exit Sub
        End If

        If IsSettingCursor Then Exit Sub
        Try
            IsSettingCursor = True
            CType(sender, FpSpread).Cursor = _spreadCursor

        Catch ex As Exception
        Finally
            IsSettingCursor = False
        End Try
    End Sub
    ''' <summary>
    ''' Any shape the user activates is locked against moving, resizing and rotating, so welcome
    ''' screen graphics stay in place.
    ''' </summary>
    Protected Sub LinksShapeActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles sprLinks1.ShapeActivated, sprLinks2.ShapeActivated
        If Me.DesignMode Then Exit Sub
        If LoadingFormToFront() Then
            Exit Sub
        End If

        Dim LinksSpreadSheet As FpSpread = CType(sender, FpSpread)
        Dim wo As FarPoint.Win.ElementWindowless = LinksSpreadSheet.ActiveWindowlessObject
        Dim ps As DrawingSpace.PSShape = LinksSpreadSheet.ActiveSheet.GetShape(wo.Name)
        ps.CanMove = Moving.None
        ps.CanSize = DrawingSpace.Sizing.None
        ps.CanRotate = False
        LinksSpreadSheet = Nothing
    End Sub
    ''' <summary>
    ''' Permitted tasks are written in caption order over consecutive TASK: placeholder rows, one
    ''' per task, each tagged "FORMKEY:" plus its key. Filling stops when the next row is not a
    ''' placeholder, and any unused placeholders are removed. For example, five placeholders and
    ''' three permitted tasks leave three rows. Tasks the user cannot load are deleted and the
    ''' dataset is saved. OriginalRows keeps deleted rows in the view, so deleting during the loop
    ''' does not shift it.
    ''' </summary>
    Protected Overridable Sub TasksLoad(ByVal LinksSpreadSheet As FpSpread, ByVal Row As Integer, ByVal Column As Integer)
        Try
            Dim dsTasks As DataSet = _BusLayer.GetDataSet(SU.Procedures.Search.MenuTasksSearch.ToString(), New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ModuleLkupKey", [Module]), New System.Data.SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey)})
            With LinksSpreadSheet.ActiveSheet
                Dim dv As New DataView(dsTasks.Tables(0))
                dv.Sort = SU.Fields.FORMCAPTION.ToString()
                dv.RowStateFilter = DataViewRowState.OriginalRows
                Dim SaveDataSet As Boolean = False
                For Each drv As DataRowView In dv
                    Dim FormPermission As SU.LookUpValues.PermissionTypes = SystemSettings.ModulePermission(EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.MODULE.ToString()), EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.FORMTYPE.ToString()))
                    If _BusLayer.FormRights("Load", FormPermission, drv(SU.Fields.LOAD.ToString())) Then
                        .Cells(Row, Column).Value = drv(SU.Fields.FORMCAPTION.ToString())
                        .Cells(Row, Column).Tag = "FORMKEY:" + drv(SU.Fields.FORM_KEY.ToString()).ToString()
                        Row += 1
                        If .Rows.Count <= Row OrElse .Cells(Row, Column).Text <> "TASK:" Then Exit For
                    Else
                        drv.Row.Delete()
                        SaveDataSet = True
                    End If
                Next
                If SaveDataSet Then _BusLayer.SaveDataset(dsTasks)
                Do While .Rows.Count > Row AndAlso .Cells(Row, Column).Text = "TASK:"
                    .RemoveRows(Row, 1)
                Loop
            End With

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The base form shows no alerts and only removes consecutive ALERT: placeholder rows. The
    ''' error message box appears only for Windows accounts whose name starts with a fixed domain
    ''' prefix.
    ''' </summary>
    Protected Overridable Sub AlertsLoad(ByVal LinksSpreadSheet As FpSpread, ByVal Row As Integer, ByVal Column As Integer)
        Try
            With LinksSpreadSheet.ActiveSheet
                While .Rows.Count > Row AndAlso .Cells(Row, Column).Text = "ALERT:"
                    .RemoveRows(Row, 1)
                End While
            End With
        Catch ex As Exception
            If WindowsIdentity.GetCurrent().Name.ToLower().StartsWith("exampledev\") Then
                MessageBox.Show(ex.ToString)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' The status bar is hidden before the refresh so a stale message does not carry over.
    ''' </summary>
    Private Sub picRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRefresh.Click
        sbStatus.Visible = False
        RefreshScreen()

    End Sub
    ''' <summary>
    ''' Rebuilds the screen by opening a new instance of the same menu type, picked by form name.
    ''' The new instance is registered as the loading form, then this one is closed. A name not in
    ''' the list does nothing.
    ''' </summary>
    Protected Overridable Sub RefreshScreen()
        Try
            Dim frm As frmMenuParent = Nothing
            Select Case Name
                Case SU.Forms.frmAPMenu.ToString()
                    frm = New frmAPMenu
                Case SU.Forms.frmFaMenu.ToString()
                    frm = New frmFaMenu
                Case SU.Forms.frmGlMenu.ToString()
                    frm = New frmGlMenu
                Case SU.Forms.frmHrMenu.ToString()
                    frm = New frmHrMenu
                Case SU.Forms.frmNgMenu.ToString
                    frm = New frmNgMenu
                Case SU.Forms.frmPrMenu.ToString()
                    frm = New frmPrMenu
            End Select
            If Not frm Is Nothing Then
                FormClose(False)
                SystemSettings.LoadingForm = frm
                SystemSettings.LoadingFormTime = System.DateTime.Now
                frm.Show()
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region
    Protected Delegate Sub UpdateSpreadDelegate(ByVal ResultMessage As String, ByVal Tag As String)
    ''' <summary>
    ''' Calls from a worker thread are sent to the UI thread through Invoke. The cell changes only
    ''' while its Tag is still "ALERT:". An empty message with Tag "delete" removes the row. Any
    ''' other call writes the message and replaces the Tag, so a second update to the same cell is
    ''' skipped unless it passes "ALERT:" again.
    ''' </summary>
    Protected Sub UpdateSpread(ByVal ResultMessage As String, ByVal Tag As String)
        If _LinksSpreadSheet.InvokeRequired Then
            Dim del As New UpdateSpreadDelegate(AddressOf UpdateSpread)
            Me.Invoke(del, New Object() {ResultMessage, Tag})
        Else
            If _Row < _LinksSpreadSheet.ActiveSheet.Rows.Count AndAlso EVDEREL.EVDERELStrings.ToString(_LinksSpreadSheet.ActiveSheet.Cells(_Row, _Column).Tag) = "ALERT:" Then
                If ResultMessage = "" And Tag = "delete" Then
                    _LinksSpreadSheet.ActiveSheet.RemoveRows(_Row, 1)
                Else

                    _LinksSpreadSheet.ActiveSheet.Cells(_Row, _Column).Text = ResultMessage
                    _LinksSpreadSheet.ActiveSheet.Cells(_Row, _Column).Tag = Tag
                End If

            End If

        End If
    End Sub

#Region " Background Worker "

    ''' <summary>
    ''' Forwards to an Overridable method so derived menus can do alert work off the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        BackgroundWorker1DoWork(sender, e)


    End Sub
    Protected Overridable Sub BackgroundWorker1DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

    End Sub

    ''' <summary>
    ''' Forwards completion to an Overridable method, which runs back on the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        BackgroundWorker1RunWorkerCompleted(sender, e)

    End Sub
    Protected Overridable Sub BackgroundWorker1RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

    End Sub

#End Region

    ''' <summary>
    ''' Both shorter overloads feed the three-argument version, defaulting to no error icon and no
    ''' tooltip.
    ''' </summary>
    Protected Overrides Sub StatusMessage(ByVal Message As String)
        StatusMessage(Message, False)
    End Sub
    Protected Overrides Sub StatusMessage(ByVal Message As String, ByVal DisplayErrorIcon As Boolean)
        StatusMessage(Message, DisplayErrorIcon, "")
    End Sub

    ''' <summary>
    ''' An empty message hides the status bar. Otherwise the bar is brought over the welcome spreads
    ''' and only the first panel is used, showing the critical image when an error icon is
    ''' requested.
    ''' </summary>
    Protected Overrides Sub StatusMessage(ByVal Message As String, ByVal DisplayErrorIcon As Boolean, ByVal ToolTip As String)


        If Message = "" Then
            sbStatus.Visible = False
        Else
            sbStatus.Visible = True
            sbStatus.BringToFront()
            sbStatus.Panels(0).Text = Message

            sbStatus.Panels(0).ToolTipText = ToolTip

            If DisplayErrorIcon Then
                sbStatus.Panels(0).Appearance.Image = Images.Critical
            Else
                sbStatus.Panels(0).Appearance.Image = Nothing
            End If
        End If
    End Sub
End Class
