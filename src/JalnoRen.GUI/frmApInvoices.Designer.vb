<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmApInvoices
    Inherits JalnoRen.GUI.frmApMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInvoices))
        Dim PurchaseOrderLabel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim BalanceLabel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim DistributedLabel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim RemainingLabel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim BatchTotalLabel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim COADescriptionLabel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim BalancePanel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim FundBalanceLabel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim ApprovedRequisitions As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Infragistics_Win_Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.sbPoDetail = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.sbInv = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.sbGL = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.grdDetail = New JalnoRen.SasControls.SuGrid()
        Me.grpHeader = New System.Windows.Forms.GroupBox()
        Me.panHeader = New System.Windows.Forms.Panel()
        Me.panSequence = New System.Windows.Forms.Panel()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtCheckSequence = New JalnoRen.SasControls.SUEntry()
        Me.lblVendorAddress = New Infragistics.Win.Misc.UltraLabel()
        Me.grpPrepaid = New System.Windows.Forms.GroupBox()
        Me.txtCheckTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry()
        Me.panPrepaid = New System.Windows.Forms.Panel()
        Me.panCheckNumber = New System.Windows.Forms.Panel()
        Me.txtCheckNumber = New JalnoRen.SasControls.SUEntry()
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtInvoiceDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtDueDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtInvoiceDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtInvoiceAmount = New JalnoRen.SasControls.SUEntry()
        Me.chkReceivedInFull = New JalnoRen.SasControls.SuCheckBox()
        Me.txtPurchaseOrderKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtInvoiceNumber = New JalnoRen.SasControls.SUEntry()
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry()
        Me.dlgChecksSave = New System.Windows.Forms.SaveFileDialog()
        Me.panInner.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHeader.SuspendLayout()
        Me.panHeader.SuspendLayout()
        Me.panSequence.SuspendLayout()
        Me.grpPrepaid.SuspendLayout()
        Me.panPrepaid.SuspendLayout()
        Me.panCheckNumber.SuspendLayout()
        CType(Me.chkReceivedInFull, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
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
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.sbPoDetail)
        Me.panInner.Controls.Add(Me.sbInv)
        Me.panInner.Controls.Add(Me.sbGL)
        Me.panInner.Controls.Add(Me.grdDetail)
        Me.panInner.Controls.Add(Me.grpHeader)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(1008, 662)
        Me.panInner.TabIndex = 0
        '
        'sbPoDetail
        '
        Me.sbPoDetail.Location = New System.Drawing.Point(0, 593)
        Me.sbPoDetail.Name = "sbPoDetail"
        Me.sbPoDetail.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        PurchaseOrderLabel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        PurchaseOrderLabel.Key = "PoDetailLabel"
        PurchaseOrderLabel.Text = "Purchase Order Detail"
        PurchaseOrderLabel.Width = 120
        BalanceLabel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        BalanceLabel.Key = "PurchaseOrderDetailAmount"
        BalanceLabel.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        BalanceLabel.Text = "Amount: 0.00"
        BalanceLabel.Width = 150
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel1.Key = "PurchaseOrderDetailBalance"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel1.Text = "Balance: 0.00"
        UltraStatusPanel1.Width = 150
        UltraStatusPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel2.Key = "PoBalanceUnposted"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel2.Text = "Balance - Unposted: 0.00"
        Me.sbPoDetail.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {PurchaseOrderLabel, BalanceLabel, UltraStatusPanel1, UltraStatusPanel2})
        Me.sbPoDetail.Size = New System.Drawing.Size(1008, 23)
        Me.sbPoDetail.TabIndex = 8
        Me.sbPoDetail.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.WindowsXP
        Me.sbPoDetail.Visible = False
        '
        'sbInv
        '
        Me.sbInv.Location = New System.Drawing.Point(0, 616)
        Me.sbInv.Name = "sbInv"
        Me.sbInv.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        DistributedLabel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        DistributedLabel.Key = "Distributed"
        DistributedLabel.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        DistributedLabel.Text = "Distributed: 0.00"
        DistributedLabel.Width = 150
        RemainingLabel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        RemainingLabel.Key = "Remaining"
        RemainingLabel.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        RemainingLabel.Text = "Remaining: 0.00"
        RemainingLabel.Width = 150
        BatchTotalLabel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        BatchTotalLabel.Key = "BatchTotal"
        BatchTotalLabel.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        BatchTotalLabel.Text = "Batch Total: 0.00"
        BatchTotalLabel.Width = 150
        Me.sbInv.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {DistributedLabel, RemainingLabel, BatchTotalLabel})
        Me.sbInv.Size = New System.Drawing.Size(1008, 23)
        Me.sbInv.TabIndex = 7
        Me.sbInv.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.WindowsXP
        '
        'sbGL
        '
        Me.sbGL.Location = New System.Drawing.Point(0, 639)
        Me.sbGL.Name = "sbGL"
        Me.sbGL.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        COADescriptionLabel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        COADescriptionLabel.Key = "ChartOfAccountDescription"
        COADescriptionLabel.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        COADescriptionLabel.Width = 150
        BalancePanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        BalancePanel.Key = "Balance"
        BalancePanel.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        BalancePanel.Text = "Balance 0.00"
        BalancePanel.Width = 150
        UltraStatusPanel3.Key = "BalanceGo"
        UltraStatusPanel3.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        UltraStatusPanel3.Width = 20
        FundBalanceLabel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        FundBalanceLabel.Key = "FundBalance"
        FundBalanceLabel.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        FundBalanceLabel.Width = 150
        UltraStatusPanel4.Key = "FundBalanceGo"
        UltraStatusPanel4.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        UltraStatusPanel4.Width = 20
        ApprovedRequisitions.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        ApprovedRequisitions.Key = "ApprovedReqs"
        ApprovedRequisitions.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        ApprovedRequisitions.Text = "Approved Requisitions: 0.00"
        ApprovedRequisitions.Visible = False
        UltraStatusPanel5.Key = "ApprovedReqsGo"
        UltraStatusPanel5.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        UltraStatusPanel5.Visible = False
        UltraStatusPanel5.Width = 20
        Me.sbGL.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {COADescriptionLabel, BalancePanel, UltraStatusPanel3, FundBalanceLabel, UltraStatusPanel4, ApprovedRequisitions, UltraStatusPanel5})
        Me.sbGL.Size = New System.Drawing.Size(1008, 23)
        Me.sbGL.TabIndex = 6
        Me.sbGL.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.WindowsXP
        '
        'grdDetail
        '
        Me.grdDetail.AddBlankLine = True
        Me.grdDetail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.TotalGridItems
        Me.grdDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.InvoiceDetail
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.DeleteButton = True
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(3, 242)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(1002, 353)
        Me.grdDetail.SortColumns = 0
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 1
        Me.grdDetail.Text = "Detail Information"
        '
        'grpHeader
        '
        Me.grpHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHeader.Controls.Add(Me.panHeader)
        Me.grpHeader.Location = New System.Drawing.Point(3, 6)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(1002, 236)
        Me.grpHeader.TabIndex = 0
        Me.grpHeader.TabStop = False
        Me.grpHeader.Text = "Header Information"
        '
        'panHeader
        '
        Me.panHeader.AutoScroll = True
        Me.panHeader.Controls.Add(Me.panSequence)
        Me.panHeader.Controls.Add(Me.lblVendorAddress)
        Me.panHeader.Controls.Add(Me.grpPrepaid)
        Me.panHeader.Controls.Add(Me.txtInvoiceDescription)
        Me.panHeader.Controls.Add(Me.txtDueDate)
        Me.panHeader.Controls.Add(Me.txtInvoiceDate)
        Me.panHeader.Controls.Add(Me.txtInvoiceAmount)
        Me.panHeader.Controls.Add(Me.chkReceivedInFull)
        Me.panHeader.Controls.Add(Me.txtPurchaseOrderKey)
        Me.panHeader.Controls.Add(Me.txtInvoiceNumber)
        Me.panHeader.Controls.Add(Me.txtVendorKey)
        Me.panHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panHeader.Location = New System.Drawing.Point(3, 16)
        Me.panHeader.Name = "panHeader"
        Me.panHeader.Size = New System.Drawing.Size(996, 217)
        Me.panHeader.TabIndex = 0
        '
        'panSequence
        '
        Me.panSequence.Controls.Add(Me.cmdSearch)
        Me.panSequence.Controls.Add(Me.txtCheckSequence)
        Me.panSequence.Location = New System.Drawing.Point(368, 12)
        Me.panSequence.Name = "panSequence"
        Me.panSequence.Size = New System.Drawing.Size(241, 22)
        Me.panSequence.TabIndex = 8
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.AutoSize = True
        Me.cmdSearch.ImageIndex = 0
        Me.cmdSearch.Location = New System.Drawing.Point(209, 0)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 1
        '
        'txtCheckSequence
        '
        Me.txtCheckSequence.AllowComma = False
        Me.txtCheckSequence.AllowDecimals = False
        Me.txtCheckSequence.AllowLookUpNotFound = True
        Me.txtCheckSequence.AllowNegatives = False
        Me.txtCheckSequence.DataFieldName = NortaNix.SU.Fields.CheckSequence
        Me.txtCheckSequence.DataTableName = NortaNix.SU.Tables.Invoice
        Me.txtCheckSequence.DefaultText = "1"
        Me.txtCheckSequence.EditType = JalnoRen.SasControls.EditTypes.TextBoxDecimal
        Me.txtCheckSequence.FieldSequence = 8
        Me.txtCheckSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckSequence.LabelText = "Check Sequence"
        Me.txtCheckSequence.Location = New System.Drawing.Point(0, 0)
        Me.txtCheckSequence.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtCheckSequence.MaxLength = 2
        Me.txtCheckSequence.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCheckSequence.Name = "txtCheckSequence"
        Me.txtCheckSequence.RequiresAdditionalValidation = True
        Me.txtCheckSequence.SasForm = Me
        Me.txtCheckSequence.Size = New System.Drawing.Size(203, 22)
        Me.txtCheckSequence.SuDataControl = Me.dcMainDataControl
        Me.txtCheckSequence.TabIndex = 0
        Me.txtCheckSequence.TextBoxLocation = New System.Drawing.Point(130, 0)
        '
        'lblVendorAddress
        '
        Me.lblVendorAddress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVendorAddress.Location = New System.Drawing.Point(666, 12)
        Me.lblVendorAddress.MinimumSize = New System.Drawing.Size(280, 144)
        Me.lblVendorAddress.Name = "lblVendorAddress"
        Me.lblVendorAddress.Size = New System.Drawing.Size(324, 202)
        Me.lblVendorAddress.TabIndex = 12
        '
        'grpPrepaid
        '
        Me.grpPrepaid.Controls.Add(Me.txtCheckTypeLkUpKey)
        Me.grpPrepaid.Controls.Add(Me.panPrepaid)
        Me.grpPrepaid.Location = New System.Drawing.Point(368, 34)
        Me.grpPrepaid.Name = "grpPrepaid"
        Me.grpPrepaid.Size = New System.Drawing.Size(292, 117)
        Me.grpPrepaid.TabIndex = 9
        Me.grpPrepaid.TabStop = False
        Me.grpPrepaid.Text = "Prepaid Information"
        '
        'txtCheckTypeLkUpKey
        '
        Me.txtCheckTypeLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.TotalGridItems
        Me.txtCheckTypeLkUpKey.CompositeKey = True
        Me.txtCheckTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.CheckTypeLkUpKey
        Me.txtCheckTypeLkUpKey.DataTableName = NortaNix.SU.Tables.Prepaid
        Me.txtCheckTypeLkUpKey.FieldSequence = 10
        Me.txtCheckTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckTypeLkUpKey.LabelText = "Check Type"
        Me.txtCheckTypeLkUpKey.Location = New System.Drawing.Point(5, 14)
        Me.txtCheckTypeLkUpKey.MaxLength = 0
        Me.txtCheckTypeLkUpKey.Name = "txtCheckTypeLkUpKey"
        Me.txtCheckTypeLkUpKey.Required = True
        Me.txtCheckTypeLkUpKey.SasForm = Me
        Me.txtCheckTypeLkUpKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckTypeLkUpKey.TabIndex = 0
        Me.txtCheckTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtCheckTypeLkUpKey.txtEntryValue"), Object)
        '
        'panPrepaid
        '
        Me.panPrepaid.Controls.Add(Me.panCheckNumber)
        Me.panPrepaid.Controls.Add(Me.txtCheckingAccountKey)
        Me.panPrepaid.Location = New System.Drawing.Point(5, 38)
        Me.panPrepaid.Name = "panPrepaid"
        Me.panPrepaid.Size = New System.Drawing.Size(278, 76)
        Me.panPrepaid.TabIndex = 1
        '
        'panCheckNumber
        '
        Me.panCheckNumber.Controls.Add(Me.txtCheckNumber)
        Me.panCheckNumber.Controls.Add(Me.txtCheckDate)
        Me.panCheckNumber.Location = New System.Drawing.Point(0, 24)
        Me.panCheckNumber.Name = "panCheckNumber"
        Me.panCheckNumber.Size = New System.Drawing.Size(275, 45)
        Me.panCheckNumber.TabIndex = 1
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.TotalGridItems
        Me.txtCheckNumber.AllowComma = False
        Me.txtCheckNumber.AllowDecimals = False
        Me.txtCheckNumber.AllowLookUpNotFound = True
        Me.txtCheckNumber.AllowNegatives = False
        Me.txtCheckNumber.AllowZeros = False
        Me.txtCheckNumber.CompositeKey = True
        Me.txtCheckNumber.DataFieldName = NortaNix.SU.Fields.CheckNumber
        Me.txtCheckNumber.DataTableName = NortaNix.SU.Tables.Prepaid
        Me.txtCheckNumber.EditType = JalnoRen.SasControls.EditTypes.TextBoxDecimal
        Me.txtCheckNumber.FieldSequence = 12
        Me.txtCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNumber.LabelText = "Check Number"
        Me.txtCheckNumber.Location = New System.Drawing.Point(0, 0)
        Me.txtCheckNumber.MaxLength = 10
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Required = True
        Me.txtCheckNumber.RequiresAdditionalValidation = True
        Me.txtCheckNumber.SasForm = Me
        Me.txtCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Add
        Me.txtCheckNumber.Size = New System.Drawing.Size(226, 22)
        Me.txtCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCheckNumber.TabIndex = 0
        Me.txtCheckNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCheckDate
        '
        Me.txtCheckDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.TotalGridItems
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.CheckDate
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.Prepaid
        Me.txtCheckDate.FieldSequence = 13
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(0, 22)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.Required = True
        Me.txtCheckDate.RequiresAdditionalValidation = True
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(226, 23)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 1
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.TotalGridItems
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.Prepaid
        Me.txtCheckingAccountKey.FieldSequence = 11
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.RequiresAdditionalValidation = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 0
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtInvoiceDescription
        '
        Me.txtInvoiceDescription.DataFieldName = NortaNix.SU.Fields.InvoiceDescription
        Me.txtInvoiceDescription.DataTableName = NortaNix.SU.Tables.Invoice
        Me.txtInvoiceDescription.FieldSequence = 7
        Me.txtInvoiceDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDescription.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtInvoiceDescription.LabelText = "Invoice Description"
        Me.txtInvoiceDescription.Location = New System.Drawing.Point(8, 172)
        Me.txtInvoiceDescription.MaxLength = 40
        Me.txtInvoiceDescription.Name = "txtInvoiceDescription"
        Me.txtInvoiceDescription.SasForm = Me
        Me.txtInvoiceDescription.SearchImage = JalnoRen.SasControls.SearchImages.Description
        Me.txtInvoiceDescription.Size = New System.Drawing.Size(345, 40)
        Me.txtInvoiceDescription.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceDescription.TabIndex = 7
        Me.txtInvoiceDescription.TextBoxLocation = New System.Drawing.Point(0, 18)
        Me.txtInvoiceDescription.ValidationMessageReference = Nothing
        '
        'txtDueDate
        '
        Me.txtDueDate.DataFieldName = NortaNix.SU.Fields.DueDate
        Me.txtDueDate.DataTableName = NortaNix.SU.Tables.Invoice
        Me.txtDueDate.FieldSequence = 6
        Me.txtDueDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDueDate.LabelText = "Due Date"
        Me.txtDueDate.Location = New System.Drawing.Point(8, 149)
        Me.txtDueDate.Name = "txtDueDate"
        Me.txtDueDate.SasForm = Me
        Me.txtDueDate.Size = New System.Drawing.Size(253, 23)
        Me.txtDueDate.SuDataControl = Me.dcMainDataControl
        Me.txtDueDate.TabIndex = 6
        Me.txtDueDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtDueDate.ValidationMessageReference = Nothing
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.DataFieldName = NortaNix.SU.Fields.InvoiceDate
        Me.txtInvoiceDate.DataTableName = NortaNix.SU.Tables.Invoice
        Me.txtInvoiceDate.FieldSequence = 5
        Me.txtInvoiceDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDate.LabelText = "Invoice Date"
        Me.txtInvoiceDate.Location = New System.Drawing.Point(8, 126)
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.SasForm = Me
        Me.txtInvoiceDate.Size = New System.Drawing.Size(253, 23)
        Me.txtInvoiceDate.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceDate.TabIndex = 5
        Me.txtInvoiceDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtInvoiceDate.ValidationMessageReference = Nothing
        '
        'txtInvoiceAmount
        '
        Me.txtInvoiceAmount.DataFieldName = NortaNix.SU.Fields.InvoiceAmount
        Me.txtInvoiceAmount.DataTableName = NortaNix.SU.Tables.Invoice
        Me.txtInvoiceAmount.EditType = JalnoRen.SasControls.EditTypes.TextBoxDecimal
        Me.txtInvoiceAmount.FieldSequence = 4
        Me.txtInvoiceAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceAmount.LabelText = "Invoice Amount"
        Me.txtInvoiceAmount.Location = New System.Drawing.Point(8, 104)
        Me.txtInvoiceAmount.MaxLength = 14
        Me.txtInvoiceAmount.Name = "txtInvoiceAmount"
        Me.txtInvoiceAmount.Required = True
        Me.txtInvoiceAmount.SasForm = Me
        Me.txtInvoiceAmount.SearchImage = JalnoRen.SasControls.SearchImages.Recalculate
        Me.txtInvoiceAmount.SearchPerform = False
        Me.txtInvoiceAmount.Size = New System.Drawing.Size(271, 22)
        Me.txtInvoiceAmount.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceAmount.TabIndex = 4
        Me.txtInvoiceAmount.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtInvoiceAmount.ValidationMessageReference = Nothing
        '
        'chkReceivedInFull
        '
        Infragistics_Win_Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkReceivedInFull.Appearance = Infragistics_Win_Appearance1
        Me.chkReceivedInFull.DataFieldName = NortaNix.SU.Fields.ReceivedInFull
        Me.chkReceivedInFull.DataTableName = NortaNix.SU.Tables.Invoice
        Me.chkReceivedInFull.FieldSequence = 1
        Me.chkReceivedInFull.Location = New System.Drawing.Point(8, 36)
        Me.chkReceivedInFull.Name = "chkReceivedInFull"
        Me.chkReceivedInFull.Required = False
        Me.chkReceivedInFull.Size = New System.Drawing.Size(144, 22)
        Me.chkReceivedInFull.SuDataControl = Me.dcMainDataControl
        Me.chkReceivedInFull.TabIndex = 1
        Me.chkReceivedInFull.Text = "Received in Full"
        '
        'txtPurchaseOrderKey
        '
        Me.txtPurchaseOrderKey.AllowLookUpNotFound = True
        Me.txtPurchaseOrderKey.DataFieldName = NortaNix.SU.Fields.PurchaseOrderKey
        Me.txtPurchaseOrderKey.DataTableName = NortaNix.SU.Tables.Invoice
        Me.txtPurchaseOrderKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderKey.LabelText = "Purchase Order Number"
        Me.txtPurchaseOrderKey.Location = New System.Drawing.Point(8, 12)
        Me.txtPurchaseOrderKey.MaxLength = 15
        Me.txtPurchaseOrderKey.Name = "txtPurchaseOrderKey"
        Me.txtPurchaseOrderKey.RequiresAdditionalValidation = True
        Me.txtPurchaseOrderKey.SasForm = Me
        Me.txtPurchaseOrderKey.Size = New System.Drawing.Size(345, 24)
        Me.txtPurchaseOrderKey.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderKey.TabIndex = 0
        Me.txtPurchaseOrderKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtPurchaseOrderKey.txtEntryValue = CType(resources.GetObject("txtPurchaseOrderKey.txtEntryValue"), Object)
        Me.txtPurchaseOrderKey.ValidateItemNotInList = True
        Me.txtPurchaseOrderKey.ValidationMessageReference = Nothing
        '
        'txtInvoiceNumber
        '
        Me.txtInvoiceNumber.CompositeKey = True
        Me.txtInvoiceNumber.DataFieldName = NortaNix.SU.Fields.InvoiceNumber
        Me.txtInvoiceNumber.DataTableName = NortaNix.SU.Tables.Invoice
        Me.txtInvoiceNumber.FieldSequence = 3
        Me.txtInvoiceNumber.IDColumn = True
        Me.txtInvoiceNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceNumber.LabelText = "Invoice Number"
        Me.txtInvoiceNumber.Location = New System.Drawing.Point(8, 82)
        Me.txtInvoiceNumber.MaxLength = 15
        Me.txtInvoiceNumber.Name = "txtInvoiceNumber"
        Me.txtInvoiceNumber.SasForm = Me
        Me.txtInvoiceNumber.SearchImage = JalnoRen.SasControls.SearchImages.Find
        Me.txtInvoiceNumber.SearchPerform = False
        Me.txtInvoiceNumber.Size = New System.Drawing.Size(345, 22)
        Me.txtInvoiceNumber.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceNumber.TabIndex = 3
        Me.txtInvoiceNumber.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtInvoiceNumber.ValidationMessageReference = Nothing
        '
        'txtVendorKey
        '
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.CompositeKey = True
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.VendorCollectionKey
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.Invoice
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.ComboParent11
        Me.txtVendorKey.FieldSequence = 2
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(8, 58)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.Required = True
        Me.txtVendorKey.RequiresAdditionalValidation = True
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(292, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 2
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), Object)
        '
        'dlgChecksSave
        '
        Me.dlgChecksSave.FileName = "APCHECK"
        Me.dlgChecksSave.Filter = "All files|*.*"
        '
        'frmApInvoices
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.ApInvoice
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.InvoiceDescription
        Me.KeyFieldName = NortaNix.SU.Fields.InvoiceKey
        Me.Name = "frmApInvoices"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.ApInvoiceSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].ApInvoiceSelect
        Me.SearchCaption = "Invoice Search"
        Me.Sort = "VendorID,InvoiceNumber"
        Me.Text = "Invoices"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHeader.ResumeLayout(False)
        Me.panHeader.ResumeLayout(False)
        Me.panSequence.ResumeLayout(False)
        Me.panSequence.PerformLayout()
        Me.grpPrepaid.ResumeLayout(False)
        Me.panPrepaid.ResumeLayout(False)
        Me.panCheckNumber.ResumeLayout(False)
        CType(Me.chkReceivedInFull, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents txtPurchaseOrderKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtInvoiceNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkReceivedInFull As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtInvoiceAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInvoiceDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDueDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtInvoiceDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents grpPrepaid As System.Windows.Forms.GroupBox
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblVendorAddress As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents panHeader As System.Windows.Forms.Panel
    Friend WithEvents panPrepaid As System.Windows.Forms.Panel
    Friend WithEvents sbGL As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents sbInv As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents txtCheckSequence As JalnoRen.SasControls.SUEntry
    Friend WithEvents panSequence As System.Windows.Forms.Panel
    Friend WithEvents panCheckNumber As System.Windows.Forms.Panel
    Friend WithEvents sbPoDetail As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents txtCheckTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents dlgChecksSave As System.Windows.Forms.SaveFileDialog
End Class
