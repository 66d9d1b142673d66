<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApPurchaseOrders
    Inherits JalnoRen.GUI.frmApMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApPurchaseOrders))
        Dim InvPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim InvPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim InvPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim GlPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim GlPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim GlPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim GlPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim GlPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim GlPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim ApprovedReqsGo As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpHeader = New System.Windows.Forms.GroupBox
        Me.panHeader = New System.Windows.Forms.Panel
        Me.txtPurchaseOrderNumber = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPurchaseOrderDescription = New JalnoRen.SasControls.SUEntry
        Me.lblVendorAddress = New Infragistics.Win.Misc.UltraLabel
        Me.txtShipToKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtExpectedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtPurchaseOrderDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtPurchaseOrderAmount = New JalnoRen.SasControls.SUEntry
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.sbInv = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.sbGL = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        Me.grpHeader.SuspendLayout()
        Me.panHeader.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grpHeader)
        Me.panInner.Controls.Add(Me.sbInv)
        Me.panInner.Controls.Add(Me.sbGL)
        Me.panInner.Controls.Add(Me.grdDetail)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(1008, 662)
        Me.panInner.TabIndex = 0
        '
        'grpHeader
        '
        Me.grpHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHeader.Controls.Add(Me.panHeader)
        Me.grpHeader.Location = New System.Drawing.Point(0, 0)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(1002, 175)
        Me.grpHeader.TabIndex = 0
        Me.grpHeader.TabStop = False
        Me.grpHeader.Text = "Header Information"
        '
        'panHeader
        '
        Me.panHeader.AutoScroll = True
        Me.panHeader.Controls.Add(Me.txtPurchaseOrderNumber)
        Me.panHeader.Controls.Add(Me.txtEmployeeKey)
        Me.panHeader.Controls.Add(Me.txtPurchaseOrderDescription)
        Me.panHeader.Controls.Add(Me.lblVendorAddress)
        Me.panHeader.Controls.Add(Me.txtShipToKey)
        Me.panHeader.Controls.Add(Me.txtExpectedDate)
        Me.panHeader.Controls.Add(Me.txtPurchaseOrderDate)
        Me.panHeader.Controls.Add(Me.txtPurchaseOrderAmount)
        Me.panHeader.Controls.Add(Me.txtVendorKey)
        Me.panHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panHeader.Location = New System.Drawing.Point(3, 16)
        Me.panHeader.Name = "panHeader"
        Me.panHeader.Size = New System.Drawing.Size(996, 156)
        Me.panHeader.TabIndex = 0
        '
        'txtPurchaseOrderNumber
        '
        Me.txtPurchaseOrderNumber.DataFieldName = NortaNix.SU.Fields.PurchaseOrderNumber
        Me.txtPurchaseOrderNumber.DataTableName = NortaNix.SU.Tables.PurchaseOrders
        Me.txtPurchaseOrderNumber.IDColumn = True
        Me.txtPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderNumber.LabelText = "Purchase Order Number"
        Me.txtPurchaseOrderNumber.Location = New System.Drawing.Point(9, 14)
        Me.txtPurchaseOrderNumber.MaxLength = 15
        Me.txtPurchaseOrderNumber.Name = "txtPurchaseOrderNumber"
        Me.txtPurchaseOrderNumber.SasForm = Me
        Me.txtPurchaseOrderNumber.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtPurchaseOrderNumber.SearchPerform = False
        Me.txtPurchaseOrderNumber.Size = New System.Drawing.Size(365, 24)
        Me.txtPurchaseOrderNumber.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderNumber.TabIndex = 0
        Me.txtPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtPurchaseOrderNumber.txtEntryValue = resources.GetObject("txtPurchaseOrderNumber.txtEntryValue")
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.DataFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.txtEmployeeKey.DataTableName = NortaNix.SU.Tables.PurchaseOrders
        Me.txtEmployeeKey.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtEmployeeKey.FieldSequence = CType(7, Short)
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(379, 61)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.SearchAddButton = False
        Me.txtEmployeeKey.SearchEditButton = False
        Me.txtEmployeeKey.Size = New System.Drawing.Size(292, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 7
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtEmployeeKey.txtEntryValue = resources.GetObject("txtEmployeeKey.txtEntryValue")
        '
        'txtPurchaseOrderDescription
        '
        Me.txtPurchaseOrderDescription.DataFieldName = NortaNix.SU.Fields.PurchaseOrderDescription
        Me.txtPurchaseOrderDescription.DataTableName = NortaNix.SU.Tables.PurchaseOrders
        Me.txtPurchaseOrderDescription.FieldSequence = CType(8, Short)
        Me.txtPurchaseOrderDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDescription.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtPurchaseOrderDescription.LabelText = "Purchase Order Description"
        Me.txtPurchaseOrderDescription.Location = New System.Drawing.Point(9, 107)
        Me.txtPurchaseOrderDescription.MaxLength = 40
        Me.txtPurchaseOrderDescription.Name = "txtPurchaseOrderDescription"
        Me.txtPurchaseOrderDescription.SasForm = Me
        Me.txtPurchaseOrderDescription.SearchImage = JalnoRen.SasControls.SearchImages.RequisitionDescription
        Me.txtPurchaseOrderDescription.Size = New System.Drawing.Size(365, 40)
        Me.txtPurchaseOrderDescription.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderDescription.TabIndex = 4
        Me.txtPurchaseOrderDescription.TextBoxLocation = New System.Drawing.Point(0, 18)
        Me.txtPurchaseOrderDescription.ValidationMessageReference = Nothing
        '
        'lblVendorAddress
        '
        Me.lblVendorAddress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVendorAddress.Location = New System.Drawing.Point(672, 3)
        Me.lblVendorAddress.MinimumSize = New System.Drawing.Size(280, 144)
        Me.lblVendorAddress.Name = "lblVendorAddress"
        Me.lblVendorAddress.Size = New System.Drawing.Size(321, 149)
        Me.lblVendorAddress.TabIndex = 13
        '
        'txtShipToKey
        '
        Me.txtShipToKey.DataFieldName = NortaNix.SU.Fields.ShipToKey
        Me.txtShipToKey.DataTableName = NortaNix.SU.Tables.PurchaseOrders
        Me.txtShipToKey.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtShipToKey.FieldSequence = CType(6, Short)
        Me.txtShipToKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShipToKey.LabelText = "Ship To Address ID"
        Me.txtShipToKey.Location = New System.Drawing.Point(379, 37)
        Me.txtShipToKey.MaxLength = 10
        Me.txtShipToKey.Name = "txtShipToKey"
        Me.txtShipToKey.RequiresAdditionalValidation = True
        Me.txtShipToKey.SasForm = Me
        Me.txtShipToKey.Size = New System.Drawing.Size(292, 24)
        Me.txtShipToKey.SuDataControl = Me.dcMainDataControl
        Me.txtShipToKey.TabIndex = 6
        Me.txtShipToKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtShipToKey.txtEntryValue = resources.GetObject("txtShipToKey.txtEntryValue")
        '
        'txtExpectedDate
        '
        Me.txtExpectedDate.DataFieldName = NortaNix.SU.Fields.ExpectedDate
        Me.txtExpectedDate.DataTableName = NortaNix.SU.Tables.PurchaseOrders
        Me.txtExpectedDate.FieldSequence = CType(4, Short)
        Me.txtExpectedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExpectedDate.LabelText = "Expected Date"
        Me.txtExpectedDate.Location = New System.Drawing.Point(379, 14)
        Me.txtExpectedDate.Name = "txtExpectedDate"
        Me.txtExpectedDate.Required = True
        Me.txtExpectedDate.SasForm = Me
        Me.txtExpectedDate.Size = New System.Drawing.Size(253, 24)
        Me.txtExpectedDate.SuDataControl = Me.dcMainDataControl
        Me.txtExpectedDate.TabIndex = 5
        Me.txtExpectedDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        '
        'txtPurchaseOrderDate
        '
        Me.txtPurchaseOrderDate.DataFieldName = NortaNix.SU.Fields.PurchaseOrderDate
        Me.txtPurchaseOrderDate.DataTableName = NortaNix.SU.Tables.PurchaseOrders
        Me.txtPurchaseOrderDate.FieldSequence = CType(3, Short)
        Me.txtPurchaseOrderDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderDate.LabelText = "Purchase Order Date"
        Me.txtPurchaseOrderDate.Location = New System.Drawing.Point(9, 84)
        Me.txtPurchaseOrderDate.Name = "txtPurchaseOrderDate"
        Me.txtPurchaseOrderDate.SasForm = Me
        Me.txtPurchaseOrderDate.Size = New System.Drawing.Size(253, 24)
        Me.txtPurchaseOrderDate.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderDate.TabIndex = 3
        Me.txtPurchaseOrderDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        '
        'txtPurchaseOrderAmount
        '
        Me.txtPurchaseOrderAmount.DataFieldName = NortaNix.SU.Fields.PurchaseOrderAmount
        Me.txtPurchaseOrderAmount.DataTableName = NortaNix.SU.Tables.PurchaseOrders
        Me.txtPurchaseOrderAmount.EditType = JalnoRen.SasControls.EditTypes.CurrencyPositive
        Me.txtPurchaseOrderAmount.FieldSequence = CType(2, Short)
        Me.txtPurchaseOrderAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderAmount.LabelText = "Purchase Order Amount"
        Me.txtPurchaseOrderAmount.Location = New System.Drawing.Point(9, 62)
        Me.txtPurchaseOrderAmount.MaxLength = 14
        Me.txtPurchaseOrderAmount.Name = "txtPurchaseOrderAmount"
        Me.txtPurchaseOrderAmount.Required = True
        Me.txtPurchaseOrderAmount.SasForm = Me
        Me.txtPurchaseOrderAmount.SearchImage = JalnoRen.SasControls.SearchImages.Total
        Me.txtPurchaseOrderAmount.SearchPerform = False
        Me.txtPurchaseOrderAmount.Size = New System.Drawing.Size(274, 22)
        Me.txtPurchaseOrderAmount.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderAmount.TabIndex = 2
        Me.txtPurchaseOrderAmount.TextBoxLocation = New System.Drawing.Point(130, 0)
        '
        'txtVendorKey
        '
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.VendorKey
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.PurchaseOrders
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtVendorKey.FieldSequence = CType(1, Short)
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(9, 38)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.Required = True
        Me.txtVendorKey.RequiresAdditionalValidation = True
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(292, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 1
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVendorKey.txtEntryValue = resources.GetObject("txtVendorKey.txtEntryValue")
        '
        'sbInv
        '
        Me.sbInv.Location = New System.Drawing.Point(0, 616)
        Me.sbInv.Name = "sbInv"
        Me.sbInv.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        InvPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        InvPanel1.Key = "Distributed"
        InvPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        InvPanel1.Text = "Distributed: 0.00"
        InvPanel1.Width = 150
        InvPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        InvPanel2.Key = "Remaining"
        InvPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        InvPanel2.Text = "Remaining: 0.00"
        InvPanel2.Width = 150
        InvPanel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        InvPanel3.Key = "BatchTotal"
        InvPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        InvPanel3.Text = "Batch Total: 0.00"
        InvPanel3.Width = 150
        Me.sbInv.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {InvPanel1, InvPanel2, InvPanel3})
        Me.sbInv.Size = New System.Drawing.Size(1008, 23)
        Me.sbInv.TabIndex = 11
        Me.sbInv.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'sbGL
        '
        Me.sbGL.Location = New System.Drawing.Point(0, 639)
        Me.sbGL.Name = "sbGL"
        Me.sbGL.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        GlPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        GlPanel1.Key = "ChartOfAccountDescription"
        GlPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        GlPanel1.Width = 150
        GlPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        GlPanel2.Key = "Balance"
        GlPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        GlPanel2.Text = "Balance 0.00"
        GlPanel2.Width = 150
        GlPanel3.Key = "BalanceGo"
        GlPanel3.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        GlPanel3.Width = 20
        GlPanel4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        GlPanel4.Key = "FundBalance"
        GlPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        GlPanel4.Width = 150
        GlPanel5.Key = "FundBalanceGo"
        GlPanel5.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        GlPanel5.Width = 20
        GlPanel6.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        GlPanel6.Key = "ApprovedReqs"
        GlPanel6.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        GlPanel6.Text = "Approved Requisitions: 0.00"
        GlPanel6.Visible = False
        ApprovedReqsGo.Key = "ApprovedReqsGo"
        ApprovedReqsGo.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        ApprovedReqsGo.Visible = False
        ApprovedReqsGo.Width = 20
        Me.sbGL.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {GlPanel1, GlPanel2, GlPanel3, GlPanel4, GlPanel5, GlPanel6, ApprovedReqsGo})
        Me.sbGL.Size = New System.Drawing.Size(1008, 23)
        Me.sbGL.TabIndex = 10
        Me.sbGL.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'grdDetail
        '
        Me.grdDetail.AddBlankLine = True
        Me.grdDetail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PurchaseOrder
        Me.grdDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.PurchaseOrderDetail
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.DeleteButton = True
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(2, 174)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(1004, 444)
        Me.grdDetail.SortColumns = 0
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 1
        Me.grdDetail.Text = "Detail Information"
        Me.grdDetail.ValidateColumnType = False
        '
        'frmApPurchaseOrders
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.AccountsPayableType
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.PurchaseOrderDescription
        Me.IdFieldName = NortaNix.SU.Fields.PurchaseOrderNumber
        Me.KeyFieldName = NortaNix.SU.Fields.PurchaseOrderKey
        Me.Name = "frmApPurchaseOrders"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.PurchaseOrderSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PurchaseOrderSearch2
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].PurchaseOrderSelect
        Me.SearchCaption = "Purchase Order Number Search"
        Me.Text = "Purchase Orders"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpHeader.ResumeLayout(False)
        Me.panHeader.ResumeLayout(False)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtPurchaseOrderNumber As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPurchaseOrderAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPurchaseOrderDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtExpectedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtShipToKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panHeader As System.Windows.Forms.Panel
    Friend WithEvents lblVendorAddress As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtPurchaseOrderDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents sbInv As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents sbGL As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
End Class
