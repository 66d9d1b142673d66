<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlAdjustPostedEntries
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlAdjustPostedEntries))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpAP = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.lblAP = New System.Windows.Forms.Label
        Me.grpAccrual = New System.Windows.Forms.GroupBox
        Me.txtInvoiceNumber = New JalnoRen.SasControls.SUEntry
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.grpCash = New System.Windows.Forms.GroupBox
        Me.txtApCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtApCheckTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtApCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.grdAPDetail = New JalnoRen.SasControls.SuGrid
        Me.tpPR = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splInvoices = New JalnoRen.SasControls.suSplitter
        Me.lblPR = New System.Windows.Forms.Label
        Me.txtPrCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPrCheckTypeLkupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPrCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.grdPRDetail = New JalnoRen.SasControls.SuGrid
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpAP.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.grpAccrual.SuspendLayout()
        Me.grpCash.SuspendLayout()
        CType(Me.grdAPDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPR.SuspendLayout()
        Me.splInvoices.Panel1.SuspendLayout()
        Me.splInvoices.Panel2.SuspendLayout()
        Me.splInvoices.SuspendLayout()
        CType(Me.grdPRDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.DataGroup = "AP"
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
        'tpAP
        '
        Me.tpAP.Controls.Add(Me.splMain)
        Me.tpAP.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAP.Name = "tpAP"
        Me.tpAP.Size = New System.Drawing.Size(995, 520)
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
        Me.splMain.Panel1.Controls.Add(Me.lblAP)
        Me.splMain.Panel1.Controls.Add(Me.grpAccrual)
        Me.splMain.Panel1.Controls.Add(Me.grpCash)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdAPDetail)
        Me.splMain.Size = New System.Drawing.Size(995, 520)
        Me.splMain.SplitterDistance = 138
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'lblAP
        '
        Me.lblAP.AutoSize = True
        Me.lblAP.Location = New System.Drawing.Point(760, 26)
        Me.lblAP.Name = "lblAP"
        Me.lblAP.Size = New System.Drawing.Size(0, 13)
        Me.lblAP.TabIndex = 4
        '
        'grpAccrual
        '
        Me.grpAccrual.Controls.Add(Me.txtInvoiceNumber)
        Me.grpAccrual.Controls.Add(Me.txtVendorKey)
        Me.grpAccrual.Location = New System.Drawing.Point(344, 14)
        Me.grpAccrual.Name = "grpAccrual"
        Me.grpAccrual.Size = New System.Drawing.Size(400, 106)
        Me.grpAccrual.TabIndex = 1
        Me.grpAccrual.TabStop = False
        Me.grpAccrual.Text = "Accrual"
        '
        'txtInvoiceNumber
        '
        Me.txtInvoiceNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtInvoiceNumber.CompositeKey = True
        Me.txtInvoiceNumber.DataFieldName = NortaNix.SU.Fields.apin_InvoiceNumber
        Me.txtInvoiceNumber.DataTableName = NortaNix.SU.Tables.apInvoices
        Me.txtInvoiceNumber.FieldSequence = CType(3, Short)
        Me.txtInvoiceNumber.IDColumn = True
        Me.txtInvoiceNumber.IgnoreEdit = True
        Me.txtInvoiceNumber.IgnoreSave = True
        Me.txtInvoiceNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceNumber.LabelText = "Invoice Number"
        Me.txtInvoiceNumber.Location = New System.Drawing.Point(16, 43)
        Me.txtInvoiceNumber.MaxLength = 15
        Me.txtInvoiceNumber.Name = "txtInvoiceNumber"
        Me.txtInvoiceNumber.Required = True
        Me.txtInvoiceNumber.SasForm = Me
        Me.txtInvoiceNumber.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtInvoiceNumber.SearchPerform = False
        Me.txtInvoiceNumber.Size = New System.Drawing.Size(345, 24)
        Me.txtInvoiceNumber.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceNumber.TabIndex = 1
        Me.txtInvoiceNumber.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtInvoiceNumber.ValidationMessageReference = Nothing
        '
        'txtVendorKey
        '
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.CompositeKey = True
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.apin_VendorKey
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.apInvoices
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.Key
        Me.txtVendorKey.FieldSequence = CType(2, Short)
        Me.txtVendorKey.IgnoreEdit = True
        Me.txtVendorKey.IgnoreSave = True
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(16, 19)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.Required = True
        Me.txtVendorKey.RequiresAdditionalValidation = True
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(292, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 0
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), Object)
        '
        'grpCash
        '
        Me.grpCash.Controls.Add(Me.txtApCheckingAccountKey)
        Me.grpCash.Controls.Add(Me.txtApCheckTypeLkUpKey)
        Me.grpCash.Controls.Add(Me.txtApCheckNumber)
        Me.grpCash.Location = New System.Drawing.Point(22, 14)
        Me.grpCash.Name = "grpCash"
        Me.grpCash.Size = New System.Drawing.Size(302, 106)
        Me.grpCash.TabIndex = 0
        Me.grpCash.TabStop = False
        Me.grpCash.Text = "Cash"
        '
        'txtApCheckingAccountKey
        '
        Me.txtApCheckingAccountKey.CompositeKey = True
        Me.txtApCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.aptr_CheckingAccountKey
        Me.txtApCheckingAccountKey.DataTableName = NortaNix.SU.Tables.apTransactionAllocations
        Me.txtApCheckingAccountKey.IDColumn = True
        Me.txtApCheckingAccountKey.IgnoreEdit = True
        Me.txtApCheckingAccountKey.IgnoreSave = True
        Me.txtApCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtApCheckingAccountKey.Location = New System.Drawing.Point(6, 43)
        Me.txtApCheckingAccountKey.MaxLength = 0
        Me.txtApCheckingAccountKey.Name = "txtApCheckingAccountKey"
        Me.txtApCheckingAccountKey.Required = True
        Me.txtApCheckingAccountKey.SasForm = Me
        Me.txtApCheckingAccountKey.SearchAddButton = False
        Me.txtApCheckingAccountKey.SearchEditButton = False
        Me.txtApCheckingAccountKey.Size = New System.Drawing.Size(287, 24)
        Me.txtApCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtApCheckingAccountKey.TabIndex = 1
        Me.txtApCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtApCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtApCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtApCheckTypeLkUpKey
        '
        Me.txtApCheckTypeLkUpKey.CompositeKey = True
        Me.txtApCheckTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.aptr_CheckTypeLkUpKey
        Me.txtApCheckTypeLkUpKey.DataTableName = NortaNix.SU.Tables.apTransactionAllocations
        Me.txtApCheckTypeLkUpKey.IDColumn = True
        Me.txtApCheckTypeLkUpKey.IgnoreEdit = True
        Me.txtApCheckTypeLkUpKey.IgnoreSave = True
        Me.txtApCheckTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApCheckTypeLkUpKey.LabelText = "Check Type"
        Me.txtApCheckTypeLkUpKey.Location = New System.Drawing.Point(6, 19)
        Me.txtApCheckTypeLkUpKey.MaxLength = 0
        Me.txtApCheckTypeLkUpKey.Name = "txtApCheckTypeLkUpKey"
        Me.txtApCheckTypeLkUpKey.Required = True
        Me.txtApCheckTypeLkUpKey.SasForm = Me
        Me.txtApCheckTypeLkUpKey.SearchAddButton = False
        Me.txtApCheckTypeLkUpKey.SearchEditButton = False
        Me.txtApCheckTypeLkUpKey.Size = New System.Drawing.Size(287, 24)
        Me.txtApCheckTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtApCheckTypeLkUpKey.TabIndex = 0
        Me.txtApCheckTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtApCheckTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtApCheckTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtApCheckNumber
        '
        Me.txtApCheckNumber.AllowComma = False
        Me.txtApCheckNumber.AllowDecimals = False
        Me.txtApCheckNumber.AllowNegatives = False
        Me.txtApCheckNumber.CompositeKey = True
        Me.txtApCheckNumber.DataFieldName = NortaNix.SU.Fields.aptr_CheckNumber
        Me.txtApCheckNumber.DataTableName = NortaNix.SU.Tables.apTransactionAllocations
        Me.txtApCheckNumber.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtApCheckNumber.IDColumn = True
        Me.txtApCheckNumber.IgnoreEdit = True
        Me.txtApCheckNumber.IgnoreSave = True
        Me.txtApCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApCheckNumber.LabelText = "Check Number"
        Me.txtApCheckNumber.Location = New System.Drawing.Point(6, 67)
        Me.txtApCheckNumber.MaxLength = 9
        Me.txtApCheckNumber.Name = "txtApCheckNumber"
        Me.txtApCheckNumber.Required = True
        Me.txtApCheckNumber.SasForm = Me
        Me.txtApCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtApCheckNumber.SearchPerform = False
        Me.txtApCheckNumber.Size = New System.Drawing.Size(236, 22)
        Me.txtApCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtApCheckNumber.TabIndex = 2
        Me.txtApCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'grdAPDetail
        '
        Me.grdAPDetail.DataView = Nothing
        Me.grdAPDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAPDetail.IgnoreDataChanged = True
        Me.grdAPDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdAPDetail.Name = "grdAPDetail"
        Me.grdAPDetail.Size = New System.Drawing.Size(991, 374)
        Me.grdAPDetail.TabIndex = 0
        Me.grdAPDetail.Text = "Check Detail"
        '
        'tpPR
        '
        Me.tpPR.Controls.Add(Me.splInvoices)
        Me.tpPR.Location = New System.Drawing.Point(1, 23)
        Me.tpPR.Name = "tpPR"
        Me.tpPR.Size = New System.Drawing.Size(995, 520)
        '
        'splInvoices
        '
        Me.splInvoices.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splInvoices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splInvoices.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splInvoices.Location = New System.Drawing.Point(0, 0)
        Me.splInvoices.Name = "splInvoices"
        Me.splInvoices.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splInvoices.Panel1
        '
        Me.splInvoices.Panel1.Controls.Add(Me.lblPR)
        Me.splInvoices.Panel1.Controls.Add(Me.txtPrCheckingAccountKey)
        Me.splInvoices.Panel1.Controls.Add(Me.txtPrCheckTypeLkupKey)
        Me.splInvoices.Panel1.Controls.Add(Me.txtPrCheckNumber)
        '
        'splInvoices.Panel2
        '
        Me.splInvoices.Panel2.Controls.Add(Me.grdPRDetail)
        Me.splInvoices.Size = New System.Drawing.Size(995, 520)
        Me.splInvoices.SplitterDistance = 99
        Me.splInvoices.TabIndex = 0
        Me.splInvoices.TabStop = False
        '
        'lblPR
        '
        Me.lblPR.AutoSize = True
        Me.lblPR.Location = New System.Drawing.Point(352, 14)
        Me.lblPR.Name = "lblPR"
        Me.lblPR.Size = New System.Drawing.Size(0, 13)
        Me.lblPR.TabIndex = 3
        '
        'txtPrCheckingAccountKey
        '
        Me.txtPrCheckingAccountKey.CompositeKey = True
        Me.txtPrCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.aptr_CheckingAccountKey
        Me.txtPrCheckingAccountKey.DataTableName = NortaNix.SU.Tables.apTransactionAllocations
        Me.txtPrCheckingAccountKey.IDColumn = True
        Me.txtPrCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtPrCheckingAccountKey.Location = New System.Drawing.Point(23, 38)
        Me.txtPrCheckingAccountKey.MaxLength = 0
        Me.txtPrCheckingAccountKey.Name = "txtPrCheckingAccountKey"
        Me.txtPrCheckingAccountKey.Required = True
        Me.txtPrCheckingAccountKey.SasForm = Me
        Me.txtPrCheckingAccountKey.SearchAddButton = False
        Me.txtPrCheckingAccountKey.SearchEditButton = False
        Me.txtPrCheckingAccountKey.Size = New System.Drawing.Size(287, 24)
        Me.txtPrCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtPrCheckingAccountKey.TabIndex = 1
        Me.txtPrCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtPrCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtPrCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtPrCheckTypeLkupKey
        '
        Me.txtPrCheckTypeLkupKey.CompositeKey = True
        Me.txtPrCheckTypeLkupKey.DataFieldName = NortaNix.SU.Fields.aptr_CheckTypeLkUpKey
        Me.txtPrCheckTypeLkupKey.DataTableName = NortaNix.SU.Tables.apTransactionAllocations
        Me.txtPrCheckTypeLkupKey.IDColumn = True
        Me.txtPrCheckTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrCheckTypeLkupKey.LabelText = "Check Type"
        Me.txtPrCheckTypeLkupKey.Location = New System.Drawing.Point(23, 14)
        Me.txtPrCheckTypeLkupKey.MaxLength = 0
        Me.txtPrCheckTypeLkupKey.Name = "txtPrCheckTypeLkupKey"
        Me.txtPrCheckTypeLkupKey.Required = True
        Me.txtPrCheckTypeLkupKey.SasForm = Me
        Me.txtPrCheckTypeLkupKey.SearchAddButton = False
        Me.txtPrCheckTypeLkupKey.SearchEditButton = False
        Me.txtPrCheckTypeLkupKey.Size = New System.Drawing.Size(287, 24)
        Me.txtPrCheckTypeLkupKey.SuDataControl = Me.dcMainDataControl
        Me.txtPrCheckTypeLkupKey.TabIndex = 0
        Me.txtPrCheckTypeLkupKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtPrCheckTypeLkupKey.txtEntryValue = CType(resources.GetObject("txtPrCheckTypeLkupKey.txtEntryValue"), Object)
        '
        'txtPrCheckNumber
        '
        Me.txtPrCheckNumber.AllowComma = False
        Me.txtPrCheckNumber.AllowDecimals = False
        Me.txtPrCheckNumber.AllowNegatives = False
        Me.txtPrCheckNumber.CompositeKey = True
        Me.txtPrCheckNumber.DataFieldName = NortaNix.SU.Fields.aptr_CheckNumber
        Me.txtPrCheckNumber.DataTableName = NortaNix.SU.Tables.apTransactionAllocations
        Me.txtPrCheckNumber.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtPrCheckNumber.IDColumn = True
        Me.txtPrCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrCheckNumber.LabelText = "Check Number"
        Me.txtPrCheckNumber.Location = New System.Drawing.Point(23, 62)
        Me.txtPrCheckNumber.MaxLength = 9
        Me.txtPrCheckNumber.Name = "txtPrCheckNumber"
        Me.txtPrCheckNumber.Required = True
        Me.txtPrCheckNumber.SasForm = Me
        Me.txtPrCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtPrCheckNumber.SearchPerform = False
        Me.txtPrCheckNumber.Size = New System.Drawing.Size(236, 22)
        Me.txtPrCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtPrCheckNumber.TabIndex = 2
        Me.txtPrCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'grdPRDetail
        '
        Me.grdPRDetail.DataView = Nothing
        Me.grdPRDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPRDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdPRDetail.Name = "grdPRDetail"
        Me.grdPRDetail.Size = New System.Drawing.Size(991, 413)
        Me.grdPRDetail.SortColumns = 0
        Me.grdPRDetail.TabIndex = 0
        Me.grdPRDetail.Text = "Expense Detail"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpShared)
        Me.tcMain.Controls.Add(Me.tpAP)
        Me.tcMain.Controls.Add(Me.tpPR)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.tpShared
        Me.tcMain.Size = New System.Drawing.Size(999, 546)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "AP"
        UltraTab1.TabPage = Me.tpAP
        UltraTab1.Text = "Accounts Payable"
        UltraTab2.Key = "PR"
        UltraTab2.TabPage = Me.tpPR
        UltraTab2.Text = "Payroll"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(995, 520)
        '
        'frmGlAdjustPostedEntries
        '
        Me.ClientSize = New System.Drawing.Size(999, 616)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "frmGlAdjustPostedEntries"
        Me.PrintableGrid = Me.grdAPDetail
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Adjust Posted Entries"
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpAP.ResumeLayout(False)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel1.PerformLayout()
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.grpAccrual.ResumeLayout(False)
        Me.grpCash.ResumeLayout(False)
        CType(Me.grdAPDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPR.ResumeLayout(False)
        Me.splInvoices.Panel1.ResumeLayout(False)
        Me.splInvoices.Panel1.PerformLayout()
        Me.splInvoices.Panel2.ResumeLayout(False)
        Me.splInvoices.ResumeLayout(False)
        CType(Me.grdPRDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpAP As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtApCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtApCheckTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtApCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents tpPR As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents splInvoices As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdPRDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdAPDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents grpAccrual As System.Windows.Forms.GroupBox
    Friend WithEvents txtInvoiceNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPrCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPrCheckTypeLkupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPrCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpCash As System.Windows.Forms.GroupBox
    Friend WithEvents lblPR As System.Windows.Forms.Label
    Friend WithEvents lblAP As System.Windows.Forms.Label
End Class
