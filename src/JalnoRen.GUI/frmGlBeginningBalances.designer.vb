<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlBeginningBalances
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panMainEntry As System.Windows.Forms.Panel
    Friend WithEvents txtTransactionKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtChartOfAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtNetEntry As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdTotals As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GeneralLedger1 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlBeginningBalances))
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.txtDebitCredit = New JalnoRen.SasControls.SuComboEntry
        Me.txtTransactionKey = New JalnoRen.SasControls.SUEntry
        Me.txtChartOfAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtNetEntry = New JalnoRen.SasControls.SUEntry
        Me.grdTotals = New JalnoRen.SasControls.SuGrid
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.tscManualJournals = New Infragistics.Win.UltraWinTabControl.UltraTabStripControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.panMainEntry.SuspendLayout()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        CType(Me.tscManualJournals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tscManualJournals.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = GeneralLedger1
        Me.dcMainDataControl.DataGroup = "MainEntry"
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.DataSearch
        Me.dcMainDataControl.MainDataGroup = "MainEntry"
        Me.dcMainDataControl.PrimaryKeyName = NortaNix.SU.Fields.TransactionKey
        Me.dcMainDataControl.SearchDataView = Nothing
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "")
        Me.imgList.Images.SetKeyName(1, "")
        Me.imgList.Images.SetKeyName(2, "")
        Me.imgList.Images.SetKeyName(3, "")
        Me.imgList.Images.SetKeyName(4, "")
        Me.imgList.Images.SetKeyName(5, "")
        Me.imgList.Images.SetKeyName(6, "")
        '
        'panMainEntry
        '
        Me.panMainEntry.Controls.Add(Me.txtDebitCredit)
        Me.panMainEntry.Controls.Add(Me.txtTransactionKey)
        Me.panMainEntry.Controls.Add(Me.txtChartOfAccountKey)
        Me.panMainEntry.Controls.Add(Me.txtNetEntry)
        Me.panMainEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(427, 87)
        Me.panMainEntry.TabIndex = 0
        '
        'txtDebitCredit
        '
        Me.txtDebitCredit.DataFieldName = NortaNix.SU.Fields.DebitIndicator
        Me.txtDebitCredit.DataTableName = NortaNix.SU.Tables.TransactionDetail
        Me.txtDebitCredit.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDebitCredit.Location = New System.Drawing.Point(266, 38)
        Me.txtDebitCredit.Name = "txtDebitCredit"
        Me.txtDebitCredit.PrimaryKeyValue = resources.GetObject("txtDebitCredit.PrimaryKeyValue")
        Me.txtDebitCredit.Required = True
        Me.txtDebitCredit.SasForm = Me
        Me.txtDebitCredit.SearchAddButton = False
        Me.txtDebitCredit.SearchEditButton = False
        Me.txtDebitCredit.Size = New System.Drawing.Size(94, 24)
        Me.txtDebitCredit.SuDataControl = Me.dcMainDataControl
        Me.txtDebitCredit.TabIndex = 5
        Me.txtDebitCredit.Tag = ""
        Me.txtDebitCredit.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDebitCredit.txtEntryValue = resources.GetObject("txtDebitCredit.txtEntryValue")
        '
        'txtTransactionKey
        '
        Me.txtTransactionKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTransactionKey.DataFieldName = NortaNix.SU.Fields.TransactionKey
        Me.txtTransactionKey.DataTableName = NortaNix.SU.Tables.TransactionDetail
        Me.txtTransactionKey.EditType = JalnoRen.SasControls.EditTypes.WholeNumber
        Me.txtTransactionKey.Enabled = False
        Me.txtTransactionKey.FieldSequence = CType(2, Short)
        Me.txtTransactionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTransactionKey.LabelText = "Transaction Key"
        Me.txtTransactionKey.Location = New System.Drawing.Point(16, 60)
        Me.txtTransactionKey.MaxLength = 10
        Me.txtTransactionKey.Name = "txtTransactionKey"
        Me.txtTransactionKey.PrimaryKeyValue = resources.GetObject("txtTransactionKey.PrimaryKeyValue")
        Me.txtTransactionKey.SasForm = Me
        Me.txtTransactionKey.SearchImage = JalnoRen.SasControls.SearchImages.Magnifier
        Me.txtTransactionKey.Size = New System.Drawing.Size(260, 22)
        Me.txtTransactionKey.SuDataControl = Me.dcMainDataControl
        Me.txtTransactionKey.TabIndex = 3
        Me.txtTransactionKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTransactionKey.TextBoxReadOnly = True
        Me.txtTransactionKey.ValidationMessageReference = Nothing
        Me.txtTransactionKey.Visible = False
        '
        'txtChartOfAccountKey
        '
        Me.txtChartOfAccountKey.DataFieldName = NortaNix.SU.Fields.ChartOfAccountKey
        Me.txtChartOfAccountKey.DataTableName = NortaNix.SU.Tables.TransactionDetail
        Me.txtChartOfAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKey.LabelText = "Chart of Account Number"
        Me.txtChartOfAccountKey.Location = New System.Drawing.Point(16, 14)
        Me.txtChartOfAccountKey.MaxLength = 36
        Me.txtChartOfAccountKey.Name = "txtChartOfAccountKey"
        Me.txtChartOfAccountKey.PrimaryKeyValue = resources.GetObject("txtChartOfAccountKey.PrimaryKeyValue")
        Me.txtChartOfAccountKey.Required = True
        Me.txtChartOfAccountKey.RequiresAdditionalValidation = True
        Me.txtChartOfAccountKey.SasForm = Me
        Me.txtChartOfAccountKey.Size = New System.Drawing.Size(399, 24)
        Me.txtChartOfAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKey.TabIndex = 0
        Me.txtChartOfAccountKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtChartOfAccountKey.txtEntryValue = resources.GetObject("txtChartOfAccountKey.txtEntryValue")
        Me.txtChartOfAccountKey.ValidationMask = "0123456789 .-"
        Me.txtChartOfAccountKey.ValidationMessageReference = Nothing
        '
        'txtNetEntry
        '
        Me.txtNetEntry.DataFieldName = NortaNix.SU.Fields.LineAmount
        Me.txtNetEntry.DataTableName = NortaNix.SU.Tables.TransactionDetail
        Me.txtNetEntry.EditType = JalnoRen.SasControls.EditTypes.WholeDollar
        Me.txtNetEntry.FieldSequence = CType(1, Short)
        Me.txtNetEntry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNetEntry.LabelText = "Amount"
        Me.txtNetEntry.Location = New System.Drawing.Point(16, 38)
        Me.txtNetEntry.MaxLength = 14
        Me.txtNetEntry.Name = "txtNetEntry"
        Me.txtNetEntry.PrimaryKeyValue = resources.GetObject("txtNetEntry.PrimaryKeyValue")
        Me.txtNetEntry.Required = True
        Me.txtNetEntry.SasForm = Me
        Me.txtNetEntry.SearchImage = JalnoRen.SasControls.SearchImages.Dollar
        Me.txtNetEntry.Size = New System.Drawing.Size(250, 22)
        Me.txtNetEntry.SuDataControl = Me.dcMainDataControl
        Me.txtNetEntry.TabIndex = 1
        Me.txtNetEntry.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtNetEntry.ValidationMessageReference = Nothing
        '
        'grdTotals
        '
        Me.grdTotals.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTotals.Editable = JalnoRen.SasControls.GridEditOptions.View
        Me.grdTotals.EditableGrid = False
        Me.grdTotals.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.TotalsGrid
        Me.grdTotals.Location = New System.Drawing.Point(0, 0)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Size = New System.Drawing.Size(349, 87)
        Me.grdTotals.TabIndex = 0
        Me.grdTotals.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdTotals.TabStop = False
        Me.grdTotals.Text = "Batch Totals"
        '
        'grdDetail
        '
        Me.grdDetail.AddBlankLine = True
        Me.grdDetail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Display
        Me.grdDetail.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.TransactionDetail
        Me.grdDetail.DeleteButton = True
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(784, 343)
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.TabStop = False
        Me.grdDetail.Text = "Batch Entries"
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 0)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.splTop)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdDetail)
        Me.splMain.Size = New System.Drawing.Size(788, 442)
        Me.splMain.SplitterDistance = 91
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        Me.splMain.Visible = False
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.Controls.Add(Me.panMainEntry)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.grdTotals)
        Me.splTop.Size = New System.Drawing.Size(788, 91)
        Me.splTop.SplitterDistance = 431
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'tscManualJournals
        '
        Me.tscManualJournals.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tscManualJournals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tscManualJournals.Location = New System.Drawing.Point(0, 50)
        Me.tscManualJournals.Name = "tscManualJournals"
        Me.tscManualJournals.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.splMain})
        Me.tscManualJournals.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tscManualJournals.Size = New System.Drawing.Size(792, 468)
        Me.tscManualJournals.TabIndex = 0
        UltraTab2.Key = "MainEntry"
        UltraTab2.Text = "Individual Entry"
        UltraTab4.Key = "GridEntry"
        UltraTab4.Text = "Grid Entry"
        Me.tscManualJournals.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab2, UltraTab4})
        Me.tscManualJournals.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.splMain)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(788, 442)
        '
        'frmGlBeginningBalances
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.BeginningBalance
        Me.BusLayer = GeneralLedger1
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.tscManualJournals)
        Me.FormType = NortaNix.SU.FormTypes.Bills
        Me.KeyFieldName = NortaNix.SU.Fields.TransactionKey
        Me.Name = "frmGlBeginningBalances"
        Me.NavigationGrid = Me.grdDetail
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.TransactionDetailSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.TransactionDetailSelect
        Me.SearchCaption = "Beginning Balance Entries Search"
        Me.ShowPrintGrid = True
        Me.Text = "Beginning Balance Entries"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tscManualJournals, 0)
        Me.panMainEntry.ResumeLayout(False)
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        CType(Me.tscManualJournals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tscManualJournals.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents splTop As JalnoRen.SasControls.suSplitter
    Friend WithEvents tscManualJournals As Infragistics.Win.UltraWinTabControl.UltraTabStripControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents txtDebitCredit As JalnoRen.SasControls.SuComboEntry

End Class
