<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLCashReceipts
    Inherits JalnoRen.GUI.frmGLMaint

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

    Friend WithEvents panMainEntry As System.Windows.Forms.Panel
    Friend WithEvents txtGeneralLedgerTransactionKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtChartOfAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtNetEntry As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtReceiptNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEntryDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtEntityKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCashAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTransactionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdTotals As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry

    ''' <summary>
    ''' NOTE: The following procedure is required by the Windows Form Designer
    ''' It can be modified using the Windows Form Designer.  
    ''' Do not modify it using the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLCashReceipts))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel11 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.grdTotals = New JalnoRen.SasControls.SuGrid
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtTransactionDescription = New JalnoRen.SasControls.SUEntry
        Me.txtCashAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtEntityKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtGeneralLedgerTransactionKey = New JalnoRen.SasControls.SUEntry
        Me.txtChartOfAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtNetEntry = New JalnoRen.SasControls.SUEntry
        Me.txtReceiptNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEntryDate = New JalnoRen.SasControls.SuDateEntry
        Me.splCashReceipts = New JalnoRen.SasControls.suSplitter
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.tscCashReceipts = New Infragistics.Win.UltraWinTabControl.UltraTabStripControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.sbFyTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.sbRefs = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMainEntry.SuspendLayout()
        Me.splCashReceipts.Panel1.SuspendLayout()
        Me.splCashReceipts.Panel2.SuspendLayout()
        Me.splCashReceipts.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        CType(Me.tscCashReceipts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tscCashReceipts.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        CType(Me.sbFyTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbRefs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "MainEntry"
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.InclusionList
        Me.dcMainDataControl.MainDataGroup = "MainEntry"
        Me.dcMainDataControl.PrimaryKeyName = NortaNix.SU.Fields.TransactionKey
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
        'grdTotals
        '
        Me.grdTotals.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdTotals.DataView = Nothing
        Me.grdTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTotals.Editable = JalnoRen.SasControls.GridEditOptions.ReadOnly
        Me.grdTotals.EditableGrid = False
        Me.grdTotals.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.MainTotals
        Me.grdTotals.Location = New System.Drawing.Point(0, 0)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Size = New System.Drawing.Size(224, 278)
        Me.grdTotals.TabIndex = 0
        Me.grdTotals.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdTotals.TabStop = False
        Me.grdTotals.Text = "Batch Totals"
        '
        'grdDetail
        '
        Me.grdDetail.AddBlankLine = True
        Me.grdDetail.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.DeleteButton = True
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.ModifiedExcel
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(776, 112)
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.TabStop = False
        Me.grdDetail.Text = "Batch Entries"
        '
        'panMainEntry
        '
        Me.panMainEntry.AutoScroll = True
        Me.panMainEntry.Controls.Add(Me.txtComment)
        Me.panMainEntry.Controls.Add(Me.txtTransactionDescription)
        Me.panMainEntry.Controls.Add(Me.txtCashAccountKey)
        Me.panMainEntry.Controls.Add(Me.txtEntityKey)
        Me.panMainEntry.Controls.Add(Me.txtGeneralLedgerTransactionKey)
        Me.panMainEntry.Controls.Add(Me.txtChartOfAccountKey)
        Me.panMainEntry.Controls.Add(Me.txtNetEntry)
        Me.panMainEntry.Controls.Add(Me.txtReceiptNumber)
        Me.panMainEntry.Controls.Add(Me.txtEntryDate)
        Me.panMainEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(544, 278)
        Me.panMainEntry.TabIndex = 0
        '
        'txtComment
        '
        Me.txtComment.DataFieldName = NortaNix.SU.Fields.Comment
        Me.txtComment.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtComment.FieldSequence = CType(7, Short)
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelText = "Comments"
        Me.txtComment.Location = New System.Drawing.Point(16, 177)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.MultiLine = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtComment.Size = New System.Drawing.Size(504, 70)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 7
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComment.ValidationMessageReference = Nothing
        '
        'txtTransactionDescription
        '
        Me.txtTransactionDescription.DataFieldName = NortaNix.SU.Fields.GLTransactionDescription
        Me.txtTransactionDescription.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtTransactionDescription.FieldSequence = CType(4, Short)
        Me.txtTransactionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTransactionDescription.LabelText = "Transaction Description"
        Me.txtTransactionDescription.Location = New System.Drawing.Point(16, 109)
        Me.txtTransactionDescription.MaxLength = 40
        Me.txtTransactionDescription.Name = "txtTransactionDescription"
        Me.txtTransactionDescription.Required = True
        Me.txtTransactionDescription.SasForm = Me
        Me.txtTransactionDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtTransactionDescription.Size = New System.Drawing.Size(504, 22)
        Me.txtTransactionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtTransactionDescription.TabIndex = 4
        Me.txtTransactionDescription.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtTransactionDescription.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTransactionDescription.ValidationMessageReference = Nothing
        '
        'txtCashAccountKey
        '
        Me.txtCashAccountKey.DataFieldName = NortaNix.SU.Fields.CashAccountKey
        Me.txtCashAccountKey.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtCashAccountKey.FieldSequence = CType(6, Short)
        Me.txtCashAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCashAccountKey.LabelText = "Cash Account Number"
        Me.txtCashAccountKey.Location = New System.Drawing.Point(16, 153)
        Me.txtCashAccountKey.MaxLength = 36
        Me.txtCashAccountKey.Name = "txtCashAccountKey"
        Me.txtCashAccountKey.Required = True
        Me.txtCashAccountKey.RequiresAdditionalValidation = True
        Me.txtCashAccountKey.SasForm = Me
        Me.txtCashAccountKey.Size = New System.Drawing.Size(482, 24)
        Me.txtCashAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCashAccountKey.TabIndex = 6
        Me.txtCashAccountKey.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtCashAccountKey.txtEntryValue = CType(resources.GetObject("txtCashAccountKey.txtEntryValue"), Object)
        Me.txtCashAccountKey.ValidateItemNotInList = True
        Me.txtCashAccountKey.ValidationMask = "0123456789 "
        Me.txtCashAccountKey.ValidationMessageReference = Nothing
        '
        'txtEntityKey
        '
        Me.txtEntityKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityKey.DataFieldName = NortaNix.SU.Fields.EntityKey
        Me.txtEntityKey.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtEntityKey.EditType = JalnoRen.SasControls.EditTypes.Alphabet
        Me.txtEntityKey.FieldSequence = CType(2, Short)
        Me.txtEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityKey.LabelText = "Received From ID"
        Me.txtEntityKey.Location = New System.Drawing.Point(16, 62)
        Me.txtEntityKey.MaxLength = 10
        Me.txtEntityKey.Name = "txtEntityKey"
        Me.txtEntityKey.RequiresAdditionalValidation = True
        Me.txtEntityKey.SasForm = Me
        Me.txtEntityKey.Size = New System.Drawing.Size(372, 24)
        Me.txtEntityKey.SuDataControl = Me.dcMainDataControl
        Me.txtEntityKey.TabIndex = 2
        Me.txtEntityKey.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtEntityKey.txtEntryValue = CType(resources.GetObject("txtEntityKey.txtEntryValue"), Object)
        Me.txtEntityKey.ValidationMessageReference = Nothing
        Me.txtEntityKey.ValidCode = JalnoRen.SasControls.ValidationCodes.ListValid
        '
        'txtGeneralLedgerTransactionKey
        '
        Me.txtGeneralLedgerTransactionKey.DataFieldName = NortaNix.SU.Fields.TransactionKey
        Me.txtGeneralLedgerTransactionKey.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtGeneralLedgerTransactionKey.EditType = JalnoRen.SasControls.EditTypes.Numeric_Integer
        Me.txtGeneralLedgerTransactionKey.Enabled = False
        Me.txtGeneralLedgerTransactionKey.FieldSequence = CType(8, Short)
        Me.txtGeneralLedgerTransactionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGeneralLedgerTransactionKey.LabelText = "Transaction Key"
        Me.txtGeneralLedgerTransactionKey.Location = New System.Drawing.Point(16, 247)
        Me.txtGeneralLedgerTransactionKey.MaxLength = 10
        Me.txtGeneralLedgerTransactionKey.Name = "txtGeneralLedgerTransactionKey"
        Me.txtGeneralLedgerTransactionKey.SasForm = Me
        Me.txtGeneralLedgerTransactionKey.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtGeneralLedgerTransactionKey.Size = New System.Drawing.Size(320, 22)
        Me.txtGeneralLedgerTransactionKey.SuDataControl = Me.dcMainDataControl
        Me.txtGeneralLedgerTransactionKey.TabIndex = 8
        Me.txtGeneralLedgerTransactionKey.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtGeneralLedgerTransactionKey.TextBoxReadOnly = True
        Me.txtGeneralLedgerTransactionKey.ValidationMessageReference = Nothing
        '
        'txtChartOfAccountKey
        '
        Me.txtChartOfAccountKey.DataFieldName = NortaNix.SU.Fields.ChartOfAccountKey
        Me.txtChartOfAccountKey.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtChartOfAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKey.LabelText = "Chart of Account Number"
        Me.txtChartOfAccountKey.Location = New System.Drawing.Point(16, 16)
        Me.txtChartOfAccountKey.MaxLength = 36
        Me.txtChartOfAccountKey.Name = "txtChartOfAccountKey"
        Me.txtChartOfAccountKey.Required = True
        Me.txtChartOfAccountKey.RequiresAdditionalValidation = True
        Me.txtChartOfAccountKey.SasForm = Me
        Me.txtChartOfAccountKey.Size = New System.Drawing.Size(482, 24)
        Me.txtChartOfAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKey.TabIndex = 0
        Me.txtChartOfAccountKey.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtChartOfAccountKey.txtEntryValue = CType(resources.GetObject("txtChartOfAccountKey.txtEntryValue"), Object)
        Me.txtChartOfAccountKey.ValidateItemNotInList = True
        Me.txtChartOfAccountKey.ValidationMask = "0123456789 "
        Me.txtChartOfAccountKey.ValidationMessageReference = Nothing
        '
        'txtNetEntry
        '
        Me.txtNetEntry.DataFieldName = NortaNix.SU.Fields.NetEntry
        Me.txtNetEntry.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtNetEntry.EditType = JalnoRen.SasControls.EditTypes.Currency2Decimals
        Me.txtNetEntry.FieldSequence = CType(5, Short)
        Me.txtNetEntry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNetEntry.LabelText = "Amount"
        Me.txtNetEntry.Location = New System.Drawing.Point(16, 131)
        Me.txtNetEntry.MaxLength = 14
        Me.txtNetEntry.Name = "txtNetEntry"
        Me.txtNetEntry.Required = True
        Me.txtNetEntry.SasForm = Me
        Me.txtNetEntry.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtNetEntry.Size = New System.Drawing.Size(336, 22)
        Me.txtNetEntry.SuDataControl = Me.dcMainDataControl
        Me.txtNetEntry.TabIndex = 5
        Me.txtNetEntry.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtNetEntry.ValidationMessageReference = Nothing
        '
        'txtReceiptNumber
        '
        Me.txtReceiptNumber.DataFieldName = NortaNix.SU.Fields.TransactionReferenceNumber
        Me.txtReceiptNumber.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtReceiptNumber.FieldSequence = CType(1, Short)
        Me.txtReceiptNumber.Incrementable = True
        Me.txtReceiptNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReceiptNumber.LabelText = "Receipt Number"
        Me.txtReceiptNumber.Location = New System.Drawing.Point(16, 40)
        Me.txtReceiptNumber.MaxLength = 12
        Me.txtReceiptNumber.Name = "txtReceiptNumber"
        Me.txtReceiptNumber.SasForm = Me
        Me.txtReceiptNumber.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtReceiptNumber.Size = New System.Drawing.Size(350, 22)
        Me.txtReceiptNumber.SuDataControl = Me.dcMainDataControl
        Me.txtReceiptNumber.TabIndex = 1
        Me.txtReceiptNumber.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtReceiptNumber.ValidationMessageReference = Nothing
        '
        'txtEntryDate
        '
        Me.txtEntryDate.DataFieldName = NortaNix.SU.Fields.EntryDate
        Me.txtEntryDate.DataTableName = NortaNix.SU.Tables.GLTransaction
        Me.txtEntryDate.FieldSequence = CType(3, Short)
        Me.txtEntryDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntryDate.LabelText = "Entry Date"
        Me.txtEntryDate.Location = New System.Drawing.Point(16, 86)
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Required = True
        Me.txtEntryDate.SasForm = Me
        Me.txtEntryDate.Size = New System.Drawing.Size(320, 23)
        Me.txtEntryDate.SuDataControl = Me.dcMainDataControl
        Me.txtEntryDate.TabIndex = 3
        Me.txtEntryDate.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtEntryDate.ValidationMessageReference = Nothing
        '
        'splCashReceipts
        '
        Me.splCashReceipts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splCashReceipts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splCashReceipts.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splCashReceipts.Location = New System.Drawing.Point(0, 0)
        Me.splCashReceipts.Name = "splCashReceipts"
        Me.splCashReceipts.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splCashReceipts.Panel1
        '
        Me.splCashReceipts.Panel1.Controls.Add(Me.splTop)
        '
        'splCashReceipts.Panel2
        '
        Me.splCashReceipts.Panel2.Controls.Add(Me.grdDetail)
        Me.splCashReceipts.Size = New System.Drawing.Size(780, 402)
        Me.splCashReceipts.SplitterDistance = 282
        Me.splCashReceipts.TabIndex = 0
        Me.splCashReceipts.TabStop = False
        Me.splCashReceipts.Visible = False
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
        Me.splTop.Size = New System.Drawing.Size(780, 282)
        Me.splTop.SplitterDistance = 548
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'tscCashReceipts
        '
        Me.tscCashReceipts.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tscCashReceipts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tscCashReceipts.Location = New System.Drawing.Point(0, 44)
        Me.tscCashReceipts.Name = "tscCashReceipts"
        Me.tscCashReceipts.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.sbFyTotals, Me.splCashReceipts, Me.sbRefs})
        Me.tscCashReceipts.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tscCashReceipts.Size = New System.Drawing.Size(784, 472)
        Me.tscCashReceipts.TabIndex = 0
        UltraTab1.Key = "MainEntry"
        UltraTab1.Text = "Individual Entry"
        UltraTab2.Key = "GridEntry"
        UltraTab2.Text = "Grid Entry"
        Me.tscCashReceipts.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tscCashReceipts.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.sbRefs)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.sbFyTotals)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.splCashReceipts)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(780, 446)
        '
        'sbFyTotals
        '
        Me.sbFyTotals.Location = New System.Drawing.Point(0, 423)
        Me.sbFyTotals.Name = "sbFyTotals"
        Me.sbFyTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        UltraStatusPanel1.Key = "Budget"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel1.Text = "Budget: 0.00"
        UltraStatusPanel1.Width = 150
        UltraStatusPanel11.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        UltraStatusPanel11.Key = "YearToDate"
        UltraStatusPanel11.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel11.Text = "Year to Date: 0.00"
        UltraStatusPanel11.Width = 150
        Me.sbFyTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel11})
        Me.sbFyTotals.Size = New System.Drawing.Size(780, 23)
        Me.sbFyTotals.TabIndex = 8
        Me.sbFyTotals.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'sbRefs
        '
        Me.sbRefs.Location = New System.Drawing.Point(0, 400)
        Me.sbRefs.Name = "sbRefs"
        Me.sbRefs.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        UltraStatusPanel2.Key = "Ref1"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel2.Text = "Chart of Account Description:"
        UltraStatusPanel2.Width = 150
        UltraStatusPanel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        UltraStatusPanel3.Key = "Ref2"
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel3.Text = "Received From Name:"
        UltraStatusPanel3.Width = 150
        Me.sbRefs.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel2, UltraStatusPanel3})
        Me.sbRefs.Size = New System.Drawing.Size(780, 23)
        Me.sbRefs.TabIndex = 9
        Me.sbRefs.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'frmGLCashReceipts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.CashReceipts
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.tscCashReceipts)
        Me.FormType = NortaNix.SU.FormTypes.Maintenance
        Me.KeyFieldName = NortaNix.SU.Fields.TransactionKey
        Me.Name = "frmGLCashReceipts"
        Me.NavigationGrid = Me.grdDetail
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GeneralLedgerTransactionSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.CashReceiptsDetail
        Me.SearchCaption = "Cash Receipts Search"
        Me.ShowPrintGrid = True
        Me.Text = "Cash Receipts"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tscCashReceipts, 0)
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMainEntry.ResumeLayout(False)
        Me.splCashReceipts.Panel1.ResumeLayout(False)
        Me.splCashReceipts.Panel2.ResumeLayout(False)
        Me.splCashReceipts.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        CType(Me.tscCashReceipts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tscCashReceipts.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        CType(Me.sbFyTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbRefs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splCashReceipts As JalnoRen.SasControls.suSplitter
    Friend WithEvents splTop As JalnoRen.SasControls.suSplitter
    Friend WithEvents tscCashReceipts As Infragistics.Win.UltraWinTabControl.UltraTabStripControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents sbFyTotals As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents sbRefs As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
