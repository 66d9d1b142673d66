<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLMaint
    Inherits JalnoRen.GUI.frmMaint

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLMaint))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim cntMainMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim cntMnuGo As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Go")
        Dim cntOptionsMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim cntReportsMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim mnuHelp As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuNavigation")
        Dim btnFirst As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim btnPrevious As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim btnNext As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim btnLast As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim btnNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim btnFilter As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRecord")
        Dim btnFind As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim btnSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim btnDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim btnCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim btnSaveAndClear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim btnScreenAndSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ScreenAndSave")
        Dim btnPrintAndSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintAndSave")
        Dim btnCWS As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckWritingSoftware")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("barSearch")
        Dim Tool_SearchControlContainer As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim lblDescription As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuProcess")
        Dim btnDisplay As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim btnProcessFind As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessFind")
        Dim btnExecute As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim btnProcessCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRunReport")
        Dim btnReportCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCancel")
        Dim btnToPrinter As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToPrinter")
        Dim btnToScreen As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToScreen")
        Dim cntMnuFile As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim btnPrintGrid As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim btnPrintScreen As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim btnPageSetup As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim btnClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim cntMnuOptions As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim btnChangeBatchOptions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim btnCloseBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CloseBatch")
        Dim btnDeleteBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim btnPostEntries As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim btnAccountTransferOptions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AccountTransferOptions")
        Dim btnAddAnotherEntryForThisAccount As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddAnotherEntryForThisAccount")
        Dim btnAddNewAccounts As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddNewAccounts")
        Dim btnBudgetTransferOptions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BudgetTransferOptions")
        Dim btnChangeAccountStructure As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeAccountStructure")
        Dim btnChangeCheckDateForBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeCheckDateForBatch")
        Dim btnChangePostAccount As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangePostAccount")
        Dim btnCombine As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim btnConvert As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert")
        Dim btnConvert2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert2")
        Dim btnCopyAccountsToNewFund As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyAccountsToNewFund")
        Dim btnCopyBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyBatch")
        Dim btnCreateReportFile As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateReportFile")
        Dim btnCrosswalkAccountNumbers As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CrosswalkAccountNumbers")
        Dim btnExport As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim btnExportGrid As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportGrid")
        Dim btnExportSpreadsheet As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportSpreadsheet")
        Dim btnImport As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim btnImport2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import2")
        Dim btnReallocateCOABalances As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReallocateCOABalances")
        Dim cntMnuReferences As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("References")
        Dim btnReverseCopyBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReverseCopyBatch")
        Dim btnRoundUpBudget As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RoundUpBudget")
        Dim btnSetScreenPref As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim btnStartNewFiscalYear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("StartNewFiscalYear")
        Dim btnTransfer As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transfer")
        Dim btnTransfer2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transfer2")
        Dim btnUnpostBatch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnpostBatch")
        Dim btnUpload As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Upload")
        Dim cntMnuReports As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim cntHelpmenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim btnHelpWithThisScreen As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim btnHelpWithThisProduct As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim btnAbout As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim btnPageSetup1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim btnPrintScreen1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim btnClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim btnPopupRights As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rights")
        Dim btnHelpWithThisScreen1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim btnHelpWithThisProduct1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim btnSearchForHelpOn As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SearchForHelpOn")
        Dim btnAbout1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim btnWhatsThisHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WhatsThisHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnFirst1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnPrevious1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnNext1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnLast1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnNew1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnFind1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnSave1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnDelete1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnCancel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnSaveAndClear1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnPostEntries1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim btnChangeBatchOptions1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim btnDeleteBatch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim btnAccountTransferOptions1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AccountTransferOptions")
        Dim btnSetScreenPreferences2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim btnAddAnotherEntryForThisAccount1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddAnotherEntryForThisAccount")
        Dim btnBudgetTransferOptions1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BudgetTransferOptions")
        Dim btnImport1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim btnRoundUpBudget1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RoundUpBudget")
        Dim btnPrintGrid1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim lblDescription1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim btnExecute1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnProcessCancel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnDisplay1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim btnChangePostAccount1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangePostAccount")
        Dim btnCrosswalkAccountNumbers1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CrosswalkAccountNumbers")
        Dim btnExportGrid1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportGrid")
        Dim cntMnuReferences1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("References")
        Dim btnChartOfAccountNumber3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChartOfAccountNumber")
        Dim btnChartOfAccountNumber4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChartOfAccountNumber")
        Dim btnChangeAccountStructure1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeAccountStructure")
        Dim btnUnpostBatch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnpostBatch")
        Dim btnCopyBatch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyBatch")
        Dim btnReverseCopyBatch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReverseCopyBatch")
        Dim btnReallocateCOABalances1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReallocateCOABalances")
        Dim btnImport3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import2")
        Dim btnAddNewAccounts1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddNewAccounts")
        Dim btnCombine1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim btnChangeCheckDateForBatch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeCheckDateForBatch")
        Dim btnCopyAccountsToNewFund1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyAccountsToNewFund")
        Dim btnCloseBatch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CloseBatch")
        Dim btnScreenAndSave1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ScreenAndSave")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnPrintAndSave1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintAndSave")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnProcessFind1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessFind")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnStartNewFiscalYear1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("StartNewFiscalYear")
        Dim btnConvert1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert")
        Dim btnConvert3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert2")
        Dim btnSearchPgFilter As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnExport1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Tool_SearchControlContainer1 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim btnAPTask As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim btnFATasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim btnGLTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim btnHRTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim btnSUTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim btnNGTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim btnPRTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim cntPinToDropDown As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim btnSUTasks1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim btnGLTasks1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim btnAPTask1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim btnPRTasks1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim btnHRTasks1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim btnNGTasks1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim btnFATasks1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim btnCheckWritingSoftware As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckWritingSoftware")
        Dim btnUploadData As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Upload")
        Dim cntPrintToPrinterButton As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToPrinter")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim cntPrintToLocalScreenButton As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToScreen")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnReportCancel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCancel")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnTransfer1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transfer")
        Dim btnTransfer3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transfer2")
        Dim btnExportSpreadsheet1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportSpreadsheet")
        Dim btnCreateReportFile1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateReportFile")
        Dim cntGoToolsMnu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Go")
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmGLMaint_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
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
        Me.barMenu.DesignerFlags = 0
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(JalnoRen.GUI.frmMaint)
        Me.barMenu.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.ShowQuickCustomizeButton = False
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        '
        'UltraToolbar1
        '
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {cntMainMenu, cntMnuGo, cntOptionsMenu, cntReportsMenu, PopupMenuTool1, mnuHelp})
        UltraToolbar1.Text = "Main"
        '
        'UltraToolbar2
        '
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(20, 18)
        btnPrevious.InstanceProps.IsFirstInGroup = True
        btnNext.InstanceProps.IsFirstInGroup = True
        btnLast.InstanceProps.IsFirstInGroup = True
        btnNew.InstanceProps.IsFirstInGroup = True
        btnFilter.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnFirst, btnPrevious, btnNext, btnLast, btnNew, btnFilter})
        UltraToolbar2.Text = "Navigation"
        '
        'UltraToolbar3
        '
        UltraToolbar3.DockedColumn = 1
        UltraToolbar3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar3.DockedRow = 0
        btnSave.InstanceProps.IsFirstInGroup = True
        btnDelete.InstanceProps.IsFirstInGroup = True
        btnCancel.InstanceProps.IsFirstInGroup = True
        btnSaveAndClear.InstanceProps.IsFirstInGroup = True
        btnScreenAndSave.InstanceProps.IsFirstInGroup = True
        btnPrintAndSave.InstanceProps.IsFirstInGroup = True
        btnCWS.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnFind, btnSave, btnDelete, btnCancel, btnSaveAndClear, btnScreenAndSave, btnPrintAndSave, btnCWS})
        UltraToolbar3.Text = "Record"
        '
        'UltraToolbar4
        '
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 1
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Tool_SearchControlContainer, lblDescription})
        UltraToolbar4.Text = "Search"
        UltraToolbar4.Visible = False
        '
        'UltraToolbar5
        '
        UltraToolbar5.DockedColumn = 0
        UltraToolbar5.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar5.DockedRow = 0
        btnDisplay.InstanceProps.IsFirstInGroup = True
        btnProcessFind.InstanceProps.IsFirstInGroup = True
        btnExecute.InstanceProps.IsFirstInGroup = True
        btnProcessCancel.InstanceProps.IsFirstInGroup = True
        UltraToolbar5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnDisplay, btnProcessFind, btnExecute, btnProcessCancel})
        UltraToolbar5.Text = "Process"
        UltraToolbar5.Visible = False
        '
        'UltraToolbar6
        '
        UltraToolbar6.DockedColumn = 2
        UltraToolbar6.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar6.DockedRow = 0
        btnToPrinter.InstanceProps.IsFirstInGroup = True
        btnToScreen.InstanceProps.IsFirstInGroup = True
        UltraToolbar6.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnReportCancel, btnToPrinter, btnToScreen})
        UltraToolbar6.Text = "RunReport"
        UltraToolbar6.Visible = False
        '
        'barMenu.Toolbars
        '
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3, UltraToolbar4, UltraToolbar5, UltraToolbar6})
        '
        'cntMnuFile
        '
        cntMnuFile.SharedPropsInternal.Caption = "&File"
        cntMnuFile.SharedPropsInternal.Category = "File"
        btnClose.InstanceProps.IsFirstInGroup = True
        cntMnuFile.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnPrintGrid, btnPrintScreen, btnPageSetup, btnClose})
        '
        'cntMnuOptions
        '
        cntMnuOptions.SharedPropsInternal.Caption = "&Options"
        cntMnuOptions.SharedPropsInternal.Category = "Options"
        btnAccountTransferOptions.InstanceProps.IsFirstInGroup = True
        btnAddAnotherEntryForThisAccount.InstanceProps.IsFirstInGroup = True
        cntMnuOptions.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnChangeBatchOptions, btnCloseBatch, btnDeleteBatch, btnPostEntries, btnAccountTransferOptions, btnAddAnotherEntryForThisAccount, btnAddNewAccounts, btnBudgetTransferOptions, btnChangeAccountStructure, btnChangeCheckDateForBatch, btnChangePostAccount, btnCombine, btnConvert, btnConvert2, btnCopyAccountsToNewFund, btnCopyBatch, btnCreateReportFile, btnCrosswalkAccountNumbers, btnExport, btnExportGrid, btnExportSpreadsheet, btnImport, btnImport2, btnReallocateCOABalances, cntMnuReferences, btnReverseCopyBatch, btnRoundUpBudget, btnSetScreenPref, btnStartNewFiscalYear, btnTransfer, btnTransfer2, btnUnpostBatch, btnUpload})
        '
        'cntMnuReports
        '
        cntMnuReports.SharedPropsInternal.Caption = "&Reports"
        cntMnuReports.SharedPropsInternal.Category = "Reports"
        '
        'cntHelpmenu
        '
        cntHelpmenu.SharedPropsInternal.Caption = "&Help"
        cntHelpmenu.SharedPropsInternal.Category = "Help"
        btnAbout.InstanceProps.IsFirstInGroup = True
        cntHelpmenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnHelpWithThisScreen, btnHelpWithThisProduct, btnAbout})
        '
        'btnPageSetup1
        '
        btnPageSetup1.SharedPropsInternal.Caption = "Printer Set&up..."
        btnPageSetup1.SharedPropsInternal.Category = "File"
        btnPageSetup1.SharedPropsInternal.Visible = False
        '
        'btnPrintScreen1
        '
        btnPrintScreen1.SharedPropsInternal.Caption = "&Print Screen"
        btnPrintScreen1.SharedPropsInternal.Category = "File"
        btnPrintScreen1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        '
        'btnClose1
        '
        btnClose1.SharedPropsInternal.Caption = "&Close"
        btnClose1.SharedPropsInternal.Category = "File"
        btnClose1.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        '
        'btnPopupRights
        '
        btnPopupRights.SharedPropsInternal.Caption = "Rights"
        btnPopupRights.SharedPropsInternal.Category = "Rights"
        btnPopupRights.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        '
        'btnHelpWithThisScreen1
        '
        btnHelpWithThisScreen1.SharedPropsInternal.Caption = "Help with this Screen..."
        btnHelpWithThisScreen1.SharedPropsInternal.Category = "Help"
        btnHelpWithThisScreen1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        '
        'btnHelpWithThisProduct1
        '
        btnHelpWithThisProduct1.SharedPropsInternal.Caption = "School Accounting System Help..."
        btnHelpWithThisProduct1.SharedPropsInternal.Category = "Help"
        '
        'btnSearchForHelpOn
        '
        btnSearchForHelpOn.SharedPropsInternal.Caption = "&Search For Help On..."
        btnSearchForHelpOn.SharedPropsInternal.Category = "Help"
        '
        'btnAbout1
        '
        btnAbout1.SharedPropsInternal.Caption = "About School Accounting System..."
        btnAbout1.SharedPropsInternal.Category = "Help"
        '
        'Appearance1
        '
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        btnWhatsThisHelp.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        btnWhatsThisHelp.SharedPropsInternal.Caption = "What's This Help"
        btnWhatsThisHelp.SharedPropsInternal.Category = "Help"
        '
        'Appearance2
        '
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        btnFirst1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        btnFirst1.SharedPropsInternal.Caption = "First"
        btnFirst1.SharedPropsInternal.Category = "Navigation"
        btnFirst1.SharedPropsInternal.ToolTipText = "First Record"
        '
        'Appearance3
        '
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        btnPrevious1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        btnPrevious1.SharedPropsInternal.Caption = "Previous"
        btnPrevious1.SharedPropsInternal.Category = "Navigation"
        btnPrevious1.SharedPropsInternal.ToolTipText = "Previous Record"
        '
        'Appearance4
        '
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        btnNext1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        btnNext1.SharedPropsInternal.Caption = "Next"
        btnNext1.SharedPropsInternal.Category = "Navigation"
        btnNext1.SharedPropsInternal.ToolTipText = "Next Record"
        '
        'Appearance5
        '
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        btnLast1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        btnLast1.SharedPropsInternal.Caption = "Last"
        btnLast1.SharedPropsInternal.Category = "Navigation"
        btnLast1.SharedPropsInternal.ToolTipText = "Last Record"
        '
        'Appearance6
        '
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        btnNew1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        btnNew1.SharedPropsInternal.Caption = "New"
        btnNew1.SharedPropsInternal.Category = "Navigation"
        btnNew1.SharedPropsInternal.ToolTipText = "New Record"
        '
        'Appearance7
        '
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        btnFind1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        btnFind1.SharedPropsInternal.Caption = "Find"
        btnFind1.SharedPropsInternal.Category = "Record"
        '
        'Appearance8
        '
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        btnSave1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        btnSave1.SharedPropsInternal.Caption = "Save"
        btnSave1.SharedPropsInternal.Category = "Record"
        '
        'Appearance9
        '
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        btnDelete1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        btnDelete1.SharedPropsInternal.Caption = "Delete"
        btnDelete1.SharedPropsInternal.Category = "Record"
        '
        'Appearance10
        '
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        btnCancel1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        btnCancel1.SharedPropsInternal.Caption = "Cancel"
        btnCancel1.SharedPropsInternal.Category = "Record"
        '
        'Appearance11
        '
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        btnSaveAndClear1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        btnSaveAndClear1.SharedPropsInternal.Caption = "Save and Clear"
        btnSaveAndClear1.SharedPropsInternal.Category = "Record"
        '
        'btnPostEntries1
        '
        btnPostEntries1.SharedPropsInternal.Caption = "Post Entries..."
        btnPostEntries1.SharedPropsInternal.Category = "BatchOptions"
        btnPostEntries1.SharedPropsInternal.Visible = False
        '
        'btnChangeBatchOptions1
        '
        btnChangeBatchOptions1.SharedPropsInternal.Caption = "Change Batch Options..."
        btnChangeBatchOptions1.SharedPropsInternal.Category = "BatchOptions"
        btnChangeBatchOptions1.SharedPropsInternal.Visible = False
        '
        'btnDeleteBatch1
        '
        btnDeleteBatch1.SharedPropsInternal.Caption = "Delete Batch"
        btnDeleteBatch1.SharedPropsInternal.Category = "BatchOptions"
        btnDeleteBatch1.SharedPropsInternal.Visible = False
        '
        'btnAccountTransferOptions1
        '
        btnAccountTransferOptions1.SharedPropsInternal.Caption = "Account Transfer Options..."
        btnAccountTransferOptions1.SharedPropsInternal.Category = "Options"
        btnAccountTransferOptions1.SharedPropsInternal.Visible = False
        '
        'btnSetScreenPreferences2
        '
        btnSetScreenPreferences2.SharedPropsInternal.Caption = "Set Screen Preferences..."
        btnSetScreenPreferences2.SharedPropsInternal.Category = "Options"
        btnSetScreenPreferences2.SharedPropsInternal.Visible = False
        '
        'btnAddAnotherEntryForThisAccount1
        '
        btnAddAnotherEntryForThisAccount1.SharedPropsInternal.Caption = "Add Another Entry For This Account"
        btnAddAnotherEntryForThisAccount1.SharedPropsInternal.Category = "Options"
        btnAddAnotherEntryForThisAccount1.SharedPropsInternal.Visible = False
        '
        'btnBudgetTransferOptions1
        '
        btnBudgetTransferOptions1.SharedPropsInternal.Caption = "Budget Transfer Options..."
        btnBudgetTransferOptions1.SharedPropsInternal.Category = "Options"
        btnBudgetTransferOptions1.SharedPropsInternal.Visible = False
        '
        'btnImport1
        '
        btnImport1.SharedPropsInternal.Caption = "Import"
        btnImport1.SharedPropsInternal.Category = "Options"
        btnImport1.SharedPropsInternal.Visible = False
        '
        'btnRoundUpBudget1
        '
        btnRoundUpBudget1.SharedPropsInternal.Caption = "Round Up Budget"
        btnRoundUpBudget1.SharedPropsInternal.Category = "Options"
        btnRoundUpBudget1.SharedPropsInternal.Visible = False
        '
        'btnPrintGrid1
        '
        btnPrintGrid1.SharedPropsInternal.Caption = "Print &Grid"
        btnPrintGrid1.SharedPropsInternal.Category = "File"
        btnPrintGrid1.SharedPropsInternal.Visible = False
        '
        'lblDescription1
        '
        lblDescription1.SharedPropsInternal.Category = "Search"
        '
        'Appearance12
        '
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        btnExecute1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        btnExecute1.SharedPropsInternal.Caption = "Execute"
        btnExecute1.SharedPropsInternal.Category = "Process"
        '
        'Appearance13
        '
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        btnProcessCancel1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        btnProcessCancel1.SharedPropsInternal.Caption = "Cancel"
        btnProcessCancel1.SharedPropsInternal.Category = "Process"
        '
        'btnDisplay1
        '
        btnDisplay1.SharedPropsInternal.Caption = "Display"
        btnDisplay1.SharedPropsInternal.Category = "Process"
        btnDisplay1.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btnDisplay1.SharedPropsInternal.Visible = False
        '
        'btnChangePostAccount1
        '
        btnChangePostAccount1.SharedPropsInternal.Caption = "Change Yearly Post Accounts..."
        btnChangePostAccount1.SharedPropsInternal.Category = "Options"
        btnChangePostAccount1.SharedPropsInternal.Visible = False
        '
        'btnCrosswalkAccountNumbers1
        '
        btnCrosswalkAccountNumbers1.SharedPropsInternal.Caption = "Crosswalk Account Numbers..."
        btnCrosswalkAccountNumbers1.SharedPropsInternal.Category = "Options"
        btnCrosswalkAccountNumbers1.SharedPropsInternal.Visible = False
        '
        'btnExportGrid1
        '
        btnExportGrid1.SharedPropsInternal.Caption = "Export Grid"
        btnExportGrid1.SharedPropsInternal.Category = "Options"
        btnExportGrid1.SharedPropsInternal.Visible = False
        '
        'cntMnuReferences1
        '
        cntMnuReferences1.SharedPropsInternal.Caption = "References"
        cntMnuReferences1.SharedPropsInternal.Category = "References"
        cntMnuReferences1.SharedPropsInternal.Visible = False
        cntMnuReferences1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnChartOfAccountNumber3})
        '
        'btnChartOfAccountNumber4
        '
        btnChartOfAccountNumber4.SharedPropsInternal.Caption = "Chart of Account Number"
        btnChartOfAccountNumber4.SharedPropsInternal.Category = "References"
        '
        'btnChangeAccountStructure1
        '
        btnChangeAccountStructure1.SharedPropsInternal.Caption = "Change Account Structure..."
        btnChangeAccountStructure1.SharedPropsInternal.Category = "Options"
        btnChangeAccountStructure1.SharedPropsInternal.Visible = False
        '
        'btnUnpostBatch1
        '
        btnUnpostBatch1.SharedPropsInternal.Caption = "Unpost Batch..."
        btnUnpostBatch1.SharedPropsInternal.Category = "Options"
        btnUnpostBatch1.SharedPropsInternal.Visible = False
        '
        'btnCopyBatch1
        '
        btnCopyBatch1.SharedPropsInternal.Caption = "Copy Batch..."
        btnCopyBatch1.SharedPropsInternal.Category = "Options"
        btnCopyBatch1.SharedPropsInternal.Visible = False
        '
        'btnReverseCopyBatch1
        '
        btnReverseCopyBatch1.SharedPropsInternal.Caption = "Reverse Copy Batch..."
        btnReverseCopyBatch1.SharedPropsInternal.Category = "Options"
        btnReverseCopyBatch1.SharedPropsInternal.Visible = False
        '
        'btnReallocateCOABalances1
        '
        btnReallocateCOABalances1.SharedPropsInternal.Caption = "Reallocate COA Balances..."
        btnReallocateCOABalances1.SharedPropsInternal.Category = "Options"
        btnReallocateCOABalances1.SharedPropsInternal.Visible = False
        '
        'btnImport3
        '
        btnImport3.SharedPropsInternal.Caption = "Import2"
        btnImport3.SharedPropsInternal.Category = "Options"
        btnImport3.SharedPropsInternal.Visible = False
        '
        'btnAddNewAccounts1
        '
        btnAddNewAccounts1.SharedPropsInternal.Caption = "Add New Accounts..."
        btnAddNewAccounts1.SharedPropsInternal.Category = "Options"
        btnAddNewAccounts1.SharedPropsInternal.Visible = False
        '
        'btnCombine1
        '
        btnCombine1.SharedPropsInternal.Caption = "Combine IDs..."
        btnCombine1.SharedPropsInternal.Category = "Options"
        btnCombine1.SharedPropsInternal.Visible = False
        '
        'btnChangeCheckDateForBatch1
        '
        btnChangeCheckDateForBatch1.SharedPropsInternal.Caption = "Change Check Date for Batch..."
        btnChangeCheckDateForBatch1.SharedPropsInternal.Category = "Options"
        btnChangeCheckDateForBatch1.SharedPropsInternal.Visible = False
        '
        'btnCopyAccountsToNewFund1
        '
        btnCopyAccountsToNewFund1.SharedPropsInternal.Caption = "Copy Accounts to New Fund..."
        btnCopyAccountsToNewFund1.SharedPropsInternal.Category = "Options"
        btnCopyAccountsToNewFund1.SharedPropsInternal.Visible = False
        '
        'btnCloseBatch1
        '
        btnCloseBatch1.SharedPropsInternal.Caption = "Close Batch"
        btnCloseBatch1.SharedPropsInternal.Category = "Options"
        btnCloseBatch1.SharedPropsInternal.Visible = False
        '
        'Appearance14
        '
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        btnScreenAndSave1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        btnScreenAndSave1.SharedPropsInternal.Caption = "&& Save"
        btnScreenAndSave1.SharedPropsInternal.Category = "Record"
        btnScreenAndSave1.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        btnScreenAndSave1.SharedPropsInternal.ToolTipText = "To Screen & Save"
        btnScreenAndSave1.SharedPropsInternal.Visible = False
        '
        'Appearance15
        '
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        btnPrintAndSave1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        btnPrintAndSave1.SharedPropsInternal.Caption = "&& Save"
        btnPrintAndSave1.SharedPropsInternal.Category = "Record"
        btnPrintAndSave1.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        btnPrintAndSave1.SharedPropsInternal.ToolTipText = "To Printer & Save"
        btnPrintAndSave1.SharedPropsInternal.Visible = False
        '
        'Appearance16
        '
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        btnProcessFind1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        btnProcessFind1.SharedPropsInternal.Caption = "Find (Ctrl+F)"
        btnProcessFind1.SharedPropsInternal.Category = "Process"
        btnProcessFind1.SharedPropsInternal.Visible = False
        '
        'btnStartNewFiscalYear1
        '
        btnStartNewFiscalYear1.SharedPropsInternal.Caption = "Start New Fiscal Year..."
        btnStartNewFiscalYear1.SharedPropsInternal.Category = "Options"
        btnStartNewFiscalYear1.SharedPropsInternal.Visible = False
        '
        'btnConvert1
        '
        btnConvert1.SharedPropsInternal.Caption = "Convert IDs to Alpha..."
        btnConvert1.SharedPropsInternal.Category = "Options"
        btnConvert1.SharedPropsInternal.Visible = False
        '
        'btnConvert3
        '
        btnConvert3.SharedPropsInternal.Caption = "Convert2"
        btnConvert3.SharedPropsInternal.Category = "Options"
        btnConvert3.SharedPropsInternal.Visible = False
        '
        'btnSearchPgFilter
        '
        Appearance17.Image = My.Resources.Resources.Filtered
        btnSearchPgFilter.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        btnSearchPgFilter.SharedPropsInternal.Caption = "Filter"
        btnSearchPgFilter.SharedPropsInternal.Category = "Navigation"
        btnSearchPgFilter.SharedPropsInternal.Visible = False
        '
        'btnExport1
        '
        btnExport1.SharedPropsInternal.Caption = "Export"
        btnExport1.SharedPropsInternal.Category = "Options"
        btnExport1.SharedPropsInternal.Visible = False
        '
        'Tool_SearchControlContainer1
        '
        Tool_SearchControlContainer1.SharedPropsInternal.Caption = "SearchControlContainer"
        Tool_SearchControlContainer1.SharedPropsInternal.Category = "Search"
        '
        'btnAPTask
        '
        btnAPTask.SharedPropsInternal.Caption = "Accounts Payable Common Tasks"
        btnAPTask.SharedPropsInternal.Category = "PinTo"
        '
        'btnFATasks
        '
        btnFATasks.SharedPropsInternal.Caption = "Fixed Asset Inventory Common Tasks"
        btnFATasks.SharedPropsInternal.Category = "PinTo"
        '
        'btnGLTasks
        '
        btnGLTasks.SharedPropsInternal.Caption = "General Ledger Common Tasks"
        btnGLTasks.SharedPropsInternal.Category = "PinTo"
        '
        'btnHRTasks
        '
        btnHRTasks.SharedPropsInternal.Caption = "Human Resources Common Tasks"
        btnHRTasks.SharedPropsInternal.Category = "PinTo"
        '
        'btnSUTasks
        '
        btnSUTasks.SharedPropsInternal.Caption = "Main Screen Common Tasks"
        btnSUTasks.SharedPropsInternal.Category = "PinTo"
        '
        'btnNGTasks
        '
        btnNGTasks.SharedPropsInternal.Caption = "Negotiations Common Tasks"
        btnNGTasks.SharedPropsInternal.Category = "PinTo"
        '
        'btnPRTasks
        '
        btnPRTasks.SharedPropsInternal.Caption = "Payroll Common Tasks"
        btnPRTasks.SharedPropsInternal.Category = "PinTo"
        '
        'cntPinToDropDown
        '
        cntPinToDropDown.SharedPropsInternal.Caption = "Pin To"
        cntPinToDropDown.SharedPropsInternal.Category = "PinTo"
        cntPinToDropDown.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnSUTasks1, btnGLTasks1, btnAPTask1, btnPRTasks1, btnHRTasks1, btnNGTasks1, btnFATasks1})
        '
        'btnCheckWritingSoftware
        '
        btnCheckWritingSoftware.SharedPropsInternal.Caption = "Check Writing Software"
        btnCheckWritingSoftware.SharedPropsInternal.Category = "Record"
        btnCheckWritingSoftware.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btnCheckWritingSoftware.SharedPropsInternal.Visible = False
        '
        'btnUploadData
        '
        btnUploadData.SharedPropsInternal.Caption = "Upload Data"
        btnUploadData.SharedPropsInternal.Category = "Options"
        btnUploadData.SharedPropsInternal.Visible = False
        '
        'Appearance18
        '
        Appearance18.Image = My.Resources.Resources.printer
        cntPrintToPrinterButton.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        cntPrintToPrinterButton.SharedPropsInternal.Caption = "To Printer"
        cntPrintToPrinterButton.SharedPropsInternal.Category = "RunReport"
        '
        'Appearance19
        '
        Appearance19.Image = My.Resources.Resources.Screen
        cntPrintToLocalScreenButton.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        cntPrintToLocalScreenButton.SharedPropsInternal.Caption = "To Screen"
        cntPrintToLocalScreenButton.SharedPropsInternal.Category = "RunReport"
        '
        'Appearance20
        '
        Appearance20.Image = My.Resources.Resources.Cancel
        btnReportCancel1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        btnReportCancel1.SharedPropsInternal.Caption = "Cancel"
        btnReportCancel1.SharedPropsInternal.Category = "RunReport"
        '
        'btnTransfer1
        '
        btnTransfer1.SharedPropsInternal.Caption = "Transfer Purchases Journal"
        btnTransfer1.SharedPropsInternal.Category = "Options"
        btnTransfer1.SharedPropsInternal.Visible = False
        '
        'btnTransfer3
        '
        btnTransfer3.SharedPropsInternal.Caption = "Transfer Sales Journal"
        btnTransfer3.SharedPropsInternal.Category = "Options"
        btnTransfer3.SharedPropsInternal.Visible = False
        '
        'btnExportSpreadsheet1
        '
        btnExportSpreadsheet1.SharedPropsInternal.Caption = "Export Spreadsheet"
        btnExportSpreadsheet1.SharedPropsInternal.Category = "Options"
        btnExportSpreadsheet1.SharedPropsInternal.Visible = False
        '
        'btnCreateReportFile1
        '
        btnCreateReportFile1.SharedPropsInternal.Caption = "Create Report File"
        btnCreateReportFile1.SharedPropsInternal.Category = "Options"
        btnCreateReportFile1.SharedPropsInternal.Visible = False
        '
        'cntGoToolsMnu
        '
        cntGoToolsMnu.SharedPropsInternal.Caption = "&Go"
        cntGoToolsMnu.SharedPropsInternal.Category = "Page"
        cntGoToolsMnu.SharedPropsInternal.Visible = False
        '
        'barMenu.Tools
        '
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {cntMnuFile, cntMnuOptions, cntMnuReports, cntHelpmenu, btnPageSetup1, btnPrintScreen1, btnClose1, btnPopupRights, btnHelpWithThisScreen1, btnHelpWithThisProduct1, btnSearchForHelpOn, btnAbout1, btnWhatsThisHelp, btnFirst1, btnPrevious1, btnNext1, btnLast1, btnNew1, btnFind1, btnSave1, btnDelete1, btnCancel1, btnSaveAndClear1, btnPostEntries1, btnChangeBatchOptions1, btnDeleteBatch1, btnAccountTransferOptions1, btnSetScreenPreferences2, btnAddAnotherEntryForThisAccount1, btnBudgetTransferOptions1, btnImport1, btnRoundUpBudget1, btnPrintGrid1, lblDescription1, btnExecute1, btnProcessCancel1, btnDisplay1, btnChangePostAccount1, btnCrosswalkAccountNumbers1, btnExportGrid1, cntMnuReferences1, btnChartOfAccountNumber4, btnChangeAccountStructure1, btnUnpostBatch1, btnCopyBatch1, btnReverseCopyBatch1, btnReallocateCOABalances1, btnImport3, btnAddNewAccounts1, btnCombine1, btnChangeCheckDateForBatch1, btnCopyAccountsToNewFund1, btnCloseBatch1, btnScreenAndSave1, btnPrintAndSave1, btnProcessFind1, btnStartNewFiscalYear1, btnConvert1, btnConvert3, btnSearchPgFilter, btnExport1, Tool_SearchControlContainer1, btnAPTask, btnFATasks, btnGLTasks, btnHRTasks, btnSUTasks, btnNGTasks, btnPRTasks, cntPinToDropDown, btnCheckWritingSoftware, btnUploadData, cntPrintToPrinterButton, cntPrintToLocalScreenButton, btnReportCancel1, btnTransfer1, btnTransfer3, btnExportSpreadsheet1, btnCreateReportFile1, cntGoToolsMnu})
        '
        '_frmGLMaint_Toolbars_Dock_Area_Left
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Name = "_frmGLMaint_Toolbars_Dock_Area_Left"
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 403)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Right
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(731, 22)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Name = "_frmGLMaint_Toolbars_Dock_Area_Right"
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 403)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Top
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Name = "_frmGLMaint_Toolbars_Dock_Area_Top"
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(731, 22)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 425)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Name = "_frmGLMaint_Toolbars_Dock_Area_Bottom"
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(731, 28)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        'frmGLMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(731, 473)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Top)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpPrefix = "GL"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.GLMaint
        Me.Name = "frmGLMaint"
        Me.Text = "GL Maintenance Form"
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
