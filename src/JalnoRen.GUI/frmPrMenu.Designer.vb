<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrMenu
	Inherits JalnoRen.GUI.frmMenuParent

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

#Region " Windows Form Designer generated code "

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents _frmMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrMenu))
		Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
		Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DataEntry")
		Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckCycle")
		Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
		Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
		Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GovernmentReporting")
		Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
		Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
		Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
		Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckCycle")
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CalculatePayroll")
		Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PreCheckReports")
		Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Checks")
		Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositStubs")
		Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmailDirectDepositStubs")
		Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AutoPayStubs")
		Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PostCheckReports")
		Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateDirectDeposit")
		Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Backup")
		Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UpdateChecks")
		Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
		Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
		Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
		Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
		Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
		Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
		Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
		Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
		Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
		Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
		Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
		Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
		Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
		Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
		Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
		Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
		Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DataEntry")
		Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeductionAdjustments")
		Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeAbsences")
		Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayPeriodEntries")
		Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TimeCards")
		Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
		Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckSetup")
		Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckSetup2")
		Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomFields")
		Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Deductions")
		Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Employees")
		Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LabelSetup")
		Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LeaveTypes")
		Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayCodes")
		Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayGroups")
		Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Payees")
		Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
		Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SortGroups")
		Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Taxes")
		Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WorkersCompClasses")
		Dim PopupMenuTool21 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GovernmentReporting")
		Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeW2s")
		Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Quarterly941s")
		Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reporting403b")
		Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IllinoisEmploymentInformationSystem")
		Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IllinoisMunicipalRetirementFundReport")
		Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IllinoisTeachersRetirementReport")
		Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IllinoisUnemploymentReport")
		Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IowaBEDSReport")
		Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IowaMonthlyRetirementReport")
		Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IowaUnemploymentReport")
		Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KansasAnnualRetirementReport")
		Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KansasCityRetirementReport")
		Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KansasUnemploymentReport")
		Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MissouriRetirementReport")
		Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MissouriRetirementReport2")
		Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MissouriUnemploymentReport")
		Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MOSIS")
		Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NebraskaMonthlyRetirementReport")
		Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NebraskaStaffReporting")
		Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NebraskaUnemploymentReport")
		Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NorthDakotaEmployeeCompensationReport")
		Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NdPERSDfrrdComp")
		Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NorthDakotaPublicEmployeesRetirementReport")
		Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NorthDakotaTeachersRetirementReport")
		Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NorthDakotaUnemploymentReport")
		Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SouthDakotaMonthlyRetirementReport")
		Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SouthDakotaUnemploymentReport")
		Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SSNVerificationSystem")
		Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WorkCompRptByClass")
		Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WyomingMonthlyRetirementReport")
		Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WyomingUnemploymentReport")
		Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WyomingWorkersCompensationReport")
		Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeductionAdjustments")
		Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeAbsences")
		Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayPeriodEntries")
		Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CalculatePayroll")
		Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Checks")
		Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Backup")
		Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UpdateChecks")
		Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Taxes")
		Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayCodes")
		Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckSetup")
		Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Deductions")
		Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeW2s")
		Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PreCheckReports")
		Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
		Dim PopupMenuTool23 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PostCheckReports")
		Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
		Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LabelSetup")
		Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LeaveTypes")
		Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
		Dim PopupMenuTool24 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
		Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AccumulatePayrollTotals")
		Dim PopupMenuTool25 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckOptions")
		Dim PopupMenuTool26 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DirectDepositOptions")
		Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeCheckCalc")
		Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeePayeeInquiry")
		Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Test")
		Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AccumulatePayrollTotals")
		Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositPrenotification")
		Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeePayeeInquiry")
		Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RecreateDirectDeposit")
		Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositBanks")
		Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TimeCards")
		Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
		Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositStubs")
		Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Employees")
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayGroups")
		Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Payees")
		Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SortGroups")
		Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WorkersCompClasses")
		Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Quarterly941s")
		Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
		Dim PopupMenuTool27 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckOptions")
		Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChecksFileMaintenance")
		Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberChecks")
		Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReplaceReprintChecks")
		Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VoidChecks")
		Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateDirectDeposit")
		Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberChecks")
		Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReplaceReprintChecks")
		Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VoidChecks")
		Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChecksFileMaintenance")
		Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomFields")
		Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reporting403b")
		Dim PopupMenuTool28 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DirectDepositOptions")
		Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckingAccounts")
		Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositBanks")
		Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositDebitRecords")
		Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositPrenotification")
		Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RecreateDirectDeposit")
		Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositDebitRecords")
		Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckingAccounts")
		Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeCheckCalc")
		Dim ButtonTool127 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckSetup2")
		Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmailDirectDepositStubs")
		Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SouthDakotaMonthlyRetirementReport")
		Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WyomingMonthlyRetirementReport")
		Dim ButtonTool131 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NorthDakotaPublicEmployeesRetirementReport")
		Dim ButtonTool132 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NorthDakotaTeachersRetirementReport")
		Dim ButtonTool133 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SouthDakotaUnemploymentReport")
		Dim ButtonTool134 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WyomingUnemploymentReport")
		Dim ButtonTool135 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MissouriRetirementReport")
		Dim ButtonTool136 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IllinoisTeachersRetirementReport")
		Dim ButtonTool137 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IowaUnemploymentReport")
		Dim ButtonTool138 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IllinoisUnemploymentReport")
		Dim ButtonTool139 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MissouriUnemploymentReport")
		Dim ButtonTool140 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NorthDakotaUnemploymentReport")
		Dim ButtonTool141 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NebraskaUnemploymentReport")
		Dim ButtonTool142 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WyomingWorkersCompensationReport")
		Dim ButtonTool143 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IllinoisMunicipalRetirementFundReport")
		Dim ButtonTool144 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NebraskaMonthlyRetirementReport")
		Dim ButtonTool145 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KansasCityRetirementReport")
		Dim ButtonTool146 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IowaMonthlyRetirementReport")
		Dim ButtonTool147 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KansasAnnualRetirementReport")
		Dim ButtonTool148 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("KansasUnemploymentReport")
		Dim ButtonTool149 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MOSIS")
		Dim ButtonTool150 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NorthDakotaEmployeeCompensationReport")
		Dim ButtonTool151 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IowaBEDSReport")
		Dim ButtonTool152 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WorkCompRptByClass")
		Dim ButtonTool153 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NebraskaStaffReporting")
		Dim ButtonTool154 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NdPERSDfrrdComp")
		Dim ButtonTool155 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AutoPayStubs")
		Dim ButtonTool156 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SSNVerificationSystem")
		Dim ButtonTool157 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Test")
		Dim ButtonTool158 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MissouriRetirementReport2")
		Dim ButtonTool159 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IllinoisEmploymentInformationSystem")
		Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me._frmMaint_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmMaint_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmMaint_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmMaint_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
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
		'
		'barMenu
		'
		Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.[True]
		Me.barMenu.DesignerFlags = 1
		Me.barMenu.DockWithinContainer = Me
		Me.barMenu.DockWithinContainerBaseType = GetType(frmMenuParent)
		Me.barMenu.ShowFullMenusDelay = 500
		Me.barMenu.ShowToolTips = False
		Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
		Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
		UltraToolbar1.DockedColumn = 0
		UltraToolbar1.DockedRow = 0
		UltraToolbar1.IsMainMenuBar = True
		UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, PopupMenuTool8})
		UltraToolbar1.Text = "Main Menu"
		Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
		PopupMenuTool9.SharedPropsInternal.Caption = "&File"
		PopupMenuTool9.SharedPropsInternal.Category = "File"
		ButtonTool3.InstanceProps.IsFirstInGroup = True
		PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
		PopupMenuTool10.SharedPropsInternal.Caption = "&Check Cycle"
		PopupMenuTool10.SharedPropsInternal.Category = "CheckCycle"
		PopupMenuTool10.SharedPropsInternal.Visible = False
		ButtonTool10.InstanceProps.IsFirstInGroup = True
		PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, PopupMenuTool11, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, PopupMenuTool12, ButtonTool9, ButtonTool10, ButtonTool11})
		PopupMenuTool13.SharedPropsInternal.Caption = "&Reports"
		PopupMenuTool13.SharedPropsInternal.Category = "Reports"
		PopupMenuTool13.SharedPropsInternal.Visible = False
		PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, PopupMenuTool14, PopupMenuTool15})
		PopupMenuTool16.SharedPropsInternal.Caption = "&Help"
		PopupMenuTool16.SharedPropsInternal.Category = "Help"
		ButtonTool15.InstanceProps.IsFirstInGroup = True
		PopupMenuTool16.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15})
		ButtonTool16.SharedPropsInternal.Caption = "Printer Set&up..."
		ButtonTool16.SharedPropsInternal.Category = "File"
		ButtonTool16.SharedPropsInternal.Visible = False
		ButtonTool17.SharedPropsInternal.Caption = "&Print Screen"
		ButtonTool17.SharedPropsInternal.Category = "File"
		ButtonTool17.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
		ButtonTool18.SharedPropsInternal.Caption = "&Close"
		ButtonTool18.SharedPropsInternal.Category = "File"
		ButtonTool18.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
		PopupMenuTool17.SharedPropsInternal.Caption = "Report Writer - Standard"
		PopupMenuTool17.SharedPropsInternal.Category = "Reports"
		PopupMenuTool18.SharedPropsInternal.Caption = "Report Writer - Custom"
		PopupMenuTool18.SharedPropsInternal.Category = "Reports"
		PopupMenuTool18.SharedPropsInternal.Visible = False
		ButtonTool19.SharedPropsInternal.Caption = "Help with this Screen..."
		ButtonTool19.SharedPropsInternal.Category = "Help"
		ButtonTool19.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
		ButtonTool20.SharedPropsInternal.Caption = "School Accounting System Help..."
		ButtonTool20.SharedPropsInternal.Category = "Help"
		ButtonTool21.SharedPropsInternal.Caption = "About School Accounting System..."
		ButtonTool21.SharedPropsInternal.Category = "Help"
		PopupMenuTool19.SharedPropsInternal.Caption = "&Data Entry"
		PopupMenuTool19.SharedPropsInternal.Category = "DataEntry"
		PopupMenuTool19.SharedPropsInternal.Visible = False
		PopupMenuTool19.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25})
		PopupMenuTool20.SharedPropsInternal.Caption = "&Maintenance"
		PopupMenuTool20.SharedPropsInternal.Category = "Maintenance"
		PopupMenuTool20.SharedPropsInternal.Visible = False
		PopupMenuTool20.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39})
		PopupMenuTool21.SharedPropsInternal.Caption = "&Government Reporting"
		PopupMenuTool21.SharedPropsInternal.Category = "GovernmentReporting"
		PopupMenuTool21.SharedPropsInternal.Visible = False
		ButtonTool42.InstanceProps.IsFirstInGroup = True
		PopupMenuTool21.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71})
		ButtonTool72.SharedPropsInternal.Caption = "Deduction/Tax Adjustments..."
		ButtonTool72.SharedPropsInternal.Category = "DataEntry"
		ButtonTool73.SharedPropsInternal.Caption = "Employee Absences..."
		ButtonTool73.SharedPropsInternal.Category = "DataEntry"
		ButtonTool74.SharedPropsInternal.Caption = "Pay Period Entries..."
		ButtonTool74.SharedPropsInternal.Category = "DataEntry"
		ButtonTool75.SharedPropsInternal.Caption = "Calculate Payroll..."
		ButtonTool75.SharedPropsInternal.Category = "CheckCycle"
		ButtonTool76.SharedPropsInternal.Caption = "Checks..."
		ButtonTool76.SharedPropsInternal.Category = "CheckCycle"
		ButtonTool77.SharedPropsInternal.Caption = "Backup..."
		ButtonTool77.SharedPropsInternal.Category = "CheckCycle"
		ButtonTool78.SharedPropsInternal.Caption = "Update Checks..."
		ButtonTool78.SharedPropsInternal.Category = "CheckCycle"
		ButtonTool79.SharedPropsInternal.Caption = "Taxes..."
		ButtonTool79.SharedPropsInternal.Category = "Maintenance"
		ButtonTool79.SharedPropsInternal.Visible = False
		ButtonTool80.SharedPropsInternal.Caption = "Pay Codes..."
		ButtonTool80.SharedPropsInternal.Category = "Maintenance"
		ButtonTool80.SharedPropsInternal.Visible = False
		ButtonTool81.SharedPropsInternal.Caption = "Check Setup - Employees..."
		ButtonTool81.SharedPropsInternal.Category = "Maintenance"
		ButtonTool81.SharedPropsInternal.Visible = False
		ButtonTool82.SharedPropsInternal.Caption = "Deductions..."
		ButtonTool82.SharedPropsInternal.Category = "Maintenance"
		ButtonTool82.SharedPropsInternal.Visible = False
		ButtonTool83.SharedPropsInternal.Caption = "Employee W2s..."
		ButtonTool83.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool83.SharedPropsInternal.Visible = False
		PopupMenuTool22.SharedPropsInternal.Caption = "Pre-Check Reports"
		PopupMenuTool22.SharedPropsInternal.Category = "Reports"
		ButtonTool84.InstanceProps.Tag = "Pre-Check Reports (PR)"
		PopupMenuTool22.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool84})
		PopupMenuTool23.SharedPropsInternal.Caption = "Post-Check Reports"
		PopupMenuTool23.SharedPropsInternal.Category = "Reports"
		ButtonTool85.InstanceProps.Tag = "Post-Check Reports (PR)"
		PopupMenuTool23.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool85})
		ButtonTool86.SharedPropsInternal.Caption = "Label Setup..."
		ButtonTool86.SharedPropsInternal.Category = "Maintenance"
		ButtonTool86.SharedPropsInternal.Visible = False
		ButtonTool87.SharedPropsInternal.Caption = "Leaves..."
		ButtonTool87.SharedPropsInternal.Category = "Maintenance"
		ButtonTool87.SharedPropsInternal.Visible = False
		ButtonTool88.SharedPropsInternal.Caption = "Payroll System File..."
		ButtonTool88.SharedPropsInternal.Category = "Maintenance"
		ButtonTool88.SharedPropsInternal.Visible = False
		PopupMenuTool24.SharedPropsInternal.Caption = "&Options"
		PopupMenuTool24.SharedPropsInternal.Category = "Options"
		PopupMenuTool24.SharedPropsInternal.Visible = False
		PopupMenuTool24.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool89, PopupMenuTool25, PopupMenuTool26, ButtonTool90, ButtonTool91, ButtonTool92})
		ButtonTool93.SharedPropsInternal.Caption = "Accumulate Payroll Totals..."
		ButtonTool93.SharedPropsInternal.Category = "Options"
		ButtonTool93.SharedPropsInternal.Visible = False
		ButtonTool94.SharedPropsInternal.Caption = "Direct Deposit Prenotification..."
		ButtonTool94.SharedPropsInternal.Category = "DirectDepositOptions"
		ButtonTool95.SharedPropsInternal.Caption = "Employee/Payee Inquiry..."
		ButtonTool95.SharedPropsInternal.Category = "Options"
		ButtonTool95.SharedPropsInternal.Visible = False
		ButtonTool96.SharedPropsInternal.Caption = "Recreate Direct Deposit File..."
		ButtonTool96.SharedPropsInternal.Category = "DirectDepositOptions"
		ButtonTool97.SharedPropsInternal.Caption = "Direct Deposit Banks..."
		ButtonTool97.SharedPropsInternal.Category = "DirectDepositOptions"
		ButtonTool97.SharedPropsInternal.Visible = False
		ButtonTool98.SharedPropsInternal.Caption = "Time Cards..."
		ButtonTool98.SharedPropsInternal.Category = "DataEntry"
		ButtonTool99.SharedPropsInternal.Caption = "Report List..."
		ButtonTool99.SharedPropsInternal.Category = "Reports"
		ButtonTool100.SharedPropsInternal.Caption = "Direct Deposit Stubs..."
		ButtonTool100.SharedPropsInternal.Category = "CheckCycle"
		Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
		ButtonTool101.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
		ButtonTool101.SharedPropsInternal.Caption = "Employees..."
		ButtonTool101.SharedPropsInternal.Category = "Maintenance"
		ButtonTool101.SharedPropsInternal.Visible = False
		ButtonTool102.SharedPropsInternal.Caption = "Pay Groups..."
		ButtonTool102.SharedPropsInternal.Category = "Maintenance"
		ButtonTool102.SharedPropsInternal.Visible = False
		ButtonTool103.SharedPropsInternal.Caption = "Payees..."
		ButtonTool103.SharedPropsInternal.Category = "Maintenance"
		ButtonTool103.SharedPropsInternal.Visible = False
		ButtonTool104.SharedPropsInternal.Caption = "Sort Groups..."
		ButtonTool104.SharedPropsInternal.Category = "Maintenance"
		ButtonTool104.SharedPropsInternal.Visible = False
		ButtonTool105.SharedPropsInternal.Caption = "Workers' Compensation Classes..."
		ButtonTool105.SharedPropsInternal.Category = "Maintenance"
		ButtonTool105.SharedPropsInternal.Visible = False
		ButtonTool106.SharedPropsInternal.Caption = "Quarterly 941s..."
		ButtonTool106.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool106.SharedPropsInternal.Visible = False
		ButtonTool107.SharedPropsInternal.Caption = "Report Search"
		ButtonTool107.SharedPropsInternal.Category = "Reports"
		PopupMenuTool27.SharedPropsInternal.Caption = "Check Options"
		PopupMenuTool27.SharedPropsInternal.Category = "CheckOptions"
		PopupMenuTool27.SharedPropsInternal.Visible = False
		PopupMenuTool27.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool108, ButtonTool109, ButtonTool110, ButtonTool111})
		ButtonTool112.SharedPropsInternal.Caption = "Create Direct Deposit File..."
		ButtonTool112.SharedPropsInternal.Category = "CheckCycle"
		ButtonTool113.SharedPropsInternal.Caption = "Renumber Checks..."
		ButtonTool113.SharedPropsInternal.Category = "CheckOptions"
		ButtonTool114.SharedPropsInternal.Caption = "Replace/Reprint Checks..."
		ButtonTool114.SharedPropsInternal.Category = "CheckOptions"
		ButtonTool115.SharedPropsInternal.Caption = "Void Checks..."
		ButtonTool115.SharedPropsInternal.Category = "CheckOptions"
		ButtonTool116.SharedPropsInternal.Caption = "Checks File Maintenance..."
		ButtonTool116.SharedPropsInternal.Category = "CheckOptions"
		ButtonTool117.SharedPropsInternal.Caption = "Custom Fields..."
		ButtonTool117.SharedPropsInternal.Category = "Maintenance"
		ButtonTool117.SharedPropsInternal.Visible = False
		ButtonTool118.SharedPropsInternal.Caption = "403b Reporting..."
		ButtonTool118.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool118.SharedPropsInternal.Visible = False
		PopupMenuTool28.SharedPropsInternal.Caption = "Direct Deposit Options"
		PopupMenuTool28.SharedPropsInternal.Category = "DirectDepositOptions"
		PopupMenuTool28.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool119, ButtonTool120, ButtonTool121, ButtonTool122, ButtonTool123})
		ButtonTool124.SharedPropsInternal.Caption = "Direct Deposit Debit Records..."
		ButtonTool124.SharedPropsInternal.Category = "DirectDepositOptions"
		ButtonTool125.SharedPropsInternal.Caption = "Checking Accounts..."
		ButtonTool125.SharedPropsInternal.Category = "DirectDepositOptions"
		ButtonTool126.SharedPropsInternal.Caption = "Employee Check Calculation..."
		ButtonTool126.SharedPropsInternal.Category = "Options"
		ButtonTool126.SharedPropsInternal.Visible = False
		ButtonTool127.SharedPropsInternal.Caption = "Check Setup - Payees..."
		ButtonTool127.SharedPropsInternal.Category = "Maintenance"
		ButtonTool127.SharedPropsInternal.Visible = False
		ButtonTool128.SharedPropsInternal.Caption = "Email Direct Deposit Stubs..."
		ButtonTool128.SharedPropsInternal.Category = "CheckCycle"
		ButtonTool129.SharedPropsInternal.Caption = "South Dakota Monthly Retirement Report..."
		ButtonTool129.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool129.SharedPropsInternal.Visible = False
		ButtonTool130.SharedPropsInternal.Caption = "Wyoming Monthly Retirement Report..."
		ButtonTool130.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool130.SharedPropsInternal.Visible = False
		ButtonTool131.SharedPropsInternal.Caption = "North Dakota Public Employees Retirement Report..."
		ButtonTool131.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool131.SharedPropsInternal.Visible = False
		ButtonTool132.SharedPropsInternal.Caption = "North Dakota Teachers Retirement Report..."
		ButtonTool132.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool132.SharedPropsInternal.Visible = False
		ButtonTool133.SharedPropsInternal.Caption = "South Dakota Unemployment Report..."
		ButtonTool133.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool133.SharedPropsInternal.Visible = False
		ButtonTool134.SharedPropsInternal.Caption = "Wyoming Unemployment Report..."
		ButtonTool134.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool134.SharedPropsInternal.Visible = False
		ButtonTool135.SharedPropsInternal.Caption = "Missouri Retirement Report..."
		ButtonTool135.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool135.SharedPropsInternal.Visible = False
		ButtonTool136.SharedPropsInternal.Caption = "Illinois Teachers Retirement Report..."
		ButtonTool136.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool136.SharedPropsInternal.Visible = False
		ButtonTool137.SharedPropsInternal.Caption = "Iowa Unemployment Report..."
		ButtonTool137.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool137.SharedPropsInternal.Visible = False
		ButtonTool138.SharedPropsInternal.Caption = "Illinois Unemployment Report..."
		ButtonTool138.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool138.SharedPropsInternal.Visible = False
		ButtonTool139.SharedPropsInternal.Caption = "Missouri Unemployment Report..."
		ButtonTool139.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool139.SharedPropsInternal.Visible = False
		ButtonTool140.SharedPropsInternal.Caption = "North Dakota Unemployment Report..."
		ButtonTool140.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool140.SharedPropsInternal.Visible = False
		ButtonTool141.SharedPropsInternal.Caption = "Nebraska Unemployment Report..."
		ButtonTool141.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool141.SharedPropsInternal.Visible = False
		ButtonTool142.SharedPropsInternal.Caption = "Wyoming Workers Compensation Report..."
		ButtonTool142.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool142.SharedPropsInternal.Visible = False
		ButtonTool143.SharedPropsInternal.Caption = "Illinois Municipal Retirement Fund Report..."
		ButtonTool143.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool143.SharedPropsInternal.Visible = False
		ButtonTool144.SharedPropsInternal.Caption = "Nebraska Monthly Retirement Report..."
		ButtonTool144.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool144.SharedPropsInternal.Visible = False
		ButtonTool145.SharedPropsInternal.Caption = "Kansas City Retirement Report..."
		ButtonTool145.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool145.SharedPropsInternal.Visible = False
		ButtonTool146.SharedPropsInternal.Caption = "Iowa Monthly Retirement Report..."
		ButtonTool146.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool146.SharedPropsInternal.Visible = False
		ButtonTool147.SharedPropsInternal.Caption = "Kansas Annual Retirement Report..."
		ButtonTool147.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool147.SharedPropsInternal.Visible = False
		ButtonTool148.SharedPropsInternal.Caption = "Kansas Unemployment Report..."
		ButtonTool148.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool148.SharedPropsInternal.Visible = False
		ButtonTool149.SharedPropsInternal.Caption = "MOSIS..."
		ButtonTool149.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool149.SharedPropsInternal.Visible = False
		ButtonTool150.SharedPropsInternal.Caption = "North Dakota Employee Compensation Report..."
		ButtonTool150.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool150.SharedPropsInternal.Visible = False
		ButtonTool151.SharedPropsInternal.Caption = "Iowa BEDS Report..."
		ButtonTool151.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool151.SharedPropsInternal.Visible = False
		ButtonTool152.SharedPropsInternal.Caption = "Workers Compensation Report by Class..."
		ButtonTool152.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool152.SharedPropsInternal.Visible = False
		ButtonTool153.SharedPropsInternal.Caption = "Nebraska Staff Reporting..."
		ButtonTool153.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool153.SharedPropsInternal.Visible = False
		ButtonTool154.SharedPropsInternal.Caption = "North Dakota PERS Deferred Compensation Report..."
		ButtonTool154.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool154.SharedPropsInternal.Visible = False
		ButtonTool155.SharedPropsInternal.Caption = "Automatic Payment Stubs..."
		ButtonTool155.SharedPropsInternal.Category = "CheckCycle"
		ButtonTool155.SharedPropsInternal.Visible = False
		ButtonTool156.SharedPropsInternal.Caption = "SSN Verification Service..."
		ButtonTool156.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool156.SharedPropsInternal.Visible = False
		ButtonTool157.SharedPropsInternal.Caption = "Test Taxable Wages..."
		ButtonTool157.SharedPropsInternal.Category = "Options"
		ButtonTool157.SharedPropsInternal.Visible = False
		ButtonTool158.SharedPropsInternal.Caption = "Missouri Retirement Report - New Format..."
		ButtonTool158.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool158.SharedPropsInternal.Visible = False
		ButtonTool159.SharedPropsInternal.Caption = "Illinois Employment Information System..."
		ButtonTool159.SharedPropsInternal.Category = "GovernmentReporting"
		ButtonTool159.SharedPropsInternal.Visible = False
		Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool9, PopupMenuTool10, PopupMenuTool13, PopupMenuTool16, ButtonTool16, ButtonTool17, ButtonTool18, PopupMenuTool17, PopupMenuTool18, ButtonTool19, ButtonTool20, ButtonTool21, PopupMenuTool19, PopupMenuTool20, PopupMenuTool21, ButtonTool72, ButtonTool73, ButtonTool74, ButtonTool75, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, ButtonTool83, PopupMenuTool22, PopupMenuTool23, ButtonTool86, ButtonTool87, ButtonTool88, PopupMenuTool24, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool99, ButtonTool100, ButtonTool101, ButtonTool102, ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106, ButtonTool107, PopupMenuTool27, ButtonTool112, ButtonTool113, ButtonTool114, ButtonTool115, ButtonTool116, ButtonTool117, ButtonTool118, PopupMenuTool28, ButtonTool124, ButtonTool125, ButtonTool126, ButtonTool127, ButtonTool128, ButtonTool129, ButtonTool130, ButtonTool131, ButtonTool132, ButtonTool133, ButtonTool134, ButtonTool135, ButtonTool136, ButtonTool137, ButtonTool138, ButtonTool139, ButtonTool140, ButtonTool141, ButtonTool142, ButtonTool143, ButtonTool144, ButtonTool145, ButtonTool146, ButtonTool147, ButtonTool148, ButtonTool149, ButtonTool150, ButtonTool151, ButtonTool152, ButtonTool153, ButtonTool154, ButtonTool155, ButtonTool156, ButtonTool157, ButtonTool158, ButtonTool159})
		'
		'_frmMaint_Toolbars_Dock_Area_Top
		'
		Me._frmMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frmMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frmMaint_Toolbars_Dock_Area_Top.Name = "_frmMaint_Toolbars_Dock_Area_Top"
		Me._frmMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(784, 51)
		Me._frmMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
		'
		'_frmMaint_Toolbars_Dock_Area_Bottom
		'
		Me._frmMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frmMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 584)
		Me._frmMaint_Toolbars_Dock_Area_Bottom.Name = "_frmMaint_Toolbars_Dock_Area_Bottom"
		Me._frmMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(784, 0)
		Me._frmMaint_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
		'
		'_frmMaint_Toolbars_Dock_Area_Left
		'
		Me._frmMaint_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmMaint_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmMaint_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frmMaint_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 51)
		Me._frmMaint_Toolbars_Dock_Area_Left.Name = "_frmMaint_Toolbars_Dock_Area_Left"
		Me._frmMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 533)
		Me._frmMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
		'
		'_frmMaint_Toolbars_Dock_Area_Right
		'
		Me._frmMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frmMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(784, 51)
		Me._frmMaint_Toolbars_Dock_Area_Right.Name = "_frmMaint_Toolbars_Dock_Area_Right"
		Me._frmMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 533)
		Me._frmMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
		'
		'frmPrMenu
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(784, 601)
		Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Bottom)
		Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Top)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Module = NortaNix.SU.LookUpValues.Modules.Payroll
		Me.Name = "frmPrMenu"
		Me.Text = "Payroll"
		Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Top, 0)
		Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Bottom, 0)
		Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Left, 0)
		Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Right, 0)
		CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region
End Class
