<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrMenu
    Inherits frmMenuParent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMenu))
        Dim Ribbon_Tab5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Certification")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CertificateTypes")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Endorsements")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GradeLevels")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("BenefitMenu")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BenefitTypes")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Benefits")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Education")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Courses")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Schools")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Employees")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BenefitTypes")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Benefits")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Evaluations")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EvaluationRatings")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EvaluationTypes")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PositionMenu")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Buildings")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Departments")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Positions")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PositionTitles")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sites")
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TrainingMenu")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Buildings")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sites")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Training")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CertificateTypes")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Endorsements")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Schools")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Courses")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EvaluationRatings")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EvaluationTypes")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SickBanks")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PositionTitles")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Positions")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Training")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TrainingEventsClasses")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sites")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Buildings")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EducationLevels")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GradeLevels")
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("BenefitMenu")
        Dim PopupMenuTool21 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Certification")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckLists")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomFields")
        Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Education")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Employees")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployerHistory")
        Dim PopupMenuTool23 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Evaluations")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NegotiationLanes")
        Dim PopupMenuTool24 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PositionMenu")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SickBanks")
        Dim PopupMenuTool25 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TrainingMenu")
        Dim PopupMenuTool26 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckListInstances")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EEO5Report")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectEmployeesForEmail")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SickBankDeposits")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SickBankWithdrawals")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TrainingEventsClasses")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SickBankDeposits")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SickBankWithdrawals")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Departments")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckLists")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckListInstances")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployerHistory")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectEmployeesForEmail")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NegotiationLanes")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomFields")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EEO5Report")
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMenuParent_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMenuParent_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMenuParent_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "Delete")
        Me.imgList.Images.SetKeyName(1, "MagnifyingGlass")
        Me.imgList.Images.SetKeyName(2, "CriticalError")
        Me.imgList.Images.SetKeyName(3, "WarningError")
        Me.imgList.Images.SetKeyName(4, "AddNew")
        Me.imgList.Images.SetKeyName(5, "Repeat")
        Me.imgList.Images.SetKeyName(6, "Calendar")
        Me.imgList.Images.SetKeyName(7, "Pencil")
        Me.imgList.Images.SetKeyName(8, "Edit")
        '
        'barMenu
        '
        Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.[True]
        Me.barMenu.DesignerFlags = 1
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(frmMenuParent)
        Me.barMenu.MiniToolbar.ToolRowCount = 3
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.ShowToolTips = False
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        Ribbon_Tab5.DockedColumn = 0
        Ribbon_Tab5.DockedRow = 0
        Ribbon_Tab5.IsMainMenuBar = True
        Ribbon_Tab5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5})
        Ribbon_Tab5.Text = "Main Menu"
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {Ribbon_Tab5})
        PopupMenuTool6.SharedPropsInternal.Caption = "&File"
        PopupMenuTool6.SharedPropsInternal.Category = "File"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        PopupMenuTool7.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool7.SharedPropsInternal.Category = "Reports"
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, PopupMenuTool8, PopupMenuTool9})
        PopupMenuTool10.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool10.SharedPropsInternal.Category = "Help"
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7})
        ButtonTool8.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool8.SharedPropsInternal.Category = "File"
        ButtonTool8.SharedPropsInternal.Visible = False
        ButtonTool9.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool9.SharedPropsInternal.Category = "File"
        ButtonTool9.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool10.SharedPropsInternal.Caption = "&Close"
        ButtonTool10.SharedPropsInternal.Category = "File"
        ButtonTool10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool11.SharedPropsInternal.Caption = "Report Writer - Standard"
        PopupMenuTool11.SharedPropsInternal.Category = "Reports"
        PopupMenuTool12.SharedPropsInternal.Caption = "Report Writer - Custom"
        PopupMenuTool12.SharedPropsInternal.Category = "Reports"
        PopupMenuTool12.SharedPropsInternal.Visible = False
        ButtonTool11.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool11.SharedPropsInternal.Category = "Help"
        ButtonTool11.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ButtonTool12.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool12.SharedPropsInternal.Category = "Help"
        PopupMenuTool13.SharedPropsInternal.Caption = "Certificates"
        PopupMenuTool13.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool13.SharedPropsInternal.Visible = False
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15})
        PopupMenuTool14.SharedPropsInternal.Caption = "Benefits"
        PopupMenuTool14.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool14.SharedPropsInternal.Visible = False
        PopupMenuTool14.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17})
        ButtonTool18.SharedPropsInternal.Caption = "Human Resources System File..."
        ButtonTool18.SharedPropsInternal.Category = "Maintenance"
        ButtonTool18.SharedPropsInternal.Visible = False
        PopupMenuTool15.SharedPropsInternal.Caption = "Education"
        PopupMenuTool15.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool15.SharedPropsInternal.Visible = False
        PopupMenuTool15.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool21.SharedPropsInternal.Caption = "Employees..."
        ButtonTool21.SharedPropsInternal.Category = "Maintenance"
        ButtonTool21.SharedPropsInternal.Visible = False
        ButtonTool22.SharedPropsInternal.Caption = "Report Search..."
        ButtonTool22.SharedPropsInternal.Category = "Reports"
        ButtonTool23.SharedPropsInternal.Caption = "Benefit Types..."
        ButtonTool23.SharedPropsInternal.Category = "Maintenance"
        ButtonTool23.SharedPropsInternal.Visible = False
        ButtonTool24.SharedPropsInternal.Caption = "Benefits..."
        ButtonTool24.SharedPropsInternal.Category = "Maintenance"
        ButtonTool24.SharedPropsInternal.Visible = False
        PopupMenuTool16.SharedPropsInternal.Caption = "Evaluations"
        PopupMenuTool16.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool16.SharedPropsInternal.Visible = False
        PopupMenuTool16.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool26})
        PopupMenuTool17.SharedPropsInternal.Caption = "Positions"
        PopupMenuTool17.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool17.SharedPropsInternal.Visible = False
        PopupMenuTool17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31})
        PopupMenuTool18.SharedPropsInternal.Caption = "Trainings"
        PopupMenuTool18.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool18.SharedPropsInternal.Visible = False
        PopupMenuTool18.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool32, ButtonTool33, ButtonTool34})
        ButtonTool35.SharedPropsInternal.Caption = "Certificate Types..."
        ButtonTool35.SharedPropsInternal.Category = "Maintenance"
        ButtonTool35.SharedPropsInternal.Visible = False
        ButtonTool36.SharedPropsInternal.Caption = "Endorsements..."
        ButtonTool36.SharedPropsInternal.Category = "Maintenance"
        ButtonTool36.SharedPropsInternal.Visible = False
        ButtonTool37.SharedPropsInternal.Caption = "Schools..."
        ButtonTool37.SharedPropsInternal.Category = "Maintenance"
        ButtonTool37.SharedPropsInternal.Visible = False
        ButtonTool38.SharedPropsInternal.Caption = "Courses..."
        ButtonTool38.SharedPropsInternal.Category = "Maintenance"
        ButtonTool38.SharedPropsInternal.Visible = False
        ButtonTool39.SharedPropsInternal.Caption = "Evaluation Ratings..."
        ButtonTool39.SharedPropsInternal.Category = "Maintenance"
        ButtonTool39.SharedPropsInternal.Visible = False
        ButtonTool40.SharedPropsInternal.Caption = "Evaluation Types..."
        ButtonTool40.SharedPropsInternal.Category = "Maintenance"
        ButtonTool40.SharedPropsInternal.Visible = False
        ButtonTool41.SharedPropsInternal.Caption = "Sick Banks..."
        ButtonTool41.SharedPropsInternal.Category = "Maintenance"
        ButtonTool41.SharedPropsInternal.Visible = False
        ButtonTool42.SharedPropsInternal.Caption = "Position Titles..."
        ButtonTool42.SharedPropsInternal.Category = "Maintenance"
        ButtonTool42.SharedPropsInternal.Visible = False
        ButtonTool43.SharedPropsInternal.Caption = "Positions..."
        ButtonTool43.SharedPropsInternal.Category = "Maintenance"
        ButtonTool43.SharedPropsInternal.Visible = False
        ButtonTool44.SharedPropsInternal.Caption = "Trainings..."
        ButtonTool44.SharedPropsInternal.Category = "Maintenance"
        ButtonTool44.SharedPropsInternal.Visible = False
        ButtonTool45.SharedPropsInternal.Caption = "Training Events..."
        ButtonTool45.SharedPropsInternal.Category = "Options"
        ButtonTool45.SharedPropsInternal.Visible = False
        ButtonTool46.SharedPropsInternal.Caption = "Sites..."
        ButtonTool46.SharedPropsInternal.Category = "Maintenance"
        ButtonTool46.SharedPropsInternal.Visible = False
        ButtonTool47.SharedPropsInternal.Caption = "Buildings/Rooms..."
        ButtonTool47.SharedPropsInternal.Category = "Maintenance"
        ButtonTool47.SharedPropsInternal.Visible = False
        ButtonTool48.SharedPropsInternal.Caption = "Education Levels..."
        ButtonTool48.SharedPropsInternal.Category = "Maintenance"
        ButtonTool49.SharedPropsInternal.Caption = "Grade Levels..."
        ButtonTool49.SharedPropsInternal.Category = "Maintenance"
        ButtonTool49.SharedPropsInternal.Visible = False
        PopupMenuTool19.SharedPropsInternal.Caption = "&Maintenance"
        PopupMenuTool19.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool19.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool20, PopupMenuTool21, ButtonTool50, ButtonTool51, PopupMenuTool22, ButtonTool52, ButtonTool53, PopupMenuTool23, ButtonTool54, ButtonTool55, PopupMenuTool24, ButtonTool56, PopupMenuTool25})
        PopupMenuTool26.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool26.SharedPropsInternal.Category = "Options"
        PopupMenuTool26.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62})
        ButtonTool63.SharedPropsInternal.Caption = "Sick Bank Deposits..."
        ButtonTool63.SharedPropsInternal.Category = "Options"
        ButtonTool63.SharedPropsInternal.Visible = False
        ButtonTool64.SharedPropsInternal.Caption = "Sick Bank Withdrawals..."
        ButtonTool64.SharedPropsInternal.Category = "Options"
        ButtonTool64.SharedPropsInternal.Visible = False
        ButtonTool65.SharedPropsInternal.Caption = "Departments..."
        ButtonTool65.SharedPropsInternal.Category = "Maintenance"
        ButtonTool65.SharedPropsInternal.Visible = False
        ButtonTool66.SharedPropsInternal.Caption = "Checklists..."
        ButtonTool66.SharedPropsInternal.Category = "Maintenance"
        ButtonTool66.SharedPropsInternal.Visible = False
        ButtonTool67.SharedPropsInternal.Caption = "Checklist Instances..."
        ButtonTool67.SharedPropsInternal.Category = "Options"
        ButtonTool67.SharedPropsInternal.Visible = False
        ButtonTool68.SharedPropsInternal.Caption = "Employer History..."
        ButtonTool68.SharedPropsInternal.Category = "Maintenance"
        ButtonTool68.SharedPropsInternal.Visible = False
        ButtonTool69.SharedPropsInternal.Caption = "Select Email Criteria..."
        ButtonTool69.SharedPropsInternal.Category = "Options"
        ButtonTool69.SharedPropsInternal.Visible = False
        ButtonTool70.SharedPropsInternal.Caption = "Negotiation Lanes..."
        ButtonTool70.SharedPropsInternal.Category = "Maintenance"
        ButtonTool70.SharedPropsInternal.Visible = False
        ButtonTool71.SharedPropsInternal.Caption = "Custom Fields..."
        ButtonTool71.SharedPropsInternal.Category = "Maintenance"
        ButtonTool71.SharedPropsInternal.Visible = False
        ButtonTool72.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool72.SharedPropsInternal.Category = "Help"
        ButtonTool73.SharedPropsInternal.Caption = "EEO-5 Report..."
        ButtonTool73.SharedPropsInternal.Category = "Options"
        ButtonTool73.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool6, PopupMenuTool7, PopupMenuTool10, ButtonTool8, ButtonTool9, ButtonTool10, PopupMenuTool11, PopupMenuTool12, ButtonTool11, ButtonTool12, PopupMenuTool13, PopupMenuTool14, ButtonTool18, PopupMenuTool15, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, PopupMenuTool16, PopupMenuTool17, PopupMenuTool18, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, PopupMenuTool19, PopupMenuTool26, ButtonTool63, ButtonTool64, ButtonTool65, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73})
        '
        '_frmMenuParent_Toolbars_Dock_Area_Left
        '
        Me._frmMenuParent_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMenuParent_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMenuParent_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMenuParent_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMenuParent_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 51)
        Me._frmMenuParent_Toolbars_Dock_Area_Left.Name = "_frmMenuParent_Toolbars_Dock_Area_Left"
        Me._frmMenuParent_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 527)
        Me._frmMenuParent_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmMenuParent_Toolbars_Dock_Area_Right
        '
        Me._frmMenuParent_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMenuParent_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMenuParent_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMenuParent_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMenuParent_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(784, 51)
        Me._frmMenuParent_Toolbars_Dock_Area_Right.Name = "_frmMenuParent_Toolbars_Dock_Area_Right"
        Me._frmMenuParent_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 527)
        Me._frmMenuParent_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        '_frmMenuParent_Toolbars_Dock_Area_Top
        '
        Me._frmMenuParent_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMenuParent_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMenuParent_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMenuParent_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMenuParent_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMenuParent_Toolbars_Dock_Area_Top.Name = "_frmMenuParent_Toolbars_Dock_Area_Top"
        Me._frmMenuParent_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(784, 51)
        Me._frmMenuParent_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmMenuParent_Toolbars_Dock_Area_Bottom
        '
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 578)
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom.Name = "_frmMenuParent_Toolbars_Dock_Area_Bottom"
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(784, 0)
        Me._frmMenuParent_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        'frmHrMenu
        '
        Me.ClientSize = New System.Drawing.Size(784, 595)
        Me.Controls.Add(Me._frmMenuParent_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMenuParent_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMenuParent_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMenuParent_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.HR
        Me.Name = "frmHrMenu"
        Me.Text = "Human Resources"
        Me.Controls.SetChildIndex(Me._frmMenuParent_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmMenuParent_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmMenuParent_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me._frmMenuParent_Toolbars_Dock_Area_Left, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMenuParent_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMenuParent_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMenuParent_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMenuParent_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
