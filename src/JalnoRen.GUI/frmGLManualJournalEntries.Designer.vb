<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLManualJournalEntries
    Inherits frmGLMaint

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

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCostCenter As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPurchaseOrderKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInvoiceKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtReferenceNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdTotals As JalnoRen.SasControls.SuGrid
    Friend WithEvents panMainEntry As System.Windows.Forms.Panel
    Friend WithEvents txtEntityKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtChartOfAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTransactionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEntryDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtNetEntry As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTransactionKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents splMJ As JalnoRen.SasControls.suSplitter
    Friend WithEvents splMjTop As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtAssetKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents tscManualJournals As Infragistics.Win.UltraWinTabControl.UltraTabStripControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents sbFyTotals As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents txtDebitCredit As JalnoRen.SasControls.SuComboEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLManualJournalEntries))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim sbpCOAName As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim sbpBudgetAmount As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim sbpYearToDate As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.panInner = New System.Windows.Forms.Panel
        Me.tscManualJournals = New Infragistics.Win.UltraWinTabControl.UltraTabStripControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.splMJ = New JalnoRen.SasControls.suSplitter
        Me.splMjTop = New JalnoRen.SasControls.suSplitter
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtAssetKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTransactionKey = New JalnoRen.SasControls.SUEntry
        Me.txtEntityKey = New JalnoRen.SasControls.SUEntry
        Me.txtChartOfAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTransactionDescription = New JalnoRen.SasControls.SUEntry
        Me.txtNetEntry = New JalnoRen.SasControls.SUEntry
        Me.txtReferenceNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEntryDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtPurchaseOrderKey = New JalnoRen.SasControls.SUEntry
        Me.txtInvoiceKey = New JalnoRen.SasControls.SUEntry
        Me.txtCostCenter = New JalnoRen.SasControls.SuComboEntry
        Me.txtDebitCredit = New JalnoRen.SasControls.SuComboEntry
        Me.grdTotals = New JalnoRen.SasControls.SuGrid
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.sbFyTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.panInner.SuspendLayout()
        CType(Me.tscManualJournals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tscManualJournals.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        Me.splMJ.Panel1.SuspendLayout()
        Me.splMJ.Panel2.SuspendLayout()
        Me.splMJ.SuspendLayout()
        Me.splMjTop.Panel1.SuspendLayout()
        Me.splMjTop.Panel2.SuspendLayout()
        Me.splMjTop.SuspendLayout()
        Me.panMainEntry.SuspendLayout()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbFyTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "MainEntry"
        Me.dcMainDataControl.DataOption = 2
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.tscManualJournals)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 496)
        Me.panInner.TabIndex = 0
        '
        'tscManualJournals
        '
        Me.tscManualJournals.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tscManualJournals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tscManualJournals.Location = New System.Drawing.Point(0, 0)
        Me.tscManualJournals.Name = "tscManualJournals"
        Me.tscManualJournals.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.splMJ, Me.sbFyTotals})
        Me.tscManualJournals.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tscManualJournals.Size = New System.Drawing.Size(792, 496)
        Me.tscManualJournals.TabIndex = 0
        UltraTab1.Key = "MainEntry"
        UltraTab1.Text = "Individual Entry"
        UltraTab2.Key = "GridEntry"
        UltraTab2.Text = "Grid Entry"
        Me.tscManualJournals.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tscManualJournals.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.splMJ)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.sbFyTotals)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(788, 470)
        '
        'splMJ
        '
        Me.splMJ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMJ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMJ.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMJ.Location = New System.Drawing.Point(0, 0)
        Me.splMJ.Name = "splMJ"
        Me.splMJ.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMJ.Panel1
        '
        Me.splMJ.Panel1.Controls.Add(Me.splMjTop)
        '
        'splMJ.Panel2
        '
        Me.splMJ.Panel2.Controls.Add(Me.grdDetail)
        Me.splMJ.Size = New System.Drawing.Size(788, 447)
        Me.splMJ.SplitterDistance = 342
        Me.splMJ.TabIndex = 0
        Me.splMJ.TabStop = False
        Me.splMJ.Visible = False
        '
        'splMjTop
        '
        Me.splMjTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMjTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMjTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMjTop.Location = New System.Drawing.Point(0, 0)
        Me.splMjTop.Name = "splMjTop"
        '
        'splMjTop.Panel1
        '
        Me.splMjTop.Panel1.Controls.Add(Me.panMainEntry)
        '
        'splMjTop.Panel2
        '
        Me.splMjTop.Panel2.Controls.Add(Me.grdTotals)
        Me.splMjTop.Size = New System.Drawing.Size(788, 342)
        Me.splMjTop.SplitterDistance = 453
        Me.splMjTop.TabIndex = 0
        Me.splMjTop.TabStop = False
        '
        'panMainEntry
        '
        Me.panMainEntry.AutoScroll = True
        Me.panMainEntry.Controls.Add(Me.txtComment)
        Me.panMainEntry.Controls.Add(Me.txtAssetKey)
        Me.panMainEntry.Controls.Add(Me.txtTransactionKey)
        Me.panMainEntry.Controls.Add(Me.txtEntityKey)
        Me.panMainEntry.Controls.Add(Me.txtChartOfAccountKey)
        Me.panMainEntry.Controls.Add(Me.txtTransactionDescription)
        Me.panMainEntry.Controls.Add(Me.txtNetEntry)
        Me.panMainEntry.Controls.Add(Me.txtReferenceNumber)
        Me.panMainEntry.Controls.Add(Me.txtEntryDate)
        Me.panMainEntry.Controls.Add(Me.txtPurchaseOrderKey)
        Me.panMainEntry.Controls.Add(Me.txtInvoiceKey)
        Me.panMainEntry.Controls.Add(Me.txtCostCenter)
        Me.panMainEntry.Controls.Add(Me.txtDebitCredit)
        Me.panMainEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(449, 338)
        Me.panMainEntry.TabIndex = 0
        '
        'txtComment
        '
        Me.txtComment.DataFieldName = NortaNix.SU.Fields.Comment
        Me.txtComment.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtComment.FieldSequence = CType(10, Short)
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelText = "Comments"
        Me.txtComment.Location = New System.Drawing.Point(12, 235)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.MultiLine = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.FilterSearchRecords
        Me.txtComment.Size = New System.Drawing.Size(436, 70)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 11
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComment.ValidationMessageReference = Nothing
        '
        'txtAssetKey
        '
        Me.txtAssetKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAssetKey.DataFieldName = NortaNix.SU.Fields.AssetTag
        Me.txtAssetKey.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtAssetKey.FieldSequence = CType(9, Short)
        Me.txtAssetKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAssetKey.LabelText = "Asset Tag"
        Me.txtAssetKey.Location = New System.Drawing.Point(12, 211)
        Me.txtAssetKey.MaxLength = 20
        Me.txtAssetKey.Name = "txtAssetKey"
        Me.txtAssetKey.SasForm = Me
        Me.txtAssetKey.Size = New System.Drawing.Size(419, 24)
        Me.txtAssetKey.SuDataControl = Me.dcMainDataControl
        Me.txtAssetKey.TabIndex = 10
        Me.txtAssetKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtAssetKey.txtEntryValue = CType(resources.GetObject("txtAssetKey.txtEntryValue"), Object)
        '
        'txtTransactionKey
        '
        Me.txtTransactionKey.DataFieldName = NortaNix.SU.Fields.TransactionKey
        Me.txtTransactionKey.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtTransactionKey.EditType = JalnoRen.SasControls.EditTypes.Key
        Me.txtTransactionKey.Enabled = False
        Me.txtTransactionKey.FieldSequence = CType(11, Short)
        Me.txtTransactionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTransactionKey.LabelText = "Transaction Key"
        Me.txtTransactionKey.Location = New System.Drawing.Point(12, 305)
        Me.txtTransactionKey.MaxLength = 10
        Me.txtTransactionKey.Name = "txtTransactionKey"
        Me.txtTransactionKey.SasForm = Me
        Me.txtTransactionKey.SearchImage = JalnoRen.SasControls.SearchImages.LookUp
        Me.txtTransactionKey.Size = New System.Drawing.Size(250, 22)
        Me.txtTransactionKey.SuDataControl = Me.dcMainDataControl
        Me.txtTransactionKey.TabIndex = 12
        Me.txtTransactionKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTransactionKey.TextBoxReadOnly = True
        Me.txtTransactionKey.ValidationMessageReference = Nothing
        '
        'txtEntityKey
        '
        Me.txtEntityKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityKey.DataFieldName = NortaNix.SU.Fields.EntityID
        Me.txtEntityKey.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtEntityKey.EditType = JalnoRen.SasControls.EditTypes.Alpha
        Me.txtEntityKey.FieldSequence = CType(5, Short)
        Me.txtEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityKey.LabelText = "Entity ID"
        Me.txtEntityKey.Location = New System.Drawing.Point(12, 121)
        Me.txtEntityKey.MaxLength = 10
        Me.txtEntityKey.Name = "txtEntityKey"
        Me.txtEntityKey.RequiresAdditionalValidation = True
        Me.txtEntityKey.SasForm = Me
        Me.txtEntityKey.SearchAddButton = False
        Me.txtEntityKey.SearchEditButton = False
        Me.txtEntityKey.Size = New System.Drawing.Size(302, 22)
        Me.txtEntityKey.SuDataControl = Me.dcMainDataControl
        Me.txtEntityKey.TabIndex = 6
        Me.txtEntityKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEntityKey.ValidationMessageReference = Nothing
        Me.txtEntityKey.ValidCode = JalnoRen.SasControls.ValidationCodes.Valid
        '
        'txtChartOfAccountKey
        '
        Me.txtChartOfAccountKey.DataFieldName = NortaNix.SU.Fields.ChartOfAccountKey
        Me.txtChartOfAccountKey.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtChartOfAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKey.LabelText = "Chart of Account Number"
        Me.txtChartOfAccountKey.Location = New System.Drawing.Point(12, 6)
        Me.txtChartOfAccountKey.MaxLength = 36
        Me.txtChartOfAccountKey.Name = "txtChartOfAccountKey"
        Me.txtChartOfAccountKey.Required = True
        Me.txtChartOfAccountKey.RequiresAdditionalValidation = True
        Me.txtChartOfAccountKey.SasForm = Me
        Me.txtChartOfAccountKey.Size = New System.Drawing.Size(390, 24)
        Me.txtChartOfAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKey.TabIndex = 0
        Me.txtChartOfAccountKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtChartOfAccountKey.txtEntryValue = CType(resources.GetObject("txtChartOfAccountKey.txtEntryValue"), Object)
        Me.txtChartOfAccountKey.ValidationMask = "0123456789 "
        '
        'txtTransactionDescription
        '
        Me.txtTransactionDescription.DataFieldName = NortaNix.SU.Fields.TransactionDescription
        Me.txtTransactionDescription.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtTransactionDescription.FieldSequence = CType(4, Short)
        Me.txtTransactionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTransactionDescription.LabelText = "Transaction Description"
        Me.txtTransactionDescription.Location = New System.Drawing.Point(12, 99)
        Me.txtTransactionDescription.MaxLength = 40
        Me.txtTransactionDescription.Name = "txtTransactionDescription"
        Me.txtTransactionDescription.Required = True
        Me.txtTransactionDescription.SasForm = Me
        Me.txtTransactionDescription.SearchImage = JalnoRen.SasControls.SearchImages.FilterSearchRecords
        Me.txtTransactionDescription.Size = New System.Drawing.Size(434, 22)
        Me.txtTransactionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtTransactionDescription.TabIndex = 5
        Me.txtTransactionDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTransactionDescription.ValidationMessageReference = Nothing
        '
        'txtNetEntry
        '
        Me.txtNetEntry.DataFieldName = NortaNix.SU.Fields.NetEntry
        Me.txtNetEntry.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtNetEntry.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtNetEntry.FieldSequence = CType(3, Short)
        Me.txtNetEntry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNetEntry.LabelText = "Amount"
        Me.txtNetEntry.Location = New System.Drawing.Point(12, 75)
        Me.txtNetEntry.MaxLength = 14
        Me.txtNetEntry.Name = "txtNetEntry"
        Me.txtNetEntry.Required = True
        Me.txtNetEntry.SasForm = Me
        Me.txtNetEntry.SearchImage = JalnoRen.SasControls.SearchImages.FilterSearchRecords
        Me.txtNetEntry.Size = New System.Drawing.Size(250, 24)
        Me.txtNetEntry.SuDataControl = Me.dcMainDataControl
        Me.txtNetEntry.TabIndex = 3
        Me.txtNetEntry.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtNetEntry.ValidationMessageReference = Nothing
        '
        'txtReferenceNumber
        '
        Me.txtReferenceNumber.DataFieldName = NortaNix.SU.Fields.TransactionReferenceNumber
        Me.txtReferenceNumber.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtReferenceNumber.FieldSequence = CType(2, Short)
        Me.txtReferenceNumber.Incrementable = True
        Me.txtReferenceNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReferenceNumber.LabelText = "Reference Number"
        Me.txtReferenceNumber.Location = New System.Drawing.Point(12, 53)
        Me.txtReferenceNumber.MaxLength = 12
        Me.txtReferenceNumber.Name = "txtReferenceNumber"
        Me.txtReferenceNumber.SasForm = Me
        Me.txtReferenceNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterSearchRecords
        Me.txtReferenceNumber.Size = New System.Drawing.Size(281, 22)
        Me.txtReferenceNumber.SuDataControl = Me.dcMainDataControl
        Me.txtReferenceNumber.TabIndex = 2
        Me.txtReferenceNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtReferenceNumber.ValidationMessageReference = Nothing
        '
        'txtEntryDate
        '
        Me.txtEntryDate.DataFieldName = NortaNix.SU.Fields.EntryDate
        Me.txtEntryDate.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtEntryDate.FieldSequence = CType(1, Short)
        Me.txtEntryDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntryDate.LabelText = "Entry Date"
        Me.txtEntryDate.Location = New System.Drawing.Point(12, 30)
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Required = True
        Me.txtEntryDate.SasForm = Me
        Me.txtEntryDate.Size = New System.Drawing.Size(250, 23)
        Me.txtEntryDate.SuDataControl = Me.dcMainDataControl
        Me.txtEntryDate.TabIndex = 1
        Me.txtEntryDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEntryDate.ValidationMessageReference = Nothing
        '
        'txtPurchaseOrderKey
        '
        Me.txtPurchaseOrderKey.DataFieldName = NortaNix.SU.Fields.PurchaseOrderKey
        Me.txtPurchaseOrderKey.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtPurchaseOrderKey.FieldSequence = CType(7, Short)
        Me.txtPurchaseOrderKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderKey.LabelText = "Purchase Order Number"
        Me.txtPurchaseOrderKey.Location = New System.Drawing.Point(12, 165)
        Me.txtPurchaseOrderKey.MaxLength = 15
        Me.txtPurchaseOrderKey.Name = "txtPurchaseOrderKey"
        Me.txtPurchaseOrderKey.RequiresAdditionalValidation = True
        Me.txtPurchaseOrderKey.SasForm = Me
        Me.txtPurchaseOrderKey.Size = New System.Drawing.Size(355, 22)
        Me.txtPurchaseOrderKey.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderKey.TabIndex = 8
        Me.txtPurchaseOrderKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPurchaseOrderKey.ValidationMessageReference = Nothing
        '
        'txtInvoiceKey
        '
        Me.txtInvoiceKey.DataFieldName = NortaNix.SU.Fields.InvoiceKey
        Me.txtInvoiceKey.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtInvoiceKey.FieldSequence = CType(6, Short)
        Me.txtInvoiceKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceKey.LabelText = "Invoice Number"
        Me.txtInvoiceKey.Location = New System.Drawing.Point(12, 143)
        Me.txtInvoiceKey.MaxLength = 15
        Me.txtInvoiceKey.Name = "txtInvoiceKey"
        Me.txtInvoiceKey.RequiresAdditionalValidation = True
        Me.txtInvoiceKey.SasForm = Me
        Me.txtInvoiceKey.Size = New System.Drawing.Size(355, 22)
        Me.txtInvoiceKey.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceKey.TabIndex = 7
        Me.txtInvoiceKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtInvoiceKey.ValidationMessageReference = Nothing
        '
        'txtCostCenter
        '
        Me.txtCostCenter.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCostCenter.DataFieldName = NortaNix.SU.Fields.CostCenterID
        Me.txtCostCenter.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtCostCenter.EditType = JalnoRen.SasControls.EditTypes.Alpha
        Me.txtCostCenter.FieldSequence = CType(8, Short)
        Me.txtCostCenter.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCostCenter.LabelText = "Cost Center ID"
        Me.txtCostCenter.Location = New System.Drawing.Point(12, 187)
        Me.txtCostCenter.MaxLength = 10
        Me.txtCostCenter.Name = "txtCostCenter"
        Me.txtCostCenter.SasForm = Me
        Me.txtCostCenter.Size = New System.Drawing.Size(302, 24)
        Me.txtCostCenter.SuDataControl = Me.dcMainDataControl
        Me.txtCostCenter.TabIndex = 9
        Me.txtCostCenter.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtCostCenter.txtEntryValue = CType(resources.GetObject("txtCostCenter.txtEntryValue"), Object)
        Me.txtCostCenter.ValidationMessageReference = Nothing
        '
        'txtDebitCredit
        '
        Me.txtDebitCredit.DataFieldName = NortaNix.SU.Fields.DebitDefault
        Me.txtDebitCredit.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtDebitCredit.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDebitCredit.Location = New System.Drawing.Point(262, 75)
        Me.txtDebitCredit.Name = "txtDebitCredit"
        Me.txtDebitCredit.OverrideHelpTopic = "CSH-GL_Manual_Journal_Entries_Debit_Credit_Field.htm"
        Me.txtDebitCredit.Required = True
        Me.txtDebitCredit.SasForm = Me
        Me.txtDebitCredit.SearchAddButton = False
        Me.txtDebitCredit.SearchEditButton = False
        Me.txtDebitCredit.Size = New System.Drawing.Size(94, 24)
        Me.txtDebitCredit.SuDataControl = Me.dcMainDataControl
        Me.txtDebitCredit.TabIndex = 4
        Me.txtDebitCredit.Tag = ""
        Me.txtDebitCredit.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDebitCredit.txtEntryValue = CType(resources.GetObject("txtDebitCredit.txtEntryValue"), Object)
        '
        'grdTotals
        '
        Me.grdTotals.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grdTotals.DataView = Nothing
        Me.grdTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTotals.Editable = JalnoRen.SasControls.GridEditOptions.UpdateOnly
        Me.grdTotals.EditableGrid = False
        Me.grdTotals.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.VerticalData
        Me.grdTotals.Location = New System.Drawing.Point(0, 0)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Size = New System.Drawing.Size(327, 338)
        Me.grdTotals.TabIndex = 0
        Me.grdTotals.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdTotals.TabStop = False
        Me.grdTotals.Text = "Batch Totals"
        '
        'grdDetail
        '
        Me.grdDetail.AddBlankLine = True
        Me.grdDetail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.TransactionsGL
        Me.grdDetail.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.Transactions
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.DeleteButton = True
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(784, 97)
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.TabStop = False
        Me.grdDetail.Text = "Batch Entries"
        '
        'sbFyTotals
        '
        Me.sbFyTotals.Location = New System.Drawing.Point(0, 447)
        Me.sbFyTotals.Name = "sbFyTotals"
        Me.sbFyTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        sbpCOAName.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbpCOAName.Key = "COAName"
        sbpCOAName.MinWidth = 0
        sbpCOAName.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbpCOAName.Width = 300
        sbpBudgetAmount.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbpBudgetAmount.Key = "Budget"
        sbpBudgetAmount.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbpBudgetAmount.Text = "Budget: 0.00"
        sbpBudgetAmount.Width = 150
        sbpYearToDate.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbpYearToDate.Key = "YearToDate"
        sbpYearToDate.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbpYearToDate.Text = "Year to Date: 0.00"
        sbpYearToDate.Width = 150
        Me.sbFyTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {sbpCOAName, sbpBudgetAmount, sbpYearToDate})
        Me.sbFyTotals.Size = New System.Drawing.Size(788, 23)
        Me.sbFyTotals.TabIndex = 8
        Me.sbFyTotals.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Standard
        '
        'frmGLManualJournalEntries
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.GL
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.FormType = NortaNix.SU.FormTypes.MainMaintenanceDetail
        Me.KeyFieldName = NortaNix.SU.Fields.TransactionKey
        Me.Name = "frmGLManualJournalEntries"
        Me.NavigationGrid = Me.grdDetail
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GLMJSearchEntries
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].TransactionMJSelect
        Me.SearchCaption = "Manual Journal Entries Search"
        Me.ShowPrintGrid = True
        Me.Text = "Manual Journal Entries"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.tscManualJournals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tscManualJournals.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        Me.splMJ.Panel1.ResumeLayout(False)
        Me.splMJ.Panel2.ResumeLayout(False)
        Me.splMJ.ResumeLayout(False)
        Me.splMjTop.Panel1.ResumeLayout(False)
        Me.splMjTop.Panel2.ResumeLayout(False)
        Me.splMjTop.ResumeLayout(False)
        Me.panMainEntry.ResumeLayout(False)
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbFyTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
