Partial Class frmApMaint
   Inherits GUI.frmMaint

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApMaint))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Requisitions")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuNavigation")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRecord")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndPrint")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("barSearch")
        Dim ControlContainerTool1 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuProcess")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Submit")
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Unsubmitted")
        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRunReport")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToScreen")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToPrinter")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCancel")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckWritingSoftware")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("StartCheckRegisterOver")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Adjust1099Amounts")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DisplayZeroPos", "")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Generate")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PurchaseOrderInquiry")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberPurchaseOrders")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences2")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VendorInquiry")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintForms")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rights")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Generate")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberPurchaseOrders")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Adjust1099Amounts")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VendorInquiry")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert")
        Dim LabelTool3 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToScreen")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToPrinter")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCancel")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintForms")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DisplayZeroPos", "")
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PurchaseOrderInquiry")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences2")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Requisitions")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CombineDetailLines")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectRequisitionsMultiple")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectRequisitionsSingle")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CombineDetailLines")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectRequisitionsSingle")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckWritingSoftware")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("StartCheckRegisterOver")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndPrint")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ControlContainerTool2 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim StateButtonTool15 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim StateButtonTool16 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Submit")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectRequisitionsMultiple")
        Dim LabelTool4 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Unsubmitted")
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
        Me.barMenu.DockWithinContainerBaseType = GetType(JalnoRen.GUI.frmMaint)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5, PopupMenuTool6})
        UltraToolbar1.Text = "Main Menu"
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(20, 18)
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        UltraToolbar2.Text = "Navigation"
        UltraToolbar3.DockedColumn = 1
        UltraToolbar3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar3.DockedRow = 0
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12})
        UltraToolbar3.Text = "Record"
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 1
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ControlContainerTool1, LabelTool1})
        UltraToolbar4.Text = "Search"
        UltraToolbar4.Visible = False
        UltraToolbar5.DockedColumn = 2
        UltraToolbar5.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar5.DockedRow = 0
        UltraToolbar5.FloatingLocation = New System.Drawing.Point(591, 427)
        UltraToolbar5.FloatingSize = New System.Drawing.Size(107, 72)
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        ButtonTool16.InstanceProps.IsFirstInGroup = True
        ButtonTool17.InstanceProps.IsFirstInGroup = True
        LabelTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, LabelTool2})
        UltraToolbar5.Text = "Process"
        UltraToolbar5.Visible = False
        UltraToolbar6.DockedColumn = 2
        UltraToolbar6.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar6.DockedRow = 0
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        UltraToolbar6.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22})
        UltraToolbar6.Text = "Run Report"
        UltraToolbar6.Visible = False
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3, UltraToolbar4, UltraToolbar5, UltraToolbar6})
        PopupMenuTool7.SharedPropsInternal.Caption = "&File"
        PopupMenuTool7.SharedPropsInternal.Category = "File"
        ButtonTool26.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26})
        PopupMenuTool8.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool8.SharedPropsInternal.Category = "Options"
        PopupMenuTool8.SharedPropsInternal.Visible = False
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, StateButtonTool1, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42})
        PopupMenuTool9.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool9.SharedPropsInternal.Category = "Reports"
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool43})
        PopupMenuTool10.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool10.SharedPropsInternal.Category = "Help"
        ButtonTool46.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool45, ButtonTool46})
        ButtonTool47.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool47.SharedPropsInternal.Category = "File"
        ButtonTool47.SharedPropsInternal.Visible = False
        ButtonTool48.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool48.SharedPropsInternal.Category = "File"
        ButtonTool48.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool49.SharedPropsInternal.Caption = "&Close"
        ButtonTool49.SharedPropsInternal.Category = "File"
        ButtonTool49.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool50.SharedPropsInternal.Caption = "Rights"
        ButtonTool50.SharedPropsInternal.Category = "Rights"
        ButtonTool50.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool51.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool51.SharedPropsInternal.Category = "Help"
        ButtonTool51.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ButtonTool52.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool52.SharedPropsInternal.Category = "Help"
        ButtonTool53.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool53.SharedPropsInternal.Category = "Help"
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool54.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool54.SharedPropsInternal.Caption = "First"
        ButtonTool54.SharedPropsInternal.Category = "Navigation"
        ButtonTool54.SharedPropsInternal.ToolTipText = "First Record"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool55.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool55.SharedPropsInternal.Caption = "Previous"
        ButtonTool55.SharedPropsInternal.Category = "Navigation"
        ButtonTool55.SharedPropsInternal.ToolTipText = "Previous Record"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool56.SharedPropsInternal.Caption = "Next"
        ButtonTool56.SharedPropsInternal.Category = "Navigation"
        ButtonTool56.SharedPropsInternal.ToolTipText = "Next Record"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool57.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool57.SharedPropsInternal.Caption = "Last"
        ButtonTool57.SharedPropsInternal.Category = "Navigation"
        ButtonTool57.SharedPropsInternal.ToolTipText = "Last Record"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool58.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool58.SharedPropsInternal.Caption = "New"
        ButtonTool58.SharedPropsInternal.Category = "Navigation"
        ButtonTool58.SharedPropsInternal.ToolTipText = "New Record"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool59.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool59.SharedPropsInternal.Caption = "Find"
        ButtonTool59.SharedPropsInternal.Category = "Record"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool60.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool60.SharedPropsInternal.Caption = "Save"
        ButtonTool60.SharedPropsInternal.Category = "Record"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool61.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool61.SharedPropsInternal.Caption = "Delete"
        ButtonTool61.SharedPropsInternal.Category = "Record"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool62.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool62.SharedPropsInternal.Caption = "Cancel"
        ButtonTool62.SharedPropsInternal.Category = "Record"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool63.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool63.SharedPropsInternal.Caption = "Save and Clear"
        ButtonTool63.SharedPropsInternal.Category = "Record"
        ButtonTool64.SharedPropsInternal.Caption = "Post Entries..."
        ButtonTool64.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool64.SharedPropsInternal.Visible = False
        ButtonTool65.SharedPropsInternal.Caption = "Change Batch Options..."
        ButtonTool65.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool65.SharedPropsInternal.Visible = False
        ButtonTool66.SharedPropsInternal.Caption = "Delete Batch"
        ButtonTool66.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool66.SharedPropsInternal.Visible = False
        ButtonTool67.SharedPropsInternal.Caption = "Generate..."
        ButtonTool67.SharedPropsInternal.Category = "Options"
        ButtonTool67.SharedPropsInternal.Visible = False
        ButtonTool68.SharedPropsInternal.Caption = "Set Screen Preferences..."
        ButtonTool68.SharedPropsInternal.Category = "Options"
        ButtonTool68.SharedPropsInternal.Visible = False
        ButtonTool69.SharedPropsInternal.Caption = "Renumber Purchase Orders..."
        ButtonTool69.SharedPropsInternal.Category = "Options"
        ButtonTool69.SharedPropsInternal.Visible = False
        ButtonTool70.SharedPropsInternal.Caption = "Adjust 1099 Amounts..."
        ButtonTool70.SharedPropsInternal.Category = "Options"
        ButtonTool70.SharedPropsInternal.Visible = False
        ButtonTool71.SharedPropsInternal.Caption = "Import..."
        ButtonTool71.SharedPropsInternal.Category = "Options"
        ButtonTool71.SharedPropsInternal.Visible = False
        ButtonTool72.SharedPropsInternal.Caption = "Combine IDs..."
        ButtonTool72.SharedPropsInternal.Category = "Options"
        ButtonTool72.SharedPropsInternal.Visible = False
        ButtonTool73.SharedPropsInternal.Caption = "Print &Grid"
        ButtonTool73.SharedPropsInternal.Category = "File"
        ButtonTool73.SharedPropsInternal.Visible = False
        ButtonTool74.SharedPropsInternal.Caption = "Vendor Inquiry..."
        ButtonTool74.SharedPropsInternal.Category = "Options"
        ButtonTool74.SharedPropsInternal.Visible = False
        ButtonTool75.SharedPropsInternal.Caption = "ConvertIDs to Alpha..."
        ButtonTool75.SharedPropsInternal.Category = "Options"
        ButtonTool75.SharedPropsInternal.Visible = False
        LabelTool3.SharedPropsInternal.Category = "Search"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool76.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool76.SharedPropsInternal.Caption = "Execute"
        ButtonTool76.SharedPropsInternal.Category = "Process"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool77.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool77.SharedPropsInternal.Caption = "Cancel"
        ButtonTool77.SharedPropsInternal.Category = "Process"
        Appearance13.Image = My.Resources.Screen
        ButtonTool78.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool78.SharedPropsInternal.Caption = "To Screen"
        ButtonTool78.SharedPropsInternal.Category = "RunReport"
        Appearance14.Image = My.Resources.printer
        ButtonTool79.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool79.SharedPropsInternal.Caption = "To Printer"
        ButtonTool79.SharedPropsInternal.Category = "RunReport"
        Appearance15.Image = My.Resources.Cancel
        ButtonTool80.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool80.SharedPropsInternal.Caption = "Cancel"
        ButtonTool80.SharedPropsInternal.Category = "RunReport"
        ButtonTool81.SharedPropsInternal.Caption = "Print 1099s..."
        ButtonTool81.SharedPropsInternal.Category = "Reports"
        ButtonTool81.SharedPropsInternal.Visible = False
        ButtonTool82.SharedPropsInternal.Caption = "Purchase Order Detail Search..."
        ButtonTool82.SharedPropsInternal.Category = "Options"
        ButtonTool82.SharedPropsInternal.Visible = False
        StateButtonTool2.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool2.SharedPropsInternal.Caption = "Display Zero Balance Purchase Order Detail Lines"
        StateButtonTool2.SharedPropsInternal.Category = "Options"
        StateButtonTool2.SharedPropsInternal.Visible = False
        ButtonTool83.SharedPropsInternal.Caption = "Purchase Order Inquiry..."
        ButtonTool83.SharedPropsInternal.Category = "Options"
        ButtonTool83.SharedPropsInternal.Visible = False
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool84.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool84.SharedPropsInternal.Caption = "Edit"
        ButtonTool84.SharedPropsInternal.Category = "Process"
        ButtonTool84.SharedPropsInternal.ToolTipText = "Edit Record"
        ButtonTool84.SharedPropsInternal.Visible = False
        ButtonTool85.SharedPropsInternal.Caption = "Set Screen Preferences (Detail)..."
        ButtonTool85.SharedPropsInternal.Category = "Options"
        ButtonTool85.SharedPropsInternal.Visible = False
        PopupMenuTool11.SharedPropsInternal.Caption = "Requisitions"
        PopupMenuTool11.SharedPropsInternal.Category = "Requisition"
        PopupMenuTool11.SharedPropsInternal.Visible = False
        PopupMenuTool11.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool86, ButtonTool87, ButtonTool88})
        ButtonTool89.SharedPropsInternal.Caption = "Combine Detail Lines..."
        ButtonTool89.SharedPropsInternal.Category = "Requisition"
        ButtonTool90.SharedPropsInternal.Caption = "Select Requisitions for Single Purchase Order..."
        ButtonTool90.SharedPropsInternal.Category = "Requisition"
        ButtonTool91.SharedPropsInternal.Caption = "Display"
        ButtonTool91.SharedPropsInternal.Category = "Process"
        ButtonTool91.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool91.SharedPropsInternal.Visible = False
        ButtonTool92.SharedPropsInternal.Caption = "Check Writing Software"
        ButtonTool92.SharedPropsInternal.Category = "RunReport"
        ButtonTool92.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool92.SharedPropsInternal.Visible = False
        ButtonTool93.SharedPropsInternal.Caption = "Start Check Register Over"
        ButtonTool93.SharedPropsInternal.Category = "Options"
        ButtonTool93.SharedPropsInternal.Visible = False
        Appearance17.Image = My.Resources.Filtered
        ButtonTool94.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool94.SharedPropsInternal.Caption = "Filter"
        ButtonTool94.SharedPropsInternal.Category = "Navigation"
        ButtonTool94.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool94.SharedPropsInternal.Visible = False
        ButtonTool95.SharedPropsInternal.Caption = "Copy Invoice..."
        ButtonTool95.SharedPropsInternal.Category = "Options"
        ButtonTool95.SharedPropsInternal.Visible = False
        Appearance18.Image = My.Resources.SavePrint
        ButtonTool96.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        ButtonTool96.SharedPropsInternal.Caption = "Save and Print"
        ButtonTool96.SharedPropsInternal.Category = "Record"
        ButtonTool96.SharedPropsInternal.Visible = False
        ControlContainerTool2.SharedPropsInternal.Caption = "SearchControlContainer"
        ControlContainerTool2.SharedPropsInternal.Category = "Search"
        StateButtonTool3.SharedPropsInternal.Caption = "Accounts Payables Common Tasks"
        StateButtonTool3.SharedPropsInternal.Category = "PinTo"
        StateButtonTool4.SharedPropsInternal.Caption = "Fixed Asset Inventory Common Tasks"
        StateButtonTool4.SharedPropsInternal.Category = "PinTo"
        StateButtonTool5.SharedPropsInternal.Caption = "General Ledger Common Tasks"
        StateButtonTool5.SharedPropsInternal.Category = "PinTo"
        StateButtonTool6.SharedPropsInternal.Caption = "Human Resources Common Tasks"
        StateButtonTool6.SharedPropsInternal.Category = "PinTo"
        StateButtonTool7.SharedPropsInternal.Caption = "Main Screen Common Tasks"
        StateButtonTool7.SharedPropsInternal.Category = "PinTo"
        StateButtonTool8.SharedPropsInternal.Caption = "Negotiations Common Tasks"
        StateButtonTool8.SharedPropsInternal.Category = "PinTo"
        StateButtonTool9.SharedPropsInternal.Caption = "Payroll Common Tasks"
        StateButtonTool9.SharedPropsInternal.Category = "PinTo"
        PopupMenuTool12.SharedPropsInternal.Caption = "Pin To"
        PopupMenuTool12.SharedPropsInternal.Category = "PinTo"
        PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool10, StateButtonTool11, StateButtonTool12, StateButtonTool13, StateButtonTool14, StateButtonTool15, StateButtonTool16})
        ButtonTool97.SharedPropsInternal.Caption = "Submit"
        ButtonTool97.SharedPropsInternal.Category = "Process"
        ButtonTool97.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool97.SharedPropsInternal.Visible = False
        Appearance19.Image = My.Resources.EmailBlack
        ButtonTool98.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        ButtonTool98.SharedPropsInternal.Caption = "Email"
        ButtonTool98.SharedPropsInternal.Category = "RunReport"
        ButtonTool98.SharedPropsInternal.Visible = False
        ButtonTool99.SharedPropsInternal.Caption = "Select Requisitions for Multiple Purchase Orders..."
        ButtonTool99.SharedPropsInternal.Category = "Requisition"
        LabelTool4.SharedPropsInternal.Caption = "0 Unsubmitted"
        LabelTool4.SharedPropsInternal.Category = "Process"
        LabelTool4.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool7, PopupMenuTool8, PopupMenuTool9, PopupMenuTool10, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73, ButtonTool74, ButtonTool75, LabelTool3, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, StateButtonTool2, ButtonTool83, ButtonTool84, ButtonTool85, PopupMenuTool11, ButtonTool89, ButtonTool90, ButtonTool91, ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96, ControlContainerTool2, StateButtonTool3, StateButtonTool4, StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8, StateButtonTool9, PopupMenuTool12, ButtonTool97, ButtonTool98, ButtonTool99, LabelTool4})
        '
        '_frmGLMaint_Toolbars_Dock_Area_Top
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Name = "_frmGLMaint_Toolbars_Dock_Area_Top"
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1008, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 684)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Name = "_frmGLMaint_Toolbars_Dock_Area_Bottom"
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1008, 28)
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
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 633)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Right
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1008, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Name = "_frmGLMaint_Toolbars_Dock_Area_Right"
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 633)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmApMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Top)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpPrefix = "AP"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.AccountsPayable
        Me.Name = "frmApMaint"
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
