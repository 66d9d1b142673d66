<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmApRequisitionEntry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApRequisitionEntry))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel7 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel8 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel9 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.panInner = New System.Windows.Forms.Panel
        Me.sbInv = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.sbGL = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.grpHeader = New System.Windows.Forms.GroupBox
        Me.panHeader = New System.Windows.Forms.Panel
        Me.grdComments = New JalnoRen.SasControls.SuGrid
        Me.chkCancelled = New JalnoRen.SasControls.SuCheckBox
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtShipToKey = New JalnoRen.SasControls.SuComboEntry
        Me.lblVendorAddress = New Infragistics.Win.Misc.UltraLabel
        Me.txtRequisitionDescription = New JalnoRen.SasControls.SUEntry
        Me.txtExpectedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtRequisitionDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtRequisitionAmount = New JalnoRen.SasControls.SUEntry
        Me.txtRequisitionNumber = New JalnoRen.SasControls.SuComboEntry
        Me.txtApprovalTreeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHeader.SuspendLayout()
        Me.panHeader.SuspendLayout()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCancelled, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'panInner
        '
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
        'sbInv
        '
        Me.sbInv.Location = New System.Drawing.Point(0, 616)
        Me.sbInv.Name = "sbInv"
        Me.sbInv.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel1.Key = "Distributed"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel1.Text = "Distributed: 0.00"
        UltraStatusPanel1.Width = 150
        UltraStatusPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel2.Key = "Remaining"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel2.Text = "Remaining: 0.00"
        UltraStatusPanel2.Width = 150
        Me.sbInv.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2})
        Me.sbInv.Size = New System.Drawing.Size(1008, 23)
        Me.sbInv.TabIndex = 7
        Me.sbInv.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.OutlookGlass
        '
        'sbGL
        '
        Me.sbGL.Location = New System.Drawing.Point(0, 639)
        Me.sbGL.Name = "sbGL"
        Me.sbGL.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel3.Key = "ChartOfAccountDescription"
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel3.Width = 150
        UltraStatusPanel4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel4.Key = "Balance"
        UltraStatusPanel4.MinWidth = 0
        UltraStatusPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel4.Text = "Budget Balance 0.00"
        UltraStatusPanel4.Width = 150
        UltraStatusPanel5.Key = "BalanceGo"
        UltraStatusPanel5.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        UltraStatusPanel5.Width = 20
        UltraStatusPanel6.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel6.Key = "FundBalance"
        UltraStatusPanel6.MinWidth = 0
        UltraStatusPanel6.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel6.Width = 150
        UltraStatusPanel7.Key = "FundBalanceGo"
        UltraStatusPanel7.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        UltraStatusPanel7.Width = 20
        UltraStatusPanel8.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel8.Key = "Unapproved"
        UltraStatusPanel8.MinWidth = 0
        UltraStatusPanel8.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel8.Text = "Unapproved Requisitions: 0.00"
        UltraStatusPanel9.Key = "UnapprovedGo"
        UltraStatusPanel9.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Button
        UltraStatusPanel9.Width = 20
        Me.sbGL.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel3, UltraStatusPanel4, UltraStatusPanel5, UltraStatusPanel6, UltraStatusPanel7, UltraStatusPanel8, UltraStatusPanel9})
        Me.sbGL.Size = New System.Drawing.Size(1008, 23)
        Me.sbGL.TabIndex = 6
        Me.sbGL.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.OutlookGlass
        '
        'grdDetail
        '
        Me.grdDetail.AddBlankLine = True
        Me.grdDetail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SortOrder
        Me.grdDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.ApApRequisitionDetail
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.DeleteButton = True
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(3, 289)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(1002, 324)
        Me.grdDetail.SortColumns = 0
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 1
        Me.grdDetail.Text = "Detail Information"
        Me.grdDetail.ValidateColumnType = False
        '
        'grpHeader
        '
        Me.grpHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHeader.Controls.Add(Me.panHeader)
        Me.grpHeader.Location = New System.Drawing.Point(3, 6)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(1002, 280)
        Me.grpHeader.TabIndex = 0
        Me.grpHeader.TabStop = False
        Me.grpHeader.Text = "Header Information"
        '
        'panHeader
        '
        Me.panHeader.AutoScroll = True
        Me.panHeader.Controls.Add(Me.grdComments)
        Me.panHeader.Controls.Add(Me.chkCancelled)
        Me.panHeader.Controls.Add(Me.txtEmployeeKey)
        Me.panHeader.Controls.Add(Me.txtShipToKey)
        Me.panHeader.Controls.Add(Me.lblVendorAddress)
        Me.panHeader.Controls.Add(Me.txtRequisitionDescription)
        Me.panHeader.Controls.Add(Me.txtExpectedDate)
        Me.panHeader.Controls.Add(Me.txtRequisitionDate)
        Me.panHeader.Controls.Add(Me.txtRequisitionAmount)
        Me.panHeader.Controls.Add(Me.txtRequisitionNumber)
        Me.panHeader.Controls.Add(Me.txtApprovalTreeKey)
        Me.panHeader.Controls.Add(Me.txtVendorKey)
        Me.panHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panHeader.Location = New System.Drawing.Point(3, 16)
        Me.panHeader.Name = "panHeader"
        Me.panHeader.Size = New System.Drawing.Size(996, 261)
        Me.panHeader.TabIndex = 0
        '
        'grdComments
        '
        Me.grdComments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SortOrder
        Me.grdComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComments.DataTableName = NortaNix.SU.Tables.ApApRequisitionComment
        Me.grdComments.DataView = Nothing
        Me.grdComments.DeleteButton = True
        Me.grdComments.DeleteExecute = False
        Me.grdComments.ImageList = Me.imgList
        Me.grdComments.Location = New System.Drawing.Point(611, 3)
        Me.grdComments.Name = "grdComments"
        Me.grdComments.Size = New System.Drawing.Size(385, 251)
        Me.grdComments.SuDataControl = Me.dcMainDataControl
        Me.grdComments.TabIndex = 10
        Me.grdComments.Text = "Comments"
        '
        'chkCancelled
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkCancelled.Appearance = Appearance1
        Me.chkCancelled.DataFieldName = NortaNix.SU.Fields.CancelledFlag
        Me.chkCancelled.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.chkCancelled.FieldSequence = CType(3, Short)
        Me.chkCancelled.Location = New System.Drawing.Point(6, 234)
        Me.chkCancelled.Name = "chkCancelled"
        Me.chkCancelled.Size = New System.Drawing.Size(144, 22)
        Me.chkCancelled.SuDataControl = Me.dcMainDataControl
        Me.chkCancelled.TabIndex = 9
        Me.chkCancelled.Text = "Cancelled"
        Me.chkCancelled.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeKey.DataFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.txtEmployeeKey.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtEmployeeKey.EditType = JalnoRen.SasControls.EditTypes.AlphaNumericLeftJustify
        Me.txtEmployeeKey.FieldSequence = CType(9, Short)
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(6, 210)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.SearchAddButton = False
        Me.txtEmployeeKey.SearchEditButton = False
        Me.txtEmployeeKey.Size = New System.Drawing.Size(292, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 8
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtEmployeeKey.txtEntryValue = CType(resources.GetObject("txtEmployeeKey.txtEntryValue"), System.Object)
        Me.txtEmployeeKey.ValidationMessageReference = Nothing
        '
        'txtShipToKey
        '
        Me.txtShipToKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtShipToKey.DataFieldName = NortaNix.SU.Fields.ShipToKey
        Me.txtShipToKey.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtShipToKey.EditType = JalnoRen.SasControls.EditTypes.AlphaNumericLeftJustify
        Me.txtShipToKey.FieldSequence = CType(8, Short)
        Me.txtShipToKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShipToKey.LabelText = "Ship To Address ID"
        Me.txtShipToKey.Location = New System.Drawing.Point(6, 186)
        Me.txtShipToKey.MaxLength = 10
        Me.txtShipToKey.Name = "txtShipToKey"
        Me.txtShipToKey.RequiresAdditionalValidation = True
        Me.txtShipToKey.SasForm = Me
        Me.txtShipToKey.Size = New System.Drawing.Size(292, 24)
        Me.txtShipToKey.SuDataControl = Me.dcMainDataControl
        Me.txtShipToKey.TabIndex = 7
        Me.txtShipToKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtShipToKey.txtEntryValue = CType(resources.GetObject("txtShipToKey.txtEntryValue"), System.Object)
        '
        'lblVendorAddress
        '
        Me.lblVendorAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVendorAddress.Location = New System.Drawing.Point(377, 6)
        Me.lblVendorAddress.Name = "lblVendorAddress"
        Me.lblVendorAddress.Size = New System.Drawing.Size(234, 242)
        Me.lblVendorAddress.TabIndex = 12
        '
        'txtRequisitionDescription
        '
        Me.txtRequisitionDescription.DataFieldName = NortaNix.SU.Fields.RequisitionDescription
        Me.txtRequisitionDescription.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtRequisitionDescription.FieldSequence = CType(7, Short)
        Me.txtRequisitionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionDescription.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtRequisitionDescription.LabelText = "Requisition Description"
        Me.txtRequisitionDescription.Location = New System.Drawing.Point(6, 146)
        Me.txtRequisitionDescription.MaxLength = 40
        Me.txtRequisitionDescription.Name = "txtRequisitionDescription"
        Me.txtRequisitionDescription.SasForm = Me
        Me.txtRequisitionDescription.SearchImage = JalnoRen.SasControls.SearchImages.Refresh
        Me.txtRequisitionDescription.Size = New System.Drawing.Size(280, 40)
        Me.txtRequisitionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionDescription.TabIndex = 6
        Me.txtRequisitionDescription.TextBoxLocation = New System.Drawing.Point(0, 18)
        Me.txtRequisitionDescription.ValidationMessageReference = Nothing
        '
        'txtExpectedDate
        '
        Me.txtExpectedDate.DataFieldName = NortaNix.SU.Fields.ExpectedDate
        Me.txtExpectedDate.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtExpectedDate.FieldSequence = CType(6, Short)
        Me.txtExpectedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExpectedDate.LabelText = "Expected Date"
        Me.txtExpectedDate.Location = New System.Drawing.Point(6, 123)
        Me.txtExpectedDate.Name = "txtExpectedDate"
        Me.txtExpectedDate.Required = True
        Me.txtExpectedDate.SasForm = Me
        Me.txtExpectedDate.Size = New System.Drawing.Size(241, 23)
        Me.txtExpectedDate.SuDataControl = Me.dcMainDataControl
        Me.txtExpectedDate.TabIndex = 5
        Me.txtExpectedDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtExpectedDate.ValidationMessageReference = Nothing
        '
        'txtRequisitionDate
        '
        Me.txtRequisitionDate.DataFieldName = NortaNix.SU.Fields.RequisitionDate
        Me.txtRequisitionDate.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtRequisitionDate.FieldSequence = CType(5, Short)
        Me.txtRequisitionDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionDate.LabelText = "Requisition Date"
        Me.txtRequisitionDate.Location = New System.Drawing.Point(6, 100)
        Me.txtRequisitionDate.Name = "txtRequisitionDate"
        Me.txtRequisitionDate.Required = True
        Me.txtRequisitionDate.SasForm = Me
        Me.txtRequisitionDate.Size = New System.Drawing.Size(241, 23)
        Me.txtRequisitionDate.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionDate.TabIndex = 4
        Me.txtRequisitionDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtRequisitionDate.ValidationMessageReference = Nothing
        '
        'txtRequisitionAmount
        '
        Me.txtRequisitionAmount.DataFieldName = NortaNix.SU.Fields.RequisitionAmount
        Me.txtRequisitionAmount.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtRequisitionAmount.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtRequisitionAmount.FieldSequence = CType(4, Short)
        Me.txtRequisitionAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionAmount.LabelText = "Requisition Amount"
        Me.txtRequisitionAmount.Location = New System.Drawing.Point(6, 78)
        Me.txtRequisitionAmount.MaxLength = 14
        Me.txtRequisitionAmount.Name = "txtRequisitionAmount"
        Me.txtRequisitionAmount.Required = True
        Me.txtRequisitionAmount.SasForm = Me
        Me.txtRequisitionAmount.SearchImage = JalnoRen.SasControls.SearchImages.Totals
        Me.txtRequisitionAmount.SearchPerform = False
        Me.txtRequisitionAmount.Size = New System.Drawing.Size(271, 22)
        Me.txtRequisitionAmount.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionAmount.TabIndex = 3
        Me.txtRequisitionAmount.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtRequisitionAmount.ValidationMessageReference = Nothing
        '
        'txtRequisitionNumber
        '
        Me.txtRequisitionNumber.DataFieldName = NortaNix.SU.Fields.RequisitionNumber
        Me.txtRequisitionNumber.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtRequisitionNumber.IDColumn = True
        Me.txtRequisitionNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionNumber.LabelText = "Requisition Number"
        Me.txtRequisitionNumber.Location = New System.Drawing.Point(6, 6)
        Me.txtRequisitionNumber.MaxLength = 15
        Me.txtRequisitionNumber.Name = "txtRequisitionNumber"
        Me.txtRequisitionNumber.SasForm = Me
        Me.txtRequisitionNumber.SearchImage = JalnoRen.SasControls.SearchImages.Add
        Me.txtRequisitionNumber.SearchPerform = False
        Me.txtRequisitionNumber.Size = New System.Drawing.Size(365, 24)
        Me.txtRequisitionNumber.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionNumber.TabIndex = 0
        Me.txtRequisitionNumber.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtRequisitionNumber.txtEntryValue = CType(resources.GetObject("txtRequisitionNumber.txtEntryValue"), System.Object)
        Me.txtRequisitionNumber.ValidationMessageReference = Nothing
        '
        'txtApprovalTreeKey
        '
        Me.txtApprovalTreeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApprovalTreeKey.DataFieldName = NortaNix.SU.Fields.ApprovalTree
        Me.txtApprovalTreeKey.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtApprovalTreeKey.EditType = JalnoRen.SasControls.EditTypes.AlphaNumericLeftJustify
        Me.txtApprovalTreeKey.FieldSequence = CType(2, Short)
        Me.txtApprovalTreeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalTreeKey.LabelText = "Approval Tree ID"
        Me.txtApprovalTreeKey.Location = New System.Drawing.Point(6, 54)
        Me.txtApprovalTreeKey.MaxLength = 15
        Me.txtApprovalTreeKey.Name = "txtApprovalTreeKey"
        Me.txtApprovalTreeKey.Required = True
        Me.txtApprovalTreeKey.SasForm = Me
        Me.txtApprovalTreeKey.SearchAddButton = False
        Me.txtApprovalTreeKey.SearchEditButton = False
        Me.txtApprovalTreeKey.Size = New System.Drawing.Size(292, 24)
        Me.txtApprovalTreeKey.SuDataControl = Me.dcMainDataControl
        Me.txtApprovalTreeKey.TabIndex = 2
        Me.txtApprovalTreeKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtApprovalTreeKey.txtEntryValue = CType(resources.GetObject("txtApprovalTreeKey.txtEntryValue"), System.Object)
        Me.txtApprovalTreeKey.ValidationMessageReference = Nothing
        '
        'txtVendorKey
        '
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.VendorNumber
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.ApApRequisitionHeader
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.AlphaNumericLeftJustify
        Me.txtVendorKey.FieldSequence = CType(1, Short)
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(6, 30)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.Required = True
        Me.txtVendorKey.RequiresAdditionalValidation = True
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(292, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 1
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), System.Object)
        '
        'frmApRequisitionEntry
        '
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.RequisitionDescription
        Me.IdFieldName = NortaNix.SU.Fields.RequisitionNumber
        Me.KeyFieldName = NortaNix.SU.Fields.RequisitionKey
        Me.Name = "frmApRequisitionEntry"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.ApRequisitionHeaderCombo
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.ApRequisitionHeader
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.ApRequisition
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Requisition Search"
        Me.Text = "Requisition Entry"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHeader.ResumeLayout(False)
        Me.panHeader.ResumeLayout(False)
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCancelled, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents sbInv As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents sbGL As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents panHeader As System.Windows.Forms.Panel
    Friend WithEvents lblVendorAddress As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtRequisitionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtExpectedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtRequisitionDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtRequisitionAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkCancelled As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtRequisitionNumber As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtApprovalTreeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtShipToKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdComments As JalnoRen.SasControls.SuGrid
End Class
