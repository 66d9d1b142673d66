Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), System.CLSCompliant(False)> Partial Class frmApCheckPrint
    Inherits frmApMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApCheckPrint))
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpBatch = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panBatchOptions = New System.Windows.Forms.Panel
        Me.grdSelect = New JalnoRen.SasControls.SuGrid
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpVoucher = New System.Windows.Forms.GroupBox
        Me.txtApprovalDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtVerificationDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkDirectDeposit = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.tpChecks = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panCheckPrint = New System.Windows.Forms.Panel
        Me.txtEndingVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.dcCheckPrint = New JalnoRen.SasControls.SuDataControl
        Me.txtStartingVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.txtStartingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.tpNegativeChecks = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdInvoices = New JalnoRen.SasControls.SuGrid
        Me.tcChecks = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.dlgChecksSave = New System.Windows.Forms.SaveFileDialog
        Me.tpBatch.SuspendLayout()
        Me.panBatchOptions.SuspendLayout()
        CType(Me.grdSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVoucher.SuspendLayout()
        CType(Me.chkDirectDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpChecks.SuspendLayout()
        Me.panCheckPrint.SuspendLayout()
        Me.tpNegativeChecks.SuspendLayout()
        CType(Me.grdInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcChecks.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.ReloadOnSave = True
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
        '
        'tpBatch
        '
        Me.tpBatch.Controls.Add(Me.panBatchOptions)
        Me.tpBatch.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpBatch.Name = "tpBatch"
        Me.tpBatch.Size = New System.Drawing.Size(709, 208)
        '
        'panBatchOptions
        '
        Me.panBatchOptions.AutoScroll = True
        Me.panBatchOptions.Controls.Add(Me.grdSelect)
        Me.panBatchOptions.Controls.Add(Me.txtCheckDate)
        Me.panBatchOptions.Controls.Add(Me.grpVoucher)
        Me.panBatchOptions.Controls.Add(Me.chkDirectDeposit)
        Me.panBatchOptions.Controls.Add(Me.txtMonth)
        Me.panBatchOptions.Controls.Add(Me.txtBatchDescription)
        Me.panBatchOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBatchOptions.Location = New System.Drawing.Point(0, 0)
        Me.panBatchOptions.Name = "panBatchOptions"
        Me.panBatchOptions.Size = New System.Drawing.Size(709, 208)
        Me.panBatchOptions.TabIndex = 0
        '
        'grdSelect
        '
        Me.grdSelect.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.OnSearchGrid
        Me.grdSelect.AllowFiltering = True
        Me.grdSelect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdSelect.DataTableName = NortaNix.SU.Tables.Batches
        Me.grdSelect.DataView = Nothing
        Me.grdSelect.DoValidate = False
        Me.grdSelect.Editable = JalnoRen.SasControls.GridEditOptions.ReadAndUpdate
        Me.grdSelect.ImageList = Me.imgList
        Me.grdSelect.Location = New System.Drawing.Point(287, 53)
        Me.grdSelect.Name = "grdSelect"
        Me.grdSelect.SearchPerform = False
        Me.grdSelect.Size = New System.Drawing.Size(419, 151)
        Me.grdSelect.SortColumns = 0
        Me.grdSelect.SuDataControl = Me.dcMainDataControl
        Me.grdSelect.TabIndex = 5
        Me.grdSelect.Text = "Select Invoices to Pay Batches"
        Me.grdSelect.ValidateColumnType = False
        '
        'txtCheckDate
        '
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.CheckDate
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.APBatches
        Me.txtCheckDate.FieldSequence = CType(13, Short)
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(27, 72)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.Required = True
        Me.txtCheckDate.RequiresAdditionalValidation = True
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(226, 23)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 2
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grpVoucher
        '
        Me.grpVoucher.Controls.Add(Me.txtApprovalDate)
        Me.grpVoucher.Controls.Add(Me.txtVerificationDate)
        Me.grpVoucher.Location = New System.Drawing.Point(11, 124)
        Me.grpVoucher.Name = "grpVoucher"
        Me.grpVoucher.Size = New System.Drawing.Size(254, 80)
        Me.grpVoucher.TabIndex = 4
        Me.grpVoucher.TabStop = False
        Me.grpVoucher.Text = "Voucher Jacket Information"
        '
        'txtApprovalDate
        '
        Me.txtApprovalDate.DataFieldName = NortaNix.SU.Fields.ApprovalDate
        Me.txtApprovalDate.DataTableName = NortaNix.SU.Tables.APBatches
        Me.txtApprovalDate.DoDefault = False
        Me.txtApprovalDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalDate.LabelText = "Approval Date"
        Me.txtApprovalDate.Location = New System.Drawing.Point(15, 47)
        Me.txtApprovalDate.Name = "txtApprovalDate"
        Me.txtApprovalDate.SasForm = Me
        Me.txtApprovalDate.Size = New System.Drawing.Size(226, 23)
        Me.txtApprovalDate.SuDataControl = Me.dcMainDataControl
        Me.txtApprovalDate.TabIndex = 1
        Me.txtApprovalDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtApprovalDate.ValidationMessageReference = Nothing
        '
        'txtVerificationDate
        '
        Me.txtVerificationDate.DataFieldName = NortaNix.SU.Fields.VerificationDate
        Me.txtVerificationDate.DataTableName = NortaNix.SU.Tables.APBatches
        Me.txtVerificationDate.DoDefault = False
        Me.txtVerificationDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVerificationDate.LabelText = "Verification Date"
        Me.txtVerificationDate.Location = New System.Drawing.Point(15, 24)
        Me.txtVerificationDate.Name = "txtVerificationDate"
        Me.txtVerificationDate.SasForm = Me
        Me.txtVerificationDate.Size = New System.Drawing.Size(226, 23)
        Me.txtVerificationDate.SuDataControl = Me.dcMainDataControl
        Me.txtVerificationDate.TabIndex = 0
        Me.txtVerificationDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtVerificationDate.ValidationMessageReference = Nothing
        '
        'chkDirectDeposit
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkDirectDeposit.Appearance = Appearance6
        Me.chkDirectDeposit.DataFieldName = NortaNix.SU.Fields.Override
        Me.chkDirectDeposit.DataTableName = NortaNix.SU.Tables.APBatches
        Me.chkDirectDeposit.Location = New System.Drawing.Point(26, 36)
        Me.chkDirectDeposit.Name = "chkDirectDeposit"
        Me.chkDirectDeposit.Size = New System.Drawing.Size(128, 36)
        Me.chkDirectDeposit.SuDataControl = Me.dcMainDataControl
        Me.chkDirectDeposit.TabIndex = 1
        Me.chkDirectDeposit.Text = "Override - No Direct Deposit"
        Me.chkDirectDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.Month
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.suDate
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(27, 95)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(214, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 3
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtBatchDescription.DefaultText = "Print Checks"
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(27, 14)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Pencil
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(499, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'tpChecks
        '
        Me.tpChecks.Controls.Add(Me.panCheckPrint)
        Me.tpChecks.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpChecks.Name = "tpChecks"
        Me.tpChecks.Size = New System.Drawing.Size(709, 208)
        '
        'panCheckPrint
        '
        Me.panCheckPrint.AutoScroll = True
        Me.panCheckPrint.Controls.Add(Me.txtEndingVendorKey)
        Me.panCheckPrint.Controls.Add(Me.txtStartingVendorKey)
        Me.panCheckPrint.Controls.Add(Me.txtEndingCheckNumber)
        Me.panCheckPrint.Controls.Add(Me.txtStartingCheckNumber)
        Me.panCheckPrint.Controls.Add(Me.txtCheckingAccountKey)
        Me.panCheckPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panCheckPrint.Location = New System.Drawing.Point(0, 0)
        Me.panCheckPrint.Name = "panCheckPrint"
        Me.panCheckPrint.Size = New System.Drawing.Size(709, 208)
        Me.panCheckPrint.TabIndex = 0
        '
        'txtEndingVendorKey
        '
        Me.txtEndingVendorKey.DataFieldName = NortaNix.SU.Fields.VendorID
        Me.txtEndingVendorKey.EditType = JalnoRen.SasControls.EditTypes.suComboControl
        Me.txtEndingVendorKey.IgnoreComboLoad = True
        Me.txtEndingVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingVendorKey.LabelText = "Ending Vendor"
        Me.txtEndingVendorKey.Location = New System.Drawing.Point(22, 114)
        Me.txtEndingVendorKey.MaxLength = 10
        Me.txtEndingVendorKey.Name = "txtEndingVendorKey"
        Me.txtEndingVendorKey.SasForm = Me
        Me.txtEndingVendorKey.SearchAddButton = False
        Me.txtEndingVendorKey.SearchEditButton = False
        Me.txtEndingVendorKey.Size = New System.Drawing.Size(540, 24)
        Me.txtEndingVendorKey.SuDataControl = Me.dcCheckPrint
        Me.txtEndingVendorKey.TabIndex = 4
        Me.txtEndingVendorKey.Tag = ""
        Me.txtEndingVendorKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtEndingVendorKey.TextTrim = False
        Me.txtEndingVendorKey.txtEntryValue = CType(resources.GetObject("txtEndingVendorKey.txtEntryValue"), Object)
        '
        'txtStartingVendorKey
        '
        Me.txtStartingVendorKey.DataFieldName = NortaNix.SU.Fields.VendorID
        Me.txtStartingVendorKey.EditType = JalnoRen.SasControls.EditTypes.suComboControl
        Me.txtStartingVendorKey.IgnoreComboLoad = True
        Me.txtStartingVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingVendorKey.LabelText = "Starting Vendor"
        Me.txtStartingVendorKey.Location = New System.Drawing.Point(22, 90)
        Me.txtStartingVendorKey.Name = "txtStartingVendorKey"
        Me.txtStartingVendorKey.SasForm = Me
        Me.txtStartingVendorKey.SearchAddButton = False
        Me.txtStartingVendorKey.SearchEditButton = False
        Me.txtStartingVendorKey.Size = New System.Drawing.Size(540, 24)
        Me.txtStartingVendorKey.SuDataControl = Me.dcCheckPrint
        Me.txtStartingVendorKey.TabIndex = 3
        Me.txtStartingVendorKey.Tag = ""
        Me.txtStartingVendorKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtStartingVendorKey.TextTrim = False
        Me.txtStartingVendorKey.txtEntryValue = CType(resources.GetObject("txtStartingVendorKey.txtEntryValue"), Object)
        '
        'txtEndingCheckNumber
        '
        Me.txtEndingCheckNumber.AllowComma = False
        Me.txtEndingCheckNumber.AllowDecimals = False
        Me.txtEndingCheckNumber.AllowNegatives = False
        Me.txtEndingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.suIntCtrl
        Me.txtEndingCheckNumber.Enabled = False
        Me.txtEndingCheckNumber.IgnoreEdit = True
        Me.txtEndingCheckNumber.IgnoreValidate = True
        Me.txtEndingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingCheckNumber.LabelText = "Ending Check Number"
        Me.txtEndingCheckNumber.Location = New System.Drawing.Point(22, 68)
        Me.txtEndingCheckNumber.MaxLength = 10
        Me.txtEndingCheckNumber.Name = "txtEndingCheckNumber"
        Me.txtEndingCheckNumber.SasForm = Me
        Me.txtEndingCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtEndingCheckNumber.Size = New System.Drawing.Size(238, 22)
        Me.txtEndingCheckNumber.TabIndex = 2
        Me.txtEndingCheckNumber.Tag = "CorrectEndingCheck"
        Me.txtEndingCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtEndingCheckNumber.TextBoxReadOnly = True
        '
        'txtStartingCheckNumber
        '
        Me.txtStartingCheckNumber.AllowComma = False
        Me.txtStartingCheckNumber.AllowDecimals = False
        Me.txtStartingCheckNumber.AllowNegatives = False
        Me.txtStartingCheckNumber.AllowZeros = False
        Me.txtStartingCheckNumber.DataFieldName = NortaNix.SU.Fields.CheckNumber
        Me.txtStartingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.suIntCtrl
        Me.txtStartingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingCheckNumber.LabelText = "Starting Check Number"
        Me.txtStartingCheckNumber.Location = New System.Drawing.Point(22, 46)
        Me.txtStartingCheckNumber.MaxLength = 10
        Me.txtStartingCheckNumber.Name = "txtStartingCheckNumber"
        Me.txtStartingCheckNumber.Required = True
        Me.txtStartingCheckNumber.SasForm = Me
        Me.txtStartingCheckNumber.SearchAddButton = False
        Me.txtStartingCheckNumber.SearchEditButton = False
        Me.txtStartingCheckNumber.SearchPerform = False
        Me.txtStartingCheckNumber.Size = New System.Drawing.Size(238, 22)
        Me.txtStartingCheckNumber.SuDataControl = Me.dcCheckPrint
        Me.txtStartingCheckNumber.TabIndex = 1
        Me.txtStartingCheckNumber.Tag = ""
        Me.txtStartingCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.FieldSequence = CType(11, Short)
        Me.txtCheckingAccountKey.IgnoreComboLoad = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(22, 22)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.SearchAddButton = False
        Me.txtCheckingAccountKey.SearchEditButton = False
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(287, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcCheckPrint
        Me.txtCheckingAccountKey.TabIndex = 0
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'tpNegativeChecks
        '
        Me.tpNegativeChecks.Controls.Add(Me.grdInvoices)
        Me.tpNegativeChecks.Location = New System.Drawing.Point(1, 23)
        Me.tpNegativeChecks.Name = "tpNegativeChecks"
        Me.tpNegativeChecks.Size = New System.Drawing.Size(709, 208)
        '
        'grdInvoices
        '
        Me.grdInvoices.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.OnSearchGrid
        Me.grdInvoices.AllowFiltering = True
        Me.grdInvoices.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdInvoices.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.grdInvoices.DataView = Nothing
        Me.grdInvoices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInvoices.DoValidate = False
        Me.grdInvoices.ImageList = Me.imgList
        Me.grdInvoices.Location = New System.Drawing.Point(0, 0)
        Me.grdInvoices.Name = "grdInvoices"
        Me.grdInvoices.SearchPerform = False
        Me.grdInvoices.SetToTop = False
        Me.grdInvoices.Size = New System.Drawing.Size(709, 208)
        Me.grdInvoices.SortColumns = 0
        Me.grdInvoices.SuDataControl = Me.dcMainDataControl
        Me.grdInvoices.TabIndex = 1
        Me.grdInvoices.Text = "Edit Check Sequences"
        Me.grdInvoices.ValidateColumnType = False
        '
        'tcChecks
        '
        Me.tcChecks.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcChecks.Controls.Add(Me.tpBatch)
        Me.tcChecks.Controls.Add(Me.tpChecks)
        Me.tcChecks.Controls.Add(Me.tpNegativeChecks)
        Me.tcChecks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcChecks.Location = New System.Drawing.Point(0, 22)
        Me.tcChecks.Name = "tcChecks"
        Me.tcChecks.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcChecks.Size = New System.Drawing.Size(713, 234)
        Me.tcChecks.TabIndex = 0
        UltraTab1.Key = "Batch"
        UltraTab1.TabPage = Me.tpBatch
        UltraTab1.Text = "Batch Options"
        UltraTab2.Key = "Checks"
        UltraTab2.TabPage = Me.tpChecks
        UltraTab2.Text = "Check Printing"
        UltraTab4.Key = "NegativeChecks"
        UltraTab4.TabPage = Me.tpNegativeChecks
        UltraTab4.Text = "Negative Checks"
        UltraTab4.Visible = False
        Me.tcChecks.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab4})
        Me.tcChecks.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(709, 208)
        '
        'dlgChecksSave
        '
        Me.dlgChecksSave.FileName = "APCHECK"
        Me.dlgChecksSave.Filter = "All files|*.*"
        '
        'frmApCheckPrint
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.SortCheckBatches
        Me.ClientSize = New System.Drawing.Size(713, 304)
        Me.Controls.Add(Me.tcChecks)
        Me.IdFieldName = NortaNix.SU.Fields.Description
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmApCheckPrint"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PurchasingBatchSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].UpdateAPBatch
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Checks Batch Search"
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcChecks
        Me.Text = "Checks"
        Me.Controls.SetChildIndex(Me.tcChecks, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpBatch.ResumeLayout(False)
        Me.panBatchOptions.ResumeLayout(False)
        CType(Me.grdSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVoucher.ResumeLayout(False)
        CType(Me.chkDirectDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpChecks.ResumeLayout(False)
        Me.panCheckPrint.ResumeLayout(False)
        Me.tpNegativeChecks.ResumeLayout(False)
        CType(Me.grdInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcChecks.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpBatch As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpChecks As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panBatchOptions As System.Windows.Forms.Panel
    Friend WithEvents txtCheckDate As SuDateEntry
    Friend WithEvents grpVoucher As System.Windows.Forms.GroupBox
    Friend WithEvents txtApprovalDate As SuDateEntry
    Friend WithEvents txtVerificationDate As SuDateEntry
    Friend WithEvents chkDirectDeposit As SuCheckBox
    Friend WithEvents txtMonth As SuDateEntry
    Friend WithEvents txtBatchDescription As SUEntry
    Friend WithEvents txtCheckingAccountKey As SuComboEntry
    Friend WithEvents grdSelect As SuGrid
    Friend WithEvents txtStartingVendorKey As SuComboEntry
    Friend WithEvents txtEndingVendorKey As SuComboEntry
    Protected WithEvents tcChecks As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Protected WithEvents panCheckPrint As System.Windows.Forms.Panel
    Protected WithEvents txtEndingCheckNumber As SUEntry
    Friend WithEvents dcCheckPrint As SuDataControl
    Friend WithEvents txtStartingCheckNumber As SUEntry
    Friend WithEvents dlgChecksSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tpNegativeChecks As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdInvoices As JalnoRen.SasControls.SuGrid
End Class
