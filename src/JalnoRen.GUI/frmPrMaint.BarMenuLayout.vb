Option Explicit On

Imports SasBaseClasses
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Documents.Excel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class frmPrMaint

    Inherits frmMaint

    '''<summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrMaint))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuNavigation")
        Dim First As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim Previous As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim [Next] As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Last As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim [New] As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRecord")
        Dim Find As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Save As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ReadFile As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReadFile")
        Dim Cancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Start As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReadFile")
        Dim ReadFile2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReadFile")
        Dim SaveAndClear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("barSearch")
        Dim SearchControlContainer As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim Description As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuProcess")
        Dim Display As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim Execute As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim ProcessCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRunReport")
        Dim ToScreen As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToScreen")
        Dim ToPrinter As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToPrinter")
        Dim Email As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim ReportCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCancel")
        Dim CheckWritingSoftware As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckWritingSoftware")
        Dim UltraToolbar7 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMessages")
        Dim ViewHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ViewHelp")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PrintGrid As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim PrintScreen As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim PrinterSetup As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim Close As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ChangeBatchOptions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim DeleteBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim PostEntries As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim AddBenefitsToEmployees As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddBenefitsToEmployees")
        Dim AddDeductionsToEmployees As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddDeductionsToEmployees")
        Dim AdjustCustomFields As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustCustomFields")
        Dim AdjustDeductionBalances As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustDeductionBalances")
        Dim AdjustEmailAddresses As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustEmailAddresses")
        Dim AdjustLeaveBalances As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustLeaveBalances")
        Dim ChangeAdministrator As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeAdministrator")
        Dim ChangeWeekEnding As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeWeekEnding")
        Dim Combine As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim Convert As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert")
        Dim CopyBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyBatch")
        Dim CreatePayrollWagesForNewYear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreatePayrollWagesForNewYear")
        Dim CreateReportFile As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateReportFile")
        Dim CreateReportFile2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateReportFile2")
        Dim CreateReportFile3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateReportFile3")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DeleteMenu")
        Dim Display2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display2")
        Dim EmployeePayeeInquiry As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeePayeeInquiry")
        Dim ExportGrid As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportGrid")
        Dim Export As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim FindDuplicateSSN As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindDuplicateSSN")
        Dim Generate As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Generate")
        Dim Import As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim Import2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import2")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ImportMenu")
        Dim Increment As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Increment")
        Dim Move As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move")
        Dim ReadFile3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReadFile")
        Dim Regenerate As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Regenerate")
        Dim RemoveThirdDigit As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RemoveThirdDigit")
        Dim RestoreDefaults As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RestoreDefaults")
        Dim Search As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim SetScreenPreferences As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim StartCheckRegisterOver As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("StartCheckRegisterOver")
        Dim Transfer As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transfer")
        Dim Update As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Update")
        Dim ZeroCopyBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ZeroCopyBatch")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ReportList As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim HelpWithThisScreen As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim HelpWithThisProduct As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim About As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim PrinterSetup2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim PrintScreen2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim Close2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim HelpWithThisScreen2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim HelpWithThisProduct2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim About2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim First2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Previous2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Next2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Last2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim New2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Find2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Save2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Delete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Cancel2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim SaveAndClear2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PostEntries2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim ChangeBatchOptions2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim DeleteBatch2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim Move2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move")
        Dim SetScreenPreferences2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim Convert2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert")
        Dim AddDeductionsToEmployees2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddDeductionsToEmployees")
        Dim PrintGrid2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim CreatePayrollWagesForNewYear2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreatePayrollWagesForNewYear")
        Dim Combine2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim AdjustLeaveBalances2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustLeaveBalances")
        Dim EmployeePayeeInquiry2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeePayeeInquiry")
        Dim Import3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim Import22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import2")
        Dim Increment2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Increment")
        Dim Export2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim RestoreDefaults2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RestoreDefaults")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("ID")
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim tbtFiltered As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Convert22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert2")
        Dim Execute2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ProcessCancel2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Display3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim ChangeWeekEnding2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeWeekEnding")
        Dim CopyBatch2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyBatch")
        Dim ZeroCopyBatch2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ZeroCopyBatch")
        Dim ExportGrid2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportGrid")
        Dim CreateReportFile4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateReportFile")
        Dim CreateReportFile22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateReportFile2")
        Dim CreateReportFile32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateReportFile3")
        Dim ImportCertifications As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportCertifications")
        Dim ImportDemographics As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportDemographics")
        Dim ImportDependents As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportDependents")
        Dim ImportEmployment As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportEmployment")
        Dim ImportNameAddress As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportNameAddress")
        Dim ImportContracts As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportContracts")
        Dim ImportDeductions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportDeductions")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ImportMenu")
        Dim ImportCertifications2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportCertifications")
        Dim ImportContracts2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportContracts")
        Dim ImportCustomFields As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportCustomFields")
        Dim ImportDeductions2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportDeductions")
        Dim ImportDemographics2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportDemographics")
        Dim ImportDependents2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportDependents")
        Dim ImportEmployment2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportEmployment")
        Dim ImportNameAddress2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportNameAddress")
        Dim ImportTaxes As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportTaxes")
        Dim ImportUnitPay As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportUnitPay")
        Dim ImportWages As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportWages")
        Dim ReportList2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim AddBenefitsToEmployees2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddBenefitsToEmployees")
        Dim Transfer2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transfer")
        Dim AdjustDeductionBalances2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustDeductionBalances")
        Dim SearchControlContainer2 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim AdjustCustomFields2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustCustomFields")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim AppSUTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim AppGLTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim AppAPTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim AppPRTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim AppHRTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim AppNGTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim AppFATasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim AppSUTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim AppGLTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim AppPRTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim AppHRTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim AppNGTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim AppFATasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim AppAPTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim ImportCustomFields2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportCustomFields")
        Dim ToScreen2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToScreen")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ToPrinter2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToPrinter")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ReportCancel2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCancel")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim CheckWritingSoftware2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckWritingSoftware")
        Dim StartCheckRegisterOver2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("StartCheckRegisterOver")
        Dim ChangeAdministrator2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeAdministrator")
        Dim Generate2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Generate")
        Dim RemoveThirdDigit2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RemoveThirdDigit")
        Dim ReadFile4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReadFile")
        Dim Update2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Update")
        Dim FindDuplicateSSN2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FindDuplicateSSN")
        Dim Email2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim AdjustEmailAddresses2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustEmailAddresses")
        Dim ImportWages2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportWages")
        Dim ImportTaxes2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportTaxes")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DeleteMenu")
        Dim DeleteDeductions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteDeductions")
        Dim DeleteTaxes As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteTaxes")
        Dim DeleteWages As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteWages")
        Dim DeleteDeductions2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteDeductions")
        Dim DeleteWages2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteWages")
        Dim DeleteTaxes2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteTaxes")
        Dim ImportUnitPay2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportUnitPay")
        Dim Regenerate2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Regenerate")
        Dim Search2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim ViewHelp2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ViewHelp")
        Dim Display4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display2")
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmGLMaint_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'barMenu
        '
        Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.[True]
        Me.barMenu.DesignerFlags = 1
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(frmMaint)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool10, PopupMenuTool11, PopupMenuTool2, PopupMenuTool3})
        UltraToolbar1.Text = "Main"
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(20, 18)
        Previous.InstanceProps.IsFirstInGroup = True
        [Next].InstanceProps.IsFirstInGroup = True
        Last.InstanceProps.IsFirstInGroup = True
        [New].InstanceProps.IsFirstInGroup = True
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {First, Previous, [Next], Last, [New], ButtonTool1})
        UltraToolbar2.Text = "Navigation"
        UltraToolbar3.DockedColumn = 1
        UltraToolbar3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar3.DockedRow = 0
        Save.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ReadFile.InstanceProps.IsFirstInGroup = True
        Cancel.InstanceProps.IsFirstInGroup = True
        Start.InstanceProps.IsFirstInGroup = True
        SaveAndClear.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Find, Save, ButtonTool2, ReadFile, Cancel, Start, ReadFile2, SaveAndClear})
        UltraToolbar3.Text = "Record"
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 1
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SearchControlContainer, Description})
        UltraToolbar4.Text = "Search"
        UltraToolbar4.Visible = False
        UltraToolbar5.DockedColumn = 2
        UltraToolbar5.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar5.DockedRow = 0
        Execute.InstanceProps.IsFirstInGroup = True
        ProcessCancel.InstanceProps.IsFirstInGroup = True
        UltraToolbar5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Display, Execute, ProcessCancel})
        UltraToolbar5.Text = "Process"
        UltraToolbar5.Visible = False
        UltraToolbar6.DockedColumn = 0
        UltraToolbar6.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar6.DockedRow = 1
        ToScreen.InstanceProps.IsFirstInGroup = True
        ToPrinter.InstanceProps.IsFirstInGroup = True
        Email.InstanceProps.IsFirstInGroup = True
        ReportCancel.InstanceProps.IsFirstInGroup = True
        CheckWritingSoftware.InstanceProps.IsFirstInGroup = True
        UltraToolbar6.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ToScreen, ToPrinter, Email, ReportCancel, CheckWritingSoftware})
        UltraToolbar6.Text = "Run Report"
        UltraToolbar6.Visible = False
        UltraToolbar7.DockedColumn = 0
        UltraToolbar7.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar7.DockedRow = 1
        UltraToolbar7.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ViewHelp})
        UltraToolbar7.Text = "Messages"
        UltraToolbar7.Visible = False
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3, UltraToolbar4, UltraToolbar5, UltraToolbar6, UltraToolbar7})
        PopupMenuTool4.SharedPropsInternal.Caption = "&File"
        PopupMenuTool4.SharedPropsInternal.Category = "File"
        Close.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PrintGrid, PrintScreen, PrinterSetup, Close})
        PopupMenuTool5.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool5.SharedPropsInternal.Category = "Options"
        AddBenefitsToEmployees.InstanceProps.IsFirstInGroup = True
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ChangeBatchOptions, DeleteBatch, PostEntries, AddBenefitsToEmployees, AddDeductionsToEmployees, AdjustCustomFields, AdjustDeductionBalances, AdjustEmailAddresses, AdjustLeaveBalances, ChangeAdministrator, ChangeWeekEnding, Combine, Convert, CopyBatch, CreatePayrollWagesForNewYear, CreateReportFile, CreateReportFile2, CreateReportFile3, PopupMenuTool12, Display2, EmployeePayeeInquiry, ExportGrid, Export, FindDuplicateSSN, Generate, Import, Import2, PopupMenuTool13, Increment, Move, ReadFile3, Regenerate, RemoveThirdDigit, RestoreDefaults, Search, SetScreenPreferences, StartCheckRegisterOver, Transfer, Update, ZeroCopyBatch})
        PopupMenuTool6.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool6.SharedPropsInternal.Category = "Reports"
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ReportList})
        PopupMenuTool7.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool7.SharedPropsInternal.Category = "Help"
        About.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {HelpWithThisScreen, HelpWithThisProduct, About})
        PrinterSetup2.SharedPropsInternal.Caption = "Printer Set&up..."
        PrinterSetup2.SharedPropsInternal.Category = "File"
        PrinterSetup2.SharedPropsInternal.Visible = False
        PrintScreen2.SharedPropsInternal.Caption = "&Print Screen"
        PrintScreen2.SharedPropsInternal.Category = "File"
        PrintScreen2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Close2.SharedPropsInternal.Caption = "&Close"
        Close2.SharedPropsInternal.Category = "File"
        Close2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        HelpWithThisScreen2.SharedPropsInternal.Caption = "Help with this Screen..."
        HelpWithThisScreen2.SharedPropsInternal.Category = "Help"
        HelpWithThisScreen2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        HelpWithThisProduct2.SharedPropsInternal.Caption = "School Accounting System Help..."
        HelpWithThisProduct2.SharedPropsInternal.Category = "Help"
        About2.SharedPropsInternal.Caption = "About School Accounting System..."
        About2.SharedPropsInternal.Category = "Help"
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        First2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        First2.SharedPropsInternal.Caption = "First"
        First2.SharedPropsInternal.Category = "Navigation"
        First2.SharedPropsInternal.ToolTipText = "First Record"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        Previous2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        Previous2.SharedPropsInternal.Caption = "Previous"
        Previous2.SharedPropsInternal.Category = "Navigation"
        Previous2.SharedPropsInternal.ToolTipText = "Previous Record"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        Next2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        Next2.SharedPropsInternal.Caption = "Next"
        Next2.SharedPropsInternal.Category = "Navigation"
        Next2.SharedPropsInternal.ToolTipText = "Next Record"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        Last2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        Last2.SharedPropsInternal.Caption = "Last"
        Last2.SharedPropsInternal.Category = "Navigation"
        Last2.SharedPropsInternal.ToolTipText = "Last Record"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        New2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        New2.SharedPropsInternal.Caption = "New"
        New2.SharedPropsInternal.Category = "Navigation"
        New2.SharedPropsInternal.ToolTipText = "New Record"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        Find2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        Find2.SharedPropsInternal.Caption = "Find"
        Find2.SharedPropsInternal.Category = "Record"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        Save2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        Save2.SharedPropsInternal.Caption = "Save"
        Save2.SharedPropsInternal.Category = "Record"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        Delete.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        Delete.SharedPropsInternal.Caption = "Delete"
        Delete.SharedPropsInternal.Category = "Record"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        Cancel2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        Cancel2.SharedPropsInternal.Caption = "Cancel"
        Cancel2.SharedPropsInternal.Category = "Record"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        SaveAndClear2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        SaveAndClear2.SharedPropsInternal.Caption = "Save and Clear"
        SaveAndClear2.SharedPropsInternal.Category = "Record"
        PostEntries2.SharedPropsInternal.Caption = "Post Entries..."
        PostEntries2.SharedPropsInternal.Category = "BatchOptions"
        PostEntries2.SharedPropsInternal.Visible = False
        ChangeBatchOptions2.SharedPropsInternal.Caption = "Change Batch Options..."
        ChangeBatchOptions2.SharedPropsInternal.Category = "BatchOptions"
        ChangeBatchOptions2.SharedPropsInternal.Visible = False
        DeleteBatch2.SharedPropsInternal.Caption = "Delete Batch"
        DeleteBatch2.SharedPropsInternal.Category = "BatchOptions"
        DeleteBatch2.SharedPropsInternal.Visible = False
        Move2.SharedPropsInternal.Caption = "Move"
        Move2.SharedPropsInternal.Category = "Options"
        Move2.SharedPropsInternal.Visible = False
        SetScreenPreferences2.SharedPropsInternal.Caption = "Set Screen Preferences..."
        SetScreenPreferences2.SharedPropsInternal.Category = "Options"
        SetScreenPreferences2.SharedPropsInternal.Visible = False
        Convert2.SharedPropsInternal.Caption = "Convert IDs to Alpha..."
        Convert2.SharedPropsInternal.Category = "Options"
        Convert2.SharedPropsInternal.Visible = False
        AddDeductionsToEmployees2.SharedPropsInternal.Caption = "Add Deductions to Employees..."
        AddDeductionsToEmployees2.SharedPropsInternal.Category = "Options"
        AddDeductionsToEmployees2.SharedPropsInternal.Visible = False
        PrintGrid2.SharedPropsInternal.Caption = "Print &Grid"
        PrintGrid2.SharedPropsInternal.Category = "File"
        PrintGrid2.SharedPropsInternal.Visible = False
        CreatePayrollWagesForNewYear2.SharedPropsInternal.Caption = "Create Payroll Wages for New Year..."
        CreatePayrollWagesForNewYear2.SharedPropsInternal.Category = "Options"
        CreatePayrollWagesForNewYear2.SharedPropsInternal.Visible = False
        Combine2.SharedPropsInternal.Caption = "Combine IDs..."
        Combine2.SharedPropsInternal.Category = "Options"
        Combine2.SharedPropsInternal.Visible = False
        AdjustLeaveBalances2.SharedPropsInternal.Caption = "Adjust Leave Balances..."
        AdjustLeaveBalances2.SharedPropsInternal.Category = "Options"
        AdjustLeaveBalances2.SharedPropsInternal.Visible = False
        EmployeePayeeInquiry2.SharedPropsInternal.Caption = "Employee/Payee Inquiry..."
        EmployeePayeeInquiry2.SharedPropsInternal.Category = "Options"
        EmployeePayeeInquiry2.SharedPropsInternal.Visible = False
        Import3.SharedPropsInternal.Caption = "Import"
        Import3.SharedPropsInternal.Category = "Options"
        Import3.SharedPropsInternal.Visible = False
        Import22.SharedPropsInternal.Caption = "Import2"
        Import22.SharedPropsInternal.Category = "Options"
        Import22.SharedPropsInternal.Visible = False
        Increment2.SharedPropsInternal.Caption = "Increment..."
        Increment2.SharedPropsInternal.Category = "Options"
        Increment2.SharedPropsInternal.Visible = False
        Export2.SharedPropsInternal.Caption = "Export Pay Codes for Mail Merge..."
        Export2.SharedPropsInternal.Category = "Options"
        Export2.SharedPropsInternal.Visible = False
        RestoreDefaults2.SharedPropsInternal.Caption = "Restore Default Rates"
        RestoreDefaults2.SharedPropsInternal.Category = "Options"
        RestoreDefaults2.SharedPropsInternal.Visible = False
        TextBoxTool1.SharedPropsInternal.Caption = "ID"
        TextBoxTool1.SharedPropsInternal.Category = "Search"
        LabelTool1.SharedPropsInternal.Category = "Search"
        Appearance11.Image = My.Resources.Resources.Filtered
        tbtFiltered.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        tbtFiltered.SharedPropsInternal.Caption = "Filter"
        tbtFiltered.SharedPropsInternal.Category = "Navigation"
        tbtFiltered.SharedPropsInternal.Visible = False
        Convert22.SharedPropsInternal.Caption = "Convert2"
        Convert22.SharedPropsInternal.Category = "Options"
        Appearance12.Image = My.Resources.Resources.lightning2
        Execute2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        Execute2.SharedPropsInternal.Caption = "Execute"
        Execute2.SharedPropsInternal.Category = "Process"
        Execute2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance13.Image = My.Resources.Resources.Cancel
        ProcessCancel2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ProcessCancel2.SharedPropsInternal.Caption = "Cancel"
        ProcessCancel2.SharedPropsInternal.Category = "Process"
        Display3.SharedPropsInternal.Caption = "Display"
        Display3.SharedPropsInternal.Category = "Process"
        Display3.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Display3.SharedPropsInternal.Visible = False
        ChangeWeekEnding2.SharedPropsInternal.Caption = "Change Week Ending for Entries..."
        ChangeWeekEnding2.SharedPropsInternal.Category = "Options"
        ChangeWeekEnding2.SharedPropsInternal.Visible = False
        CopyBatch2.SharedPropsInternal.Caption = "Copy Batch"
        CopyBatch2.SharedPropsInternal.Category = "Options"
        CopyBatch2.SharedPropsInternal.Visible = False
        ZeroCopyBatch2.SharedPropsInternal.Caption = "Zero Copy Batch"
        ZeroCopyBatch2.SharedPropsInternal.Category = "Options"
        ZeroCopyBatch2.SharedPropsInternal.Visible = False
        ExportGrid2.SharedPropsInternal.Caption = "Export Grid"
        ExportGrid2.SharedPropsInternal.Category = "Options"
        ExportGrid2.SharedPropsInternal.Visible = False
        CreateReportFile4.SharedPropsInternal.Caption = "Create Report File"
        CreateReportFile4.SharedPropsInternal.Category = "Options"
        CreateReportFile4.SharedPropsInternal.Visible = False
        CreateReportFile22.SharedPropsInternal.Caption = "Create Report File2"
        CreateReportFile22.SharedPropsInternal.Category = "Options"
        CreateReportFile22.SharedPropsInternal.Visible = False
        CreateReportFile32.SharedPropsInternal.Caption = "Create Report File3"
        CreateReportFile32.SharedPropsInternal.Category = "Options"
        CreateReportFile32.SharedPropsInternal.Visible = False
        ImportCertifications.SharedPropsInternal.Caption = "Import Certificates..."
        ImportCertifications.SharedPropsInternal.Category = "Import"
        ImportCertifications.SharedPropsInternal.Visible = False
        ImportDemographics.SharedPropsInternal.Caption = "Import Demographics..."
        ImportDemographics.SharedPropsInternal.Category = "Import"
        ImportDemographics.SharedPropsInternal.Visible = False
        ImportDependents.SharedPropsInternal.Caption = "Import Dependents..."
        ImportDependents.SharedPropsInternal.Category = "Import"
        ImportDependents.SharedPropsInternal.Visible = False
        ImportEmployment.SharedPropsInternal.Caption = "Import Employment..."
        ImportEmployment.SharedPropsInternal.Category = "Import"
        ImportEmployment.SharedPropsInternal.Visible = False
        ImportNameAddress.SharedPropsInternal.Caption = "Import Name && Address..."
        ImportNameAddress.SharedPropsInternal.Category = "Import"
        ImportNameAddress.SharedPropsInternal.Visible = False
        ImportContracts.SharedPropsInternal.Caption = "Import Contracts..."
        ImportContracts.SharedPropsInternal.Category = "Import"
        ImportContracts.SharedPropsInternal.Visible = False
        ImportDeductions.SharedPropsInternal.Caption = "Import Deductions..."
        ImportDeductions.SharedPropsInternal.Category = "Import"
        ImportDeductions.SharedPropsInternal.Visible = False
        PopupMenuTool14.SharedPropsInternal.Caption = "Import"
        PopupMenuTool14.SharedPropsInternal.Category = "Import"
        PopupMenuTool14.SharedPropsInternal.Visible = False
        PopupMenuTool14.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ImportCertifications2, ImportContracts2, ImportCustomFields, ImportDeductions2, ImportDemographics2, ImportDependents2, ImportEmployment2, ImportNameAddress2, ImportTaxes, ImportUnitPay, ImportWages})
        ReportList2.SharedPropsInternal.Caption = "Report List..."
        ReportList2.SharedPropsInternal.Category = "Reports"
        ReportList2.SharedPropsInternal.Visible = False
        AddBenefitsToEmployees2.SharedPropsInternal.Caption = "Add Benefits to Employees..."
        AddBenefitsToEmployees2.SharedPropsInternal.Category = "Options"
        AddBenefitsToEmployees2.SharedPropsInternal.Visible = False
        Transfer2.SharedPropsInternal.Caption = "Transfer Custom Fields..."
        Transfer2.SharedPropsInternal.Category = "Options"
        Transfer2.SharedPropsInternal.Visible = False
        AdjustDeductionBalances2.SharedPropsInternal.Caption = "Adjust Deduction Balances..."
        AdjustDeductionBalances2.SharedPropsInternal.Category = "Options"
        AdjustDeductionBalances2.SharedPropsInternal.Visible = False
        SearchControlContainer2.SharedPropsInternal.Caption = "SearchControlContainer"
        SearchControlContainer2.SharedPropsInternal.Category = "Search"
        AdjustCustomFields2.SharedPropsInternal.Caption = "Adjust Custom Fields..."
        AdjustCustomFields2.SharedPropsInternal.Category = "Options"
        AdjustCustomFields2.SharedPropsInternal.Visible = False
        PopupMenuTool15.SharedPropsInternal.Caption = "Pin To"
        PopupMenuTool15.SharedPropsInternal.Category = "PinTo"
        PopupMenuTool15.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {AppSUTasks2, AppGLTasks2, AppAPTasks2, AppPRTasks2, AppHRTasks2, AppNGTasks2, AppFATasks2})
        AppSUTasks.SharedPropsInternal.Caption = "Main Screen Common Tasks"
        AppSUTasks.SharedPropsInternal.Category = "PinTo"
        AppGLTasks.SharedPropsInternal.Caption = "General Ledger Common Tasks"
        AppGLTasks.SharedPropsInternal.Category = "PinTo"
        AppPRTasks.SharedPropsInternal.Caption = "Payroll Common Tasks"
        AppPRTasks.SharedPropsInternal.Category = "PinTo"
        AppHRTasks.SharedPropsInternal.Caption = "Human Resources Common Tasks"
        AppHRTasks.SharedPropsInternal.Category = "PinTo"
        AppNGTasks.SharedPropsInternal.Caption = "Negotiations Common Tasks"
        AppNGTasks.SharedPropsInternal.Category = "PinTo"
        AppFATasks.SharedPropsInternal.Caption = "Fixed Asset Inventory Common Tasks"
        AppFATasks.SharedPropsInternal.Category = "PinTo"
        AppAPTasks.SharedPropsInternal.Caption = "Accounts Payable Common Tasks"
        AppAPTasks.SharedPropsInternal.Category = "PinTo"
        ImportCustomFields2.SharedPropsInternal.Caption = "Import Custom Fields..."
        ImportCustomFields2.SharedPropsInternal.Category = "Import"
        ImportCustomFields2.SharedPropsInternal.Visible = False
        Appearance14.Image = My.Resources.Resources.Screen
        ToScreen2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ToScreen2.SharedPropsInternal.Caption = "To Screen"
        ToScreen2.SharedPropsInternal.Category = "RunReport"
        Appearance15.Image = My.Resources.Resources.printer
        ToPrinter2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ToPrinter2.SharedPropsInternal.Caption = "To Printer"
        ToPrinter2.SharedPropsInternal.Category = "RunReport"
        Appearance16.Image = My.Resources.Resources.Cancel
        ReportCancel2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ReportCancel2.SharedPropsInternal.Caption = "Cancel"
        ReportCancel2.SharedPropsInternal.Category = "RunReport"
        CheckWritingSoftware2.SharedPropsInternal.Caption = "Check Writing Software"
        CheckWritingSoftware2.SharedPropsInternal.Category = "RunReport"
        CheckWritingSoftware2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        CheckWritingSoftware2.SharedPropsInternal.Visible = False
        StartCheckRegisterOver2.SharedPropsInternal.Caption = "Start Check Register Over"
        StartCheckRegisterOver2.SharedPropsInternal.Category = "Options"
        StartCheckRegisterOver2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        StartCheckRegisterOver2.SharedPropsInternal.Visible = False
        ChangeAdministrator2.SharedPropsInternal.Caption = "Change 403b Administrator..."
        ChangeAdministrator2.SharedPropsInternal.Category = "Options"
        ChangeAdministrator2.SharedPropsInternal.Visible = False
        Generate2.SharedPropsInternal.Caption = "Generate"
        Generate2.SharedPropsInternal.Category = "Options"
        Generate2.SharedPropsInternal.Visible = False
        RemoveThirdDigit2.SharedPropsInternal.Caption = "Remove Third Digit from Member Numbers"
        RemoveThirdDigit2.SharedPropsInternal.Category = "Options"
        RemoveThirdDigit2.SharedPropsInternal.Visible = False
        ReadFile4.SharedPropsInternal.Caption = "Read Returned File"
        ReadFile4.SharedPropsInternal.Category = "Options"
        ReadFile4.SharedPropsInternal.Visible = False
        Update2.SharedPropsInternal.Caption = "Update Last SSNVS Date"
        Update2.SharedPropsInternal.Category = "Options"
        Update2.SharedPropsInternal.Visible = False
        FindDuplicateSSN2.SharedPropsInternal.Caption = "Find Duplicate Social Security Numbers"
        FindDuplicateSSN2.SharedPropsInternal.Category = "Options"
        FindDuplicateSSN2.SharedPropsInternal.Visible = False
        Appearance17.Image = My.Resources.Resources.EmailBlack
        Email2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        Email2.SharedPropsInternal.Caption = "Email"
        Email2.SharedPropsInternal.Category = "RunReport"
        Email2.SharedPropsInternal.Visible = False
        AdjustEmailAddresses2.SharedPropsInternal.Caption = "Adjust Email Addresses..."
        AdjustEmailAddresses2.SharedPropsInternal.Category = "Options"
        AdjustEmailAddresses2.SharedPropsInternal.Visible = False
        ImportWages2.SharedPropsInternal.Caption = "Import Wages..."
        ImportWages2.SharedPropsInternal.Category = "Import"
        ImportWages2.SharedPropsInternal.Visible = False
        ImportTaxes2.SharedPropsInternal.Caption = "Import Taxes..."
        ImportTaxes2.SharedPropsInternal.Category = "Import"
        ImportTaxes2.SharedPropsInternal.Visible = False
        PopupMenuTool16.SharedPropsInternal.Caption = "Delete"
        PopupMenuTool16.SharedPropsInternal.Category = "Delete"
        PopupMenuTool16.SharedPropsInternal.Visible = False
        PopupMenuTool16.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {DeleteDeductions, DeleteTaxes, DeleteWages})
        DeleteDeductions2.SharedPropsInternal.Caption = "Delete Deductions"
        DeleteDeductions2.SharedPropsInternal.Category = "Delete"
        DeleteWages2.SharedPropsInternal.Caption = "Delete Wages"
        DeleteWages2.SharedPropsInternal.Category = "Delete"
        DeleteTaxes2.SharedPropsInternal.Caption = "Delete Taxes"
        DeleteTaxes2.SharedPropsInternal.Category = "Delete"
        ImportUnitPay2.SharedPropsInternal.Caption = "Import Unit Pay..."
        ImportUnitPay2.SharedPropsInternal.Category = "Import"
        ImportUnitPay2.SharedPropsInternal.Visible = False
        Regenerate2.SharedPropsInternal.Caption = "Regenerate"
        Regenerate2.SharedPropsInternal.Category = "Options"
        Regenerate2.SharedPropsInternal.Visible = False
        Search2.SharedPropsInternal.Caption = "Search by Social Security Number"
        Search2.SharedPropsInternal.Category = "Options"
        Search2.SharedPropsInternal.Visible = False
        ViewHelp2.SharedPropsInternal.Caption = "View Payroll Calculation Error and Message Help"
        ViewHelp2.SharedPropsInternal.Category = "Messages"
        ViewHelp2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Display4.SharedPropsInternal.Caption = "Display2"
        Display4.SharedPropsInternal.Category = "Options"
        Display4.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool4, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, PrinterSetup2, PrintScreen2, Close2, HelpWithThisScreen2, HelpWithThisProduct2, About2, First2, Previous2, Next2, Last2, New2, Find2, Save2, Delete, Cancel2, SaveAndClear2, PostEntries2, ChangeBatchOptions2, DeleteBatch2, Move2, SetScreenPreferences2, Convert2, AddDeductionsToEmployees2, PrintGrid2, CreatePayrollWagesForNewYear2, Combine2, AdjustLeaveBalances2, EmployeePayeeInquiry2, Import3, Import22, Increment2, Export2, RestoreDefaults2, TextBoxTool1, LabelTool1, tbtFiltered, Convert22, Execute2, ProcessCancel2, Display3, ChangeWeekEnding2, CopyBatch2, ZeroCopyBatch2, ExportGrid2, CreateReportFile4, CreateReportFile22, CreateReportFile32, ImportCertifications, ImportDemographics, ImportDependents, ImportEmployment, ImportNameAddress, ImportContracts, ImportDeductions, PopupMenuTool14, ReportList2, AddBenefitsToEmployees2, Transfer2, AdjustDeductionBalances2, SearchControlContainer2, AdjustCustomFields2, PopupMenuTool15, AppSUTasks, AppGLTasks, AppPRTasks, AppHRTasks, AppNGTasks, AppFATasks, AppAPTasks, ImportCustomFields2, ToScreen2, ToPrinter2, ReportCancel2, CheckWritingSoftware2, StartCheckRegisterOver2, ChangeAdministrator2, Generate2, RemoveThirdDigit2, ReadFile4, Update2, FindDuplicateSSN2, Email2, AdjustEmailAddresses2, ImportWages2, ImportTaxes2, PopupMenuTool16, DeleteDeductions2, DeleteWages2, DeleteTaxes2, ImportUnitPay2, Regenerate2, Search2, ViewHelp2, Display4})
        '
        '_frmGLMaint_Toolbars_Dock_Area_Top
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Name = "_frmGLMaint_Toolbars_Dock_Area_Top"
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(784, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 516)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Name = "_frmGLMaint_Toolbars_Dock_Area_Bottom"
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(784, 28)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Left
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Name = "_frmGLMaint_Toolbars_Dock_Area_Left"
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 465)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Right
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(784, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Name = "_frmGLMaint_Toolbars_Dock_Area_Right"
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 465)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmPrMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Top)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpPrefix = "PR"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Payroll
        Me.Name = "frmPrMaint"
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
