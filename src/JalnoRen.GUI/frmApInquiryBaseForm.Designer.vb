Partial Class frmApInquiryBaseForm
    Inherits JalnoRen.GUI.frmApMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInquiryBaseForm))
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtViewOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtRequisitionKey = New JalnoRen.SasControls.SUEntry
        Me.lblVendorAddress = New Infragistics.Win.Misc.UltraLabel
        Me.txtPurchaseOrderKey = New JalnoRen.SasControls.SUEntry
        Me.splInquiry = New JalnoRen.SasControls.suSplitter
        Me.grdInquiry = New JalnoRen.SasControls.SuGrid
        Me.panRequisition = New System.Windows.Forms.Panel
        Me.grpRequisitionHeader = New System.Windows.Forms.GroupBox
        Me.txtApprovalTreeID = New JalnoRen.SasControls.SUEntry
        Me.dcRequisition = New JalnoRen.SasControls.SuDataControl
        Me.txtCreatedBy = New JalnoRen.SasControls.SUEntry
        Me.txtReqPoNumber = New JalnoRen.SasControls.SUEntry
        Me.chkRejected = New JalnoRen.SasControls.SuCheckBox
        Me.chkApproved = New JalnoRen.SasControls.SuCheckBox
        Me.chkSubmitted = New JalnoRen.SasControls.SuCheckBox
        Me.txtReqCanceledDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkReqCancelled = New JalnoRen.SasControls.SuCheckBox
        Me.txtReqEmployeeID = New JalnoRen.SasControls.SUEntry
        Me.txtReqShipToID = New JalnoRen.SasControls.SUEntry
        Me.txtRequisitionAmount = New JalnoRen.SasControls.SUEntry
        Me.txtReqExpectedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtRequisitionDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtRequisitionDescription = New JalnoRen.SasControls.SUEntry
        Me.txtRequisitionNumber = New JalnoRen.SasControls.SUEntry
        Me.grdRequisitionBids = New JalnoRen.SasControls.SuGrid
        Me.grdComments = New JalnoRen.SasControls.SuGrid
        Me.grdRequisitionApprovals = New JalnoRen.SasControls.SuGrid
        Me.grpRequisitionDetail = New System.Windows.Forms.GroupBox
        Me.chkPostToGeneralLedger = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintOnPurchaseOrder = New JalnoRen.SasControls.SuCheckBox
        Me.txtReqCatalogue = New JalnoRen.SasControls.SUEntry
        Me.txtReqUnitDescription = New JalnoRen.SasControls.SUEntry
        Me.txtRequisitionDetails = New JalnoRen.SasControls.SUEntry
        Me.txtReqDetailQuantity = New JalnoRen.SasControls.SUEntry
        Me.txtReqUnitPrice = New JalnoRen.SasControls.SUEntry
        Me.txtReqCostCenterID = New JalnoRen.SasControls.SUEntry
        Me.txtReqChartOfAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtReqDetailDescription = New JalnoRen.SasControls.SUEntry
        Me.panPurchaseOrder = New System.Windows.Forms.Panel
        Me.grpPoBatch = New System.Windows.Forms.GroupBox
        Me.chkPoBatchPosted = New JalnoRen.SasControls.SuCheckBox
        Me.dcPurchaseOrder = New JalnoRen.SasControls.SuDataControl
        Me.txtPoBatchProcessingMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtPoBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.grpPoDetail = New System.Windows.Forms.GroupBox
        Me.txtCancelledDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkCancelled = New JalnoRen.SasControls.SuCheckBox
        Me.txtAdjustment = New JalnoRen.SasControls.SUEntry
        Me.txtCatalogue = New JalnoRen.SasControls.SUEntry
        Me.txtUnitDescription = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderDetailAmount = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderDetailBalance = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderDetailQuantity = New JalnoRen.SasControls.SUEntry
        Me.chkPoExpensed = New JalnoRen.SasControls.SuCheckBox
        Me.txtPoPayablesChartOfAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtUnitPrice = New JalnoRen.SasControls.SUEntry
        Me.txtPoCostCenterId = New JalnoRen.SasControls.SUEntry
        Me.txtPoChartOfAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderDetailDescription = New JalnoRen.SasControls.SUEntry
        Me.grpPoHeader = New System.Windows.Forms.GroupBox
        Me.txtEmployeeID = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderBalance = New JalnoRen.SasControls.SUEntry
        Me.txtShipToID = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderAmount = New JalnoRen.SasControls.SUEntry
        Me.txtExpectedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtPurchaseOrderDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtPurchaseOrderDescription = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderNumber = New JalnoRen.SasControls.SUEntry
        Me.panInvoice = New System.Windows.Forms.Panel
        Me.grpInvoiceBatch = New System.Windows.Forms.GroupBox
        Me.chkPosted = New JalnoRen.SasControls.SuCheckBox
        Me.dcInvoice = New JalnoRen.SasControls.SuDataControl
        Me.txtBatchProcessingMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.grpInvoiceHeader = New System.Windows.Forms.GroupBox
        Me.txtUnpaidBalance = New JalnoRen.SasControls.SUEntry
        Me.txtTotalAmount = New JalnoRen.SasControls.SUEntry
        Me.txtVendor1099Total = New JalnoRen.SasControls.SUEntry
        Me.txtFundTotal = New JalnoRen.SasControls.SUEntry
        Me.txtDueDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtInvoiceDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtInvoiceDescription = New JalnoRen.SasControls.SUEntry
        Me.txtInvoiceNumber = New JalnoRen.SasControls.SUEntry
        Me.grpCheckInformation = New System.Windows.Forms.GroupBox
        Me.chkPrepaid = New JalnoRen.SasControls.SuCheckBox
        Me.txtClearedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtProcessingMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.txtCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.txtCheckingAccountID = New JalnoRen.SasControls.SUEntry
        Me.txtCheckType = New JalnoRen.SasControls.SUEntry
        Me.grpInvoiceDetails = New System.Windows.Forms.GroupBox
        Me.txtPurchaseOrder = New JalnoRen.SasControls.SUEntry
        Me.txtCostCenterID = New JalnoRen.SasControls.SUEntry
        Me.txtSelectToPayBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.chkAsset = New JalnoRen.SasControls.SuCheckBox
        Me.txtAssetID = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderDetailSequence = New JalnoRen.SasControls.SUEntry
        Me.chkExpensed = New JalnoRen.SasControls.SuCheckBox
        Me.txtPayablesChartOfAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtInvoiceDetailAmount = New JalnoRen.SasControls.SUEntry
        Me.txtCheckSequence = New JalnoRen.SasControls.SUEntry
        Me.txtChartOfAccountNumber = New JalnoRen.SasControls.SuComboEntry
        Me.txtInvoiceDetailDescription = New JalnoRen.SasControls.SUEntry
        Me.txtReceivedInFullStatus = New JalnoRen.SasControls.SUEntry
        Me.grdTotals = New JalnoRen.SasControls.SuGrid
        Me.txtInvoiceKey = New JalnoRen.SasControls.SUEntry
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.splInquiry.Panel1.SuspendLayout()
        Me.splInquiry.Panel2.SuspendLayout()
        Me.splInquiry.SuspendLayout()
        CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panRequisition.SuspendLayout()
        Me.grpRequisitionHeader.SuspendLayout()
        CType(Me.chkRejected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkApproved, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSubmitted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkReqCancelled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRequisitionBids, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRequisitionApprovals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRequisitionDetail.SuspendLayout()
        CType(Me.chkPostToGeneralLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintOnPurchaseOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPurchaseOrder.SuspendLayout()
        Me.grpPoBatch.SuspendLayout()
        CType(Me.chkPoBatchPosted, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPoDetail.SuspendLayout()
        CType(Me.chkCancelled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPoExpensed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPoHeader.SuspendLayout()
        Me.panInvoice.SuspendLayout()
        Me.grpInvoiceBatch.SuspendLayout()
        CType(Me.chkPosted, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInvoiceHeader.SuspendLayout()
        Me.grpCheckInformation.SuspendLayout()
        CType(Me.chkPrepaid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInvoiceDetails.SuspendLayout()
        CType(Me.chkAsset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExpensed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.Location = New System.Drawing.Point(190, 620)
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
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtViewOption)
        Me.panInner.Controls.Add(Me.txtRequisitionKey)
        Me.panInner.Controls.Add(Me.lblVendorAddress)
        Me.panInner.Controls.Add(Me.txtPurchaseOrderKey)
        Me.panInner.Controls.Add(Me.splInquiry)
        Me.panInner.Controls.Add(Me.grdTotals)
        Me.panInner.Controls.Add(Me.txtInvoiceKey)
        Me.panInner.Controls.Add(Me.txtVendorKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(1008, 662)
        Me.panInner.TabIndex = 0
        '
        'txtViewOption
        '
        Me.txtViewOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtViewOption.LabelText = "View Option"
        Me.txtViewOption.Location = New System.Drawing.Point(13, 100)
        Me.txtViewOption.Name = "txtViewOption"
        Me.txtViewOption.SasForm = Me
        Me.txtViewOption.SearchAddButton = False
        Me.txtViewOption.SearchEditButton = False
        Me.txtViewOption.Size = New System.Drawing.Size(284, 24)
        Me.txtViewOption.SuDataControl = Me.dcMainDataControl
        Me.txtViewOption.TabIndex = 4
        Me.txtViewOption.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtViewOption.txtEntryValue = CType(resources.GetObject("txtViewOption.txtEntryValue"), Object)
        '
        'txtRequisitionKey
        '
        Me.txtRequisitionKey.DataFieldName = NortaNix.SU.Fields.PURCHASE_REQUISITION_KEY
        Me.txtRequisitionKey.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtRequisitionKey.FieldSequence = CType(6, Short)
        Me.txtRequisitionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionKey.LabelText = "Requisition Number"
        Me.txtRequisitionKey.Location = New System.Drawing.Point(13, 78)
        Me.txtRequisitionKey.MaxLength = 15
        Me.txtRequisitionKey.Name = "txtRequisitionKey"
        Me.txtRequisitionKey.SasForm = Me
        Me.txtRequisitionKey.SearchAddButton = False
        Me.txtRequisitionKey.SearchEditButton = False
        Me.txtRequisitionKey.Size = New System.Drawing.Size(345, 22)
        Me.txtRequisitionKey.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionKey.TabIndex = 3
        Me.txtRequisitionKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtRequisitionKey.ValidationMessageReference = Nothing
        '
        'lblVendorAddress
        '
        Me.lblVendorAddress.Location = New System.Drawing.Point(364, 10)
        Me.lblVendorAddress.Name = "lblVendorAddress"
        Me.lblVendorAddress.Size = New System.Drawing.Size(220, 114)
        Me.lblVendorAddress.TabIndex = 11
        '
        'txtPurchaseOrderKey
        '
        Me.txtPurchaseOrderKey.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_KEY
        Me.txtPurchaseOrderKey.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtPurchaseOrderKey.FieldSequence = CType(6, Short)
        Me.txtPurchaseOrderKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderKey.LabelText = "Purchase Order Number"
        Me.txtPurchaseOrderKey.Location = New System.Drawing.Point(13, 56)
        Me.txtPurchaseOrderKey.MaxLength = 15
        Me.txtPurchaseOrderKey.Name = "txtPurchaseOrderKey"
        Me.txtPurchaseOrderKey.SasForm = Me
        Me.txtPurchaseOrderKey.SearchAddButton = False
        Me.txtPurchaseOrderKey.SearchEditButton = False
        Me.txtPurchaseOrderKey.Size = New System.Drawing.Size(345, 22)
        Me.txtPurchaseOrderKey.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderKey.TabIndex = 2
        Me.txtPurchaseOrderKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtPurchaseOrderKey.ValidationMessageReference = Nothing
        '
        'splInquiry
        '
        Me.splInquiry.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splInquiry.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splInquiry.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splInquiry.Location = New System.Drawing.Point(4, 130)
        Me.splInquiry.Name = "splInquiry"
        '
        'splInquiry.Panel1
        '
        Me.splInquiry.Panel1.Controls.Add(Me.grdInquiry)
        Me.splInquiry.Panel1MinSize = 0
        '
        'splInquiry.Panel2
        '
        Me.splInquiry.Panel2.Controls.Add(Me.panRequisition)
        Me.splInquiry.Panel2.Controls.Add(Me.panPurchaseOrder)
        Me.splInquiry.Panel2.Controls.Add(Me.panInvoice)
        Me.splInquiry.Panel2MinSize = 0
        Me.splInquiry.Size = New System.Drawing.Size(1001, 529)
        Me.splInquiry.SplitterDistance = 398
        Me.splInquiry.TabIndex = 10
        Me.splInquiry.TabStop = False
        '
        'grdInquiry
        '
        Me.grdInquiry.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.grdInquiry.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.WithinGroup
        Me.grdInquiry.AllowFiltering = True
        Me.grdInquiry.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdInquiry.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.grdInquiry.DataView = Nothing
        Me.grdInquiry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInquiry.DoValidate = False
        Me.grdInquiry.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdInquiry.EditableGrid = False
        Me.grdInquiry.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdInquiry.ImageList = Me.imgList
        Me.grdInquiry.Location = New System.Drawing.Point(0, 0)
        Me.grdInquiry.Name = "grdInquiry"
        Me.grdInquiry.Size = New System.Drawing.Size(394, 525)
        Me.grdInquiry.SuDataControl = Me.dcMainDataControl
        Me.grdInquiry.TabIndex = 3
        Me.grdInquiry.Visible = False
        '
        'panRequisition
        '
        Me.panRequisition.AutoScroll = True
        Me.panRequisition.Controls.Add(Me.grpRequisitionHeader)
        Me.panRequisition.Controls.Add(Me.grdRequisitionBids)
        Me.panRequisition.Controls.Add(Me.grdComments)
        Me.panRequisition.Controls.Add(Me.grdRequisitionApprovals)
        Me.panRequisition.Controls.Add(Me.grpRequisitionDetail)
        Me.panRequisition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRequisition.Location = New System.Drawing.Point(0, 0)
        Me.panRequisition.Name = "panRequisition"
        Me.panRequisition.Size = New System.Drawing.Size(595, 525)
        Me.panRequisition.TabIndex = 5
        Me.panRequisition.Visible = False
        '
        'grpRequisitionHeader
        '
        Me.grpRequisitionHeader.Controls.Add(Me.txtApprovalTreeID)
        Me.grpRequisitionHeader.Controls.Add(Me.txtReqPoNumber)
        Me.grpRequisitionHeader.Controls.Add(Me.chkRejected)
        Me.grpRequisitionHeader.Controls.Add(Me.chkApproved)
        Me.grpRequisitionHeader.Controls.Add(Me.chkSubmitted)
        Me.grpRequisitionHeader.Controls.Add(Me.txtReqCanceledDate)
        Me.grpRequisitionHeader.Controls.Add(Me.chkReqCancelled)
        Me.grpRequisitionHeader.Controls.Add(Me.txtReqEmployeeID)
        Me.grpRequisitionHeader.Controls.Add(Me.txtReqShipToID)
        Me.grpRequisitionHeader.Controls.Add(Me.txtRequisitionAmount)
        Me.grpRequisitionHeader.Controls.Add(Me.txtReqExpectedDate)
        Me.grpRequisitionHeader.Controls.Add(Me.txtRequisitionDate)
        Me.grpRequisitionHeader.Controls.Add(Me.txtRequisitionDescription)
        Me.grpRequisitionHeader.Controls.Add(Me.txtCreatedBy)
        Me.grpRequisitionHeader.Controls.Add(Me.txtRequisitionNumber)
        Me.grpRequisitionHeader.Location = New System.Drawing.Point(3, 3)
        Me.grpRequisitionHeader.Name = "grpRequisitionHeader"
        Me.grpRequisitionHeader.Size = New System.Drawing.Size(572, 219)
        Me.grpRequisitionHeader.TabIndex = 0
        Me.grpRequisitionHeader.TabStop = False
        Me.grpRequisitionHeader.Text = "Requisition Header"
        '
        'txtApprovalTreeID
        '
        Me.txtApprovalTreeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtApprovalTreeID.DataFieldName = NortaNix.SU.Fields.APPROVAL_TREE_ID
        Me.txtApprovalTreeID.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtApprovalTreeID.Enabled = False
        Me.txtApprovalTreeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalTreeID.LabelText = "Approval Tree ID"
        Me.txtApprovalTreeID.Location = New System.Drawing.Point(9, 171)
        Me.txtApprovalTreeID.Name = "txtApprovalTreeID"
        Me.txtApprovalTreeID.SasForm = Me
        Me.txtApprovalTreeID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtApprovalTreeID.Size = New System.Drawing.Size(267, 22)
        Me.txtApprovalTreeID.SuDataControl = Me.dcRequisition
        Me.txtApprovalTreeID.TabIndex = 9
        Me.txtApprovalTreeID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtApprovalTreeID.TextBoxReadOnly = True
        '
        'dcRequisition
        '
        Me.dcRequisition.PrimaryKeyName = NortaNix.SU.Fields.PURCHASE_REQUISITION_DETAIL_KEY
        Me.dcRequisition.ProcedureSelect = NortaNix.SU.Procedures.Select.PurchaseRequisitionHeaderSelect
        Me.dcRequisition.ReloadOnSave = True
        '
        'txtCreatedBy
        '
        Me.txtCreatedBy.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCreatedBy.DataFieldName = NortaNix.SU.Fields.CREATED_BY
        Me.txtCreatedBy.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtCreatedBy.Enabled = False
        Me.txtCreatedBy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCreatedBy.LabelText = "Created by User ID"
        Me.txtCreatedBy.Location = New System.Drawing.Point(321, 19)
        Me.txtCreatedBy.Name = "txtCreatedBy"
        Me.txtCreatedBy.SasForm = Me
        Me.txtCreatedBy.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtCreatedBy.Size = New System.Drawing.Size(249, 22)
        Me.txtCreatedBy.SuDataControl = Me.dcRequisition
        Me.txtCreatedBy.TabIndex = 13
        Me.txtCreatedBy.TextBoxLocation = New System.Drawing.Point(102, 0)
        Me.txtCreatedBy.TextBoxReadOnly = True
        '
        'txtReqPoNumber
        '
        Me.txtReqPoNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqPoNumber.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_NUMBER
        Me.txtReqPoNumber.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtReqPoNumber.Enabled = False
        Me.txtReqPoNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqPoNumber.LabelText = "Purchase Order Number"
        Me.txtReqPoNumber.Location = New System.Drawing.Point(9, 76)
        Me.txtReqPoNumber.Name = "txtReqPoNumber"
        Me.txtReqPoNumber.SasForm = Me
        Me.txtReqPoNumber.SearchImage = JalnoRen.SasControls.SearchImages.PurchaseOrders
        Me.txtReqPoNumber.SearchPerform = False
        Me.txtReqPoNumber.Size = New System.Drawing.Size(320, 28)
        Me.txtReqPoNumber.SuDataControl = Me.dcRequisition
        Me.txtReqPoNumber.TabIndex = 2
        Me.txtReqPoNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqPoNumber.TextBoxReadOnly = True
        '
        'chkRejected
        '
        Me.chkRejected.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance25.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkRejected.Appearance = Appearance25
        Me.chkRejected.DataFieldName = NortaNix.SU.Fields.REJECTED_FLAG
        Me.chkRejected.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.chkRejected.Enabled = False
        Me.chkRejected.InSystemDataChangeFunctions = False
        Me.chkRejected.Location = New System.Drawing.Point(241, 193)
        Me.chkRejected.Name = "chkRejected"
        Me.chkRejected.SasForm = Me
        Me.chkRejected.Size = New System.Drawing.Size(82, 18)
        Me.chkRejected.SuDataControl = Me.dcRequisition
        Me.chkRejected.TabIndex = 12
        Me.chkRejected.Text = "Rejected"
        '
        'chkApproved
        '
        Me.chkApproved.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkApproved.Appearance = Appearance5
        Me.chkApproved.DataFieldName = NortaNix.SU.Fields.APPROVAL_COMPLETE_FLAG
        Me.chkApproved.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.chkApproved.Enabled = False
        Me.chkApproved.InSystemDataChangeFunctions = False
        Me.chkApproved.Location = New System.Drawing.Point(127, 193)
        Me.chkApproved.Name = "chkApproved"
        Me.chkApproved.SasForm = Me
        Me.chkApproved.Size = New System.Drawing.Size(82, 18)
        Me.chkApproved.SuDataControl = Me.dcRequisition
        Me.chkApproved.TabIndex = 11
        Me.chkApproved.Text = "Approved"
        '
        'chkSubmitted
        '
        Me.chkSubmitted.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance10.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSubmitted.Appearance = Appearance10
        Me.chkSubmitted.DataFieldName = NortaNix.SU.Fields.SUBMITTED_FLAG
        Me.chkSubmitted.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.chkSubmitted.Enabled = False
        Me.chkSubmitted.InSystemDataChangeFunctions = False
        Me.chkSubmitted.Location = New System.Drawing.Point(11, 193)
        Me.chkSubmitted.Name = "chkSubmitted"
        Me.chkSubmitted.SasForm = Me
        Me.chkSubmitted.Size = New System.Drawing.Size(82, 18)
        Me.chkSubmitted.SuDataControl = Me.dcRequisition
        Me.chkSubmitted.TabIndex = 10
        Me.chkSubmitted.Text = "Submitted"
        '
        'txtReqCanceledDate
        '
        Me.txtReqCanceledDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqCanceledDate.DataFieldName = NortaNix.SU.Fields.CANCELLED_DATE_PO
        Me.txtReqCanceledDate.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtReqCanceledDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtReqCanceledDate.Enabled = False
        Me.txtReqCanceledDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqCanceledDate.LabelText = "Cancelled Date"
        Me.txtReqCanceledDate.Location = New System.Drawing.Point(276, 127)
        Me.txtReqCanceledDate.Name = "txtReqCanceledDate"
        Me.txtReqCanceledDate.SasForm = Me
        Me.txtReqCanceledDate.Size = New System.Drawing.Size(207, 23)
        Me.txtReqCanceledDate.SuDataControl = Me.dcRequisition
        Me.txtReqCanceledDate.TabIndex = 6
        Me.txtReqCanceledDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqCanceledDate.TextBoxReadOnly = True
        '
        'chkReqCancelled
        '
        Me.chkReqCancelled.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance11.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkReqCancelled.Appearance = Appearance11
        Me.chkReqCancelled.DataFieldName = NortaNix.SU.Fields.CANCELLED_FLAG
        Me.chkReqCancelled.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.chkReqCancelled.Enabled = False
        Me.chkReqCancelled.InSystemDataChangeFunctions = False
        Me.chkReqCancelled.Location = New System.Drawing.Point(356, 193)
        Me.chkReqCancelled.Name = "chkReqCancelled"
        Me.chkReqCancelled.SasForm = Me
        Me.chkReqCancelled.Size = New System.Drawing.Size(82, 18)
        Me.chkReqCancelled.SuDataControl = Me.dcRequisition
        Me.chkReqCancelled.TabIndex = 13
        Me.chkReqCancelled.Text = "Cancelled"
        '
        'txtReqEmployeeID
        '
        Me.txtReqEmployeeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqEmployeeID.DataFieldName = NortaNix.SU.Fields.EMPLOYEE_ID
        Me.txtReqEmployeeID.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtReqEmployeeID.Enabled = False
        Me.txtReqEmployeeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqEmployeeID.LabelText = "Employee ID"
        Me.txtReqEmployeeID.Location = New System.Drawing.Point(276, 150)
        Me.txtReqEmployeeID.Name = "txtReqEmployeeID"
        Me.txtReqEmployeeID.SasForm = Me
        Me.txtReqEmployeeID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqEmployeeID.Size = New System.Drawing.Size(267, 22)
        Me.txtReqEmployeeID.SuDataControl = Me.dcRequisition
        Me.txtReqEmployeeID.TabIndex = 8
        Me.txtReqEmployeeID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqEmployeeID.TextBoxReadOnly = True
        '
        'txtReqShipToID
        '
        Me.txtReqShipToID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqShipToID.DataFieldName = NortaNix.SU.Fields.SHIP_TO_ADDRESS_ID
        Me.txtReqShipToID.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtReqShipToID.Enabled = False
        Me.txtReqShipToID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqShipToID.LabelText = "Ship To Address ID"
        Me.txtReqShipToID.Location = New System.Drawing.Point(9, 149)
        Me.txtReqShipToID.Name = "txtReqShipToID"
        Me.txtReqShipToID.SasForm = Me
        Me.txtReqShipToID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqShipToID.Size = New System.Drawing.Size(267, 22)
        Me.txtReqShipToID.SuDataControl = Me.dcRequisition
        Me.txtReqShipToID.TabIndex = 7
        Me.txtReqShipToID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqShipToID.TextBoxReadOnly = True
        '
        'txtRequisitionAmount
        '
        Me.txtRequisitionAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtRequisitionAmount.DataFieldName = NortaNix.SU.Fields.PURCHASE_REQUISITION_AMOUNT
        Me.txtRequisitionAmount.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtRequisitionAmount.Enabled = False
        Me.txtRequisitionAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionAmount.LabelText = "Requisition Amount"
        Me.txtRequisitionAmount.Location = New System.Drawing.Point(9, 127)
        Me.txtRequisitionAmount.Name = "txtRequisitionAmount"
        Me.txtRequisitionAmount.SasForm = Me
        Me.txtRequisitionAmount.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtRequisitionAmount.Size = New System.Drawing.Size(220, 22)
        Me.txtRequisitionAmount.SuDataControl = Me.dcRequisition
        Me.txtRequisitionAmount.TabIndex = 5
        Me.txtRequisitionAmount.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtRequisitionAmount.TextBoxReadOnly = True
        '
        'txtReqExpectedDate
        '
        Me.txtReqExpectedDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqExpectedDate.DataFieldName = NortaNix.SU.Fields.EXPECTED_DATE_PO
        Me.txtReqExpectedDate.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtReqExpectedDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtReqExpectedDate.Enabled = False
        Me.txtReqExpectedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqExpectedDate.LabelText = "Expected Date"
        Me.txtReqExpectedDate.Location = New System.Drawing.Point(276, 104)
        Me.txtReqExpectedDate.Name = "txtReqExpectedDate"
        Me.txtReqExpectedDate.SasForm = Me
        Me.txtReqExpectedDate.Size = New System.Drawing.Size(207, 23)
        Me.txtReqExpectedDate.SuDataControl = Me.dcRequisition
        Me.txtReqExpectedDate.TabIndex = 4
        Me.txtReqExpectedDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqExpectedDate.TextBoxReadOnly = True
        '
        'txtRequisitionDate
        '
        Me.txtRequisitionDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtRequisitionDate.DataFieldName = NortaNix.SU.Fields.REQUISITION_DATE
        Me.txtRequisitionDate.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtRequisitionDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtRequisitionDate.Enabled = False
        Me.txtRequisitionDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionDate.LabelText = "Requisition Date"
        Me.txtRequisitionDate.Location = New System.Drawing.Point(9, 104)
        Me.txtRequisitionDate.Name = "txtRequisitionDate"
        Me.txtRequisitionDate.SasForm = Me
        Me.txtRequisitionDate.Size = New System.Drawing.Size(195, 23)
        Me.txtRequisitionDate.SuDataControl = Me.dcRequisition
        Me.txtRequisitionDate.TabIndex = 3
        Me.txtRequisitionDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtRequisitionDate.TextBoxReadOnly = True
        '
        'txtRequisitionDescription
        '
        Me.txtRequisitionDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtRequisitionDescription.DataFieldName = NortaNix.SU.Fields.PURCHASE_REQUISITION_DESCRIPTION
        Me.txtRequisitionDescription.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtRequisitionDescription.Enabled = False
        Me.txtRequisitionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionDescription.LabelText = "Requisition Description"
        Me.txtRequisitionDescription.Location = New System.Drawing.Point(9, 42)
        Me.txtRequisitionDescription.MaxLength = 1000
        Me.txtRequisitionDescription.MultiLine = True
        Me.txtRequisitionDescription.Name = "txtRequisitionDescription"
        Me.txtRequisitionDescription.SasForm = Me
        Me.txtRequisitionDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtRequisitionDescription.Size = New System.Drawing.Size(451, 34)
        Me.txtRequisitionDescription.SuDataControl = Me.dcRequisition
        Me.txtRequisitionDescription.TabIndex = 1
        Me.txtRequisitionDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtRequisitionDescription.TextBoxReadOnly = True
        '
        'txtRequisitionNumber
        '
        Me.txtRequisitionNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtRequisitionNumber.DataFieldName = NortaNix.SU.Fields.PURCHASE_REQUISITION_NUMBER
        Me.txtRequisitionNumber.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionHeader
        Me.txtRequisitionNumber.Enabled = False
        Me.txtRequisitionNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionNumber.LabelText = "Requisition Number"
        Me.txtRequisitionNumber.Location = New System.Drawing.Point(9, 20)
        Me.txtRequisitionNumber.Name = "txtRequisitionNumber"
        Me.txtRequisitionNumber.SasForm = Me
        Me.txtRequisitionNumber.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtRequisitionNumber.Size = New System.Drawing.Size(320, 22)
        Me.txtRequisitionNumber.SuDataControl = Me.dcRequisition
        Me.txtRequisitionNumber.TabIndex = 0
        Me.txtRequisitionNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtRequisitionNumber.TextBoxReadOnly = True
        '
        'grdRequisitionBids
        '
        Me.grdRequisitionBids.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.grdRequisitionBids.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRequisitionBids.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionBids
        Me.grdRequisitionBids.DataView = Nothing
        Me.grdRequisitionBids.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdRequisitionBids.EditableGrid = False
        Me.grdRequisitionBids.ImageList = Me.imgList
        Me.grdRequisitionBids.Location = New System.Drawing.Point(2, 680)
        Me.grdRequisitionBids.Name = "grdRequisitionBids"
        Me.grdRequisitionBids.Size = New System.Drawing.Size(556, 145)
        Me.grdRequisitionBids.SuDataControl = Me.dcRequisition
        Me.grdRequisitionBids.TabIndex = 4
        Me.grdRequisitionBids.Text = "Requisition Bids"
        '
        'grdComments
        '
        Me.grdComments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.grdComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComments.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionComments
        Me.grdComments.DataView = Nothing
        Me.grdComments.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdComments.EditableGrid = False
        Me.grdComments.ImageList = Me.imgList
        Me.grdComments.Location = New System.Drawing.Point(2, 535)
        Me.grdComments.Name = "grdComments"
        Me.grdComments.Size = New System.Drawing.Size(556, 145)
        Me.grdComments.SuDataControl = Me.dcRequisition
        Me.grdComments.TabIndex = 3
        Me.grdComments.Text = "Comments"
        '
        'grdRequisitionApprovals
        '
        Me.grdRequisitionApprovals.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.grdRequisitionApprovals.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRequisitionApprovals.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionApprovals
        Me.grdRequisitionApprovals.DataView = Nothing
        Me.grdRequisitionApprovals.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdRequisitionApprovals.EditableGrid = False
        Me.grdRequisitionApprovals.ImageList = Me.imgList
        Me.grdRequisitionApprovals.Location = New System.Drawing.Point(4, 410)
        Me.grdRequisitionApprovals.Name = "grdRequisitionApprovals"
        Me.grdRequisitionApprovals.Size = New System.Drawing.Size(553, 125)
        Me.grdRequisitionApprovals.SuDataControl = Me.dcRequisition
        Me.grdRequisitionApprovals.TabIndex = 2
        Me.grdRequisitionApprovals.Text = "Approvals"
        '
        'grpRequisitionDetail
        '
        Me.grpRequisitionDetail.Controls.Add(Me.chkPostToGeneralLedger)
        Me.grpRequisitionDetail.Controls.Add(Me.chkPrintOnPurchaseOrder)
        Me.grpRequisitionDetail.Controls.Add(Me.txtReqCatalogue)
        Me.grpRequisitionDetail.Controls.Add(Me.txtReqUnitDescription)
        Me.grpRequisitionDetail.Controls.Add(Me.txtRequisitionDetails)
        Me.grpRequisitionDetail.Controls.Add(Me.txtReqDetailQuantity)
        Me.grpRequisitionDetail.Controls.Add(Me.txtReqUnitPrice)
        Me.grpRequisitionDetail.Controls.Add(Me.txtReqCostCenterID)
        Me.grpRequisitionDetail.Controls.Add(Me.txtReqChartOfAccountNumber)
        Me.grpRequisitionDetail.Controls.Add(Me.txtReqDetailDescription)
        Me.grpRequisitionDetail.Location = New System.Drawing.Point(4, 222)
        Me.grpRequisitionDetail.Name = "grpRequisitionDetail"
        Me.grpRequisitionDetail.Size = New System.Drawing.Size(572, 188)
        Me.grpRequisitionDetail.TabIndex = 1
        Me.grpRequisitionDetail.TabStop = False
        Me.grpRequisitionDetail.Text = "Requisition Detail"
        '
        'chkPostToGeneralLedger
        '
        Me.chkPostToGeneralLedger.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance9.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPostToGeneralLedger.Appearance = Appearance9
        Me.chkPostToGeneralLedger.DataFieldName = NortaNix.SU.Fields.POST_TO_GENERAL_LEDGER
        Me.chkPostToGeneralLedger.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.chkPostToGeneralLedger.Enabled = False
        Me.chkPostToGeneralLedger.InSystemDataChangeFunctions = False
        Me.chkPostToGeneralLedger.Location = New System.Drawing.Point(277, 166)
        Me.chkPostToGeneralLedger.Name = "chkPostToGeneralLedger"
        Me.chkPostToGeneralLedger.SasForm = Me
        Me.chkPostToGeneralLedger.Size = New System.Drawing.Size(138, 18)
        Me.chkPostToGeneralLedger.SuDataControl = Me.dcRequisition
        Me.chkPostToGeneralLedger.TabIndex = 12
        Me.chkPostToGeneralLedger.Text = "Post to General Ledger"
        '
        'chkPrintOnPurchaseOrder
        '
        Me.chkPrintOnPurchaseOrder.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance12.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPrintOnPurchaseOrder.Appearance = Appearance12
        Me.chkPrintOnPurchaseOrder.DataFieldName = NortaNix.SU.Fields.CAT_PRINT_ON_PO_FLAG
        Me.chkPrintOnPurchaseOrder.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.chkPrintOnPurchaseOrder.Enabled = False
        Me.chkPrintOnPurchaseOrder.InSystemDataChangeFunctions = False
        Me.chkPrintOnPurchaseOrder.Location = New System.Drawing.Point(10, 169)
        Me.chkPrintOnPurchaseOrder.Name = "chkPrintOnPurchaseOrder"
        Me.chkPrintOnPurchaseOrder.SasForm = Me
        Me.chkPrintOnPurchaseOrder.Size = New System.Drawing.Size(148, 18)
        Me.chkPrintOnPurchaseOrder.SuDataControl = Me.dcRequisition
        Me.chkPrintOnPurchaseOrder.TabIndex = 11
        Me.chkPrintOnPurchaseOrder.Text = "Print on Purchase Order"
        '
        'txtReqCatalogue
        '
        Me.txtReqCatalogue.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqCatalogue.DataFieldName = NortaNix.SU.Fields.CDL_NUMBER
        Me.txtReqCatalogue.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.txtReqCatalogue.Enabled = False
        Me.txtReqCatalogue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqCatalogue.LabelText = "Catalogue"
        Me.txtReqCatalogue.Location = New System.Drawing.Point(277, 144)
        Me.txtReqCatalogue.Name = "txtReqCatalogue"
        Me.txtReqCatalogue.SasForm = Me
        Me.txtReqCatalogue.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqCatalogue.Size = New System.Drawing.Size(198, 22)
        Me.txtReqCatalogue.SuDataControl = Me.dcRequisition
        Me.txtReqCatalogue.TabIndex = 7
        Me.txtReqCatalogue.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqCatalogue.TextBoxReadOnly = True
        '
        'txtReqUnitDescription
        '
        Me.txtReqUnitDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqUnitDescription.DataFieldName = NortaNix.SU.Fields.UNIT_DESCRIPTION
        Me.txtReqUnitDescription.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.txtReqUnitDescription.Enabled = False
        Me.txtReqUnitDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqUnitDescription.LabelText = "Unit Description"
        Me.txtReqUnitDescription.Location = New System.Drawing.Point(277, 117)
        Me.txtReqUnitDescription.Name = "txtReqUnitDescription"
        Me.txtReqUnitDescription.SasForm = Me
        Me.txtReqUnitDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqUnitDescription.Size = New System.Drawing.Size(198, 22)
        Me.txtReqUnitDescription.SuDataControl = Me.dcRequisition
        Me.txtReqUnitDescription.TabIndex = 5
        Me.txtReqUnitDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqUnitDescription.TextBoxReadOnly = True
        '
        'txtRequisitionDetails
        '
        Me.txtRequisitionDetails.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtRequisitionDetails.DataFieldName = NortaNix.SU.Fields.PURCHASE_REQUISITION_DETAIL_AMOUNT
        Me.txtRequisitionDetails.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.txtRequisitionDetails.Enabled = False
        Me.txtRequisitionDetails.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionDetails.LabelText = "Requisition Detail Amount"
        Me.txtRequisitionDetails.Location = New System.Drawing.Point(10, 117)
        Me.txtRequisitionDetails.Name = "txtRequisitionDetails"
        Me.txtRequisitionDetails.SasForm = Me
        Me.txtRequisitionDetails.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtRequisitionDetails.Size = New System.Drawing.Size(198, 30)
        Me.txtRequisitionDetails.SuDataControl = Me.dcRequisition
        Me.txtRequisitionDetails.TabIndex = 4
        Me.txtRequisitionDetails.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtRequisitionDetails.TextBoxReadOnly = True
        '
        'txtReqDetailQuantity
        '
        Me.txtReqDetailQuantity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqDetailQuantity.DataFieldName = NortaNix.SU.Fields.PURCHASE_REQUISITION_DETAIL_QUANT
        Me.txtReqDetailQuantity.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.txtReqDetailQuantity.Enabled = False
        Me.txtReqDetailQuantity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqDetailQuantity.LabelText = "Requisition Detail Quantity"
        Me.txtReqDetailQuantity.Location = New System.Drawing.Point(10, 87)
        Me.txtReqDetailQuantity.Name = "txtReqDetailQuantity"
        Me.txtReqDetailQuantity.SasForm = Me
        Me.txtReqDetailQuantity.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqDetailQuantity.Size = New System.Drawing.Size(198, 30)
        Me.txtReqDetailQuantity.SuDataControl = Me.dcRequisition
        Me.txtReqDetailQuantity.TabIndex = 2
        Me.txtReqDetailQuantity.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqDetailQuantity.TextBoxReadOnly = True
        '
        'txtReqUnitPrice
        '
        Me.txtReqUnitPrice.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqUnitPrice.DataFieldName = NortaNix.SU.Fields.UNIT_PRICE
        Me.txtReqUnitPrice.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.txtReqUnitPrice.Enabled = False
        Me.txtReqUnitPrice.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqUnitPrice.LabelText = "Unit Price"
        Me.txtReqUnitPrice.Location = New System.Drawing.Point(277, 87)
        Me.txtReqUnitPrice.Name = "txtReqUnitPrice"
        Me.txtReqUnitPrice.SasForm = Me
        Me.txtReqUnitPrice.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqUnitPrice.Size = New System.Drawing.Size(198, 22)
        Me.txtReqUnitPrice.SuDataControl = Me.dcRequisition
        Me.txtReqUnitPrice.TabIndex = 3
        Me.txtReqUnitPrice.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqUnitPrice.TextBoxReadOnly = True
        '
        'txtReqCostCenterID
        '
        Me.txtReqCostCenterID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqCostCenterID.DataFieldName = NortaNix.SU.Fields.COST_CENTER_ID
        Me.txtReqCostCenterID.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.txtReqCostCenterID.Enabled = False
        Me.txtReqCostCenterID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqCostCenterID.LabelText = "Cost Center ID"
        Me.txtReqCostCenterID.Location = New System.Drawing.Point(10, 147)
        Me.txtReqCostCenterID.Name = "txtReqCostCenterID"
        Me.txtReqCostCenterID.SasForm = Me
        Me.txtReqCostCenterID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqCostCenterID.Size = New System.Drawing.Size(267, 22)
        Me.txtReqCostCenterID.SuDataControl = Me.dcRequisition
        Me.txtReqCostCenterID.TabIndex = 6
        Me.txtReqCostCenterID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqCostCenterID.TextBoxReadOnly = True
        '
        'txtReqChartOfAccountNumber
        '
        Me.txtReqChartOfAccountNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqChartOfAccountNumber.DataFieldName = NortaNix.SU.Fields.ACCT_NUMBER
        Me.txtReqChartOfAccountNumber.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.txtReqChartOfAccountNumber.Enabled = False
        Me.txtReqChartOfAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqChartOfAccountNumber.LabelText = "Chart of Account Number"
        Me.txtReqChartOfAccountNumber.Location = New System.Drawing.Point(10, 57)
        Me.txtReqChartOfAccountNumber.Name = "txtReqChartOfAccountNumber"
        Me.txtReqChartOfAccountNumber.SasForm = Me
        Me.txtReqChartOfAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqChartOfAccountNumber.Size = New System.Drawing.Size(359, 30)
        Me.txtReqChartOfAccountNumber.SuDataControl = Me.dcRequisition
        Me.txtReqChartOfAccountNumber.TabIndex = 1
        Me.txtReqChartOfAccountNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqChartOfAccountNumber.TextBoxReadOnly = True
        '
        'txtReqDetailDescription
        '
        Me.txtReqDetailDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReqDetailDescription.DataFieldName = NortaNix.SU.Fields.PURCHASE_REQUISITION_DETAIL_DESCR
        Me.txtReqDetailDescription.DataTableName = NortaNix.SU.Tables.PurchaseRequisitionDetail
        Me.txtReqDetailDescription.Enabled = False
        Me.txtReqDetailDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReqDetailDescription.LabelText = "Requisition Detail Description"
        Me.txtReqDetailDescription.Location = New System.Drawing.Point(10, 23)
        Me.txtReqDetailDescription.MaxLength = 1000
        Me.txtReqDetailDescription.MultiLine = True
        Me.txtReqDetailDescription.Name = "txtReqDetailDescription"
        Me.txtReqDetailDescription.SasForm = Me
        Me.txtReqDetailDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReqDetailDescription.Size = New System.Drawing.Size(451, 34)
        Me.txtReqDetailDescription.SuDataControl = Me.dcRequisition
        Me.txtReqDetailDescription.TabIndex = 0
        Me.txtReqDetailDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReqDetailDescription.TextBoxReadOnly = True
        Me.txtReqDetailDescription.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'panPurchaseOrder
        '
        Me.panPurchaseOrder.AutoScroll = True
        Me.panPurchaseOrder.Controls.Add(Me.grpPoBatch)
        Me.panPurchaseOrder.Controls.Add(Me.grpPoDetail)
        Me.panPurchaseOrder.Controls.Add(Me.grpPoHeader)
        Me.panPurchaseOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPurchaseOrder.Location = New System.Drawing.Point(0, 0)
        Me.panPurchaseOrder.Name = "panPurchaseOrder"
        Me.panPurchaseOrder.Size = New System.Drawing.Size(595, 525)
        Me.panPurchaseOrder.TabIndex = 4
        Me.panPurchaseOrder.Visible = False
        '
        'grpPoBatch
        '
        Me.grpPoBatch.Controls.Add(Me.chkPoBatchPosted)
        Me.grpPoBatch.Controls.Add(Me.txtPoBatchProcessingMonth)
        Me.grpPoBatch.Controls.Add(Me.txtPoBatchDescription)
        Me.grpPoBatch.Location = New System.Drawing.Point(7, 446)
        Me.grpPoBatch.Name = "grpPoBatch"
        Me.grpPoBatch.Size = New System.Drawing.Size(463, 70)
        Me.grpPoBatch.TabIndex = 2
        Me.grpPoBatch.TabStop = False
        Me.grpPoBatch.Text = "Purchase Order Batch"
        '
        'chkPoBatchPosted
        '
        Me.chkPoBatchPosted.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance13.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPoBatchPosted.Appearance = Appearance13
        Me.chkPoBatchPosted.DataFieldName = NortaNix.SU.Fields.IsPOBatchPosted
        Me.chkPoBatchPosted.DataTableName = NortaNix.SU.Tables.POBatchEntry
        Me.chkPoBatchPosted.Enabled = False
        Me.chkPoBatchPosted.InSystemDataChangeFunctions = False
        Me.chkPoBatchPosted.Location = New System.Drawing.Point(237, 42)
        Me.chkPoBatchPosted.Name = "chkPoBatchPosted"
        Me.chkPoBatchPosted.SasForm = Me
        Me.chkPoBatchPosted.Size = New System.Drawing.Size(120, 20)
        Me.chkPoBatchPosted.SuDataControl = Me.dcPurchaseOrder
        Me.chkPoBatchPosted.TabIndex = 2
        Me.chkPoBatchPosted.Text = "Posted"
        '
        'dcPurchaseOrder
        '
        Me.dcPurchaseOrder.PrimaryKeyName = NortaNix.SU.Fields.PRIMARY_KEY
        Me.dcPurchaseOrder.ProcedureSelect = NortaNix.SU.Procedures.Select.PoBatchLookupEntriesSelect
        Me.dcPurchaseOrder.ReloadOnSave = True
        '
        'txtPoBatchProcessingMonth
        '
        Me.txtPoBatchProcessingMonth.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPoBatchProcessingMonth.DataFieldName = NortaNix.SU.Fields.IsPOBatchProcessingMonthDate
        Me.txtPoBatchProcessingMonth.DataTableName = NortaNix.SU.Tables.POBatchEntry
        Me.txtPoBatchProcessingMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtPoBatchProcessingMonth.EditType = JalnoRen.SasControls.EditTypes.ProcessingMonth
        Me.txtPoBatchProcessingMonth.Enabled = False
        Me.txtPoBatchProcessingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoBatchProcessingMonth.LabelText = "Processing Month"
        Me.txtPoBatchProcessingMonth.Location = New System.Drawing.Point(6, 41)
        Me.txtPoBatchProcessingMonth.Name = "txtPoBatchProcessingMonth"
        Me.txtPoBatchProcessingMonth.SasForm = Me
        Me.txtPoBatchProcessingMonth.Size = New System.Drawing.Size(198, 23)
        Me.txtPoBatchProcessingMonth.SuDataControl = Me.dcPurchaseOrder
        Me.txtPoBatchProcessingMonth.TabIndex = 1
        Me.txtPoBatchProcessingMonth.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPoBatchProcessingMonth.TextBoxReadOnly = True
        '
        'txtPoBatchDescription
        '
        Me.txtPoBatchDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPoBatchDescription.DataFieldName = NortaNix.SU.Fields.BATCH_DESCRIPTION
        Me.txtPoBatchDescription.DataTableName = NortaNix.SU.Tables.POBatchEntry
        Me.txtPoBatchDescription.Enabled = False
        Me.txtPoBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoBatchDescription.LabelText = "Batch Description"
        Me.txtPoBatchDescription.Location = New System.Drawing.Point(6, 19)
        Me.txtPoBatchDescription.Name = "txtPoBatchDescription"
        Me.txtPoBatchDescription.SasForm = Me
        Me.txtPoBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPoBatchDescription.Size = New System.Drawing.Size(451, 22)
        Me.txtPoBatchDescription.SuDataControl = Me.dcPurchaseOrder
        Me.txtPoBatchDescription.TabIndex = 0
        Me.txtPoBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPoBatchDescription.TextBoxReadOnly = True
        '
        'grpPoDetail
        '
        Me.grpPoDetail.Controls.Add(Me.txtCancelledDate)
        Me.grpPoDetail.Controls.Add(Me.chkCancelled)
        Me.grpPoDetail.Controls.Add(Me.txtAdjustment)
        Me.grpPoDetail.Controls.Add(Me.txtCatalogue)
        Me.grpPoDetail.Controls.Add(Me.txtUnitDescription)
        Me.grpPoDetail.Controls.Add(Me.txtPurchaseOrderDetailAmount)
        Me.grpPoDetail.Controls.Add(Me.txtPurchaseOrderDetailBalance)
        Me.grpPoDetail.Controls.Add(Me.txtPurchaseOrderDetailQuantity)
        Me.grpPoDetail.Controls.Add(Me.chkPoExpensed)
        Me.grpPoDetail.Controls.Add(Me.txtPoPayablesChartOfAccountNumber)
        Me.grpPoDetail.Controls.Add(Me.txtUnitPrice)
        Me.grpPoDetail.Controls.Add(Me.txtPoCostCenterId)
        Me.grpPoDetail.Controls.Add(Me.txtPoChartOfAccountNumber)
        Me.grpPoDetail.Controls.Add(Me.txtPurchaseOrderDetailDescription)
        Me.grpPoDetail.Location = New System.Drawing.Point(6, 184)
        Me.grpPoDetail.Name = "grpPoDetail"
        Me.grpPoDetail.Size = New System.Drawing.Size(582, 255)
        Me.grpPoDetail.TabIndex = 1
        Me.grpPoDetail.TabStop = False
        Me.grpPoDetail.Text = "Purchase Order Detail"
        '
        'txtCancelledDate
        '
        Me.txtCancelledDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCancelledDate.DataFieldName = NortaNix.SU.Fields.CANCELLED_DATE_PO
        Me.txtCancelledDate.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtCancelledDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtCancelledDate.Enabled = False
        Me.txtCancelledDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCancelledDate.LabelText = "Cancelled Date"
        Me.txtCancelledDate.Location = New System.Drawing.Point(293, 220)
        Me.txtCancelledDate.Name = "txtCancelledDate"
        Me.txtCancelledDate.SasForm = Me
        Me.txtCancelledDate.Size = New System.Drawing.Size(154, 29)
        Me.txtCancelledDate.SuDataControl = Me.dcPurchaseOrder
        Me.txtCancelledDate.TabIndex = 14
        Me.txtCancelledDate.TextBoxLocation = New System.Drawing.Point(60, 0)
        Me.txtCancelledDate.TextBoxReadOnly = True
        '
        'chkCancelled
        '
        Me.chkCancelled.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkCancelled.Appearance = Appearance2
        Me.chkCancelled.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCancelled.DataFieldName = NortaNix.SU.Fields.CANCELLED_FLAG
        Me.chkCancelled.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.chkCancelled.Enabled = False
        Me.chkCancelled.InSystemDataChangeFunctions = False
        Me.chkCancelled.Location = New System.Drawing.Point(226, 217)
        Me.chkCancelled.Name = "chkCancelled"
        Me.chkCancelled.SasForm = Me
        Me.chkCancelled.Size = New System.Drawing.Size(61, 33)
        Me.chkCancelled.SuDataControl = Me.dcPurchaseOrder
        Me.chkCancelled.TabIndex = 13
        Me.chkCancelled.Text = "Cancelled"
        '
        'txtAdjustment
        '
        Me.txtAdjustment.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtAdjustment.DataFieldName = NortaNix.SU.Fields.ADJUSTMENT
        Me.txtAdjustment.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtAdjustment.EditType = JalnoRen.SasControls.EditTypes.RequiredField
        Me.txtAdjustment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdjustment.LabelText = "Adjustment"
        Me.txtAdjustment.Location = New System.Drawing.Point(10, 222)
        Me.txtAdjustment.MaxLength = 14
        Me.txtAdjustment.Name = "txtAdjustment"
        Me.txtAdjustment.SasForm = Me
        Me.txtAdjustment.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtAdjustment.Size = New System.Drawing.Size(224, 22)
        Me.txtAdjustment.SuDataControl = Me.dcPurchaseOrder
        Me.txtAdjustment.TabIndex = 12
        Me.txtAdjustment.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtCatalogue
        '
        Me.txtCatalogue.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCatalogue.DataFieldName = NortaNix.SU.Fields.CDL_NUMBER
        Me.txtCatalogue.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtCatalogue.Enabled = False
        Me.txtCatalogue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCatalogue.LabelText = "Catalogue"
        Me.txtCatalogue.Location = New System.Drawing.Point(10, 169)
        Me.txtCatalogue.Name = "txtCatalogue"
        Me.txtCatalogue.SasForm = Me
        Me.txtCatalogue.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtCatalogue.Size = New System.Drawing.Size(198, 22)
        Me.txtCatalogue.SuDataControl = Me.dcPurchaseOrder
        Me.txtCatalogue.TabIndex = 8
        Me.txtCatalogue.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCatalogue.TextBoxReadOnly = True
        '
        'txtUnitDescription
        '
        Me.txtUnitDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtUnitDescription.DataFieldName = NortaNix.SU.Fields.UNIT_DESCRIPTION
        Me.txtUnitDescription.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtUnitDescription.Enabled = False
        Me.txtUnitDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUnitDescription.LabelText = "Unit Description"
        Me.txtUnitDescription.Location = New System.Drawing.Point(277, 147)
        Me.txtUnitDescription.Name = "txtUnitDescription"
        Me.txtUnitDescription.SasForm = Me
        Me.txtUnitDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtUnitDescription.Size = New System.Drawing.Size(198, 22)
        Me.txtUnitDescription.SuDataControl = Me.dcPurchaseOrder
        Me.txtUnitDescription.TabIndex = 7
        Me.txtUnitDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtUnitDescription.TextBoxReadOnly = True
        '
        'txtPurchaseOrderDetailAmount
        '
        Me.txtPurchaseOrderDetailAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderDetailAmount.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_DETAIL_AMOUNT
        Me.txtPurchaseOrderDetailAmount.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtPurchaseOrderDetailAmount.Enabled = False
        Me.txtPurchaseOrderDetailAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDetailAmount.LabelText = "Purchase Order Detail Amount"
        Me.txtPurchaseOrderDetailAmount.Location = New System.Drawing.Point(10, 117)
        Me.txtPurchaseOrderDetailAmount.Name = "txtPurchaseOrderDetailAmount"
        Me.txtPurchaseOrderDetailAmount.SasForm = Me
        Me.txtPurchaseOrderDetailAmount.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderDetailAmount.Size = New System.Drawing.Size(198, 30)
        Me.txtPurchaseOrderDetailAmount.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderDetailAmount.TabIndex = 4
        Me.txtPurchaseOrderDetailAmount.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderDetailAmount.TextBoxReadOnly = True
        '
        'txtPurchaseOrderDetailBalance
        '
        Me.txtPurchaseOrderDetailBalance.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderDetailBalance.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_DETAIL_BALANCE
        Me.txtPurchaseOrderDetailBalance.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtPurchaseOrderDetailBalance.Enabled = False
        Me.txtPurchaseOrderDetailBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDetailBalance.LabelText = "Purchase Order Detail Balance"
        Me.txtPurchaseOrderDetailBalance.Location = New System.Drawing.Point(277, 117)
        Me.txtPurchaseOrderDetailBalance.Name = "txtPurchaseOrderDetailBalance"
        Me.txtPurchaseOrderDetailBalance.SasForm = Me
        Me.txtPurchaseOrderDetailBalance.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderDetailBalance.Size = New System.Drawing.Size(198, 30)
        Me.txtPurchaseOrderDetailBalance.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderDetailBalance.TabIndex = 5
        Me.txtPurchaseOrderDetailBalance.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderDetailBalance.TextBoxReadOnly = True
        '
        'txtPurchaseOrderDetailQuantity
        '
        Me.txtPurchaseOrderDetailQuantity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderDetailQuantity.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_DETAIL_QUANT
        Me.txtPurchaseOrderDetailQuantity.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtPurchaseOrderDetailQuantity.Enabled = False
        Me.txtPurchaseOrderDetailQuantity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDetailQuantity.LabelText = "Purchase Order Detail Quantity"
        Me.txtPurchaseOrderDetailQuantity.Location = New System.Drawing.Point(10, 87)
        Me.txtPurchaseOrderDetailQuantity.Name = "txtPurchaseOrderDetailQuantity"
        Me.txtPurchaseOrderDetailQuantity.SasForm = Me
        Me.txtPurchaseOrderDetailQuantity.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderDetailQuantity.Size = New System.Drawing.Size(198, 30)
        Me.txtPurchaseOrderDetailQuantity.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderDetailQuantity.TabIndex = 2
        Me.txtPurchaseOrderDetailQuantity.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderDetailQuantity.TextBoxReadOnly = True
        '
        'chkPoExpensed
        '
        Me.chkPoExpensed.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance17.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPoExpensed.Appearance = Appearance17
        Me.chkPoExpensed.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkPoExpensed.DataFieldName = NortaNix.SU.Fields.EXPENSE_FLAG
        Me.chkPoExpensed.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.chkPoExpensed.Enabled = False
        Me.chkPoExpensed.InSystemDataChangeFunctions = False
        Me.chkPoExpensed.Location = New System.Drawing.Point(353, 179)
        Me.chkPoExpensed.Name = "chkPoExpensed"
        Me.chkPoExpensed.SasForm = Me
        Me.chkPoExpensed.Size = New System.Drawing.Size(60, 33)
        Me.chkPoExpensed.SuDataControl = Me.dcPurchaseOrder
        Me.chkPoExpensed.TabIndex = 10
        Me.chkPoExpensed.Text = "Expensed"
        '
        'txtPoPayablesChartOfAccountNumber
        '
        Me.txtPoPayablesChartOfAccountNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPoPayablesChartOfAccountNumber.DataFieldName = NortaNix.SU.Fields.PAYABLES_ACCT_NUMBER
        Me.txtPoPayablesChartOfAccountNumber.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtPoPayablesChartOfAccountNumber.Enabled = False
        Me.txtPoPayablesChartOfAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoPayablesChartOfAccountNumber.LabelText = "Payables Chart of Account Number"
        Me.txtPoPayablesChartOfAccountNumber.Location = New System.Drawing.Point(10, 191)
        Me.txtPoPayablesChartOfAccountNumber.Name = "txtPoPayablesChartOfAccountNumber"
        Me.txtPoPayablesChartOfAccountNumber.SasForm = Me
        Me.txtPoPayablesChartOfAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPoPayablesChartOfAccountNumber.Size = New System.Drawing.Size(359, 28)
        Me.txtPoPayablesChartOfAccountNumber.SuDataControl = Me.dcPurchaseOrder
        Me.txtPoPayablesChartOfAccountNumber.TabIndex = 9
        Me.txtPoPayablesChartOfAccountNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPoPayablesChartOfAccountNumber.TextBoxReadOnly = True
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtUnitPrice.DataFieldName = NortaNix.SU.Fields.UNIT_PRICE
        Me.txtUnitPrice.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtUnitPrice.Enabled = False
        Me.txtUnitPrice.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUnitPrice.LabelText = "Unit Price"
        Me.txtUnitPrice.Location = New System.Drawing.Point(277, 87)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.SasForm = Me
        Me.txtUnitPrice.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtUnitPrice.Size = New System.Drawing.Size(198, 22)
        Me.txtUnitPrice.SuDataControl = Me.dcPurchaseOrder
        Me.txtUnitPrice.TabIndex = 3
        Me.txtUnitPrice.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtUnitPrice.TextBoxReadOnly = True
        '
        'txtPoCostCenterId
        '
        Me.txtPoCostCenterId.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPoCostCenterId.DataFieldName = NortaNix.SU.Fields.COST_CENTER_ID
        Me.txtPoCostCenterId.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtPoCostCenterId.Enabled = False
        Me.txtPoCostCenterId.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoCostCenterId.LabelText = "Cost Center ID"
        Me.txtPoCostCenterId.Location = New System.Drawing.Point(10, 147)
        Me.txtPoCostCenterId.Name = "txtPoCostCenterId"
        Me.txtPoCostCenterId.SasForm = Me
        Me.txtPoCostCenterId.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPoCostCenterId.Size = New System.Drawing.Size(267, 22)
        Me.txtPoCostCenterId.SuDataControl = Me.dcPurchaseOrder
        Me.txtPoCostCenterId.TabIndex = 6
        Me.txtPoCostCenterId.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPoCostCenterId.TextBoxReadOnly = True
        '
        'txtPoChartOfAccountNumber
        '
        Me.txtPoChartOfAccountNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPoChartOfAccountNumber.DataFieldName = NortaNix.SU.Fields.ACCT_NUMBER
        Me.txtPoChartOfAccountNumber.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtPoChartOfAccountNumber.Enabled = False
        Me.txtPoChartOfAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoChartOfAccountNumber.LabelText = "Chart of Account Number"
        Me.txtPoChartOfAccountNumber.Location = New System.Drawing.Point(10, 57)
        Me.txtPoChartOfAccountNumber.Name = "txtPoChartOfAccountNumber"
        Me.txtPoChartOfAccountNumber.SasForm = Me
        Me.txtPoChartOfAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPoChartOfAccountNumber.Size = New System.Drawing.Size(359, 30)
        Me.txtPoChartOfAccountNumber.SuDataControl = Me.dcPurchaseOrder
        Me.txtPoChartOfAccountNumber.TabIndex = 1
        Me.txtPoChartOfAccountNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPoChartOfAccountNumber.TextBoxReadOnly = True
        '
        'txtPurchaseOrderDetailDescription
        '
        Me.txtPurchaseOrderDetailDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderDetailDescription.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_DETAIL_DESC
        Me.txtPurchaseOrderDetailDescription.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetailPayables
        Me.txtPurchaseOrderDetailDescription.Enabled = False
        Me.txtPurchaseOrderDetailDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDetailDescription.LabelText = "Purchase Order Detail Description"
        Me.txtPurchaseOrderDetailDescription.Location = New System.Drawing.Point(10, 23)
        Me.txtPurchaseOrderDetailDescription.MaxLength = 1000
        Me.txtPurchaseOrderDetailDescription.MultiLine = True
        Me.txtPurchaseOrderDetailDescription.Name = "txtPurchaseOrderDetailDescription"
        Me.txtPurchaseOrderDetailDescription.SasForm = Me
        Me.txtPurchaseOrderDetailDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderDetailDescription.Size = New System.Drawing.Size(451, 34)
        Me.txtPurchaseOrderDetailDescription.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderDetailDescription.TabIndex = 0
        Me.txtPurchaseOrderDetailDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderDetailDescription.TextBoxReadOnly = True
        Me.txtPurchaseOrderDetailDescription.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'grpPoHeader
        '
        Me.grpPoHeader.Controls.Add(Me.txtEmployeeID)
        Me.grpPoHeader.Controls.Add(Me.txtPurchaseOrderBalance)
        Me.grpPoHeader.Controls.Add(Me.txtShipToID)
        Me.grpPoHeader.Controls.Add(Me.txtPurchaseOrderAmount)
        Me.grpPoHeader.Controls.Add(Me.txtExpectedDate)
        Me.grpPoHeader.Controls.Add(Me.txtPurchaseOrderDate)
        Me.grpPoHeader.Controls.Add(Me.txtPurchaseOrderDescription)
        Me.grpPoHeader.Controls.Add(Me.txtPurchaseOrderNumber)
        Me.grpPoHeader.Location = New System.Drawing.Point(3, 3)
        Me.grpPoHeader.Name = "grpPoHeader"
        Me.grpPoHeader.Size = New System.Drawing.Size(585, 175)
        Me.grpPoHeader.TabIndex = 0
        Me.grpPoHeader.TabStop = False
        Me.grpPoHeader.Text = "Purchase Order Header"
        '
        'txtEmployeeID
        '
        Me.txtEmployeeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtEmployeeID.DataFieldName = NortaNix.SU.Fields.EMPLOYEE_ID
        Me.txtEmployeeID.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtEmployeeID.Enabled = False
        Me.txtEmployeeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeID.LabelText = "Employee ID"
        Me.txtEmployeeID.Location = New System.Drawing.Point(277, 142)
        Me.txtEmployeeID.Name = "txtEmployeeID"
        Me.txtEmployeeID.SasForm = Me
        Me.txtEmployeeID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtEmployeeID.Size = New System.Drawing.Size(267, 22)
        Me.txtEmployeeID.SuDataControl = Me.dcPurchaseOrder
        Me.txtEmployeeID.TabIndex = 7
        Me.txtEmployeeID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtEmployeeID.TextBoxReadOnly = True
        '
        'txtPurchaseOrderBalance
        '
        Me.txtPurchaseOrderBalance.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderBalance.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_BALANCE
        Me.txtPurchaseOrderBalance.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtPurchaseOrderBalance.Enabled = False
        Me.txtPurchaseOrderBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderBalance.LabelText = "Purchase Order Balance"
        Me.txtPurchaseOrderBalance.Location = New System.Drawing.Point(277, 112)
        Me.txtPurchaseOrderBalance.Name = "txtPurchaseOrderBalance"
        Me.txtPurchaseOrderBalance.SasForm = Me
        Me.txtPurchaseOrderBalance.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderBalance.Size = New System.Drawing.Size(220, 30)
        Me.txtPurchaseOrderBalance.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderBalance.TabIndex = 5
        Me.txtPurchaseOrderBalance.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderBalance.TextBoxReadOnly = True
        '
        'txtShipToID
        '
        Me.txtShipToID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtShipToID.DataFieldName = NortaNix.SU.Fields.SHIP_TO_ADDRESS_ID
        Me.txtShipToID.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtShipToID.Enabled = False
        Me.txtShipToID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShipToID.LabelText = "Ship To Address ID"
        Me.txtShipToID.Location = New System.Drawing.Point(10, 142)
        Me.txtShipToID.Name = "txtShipToID"
        Me.txtShipToID.SasForm = Me
        Me.txtShipToID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtShipToID.Size = New System.Drawing.Size(267, 22)
        Me.txtShipToID.SuDataControl = Me.dcPurchaseOrder
        Me.txtShipToID.TabIndex = 6
        Me.txtShipToID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtShipToID.TextBoxReadOnly = True
        '
        'txtPurchaseOrderAmount
        '
        Me.txtPurchaseOrderAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderAmount.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_AMOUNT
        Me.txtPurchaseOrderAmount.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtPurchaseOrderAmount.Enabled = False
        Me.txtPurchaseOrderAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderAmount.LabelText = "Purchase Order Amount"
        Me.txtPurchaseOrderAmount.Location = New System.Drawing.Point(10, 112)
        Me.txtPurchaseOrderAmount.Name = "txtPurchaseOrderAmount"
        Me.txtPurchaseOrderAmount.SasForm = Me
        Me.txtPurchaseOrderAmount.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderAmount.Size = New System.Drawing.Size(220, 30)
        Me.txtPurchaseOrderAmount.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderAmount.TabIndex = 4
        Me.txtPurchaseOrderAmount.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderAmount.TextBoxReadOnly = True
        '
        'txtExpectedDate
        '
        Me.txtExpectedDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtExpectedDate.DataFieldName = NortaNix.SU.Fields.EXPECTED_DATE_PO
        Me.txtExpectedDate.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtExpectedDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtExpectedDate.Enabled = False
        Me.txtExpectedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExpectedDate.LabelText = "Expected Date"
        Me.txtExpectedDate.Location = New System.Drawing.Point(277, 82)
        Me.txtExpectedDate.Name = "txtExpectedDate"
        Me.txtExpectedDate.SasForm = Me
        Me.txtExpectedDate.Size = New System.Drawing.Size(207, 23)
        Me.txtExpectedDate.SuDataControl = Me.dcPurchaseOrder
        Me.txtExpectedDate.TabIndex = 3
        Me.txtExpectedDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtExpectedDate.TextBoxReadOnly = True
        '
        'txtPurchaseOrderDate
        '
        Me.txtPurchaseOrderDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderDate.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_DATE
        Me.txtPurchaseOrderDate.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtPurchaseOrderDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtPurchaseOrderDate.Enabled = False
        Me.txtPurchaseOrderDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDate.LabelText = "Purchase Order Date"
        Me.txtPurchaseOrderDate.Location = New System.Drawing.Point(10, 82)
        Me.txtPurchaseOrderDate.Name = "txtPurchaseOrderDate"
        Me.txtPurchaseOrderDate.SasForm = Me
        Me.txtPurchaseOrderDate.Size = New System.Drawing.Size(195, 30)
        Me.txtPurchaseOrderDate.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderDate.TabIndex = 2
        Me.txtPurchaseOrderDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderDate.TextBoxReadOnly = True
        '
        'txtPurchaseOrderDescription
        '
        Me.txtPurchaseOrderDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderDescription.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_DESCRIPTION
        Me.txtPurchaseOrderDescription.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtPurchaseOrderDescription.Enabled = False
        Me.txtPurchaseOrderDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDescription.LabelText = "Purchase Order Description"
        Me.txtPurchaseOrderDescription.Location = New System.Drawing.Point(10, 48)
        Me.txtPurchaseOrderDescription.MaxLength = 1000
        Me.txtPurchaseOrderDescription.MultiLine = True
        Me.txtPurchaseOrderDescription.Name = "txtPurchaseOrderDescription"
        Me.txtPurchaseOrderDescription.SasForm = Me
        Me.txtPurchaseOrderDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderDescription.Size = New System.Drawing.Size(451, 34)
        Me.txtPurchaseOrderDescription.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderDescription.TabIndex = 1
        Me.txtPurchaseOrderDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderDescription.TextBoxReadOnly = True
        '
        'txtPurchaseOrderNumber
        '
        Me.txtPurchaseOrderNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderNumber.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_NUMBER
        Me.txtPurchaseOrderNumber.DataTableName = NortaNix.SU.Tables.PurchaseOrderHeaderPayables
        Me.txtPurchaseOrderNumber.Enabled = False
        Me.txtPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderNumber.LabelText = "Purchase Order Number"
        Me.txtPurchaseOrderNumber.Location = New System.Drawing.Point(10, 19)
        Me.txtPurchaseOrderNumber.Name = "txtPurchaseOrderNumber"
        Me.txtPurchaseOrderNumber.SasForm = Me
        Me.txtPurchaseOrderNumber.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderNumber.Size = New System.Drawing.Size(320, 29)
        Me.txtPurchaseOrderNumber.SuDataControl = Me.dcPurchaseOrder
        Me.txtPurchaseOrderNumber.TabIndex = 0
        Me.txtPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderNumber.TextBoxReadOnly = True
        '
        'panInvoice
        '
        Me.panInvoice.AutoScroll = True
        Me.panInvoice.Controls.Add(Me.grpInvoiceBatch)
        Me.panInvoice.Controls.Add(Me.grpInvoiceHeader)
        Me.panInvoice.Controls.Add(Me.grpCheckInformation)
        Me.panInvoice.Controls.Add(Me.grpInvoiceDetails)
        Me.panInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInvoice.Location = New System.Drawing.Point(0, 0)
        Me.panInvoice.Name = "panInvoice"
        Me.panInvoice.Size = New System.Drawing.Size(595, 525)
        Me.panInvoice.TabIndex = 3
        Me.panInvoice.Visible = False
        '
        'grpInvoiceBatch
        '
        Me.grpInvoiceBatch.Controls.Add(Me.chkPosted)
        Me.grpInvoiceBatch.Controls.Add(Me.txtBatchProcessingMonth)
        Me.grpInvoiceBatch.Controls.Add(Me.txtBatchDescription)
        Me.grpInvoiceBatch.Location = New System.Drawing.Point(4, 528)
        Me.grpInvoiceBatch.Name = "grpInvoiceBatch"
        Me.grpInvoiceBatch.Size = New System.Drawing.Size(570, 70)
        Me.grpInvoiceBatch.TabIndex = 3
        Me.grpInvoiceBatch.TabStop = False
        Me.grpInvoiceBatch.Text = "Invoice Batch"
        '
        'chkPosted
        '
        Me.chkPosted.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance16.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPosted.Appearance = Appearance16
        Me.chkPosted.DataFieldName = NortaNix.SU.Fields.IsPOBatchPosted
        Me.chkPosted.DataTableName = NortaNix.SU.Tables.POBatchEntry
        Me.chkPosted.Enabled = False
        Me.chkPosted.InSystemDataChangeFunctions = False
        Me.chkPosted.Location = New System.Drawing.Point(237, 42)
        Me.chkPosted.Name = "chkPosted"
        Me.chkPosted.SasForm = Me
        Me.chkPosted.Size = New System.Drawing.Size(120, 20)
        Me.chkPosted.SuDataControl = Me.dcInvoice
        Me.chkPosted.TabIndex = 2
        Me.chkPosted.Text = "Posted"
        '
        'dcInvoice
        '
        Me.dcInvoice.PrimaryKeyName = NortaNix.SU.Fields.INVOICE_KEY
        Me.dcInvoice.ProcedureSelect = NortaNix.SU.Procedures.Select.InvoiceBatchLookupEntriesSelect
        Me.dcInvoice.ReloadOnSave = True
        '
        'txtBatchProcessingMonth
        '
        Me.txtBatchProcessingMonth.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtBatchProcessingMonth.DataFieldName = NortaNix.SU.Fields.IsPOBatchProcessingMonthDate
        Me.txtBatchProcessingMonth.DataTableName = NortaNix.SU.Tables.POBatchEntry
        Me.txtBatchProcessingMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtBatchProcessingMonth.EditType = JalnoRen.SasControls.EditTypes.ProcessingMonth
        Me.txtBatchProcessingMonth.Enabled = False
        Me.txtBatchProcessingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchProcessingMonth.LabelText = "Processing Month"
        Me.txtBatchProcessingMonth.Location = New System.Drawing.Point(6, 41)
        Me.txtBatchProcessingMonth.Name = "txtBatchProcessingMonth"
        Me.txtBatchProcessingMonth.SasForm = Me
        Me.txtBatchProcessingMonth.Size = New System.Drawing.Size(198, 23)
        Me.txtBatchProcessingMonth.SuDataControl = Me.dcInvoice
        Me.txtBatchProcessingMonth.TabIndex = 1
        Me.txtBatchProcessingMonth.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchProcessingMonth.TextBoxReadOnly = True
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BATCH_DESCRIPTION
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.POBatchEntry
        Me.txtBatchDescription.Enabled = False
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(6, 19)
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtBatchDescription.Size = New System.Drawing.Size(451, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcInvoice
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchDescription.TextBoxReadOnly = True
        '
        'grpInvoiceHeader
        '
        Me.grpInvoiceHeader.Controls.Add(Me.txtUnpaidBalance)
        Me.grpInvoiceHeader.Controls.Add(Me.txtTotalAmount)
        Me.grpInvoiceHeader.Controls.Add(Me.txtVendor1099Total)
        Me.grpInvoiceHeader.Controls.Add(Me.txtFundTotal)
        Me.grpInvoiceHeader.Controls.Add(Me.txtDueDate)
        Me.grpInvoiceHeader.Controls.Add(Me.txtInvoiceDate)
        Me.grpInvoiceHeader.Controls.Add(Me.txtInvoiceDescription)
        Me.grpInvoiceHeader.Controls.Add(Me.txtInvoiceNumber)
        Me.grpInvoiceHeader.Location = New System.Drawing.Point(3, 3)
        Me.grpInvoiceHeader.Name = "grpInvoiceHeader"
        Me.grpInvoiceHeader.Size = New System.Drawing.Size(571, 136)
        Me.grpInvoiceHeader.TabIndex = 0
        Me.grpInvoiceHeader.TabStop = False
        Me.grpInvoiceHeader.Text = "Invoice Header"
        '
        'txtUnpaidBalance
        '
        Me.txtUnpaidBalance.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtUnpaidBalance.DataFieldName = NortaNix.SU.Fields.Invoice_Unpaid_Balance
        Me.txtUnpaidBalance.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtUnpaidBalance.Enabled = False
        Me.txtUnpaidBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUnpaidBalance.LabelText = "Unpaid Balance"
        Me.txtUnpaidBalance.Location = New System.Drawing.Point(240, 108)
        Me.txtUnpaidBalance.Name = "txtUnpaidBalance"
        Me.txtUnpaidBalance.SasForm = Me
        Me.txtUnpaidBalance.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtUnpaidBalance.Size = New System.Drawing.Size(220, 22)
        Me.txtUnpaidBalance.SuDataControl = Me.dcInvoice
        Me.txtUnpaidBalance.TabIndex = 7
        Me.txtUnpaidBalance.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtUnpaidBalance.TextBoxReadOnly = True
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtTotalAmount.DataFieldName = NortaNix.SU.Fields.Invoice_Header_Amount
        Me.txtTotalAmount.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtTotalAmount.Enabled = False
        Me.txtTotalAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalAmount.LabelText = "Invoice Amount"
        Me.txtTotalAmount.Location = New System.Drawing.Point(240, 86)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.SasForm = Me
        Me.txtTotalAmount.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtTotalAmount.Size = New System.Drawing.Size(220, 22)
        Me.txtTotalAmount.SuDataControl = Me.dcInvoice
        Me.txtTotalAmount.TabIndex = 5
        Me.txtTotalAmount.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtTotalAmount.TextBoxReadOnly = True
        '
        'txtVendor1099Total
        '
        Me.txtVendor1099Total.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtVendor1099Total.DataFieldName = NortaNix.SU.Fields.VENDOR_1099TOTAL
        Me.txtVendor1099Total.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtVendor1099Total.Enabled = False
        Me.txtVendor1099Total.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendor1099Total.LabelText = "Vendor 1099 Total"
        Me.txtVendor1099Total.Location = New System.Drawing.Point(9, 108)
        Me.txtVendor1099Total.Name = "txtVendor1099Total"
        Me.txtVendor1099Total.SasForm = Me
        Me.txtVendor1099Total.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtVendor1099Total.Size = New System.Drawing.Size(220, 22)
        Me.txtVendor1099Total.SuDataControl = Me.dcInvoice
        Me.txtVendor1099Total.TabIndex = 6
        Me.txtVendor1099Total.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtVendor1099Total.TextBoxReadOnly = True
        '
        'txtFundTotal
        '
        Me.txtFundTotal.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtFundTotal.DataFieldName = NortaNix.SU.Fields.FUND_TOTAL
        Me.txtFundTotal.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtFundTotal.Enabled = False
        Me.txtFundTotal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFundTotal.LabelText = "Fund Total"
        Me.txtFundTotal.Location = New System.Drawing.Point(9, 86)
        Me.txtFundTotal.Name = "txtFundTotal"
        Me.txtFundTotal.SasForm = Me
        Me.txtFundTotal.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtFundTotal.Size = New System.Drawing.Size(220, 22)
        Me.txtFundTotal.SuDataControl = Me.dcInvoice
        Me.txtFundTotal.TabIndex = 4
        Me.txtFundTotal.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFundTotal.TextBoxReadOnly = True
        '
        'txtDueDate
        '
        Me.txtDueDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtDueDate.DataFieldName = NortaNix.SU.Fields.INVOICE_DUE_DATE
        Me.txtDueDate.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtDueDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDueDate.Enabled = False
        Me.txtDueDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDueDate.LabelText = "Due Date"
        Me.txtDueDate.Location = New System.Drawing.Point(240, 63)
        Me.txtDueDate.Name = "txtDueDate"
        Me.txtDueDate.SasForm = Me
        Me.txtDueDate.Size = New System.Drawing.Size(220, 23)
        Me.txtDueDate.SuDataControl = Me.dcInvoice
        Me.txtDueDate.TabIndex = 3
        Me.txtDueDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDueDate.TextBoxReadOnly = True
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtInvoiceDate.DataFieldName = NortaNix.SU.Fields.INVOICE_DATE
        Me.txtInvoiceDate.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtInvoiceDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtInvoiceDate.Enabled = False
        Me.txtInvoiceDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDate.LabelText = "Invoice Date"
        Me.txtInvoiceDate.Location = New System.Drawing.Point(9, 63)
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.SasForm = Me
        Me.txtInvoiceDate.Size = New System.Drawing.Size(220, 23)
        Me.txtInvoiceDate.SuDataControl = Me.dcInvoice
        Me.txtInvoiceDate.TabIndex = 2
        Me.txtInvoiceDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtInvoiceDate.TextBoxReadOnly = True
        '
        'txtInvoiceDescription
        '
        Me.txtInvoiceDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtInvoiceDescription.DataFieldName = NortaNix.SU.Fields.INVOICE_DESCRIPTION
        Me.txtInvoiceDescription.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtInvoiceDescription.Enabled = False
        Me.txtInvoiceDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDescription.LabelText = "Invoice Description"
        Me.txtInvoiceDescription.Location = New System.Drawing.Point(9, 41)
        Me.txtInvoiceDescription.MaxLength = 40
        Me.txtInvoiceDescription.Name = "txtInvoiceDescription"
        Me.txtInvoiceDescription.SasForm = Me
        Me.txtInvoiceDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtInvoiceDescription.Size = New System.Drawing.Size(451, 22)
        Me.txtInvoiceDescription.SuDataControl = Me.dcInvoice
        Me.txtInvoiceDescription.TabIndex = 1
        Me.txtInvoiceDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtInvoiceNumber
        '
        Me.txtInvoiceNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtInvoiceNumber.DataFieldName = NortaNix.SU.Fields.PREAUDIT_NUMBER
        Me.txtInvoiceNumber.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtInvoiceNumber.Enabled = False
        Me.txtInvoiceNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceNumber.LabelText = "Invoice Number"
        Me.txtInvoiceNumber.Location = New System.Drawing.Point(9, 19)
        Me.txtInvoiceNumber.Name = "txtInvoiceNumber"
        Me.txtInvoiceNumber.SasForm = Me
        Me.txtInvoiceNumber.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtInvoiceNumber.Size = New System.Drawing.Size(320, 22)
        Me.txtInvoiceNumber.SuDataControl = Me.dcInvoice
        Me.txtInvoiceNumber.TabIndex = 0
        Me.txtInvoiceNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtInvoiceNumber.TextBoxReadOnly = True
        '
        'grpCheckInformation
        '
        Me.grpCheckInformation.Controls.Add(Me.chkPrepaid)
        Me.grpCheckInformation.Controls.Add(Me.txtClearedDate)
        Me.grpCheckInformation.Controls.Add(Me.txtProcessingMonth)
        Me.grpCheckInformation.Controls.Add(Me.txtCheckDate)
        Me.grpCheckInformation.Controls.Add(Me.txtCheckBatchDescription)
        Me.grpCheckInformation.Controls.Add(Me.txtCheckNumber)
        Me.grpCheckInformation.Controls.Add(Me.txtCheckingAccountID)
        Me.grpCheckInformation.Controls.Add(Me.txtCheckType)
        Me.grpCheckInformation.Location = New System.Drawing.Point(4, 395)
        Me.grpCheckInformation.Name = "grpCheckInformation"
        Me.grpCheckInformation.Size = New System.Drawing.Size(570, 127)
        Me.grpCheckInformation.TabIndex = 2
        Me.grpCheckInformation.TabStop = False
        Me.grpCheckInformation.Text = "Check Information"
        '
        'chkPrepaid
        '
        Me.chkPrepaid.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance18.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPrepaid.Appearance = Appearance18
        Me.chkPrepaid.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkPrepaid.DataFieldName = NortaNix.SU.Fields.PREPAID_FLAG
        Me.chkPrepaid.DataTableName = NortaNix.SU.Tables.CheckPayables
        Me.chkPrepaid.Enabled = False
        Me.chkPrepaid.InSystemDataChangeFunctions = False
        Me.chkPrepaid.Location = New System.Drawing.Point(471, 48)
        Me.chkPrepaid.Name = "chkPrepaid"
        Me.chkPrepaid.SasForm = Me
        Me.chkPrepaid.Size = New System.Drawing.Size(48, 33)
        Me.chkPrepaid.SuDataControl = Me.dcInvoice
        Me.chkPrepaid.TabIndex = 6
        Me.chkPrepaid.Text = "Prepaid"
        '
        'txtClearedDate
        '
        Me.txtClearedDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtClearedDate.DataFieldName = NortaNix.SU.Fields.CLEARED_DATE
        Me.txtClearedDate.DataTableName = NortaNix.SU.Tables.CheckPayables
        Me.txtClearedDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtClearedDate.Enabled = False
        Me.txtClearedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClearedDate.LabelText = "Cleared Date"
        Me.txtClearedDate.Location = New System.Drawing.Point(273, 65)
        Me.txtClearedDate.Name = "txtClearedDate"
        Me.txtClearedDate.SasForm = Me
        Me.txtClearedDate.Size = New System.Drawing.Size(198, 23)
        Me.txtClearedDate.SuDataControl = Me.dcInvoice
        Me.txtClearedDate.TabIndex = 5
        Me.txtClearedDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtClearedDate.TextBoxReadOnly = True
        '
        'txtProcessingMonth
        '
        Me.txtProcessingMonth.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtProcessingMonth.DataFieldName = NortaNix.SU.Fields.IsPOBatchProcessingMonthDate
        Me.txtProcessingMonth.DataTableName = NortaNix.SU.Tables.CheckPayables
        Me.txtProcessingMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtProcessingMonth.EditType = JalnoRen.SasControls.EditTypes.ProcessingMonth
        Me.txtProcessingMonth.Enabled = False
        Me.txtProcessingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtProcessingMonth.LabelText = "Processing Month"
        Me.txtProcessingMonth.Location = New System.Drawing.Point(273, 42)
        Me.txtProcessingMonth.Name = "txtProcessingMonth"
        Me.txtProcessingMonth.SasForm = Me
        Me.txtProcessingMonth.Size = New System.Drawing.Size(198, 23)
        Me.txtProcessingMonth.SuDataControl = Me.dcInvoice
        Me.txtProcessingMonth.TabIndex = 3
        Me.txtProcessingMonth.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtProcessingMonth.TextBoxReadOnly = True
        '
        'txtCheckDate
        '
        Me.txtCheckDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.CHECK_DATE
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.CheckPayables
        Me.txtCheckDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtCheckDate.Enabled = False
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(273, 19)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(198, 23)
        Me.txtCheckDate.SuDataControl = Me.dcInvoice
        Me.txtCheckDate.TabIndex = 1
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCheckDate.TextBoxReadOnly = True
        '
        'txtCheckBatchDescription
        '
        Me.txtCheckBatchDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCheckBatchDescription.DataFieldName = NortaNix.SU.Fields.BATCH_DESCRIPTION
        Me.txtCheckBatchDescription.DataTableName = NortaNix.SU.Tables.CheckPayables
        Me.txtCheckBatchDescription.Enabled = False
        Me.txtCheckBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckBatchDescription.LabelText = "Check Batch Description"
        Me.txtCheckBatchDescription.Location = New System.Drawing.Point(6, 91)
        Me.txtCheckBatchDescription.Name = "txtCheckBatchDescription"
        Me.txtCheckBatchDescription.SasForm = Me
        Me.txtCheckBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtCheckBatchDescription.Size = New System.Drawing.Size(451, 30)
        Me.txtCheckBatchDescription.SuDataControl = Me.dcInvoice
        Me.txtCheckBatchDescription.TabIndex = 7
        Me.txtCheckBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCheckBatchDescription.TextBoxReadOnly = True
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCheckNumber.DataFieldName = NortaNix.SU.Fields.CHECK_NUMBER
        Me.txtCheckNumber.DataTableName = NortaNix.SU.Tables.CheckPayables
        Me.txtCheckNumber.Enabled = False
        Me.txtCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNumber.LabelText = "Check Number"
        Me.txtCheckNumber.Location = New System.Drawing.Point(6, 69)
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.SasForm = Me
        Me.txtCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtCheckNumber.Size = New System.Drawing.Size(198, 22)
        Me.txtCheckNumber.SuDataControl = Me.dcInvoice
        Me.txtCheckNumber.TabIndex = 4
        Me.txtCheckNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCheckNumber.TextBoxReadOnly = True
        '
        'txtCheckingAccountID
        '
        Me.txtCheckingAccountID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCheckingAccountID.DataFieldName = NortaNix.SU.Fields.ACCOUNT_ID
        Me.txtCheckingAccountID.DataTableName = NortaNix.SU.Tables.CheckPayables
        Me.txtCheckingAccountID.Enabled = False
        Me.txtCheckingAccountID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountID.LabelText = "Checking Account ID"
        Me.txtCheckingAccountID.Location = New System.Drawing.Point(6, 41)
        Me.txtCheckingAccountID.Name = "txtCheckingAccountID"
        Me.txtCheckingAccountID.SasForm = Me
        Me.txtCheckingAccountID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtCheckingAccountID.Size = New System.Drawing.Size(267, 28)
        Me.txtCheckingAccountID.SuDataControl = Me.dcInvoice
        Me.txtCheckingAccountID.TabIndex = 2
        Me.txtCheckingAccountID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCheckingAccountID.TextBoxReadOnly = True
        '
        'txtCheckType
        '
        Me.txtCheckType.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCheckType.DataFieldName = NortaNix.SU.Fields.CHECK_TYPE
        Me.txtCheckType.DataTableName = NortaNix.SU.Tables.CheckPayables
        Me.txtCheckType.Enabled = False
        Me.txtCheckType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckType.LabelText = "Check Type"
        Me.txtCheckType.Location = New System.Drawing.Point(6, 19)
        Me.txtCheckType.Name = "txtCheckType"
        Me.txtCheckType.SasForm = Me
        Me.txtCheckType.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtCheckType.Size = New System.Drawing.Size(198, 22)
        Me.txtCheckType.SuDataControl = Me.dcInvoice
        Me.txtCheckType.TabIndex = 0
        Me.txtCheckType.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCheckType.TextBoxReadOnly = True
        '
        'grpInvoiceDetails
        '
        Me.grpInvoiceDetails.Controls.Add(Me.txtPurchaseOrder)
        Me.grpInvoiceDetails.Controls.Add(Me.txtCostCenterID)
        Me.grpInvoiceDetails.Controls.Add(Me.txtSelectToPayBatchDescription)
        Me.grpInvoiceDetails.Controls.Add(Me.chkAsset)
        Me.grpInvoiceDetails.Controls.Add(Me.txtAssetID)
        Me.grpInvoiceDetails.Controls.Add(Me.txtPurchaseOrderDetailSequence)
        Me.grpInvoiceDetails.Controls.Add(Me.chkExpensed)
        Me.grpInvoiceDetails.Controls.Add(Me.txtPayablesChartOfAccountNumber)
        Me.grpInvoiceDetails.Controls.Add(Me.txtInvoiceDetailAmount)
        Me.grpInvoiceDetails.Controls.Add(Me.txtCheckSequence)
        Me.grpInvoiceDetails.Controls.Add(Me.txtChartOfAccountNumber)
        Me.grpInvoiceDetails.Controls.Add(Me.txtInvoiceDetailDescription)
        Me.grpInvoiceDetails.Controls.Add(Me.txtReceivedInFullStatus)
        Me.grpInvoiceDetails.Location = New System.Drawing.Point(4, 145)
        Me.grpInvoiceDetails.Name = "grpInvoiceDetails"
        Me.grpInvoiceDetails.Size = New System.Drawing.Size(572, 244)
        Me.grpInvoiceDetails.TabIndex = 1
        Me.grpInvoiceDetails.TabStop = False
        Me.grpInvoiceDetails.Text = "Invoice Detail"
        '
        'txtPurchaseOrder
        '
        Me.txtPurchaseOrder.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrder.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_NUMBER
        Me.txtPurchaseOrder.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtPurchaseOrder.Enabled = False
        Me.txtPurchaseOrder.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrder.LabelText = "Purchase Order Number"
        Me.txtPurchaseOrder.Location = New System.Drawing.Point(6, 175)
        Me.txtPurchaseOrder.Name = "txtPurchaseOrder"
        Me.txtPurchaseOrder.SasForm = Me
        Me.txtPurchaseOrder.SearchImage = JalnoRen.SasControls.SearchImages.PurchaseOrders
        Me.txtPurchaseOrder.SearchPerform = False
        Me.txtPurchaseOrder.Size = New System.Drawing.Size(320, 28)
        Me.txtPurchaseOrder.SuDataControl = Me.dcInvoice
        Me.txtPurchaseOrder.TabIndex = 10
        Me.txtPurchaseOrder.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrder.TextBoxReadOnly = True
        '
        'txtCostCenterID
        '
        Me.txtCostCenterID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCostCenterID.DataFieldName = NortaNix.SU.Fields.COST_CENTER_ID
        Me.txtCostCenterID.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtCostCenterID.Enabled = False
        Me.txtCostCenterID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCostCenterID.LabelText = "Cost Center ID"
        Me.txtCostCenterID.Location = New System.Drawing.Point(6, 83)
        Me.txtCostCenterID.Name = "txtCostCenterID"
        Me.txtCostCenterID.SasForm = Me
        Me.txtCostCenterID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtCostCenterID.Size = New System.Drawing.Size(267, 22)
        Me.txtCostCenterID.SuDataControl = Me.dcInvoice
        Me.txtCostCenterID.TabIndex = 2
        Me.txtCostCenterID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCostCenterID.TextBoxReadOnly = True
        '
        'txtSelectToPayBatchDescription
        '
        Me.txtSelectToPayBatchDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtSelectToPayBatchDescription.DataFieldName = NortaNix.SU.Fields.SELECT_TO_PAY_BATCH_DESC
        Me.txtSelectToPayBatchDescription.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtSelectToPayBatchDescription.Enabled = False
        Me.txtSelectToPayBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSelectToPayBatchDescription.LabelText = "Select to Pay Batch Description"
        Me.txtSelectToPayBatchDescription.Location = New System.Drawing.Point(6, 205)
        Me.txtSelectToPayBatchDescription.Name = "txtSelectToPayBatchDescription"
        Me.txtSelectToPayBatchDescription.SasForm = Me
        Me.txtSelectToPayBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtSelectToPayBatchDescription.Size = New System.Drawing.Size(451, 30)
        Me.txtSelectToPayBatchDescription.SuDataControl = Me.dcInvoice
        Me.txtSelectToPayBatchDescription.TabIndex = 12
        Me.txtSelectToPayBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtSelectToPayBatchDescription.TextBoxReadOnly = True
        '
        'chkAsset
        '
        Me.chkAsset.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkAsset.Appearance = Appearance8
        Me.chkAsset.DataFieldName = NortaNix.SU.Fields.ASSET_FLAG
        Me.chkAsset.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.chkAsset.Enabled = False
        Me.chkAsset.InSystemDataChangeFunctions = False
        Me.chkAsset.Location = New System.Drawing.Point(382, 155)
        Me.chkAsset.Name = "chkAsset"
        Me.chkAsset.SasForm = Me
        Me.chkAsset.Size = New System.Drawing.Size(89, 20)
        Me.chkAsset.SuDataControl = Me.dcInvoice
        Me.chkAsset.TabIndex = 8
        Me.chkAsset.Text = "Asset"
        '
        'txtAssetID
        '
        Me.txtAssetID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtAssetID.DataFieldName = NortaNix.SU.Fields.ASSET_ID
        Me.txtAssetID.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtAssetID.Enabled = False
        Me.txtAssetID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAssetID.LabelText = "Asset Tag"
        Me.txtAssetID.Location = New System.Drawing.Point(9, 154)
        Me.txtAssetID.Name = "txtAssetID"
        Me.txtAssetID.SasForm = Me
        Me.txtAssetID.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtAssetID.Size = New System.Drawing.Size(384, 22)
        Me.txtAssetID.SuDataControl = Me.dcInvoice
        Me.txtAssetID.TabIndex = 9
        Me.txtAssetID.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtAssetID.TextBoxReadOnly = True
        '
        'txtPurchaseOrderDetailSequence
        '
        Me.txtPurchaseOrderDetailSequence.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPurchaseOrderDetailSequence.DataFieldName = NortaNix.SU.Fields.PURCHASE_ORDER_DETAIL_SEQ
        Me.txtPurchaseOrderDetailSequence.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtPurchaseOrderDetailSequence.Enabled = False
        Me.txtPurchaseOrderDetailSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDetailSequence.LabelText = "Purchase Order Detail Sequence"
        Me.txtPurchaseOrderDetailSequence.Location = New System.Drawing.Point(331, 177)
        Me.txtPurchaseOrderDetailSequence.Name = "txtPurchaseOrderDetailSequence"
        Me.txtPurchaseOrderDetailSequence.SasForm = Me
        Me.txtPurchaseOrderDetailSequence.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPurchaseOrderDetailSequence.Size = New System.Drawing.Size(198, 28)
        Me.txtPurchaseOrderDetailSequence.SuDataControl = Me.dcInvoice
        Me.txtPurchaseOrderDetailSequence.TabIndex = 11
        Me.txtPurchaseOrderDetailSequence.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseOrderDetailSequence.TextBoxReadOnly = True
        '
        'chkExpensed
        '
        Me.chkExpensed.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Appearance19.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkExpensed.Appearance = Appearance19
        Me.chkExpensed.DataFieldName = NortaNix.SU.Fields.EXPENSE_FLAG
        Me.chkExpensed.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.chkExpensed.Enabled = False
        Me.chkExpensed.InSystemDataChangeFunctions = False
        Me.chkExpensed.Location = New System.Drawing.Point(382, 132)
        Me.chkExpensed.Name = "chkExpensed"
        Me.chkExpensed.SasForm = Me
        Me.chkExpensed.Size = New System.Drawing.Size(89, 18)
        Me.chkExpensed.SuDataControl = Me.dcInvoice
        Me.chkExpensed.TabIndex = 7
        Me.chkExpensed.Text = "Expensed"
        '
        'txtPayablesChartOfAccountNumber
        '
        Me.txtPayablesChartOfAccountNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtPayablesChartOfAccountNumber.DataFieldName = NortaNix.SU.Fields.PAYABLES_ACCT_NUMBER
        Me.txtPayablesChartOfAccountNumber.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtPayablesChartOfAccountNumber.Enabled = False
        Me.txtPayablesChartOfAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayablesChartOfAccountNumber.LabelText = "Payables Chart of Account Number"
        Me.txtPayablesChartOfAccountNumber.Location = New System.Drawing.Point(6, 127)
        Me.txtPayablesChartOfAccountNumber.Name = "txtPayablesChartOfAccountNumber"
        Me.txtPayablesChartOfAccountNumber.SasForm = Me
        Me.txtPayablesChartOfAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtPayablesChartOfAccountNumber.Size = New System.Drawing.Size(359, 28)
        Me.txtPayablesChartOfAccountNumber.SuDataControl = Me.dcInvoice
        Me.txtPayablesChartOfAccountNumber.TabIndex = 6
        Me.txtPayablesChartOfAccountNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPayablesChartOfAccountNumber.TextBoxReadOnly = True
        '
        'txtInvoiceDetailAmount
        '
        Me.txtInvoiceDetailAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtInvoiceDetailAmount.DataFieldName = NortaNix.SU.Fields.INVOICE_DETAIL_AMOUNT
        Me.txtInvoiceDetailAmount.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtInvoiceDetailAmount.Enabled = False
        Me.txtInvoiceDetailAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDetailAmount.LabelText = "Invoice Detail Amount"
        Me.txtInvoiceDetailAmount.Location = New System.Drawing.Point(331, 81)
        Me.txtInvoiceDetailAmount.Name = "txtInvoiceDetailAmount"
        Me.txtInvoiceDetailAmount.SasForm = Me
        Me.txtInvoiceDetailAmount.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtInvoiceDetailAmount.Size = New System.Drawing.Size(239, 22)
        Me.txtInvoiceDetailAmount.SuDataControl = Me.dcInvoice
        Me.txtInvoiceDetailAmount.TabIndex = 3
        Me.txtInvoiceDetailAmount.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtInvoiceDetailAmount.TextBoxReadOnly = True
        '
        'txtCheckSequence
        '
        Me.txtCheckSequence.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtCheckSequence.AllowComma = False
        Me.txtCheckSequence.AllowDecimals = False
        Me.txtCheckSequence.DataFieldName = NortaNix.SU.Fields.CHECK_SEQUENCE
        Me.txtCheckSequence.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtCheckSequence.EditType = JalnoRen.SasControls.EditTypes.RequiredField
        Me.txtCheckSequence.Enabled = False
        Me.txtCheckSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckSequence.LabelText = "Check Sequence"
        Me.txtCheckSequence.Location = New System.Drawing.Point(6, 105)
        Me.txtCheckSequence.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtCheckSequence.MaxLength = 2
        Me.txtCheckSequence.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCheckSequence.Name = "txtCheckSequence"
        Me.txtCheckSequence.SasForm = Me
        Me.txtCheckSequence.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtCheckSequence.Size = New System.Drawing.Size(154, 22)
        Me.txtCheckSequence.SuDataControl = Me.dcInvoice
        Me.txtCheckSequence.TabIndex = 4
        Me.txtCheckSequence.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCheckSequence.TextBoxReadOnly = True
        '
        'txtChartOfAccountNumber
        '
        Me.txtChartOfAccountNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtChartOfAccountNumber.DataFieldName = NortaNix.SU.Fields.ACCT_NUMBER
        Me.txtChartOfAccountNumber.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtChartOfAccountNumber.Enabled = False
        Me.txtChartOfAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountNumber.LabelText = "Chart of Account Number"
        Me.txtChartOfAccountNumber.Location = New System.Drawing.Point(6, 49)
        Me.txtChartOfAccountNumber.Name = "txtChartOfAccountNumber"
        Me.txtChartOfAccountNumber.RequiresAdditionalValidation = True
        Me.txtChartOfAccountNumber.SasForm = Me
        Me.txtChartOfAccountNumber.Size = New System.Drawing.Size(387, 30)
        Me.txtChartOfAccountNumber.SuDataControl = Me.dcInvoice
        Me.txtChartOfAccountNumber.TabIndex = 1
        Me.txtChartOfAccountNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtChartOfAccountNumber.TextBoxReadOnly = True
        Me.txtChartOfAccountNumber.txtEntryValue = CType(resources.GetObject("txtChartOfAccountNumber.txtEntryValue"), Object)
        '
        'txtInvoiceDetailDescription
        '
        Me.txtInvoiceDetailDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtInvoiceDetailDescription.DataFieldName = NortaNix.SU.Fields.INVOICE_DETAIL_DESCRIPTION
        Me.txtInvoiceDetailDescription.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtInvoiceDetailDescription.Enabled = False
        Me.txtInvoiceDetailDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDetailDescription.LabelText = "Invoice Detail Description"
        Me.txtInvoiceDetailDescription.Location = New System.Drawing.Point(6, 19)
        Me.txtInvoiceDetailDescription.MaxLength = 40
        Me.txtInvoiceDetailDescription.Name = "txtInvoiceDetailDescription"
        Me.txtInvoiceDetailDescription.SasForm = Me
        Me.txtInvoiceDetailDescription.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtInvoiceDetailDescription.Size = New System.Drawing.Size(451, 30)
        Me.txtInvoiceDetailDescription.SuDataControl = Me.dcInvoice
        Me.txtInvoiceDetailDescription.TabIndex = 0
        Me.txtInvoiceDetailDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtInvoiceDetailDescription.TextBoxReadOnly = True
        '
        'txtReceivedInFullStatus
        '
        Me.txtReceivedInFullStatus.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPendingEntries
        Me.txtReceivedInFullStatus.DataFieldName = NortaNix.SU.Fields.RECEIVED_IN_FULL_STATUS
        Me.txtReceivedInFullStatus.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoiceDetail
        Me.txtReceivedInFullStatus.Enabled = False
        Me.txtReceivedInFullStatus.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReceivedInFullStatus.LabelText = "Received in Full Status"
        Me.txtReceivedInFullStatus.Location = New System.Drawing.Point(331, 103)
        Me.txtReceivedInFullStatus.Name = "txtReceivedInFullStatus"
        Me.txtReceivedInFullStatus.SasForm = Me
        Me.txtReceivedInFullStatus.SearchImage = JalnoRen.SasControls.SearchImages.Objects
        Me.txtReceivedInFullStatus.Size = New System.Drawing.Size(239, 22)
        Me.txtReceivedInFullStatus.SuDataControl = Me.dcInvoice
        Me.txtReceivedInFullStatus.TabIndex = 5
        Me.txtReceivedInFullStatus.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtReceivedInFullStatus.TextBoxReadOnly = True
        '
        'grdTotals
        '
        Me.grdTotals.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTotals.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grdTotals.DataView = Nothing
        Me.grdTotals.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdTotals.EditableGrid = False
        Me.grdTotals.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Informative
        Me.grdTotals.Location = New System.Drawing.Point(590, 6)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Size = New System.Drawing.Size(415, 118)
        Me.grdTotals.TabIndex = 1
        Me.grdTotals.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdTotals.TabStop = False
        Me.grdTotals.Visible = False
        '
        'txtInvoiceKey
        '
        Me.txtInvoiceKey.DataFieldName = NortaNix.SU.Fields.INVOICE_NUMBER
        Me.txtInvoiceKey.DataTableName = NortaNix.SU.Tables.PayableLookupVendorCheckInvoice
        Me.txtInvoiceKey.FieldSequence = CType(6, Short)
        Me.txtInvoiceKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceKey.LabelText = "Invoice Number"
        Me.txtInvoiceKey.Location = New System.Drawing.Point(13, 34)
        Me.txtInvoiceKey.MaxLength = 15
        Me.txtInvoiceKey.Name = "txtInvoiceKey"
        Me.txtInvoiceKey.SasForm = Me
        Me.txtInvoiceKey.SearchAddButton = False
        Me.txtInvoiceKey.SearchEditButton = False
        Me.txtInvoiceKey.Size = New System.Drawing.Size(345, 22)
        Me.txtInvoiceKey.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceKey.TabIndex = 1
        Me.txtInvoiceKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtInvoiceKey.ValidationMessageReference = Nothing
        '
        'txtVendorKey
        '
        Me.txtVendorKey.AllowInvalidID = False
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.VENDOR_ID
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.VendorEntry
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.IDField
        Me.txtVendorKey.IDColumn = True
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(13, 10)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.SearchAddButton = False
        Me.txtVendorKey.SearchEditButton = False
        Me.txtVendorKey.SearchImage = JalnoRen.SasControls.SearchImages.Vendor
        Me.txtVendorKey.SearchPerform = False
        Me.txtVendorKey.Size = New System.Drawing.Size(312, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 0
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), Object)
        '
        'frmApInquiryBaseForm
        '
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.VendorName
        Me.KeyFieldName = NortaNix.SU.Fields.VENDOR_ID
        Me.Name = "frmApInquiryBaseForm"
        Me.PrintableGrid = Me.grdInquiry
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PayableLookupVendorCheckInvoiceSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.PayablesLookupVendorCheckInvoiceSelect
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Sort = "VendorID"
        Me.Text = "Vendor/Invoice Inquiry"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.splInquiry.Panel1.ResumeLayout(False)
        Me.splInquiry.Panel2.ResumeLayout(False)
        Me.splInquiry.ResumeLayout(False)
        CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panRequisition.ResumeLayout(False)
        Me.grpRequisitionHeader.ResumeLayout(False)
        CType(Me.chkRejected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkApproved, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSubmitted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkReqCancelled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRequisitionBids, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRequisitionApprovals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRequisitionDetail.ResumeLayout(False)
        CType(Me.chkPostToGeneralLedger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintOnPurchaseOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPurchaseOrder.ResumeLayout(False)
        Me.grpPoBatch.ResumeLayout(False)
        CType(Me.chkPoBatchPosted, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPoDetail.ResumeLayout(False)
        CType(Me.chkCancelled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPoExpensed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPoHeader.ResumeLayout(False)
        Me.panInvoice.ResumeLayout(False)
        Me.grpInvoiceBatch.ResumeLayout(False)
        CType(Me.chkPosted, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInvoiceHeader.ResumeLayout(False)
        Me.grpCheckInformation.ResumeLayout(False)
        CType(Me.chkPrepaid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInvoiceDetails.ResumeLayout(False)
        CType(Me.chkAsset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExpensed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
