<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuAddEmployeeUsers
    Inherits JalnoRen.GUI.frmSuMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuAddEmployeeUsers))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.grdEmployeeSelection = New JalnoRen.SasControls.SuGrid
        Me.tsbEmployeesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbEmployeesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsEmployeeSelection = New System.Windows.Forms.ToolStrip
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.panReq = New System.Windows.Forms.Panel
        Me.chkRemoveRoomKey = New JalnoRen.SasControls.SuCheckBox
        Me.lblRemoveRoomKey = New System.Windows.Forms.Label
        Me.splGeneralBottom = New JalnoRen.SasControls.suSplitter
        Me.grdAccountGroups = New JalnoRen.SasControls.SuGrid
        Me.grdApprovalTrees = New JalnoRen.SasControls.SuGrid
        Me.chkRemoveShipToKey = New JalnoRen.SasControls.SuCheckBox
        Me.chkRemoveVendorGroupKey = New JalnoRen.SasControls.SuCheckBox
        Me.lblRemove = New System.Windows.Forms.Label
        Me.txtVendorGroupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtShipToKey = New JalnoRen.SasControls.SuComboEntry
        Me.splBottom = New JalnoRen.SasControls.suSplitter
        Me.grdUsersForms = New JalnoRen.SasControls.SuGrid
        Me.grdWebLinkReports = New JalnoRen.SasControls.SuGrid
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtUpdateOption = New JalnoRen.SasControls.SuComboEntry
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsEmployeeSelection.SuspendLayout()
        Me.panReq.SuspendLayout()
        CType(Me.chkRemoveRoomKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splGeneralBottom.Panel1.SuspendLayout()
        Me.splGeneralBottom.Panel2.SuspendLayout()
        Me.splGeneralBottom.SuspendLayout()
        CType(Me.grdAccountGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdApprovalTrees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRemoveShipToKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRemoveVendorGroupKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBottom.Panel1.SuspendLayout()
        Me.splBottom.Panel2.SuspendLayout()
        Me.splBottom.SuspendLayout()
        CType(Me.grdUsersForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWebLinkReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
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
        'splMain
        '
        Me.splMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Location = New System.Drawing.Point(3, 42)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.splTop)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.splBottom)
        Me.splMain.SasForm = Nothing
        Me.splMain.Size = New System.Drawing.Size(979, 585)
        Me.splMain.SplitterDistance = 340
        Me.splMain.TabIndex = 1
        Me.splMain.TabStop = False
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.Controls.Add(Me.grdEmployeeSelection)
        Me.splTop.Panel1.Controls.Add(Me.tsEmployeeSelection)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.panReq)
        Me.splTop.SasForm = Nothing
        Me.splTop.Size = New System.Drawing.Size(979, 340)
        Me.splTop.SplitterDistance = 566
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'grdEmployeeSelection
        '
        Me.grdEmployeeSelection.AllowFiltering = True
        Me.grdEmployeeSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmployeeSelection.DataTableName = NortaNix.SU.Tables.EmployeeUsers
        Me.grdEmployeeSelection.DataView = Nothing
        Me.grdEmployeeSelection.DoValidate = False
        Me.grdEmployeeSelection.Editable = SasControls.GridEditOptions.EditRows
        Me.grdEmployeeSelection.ImageList = Me.imgList
        Me.grdEmployeeSelection.Location = New System.Drawing.Point(0, 24)
        Me.grdEmployeeSelection.Name = "grdEmployeeSelection"
        Me.grdEmployeeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeUserKey
        Me.grdEmployeeSelection.SelectAllButton = Me.tsbEmployeesSelectAll
        Me.grdEmployeeSelection.SelectedCheckBox = True
        Me.grdEmployeeSelection.Size = New System.Drawing.Size(562, 311)
        Me.grdEmployeeSelection.SortColumns = 1
        Me.grdEmployeeSelection.TabIndex = 1
        Me.grdEmployeeSelection.Text = "Employee Selection"
        Me.grdEmployeeSelection.UnSelectAllButton = Me.tsbEmployeesUnselectAll
        '
        'tsbEmployeesSelectAll
        '
        Me.tsbEmployeesSelectAll.AutoToolTip = False
        Me.tsbEmployeesSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesSelectAll.Image = CType(resources.GetObject("tsbEmployeesSelectAll.Image"), System.Drawing.Image)
        Me.tsbEmployeesSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesSelectAll.Name = "tsbEmployeesSelectAll"
        Me.tsbEmployeesSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbEmployeesSelectAll.Text = "Select All"
        '
        'tsbEmployeesUnselectAll
        '
        Me.tsbEmployeesUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesUnselectAll.Image = CType(resources.GetObject("tsbEmployeesUnselectAll.Image"), System.Drawing.Image)
        Me.tsbEmployeesUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesUnselectAll.Name = "tsbEmployeesUnselectAll"
        Me.tsbEmployeesUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbEmployeesUnselectAll.Text = "Unselect All"
        '
        'tsEmployeeSelection
        '
        Me.tsEmployeeSelection.AutoSize = False
        Me.tsEmployeeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEmployeesSelectAll, Me.tsSep1, Me.tsbEmployeesUnselectAll, Me.tsSep2})
        Me.tsEmployeeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsEmployeeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsEmployeeSelection.Name = "tsEmployeeSelection"
        Me.tsEmployeeSelection.Size = New System.Drawing.Size(562, 24)
        Me.tsEmployeeSelection.TabIndex = 0
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'panReq
        '
        Me.panReq.AutoScroll = True
        Me.panReq.Controls.Add(Me.chkRemoveRoomKey)
        Me.panReq.Controls.Add(Me.lblRemoveRoomKey)
        Me.panReq.Controls.Add(Me.splGeneralBottom)
        Me.panReq.Controls.Add(Me.chkRemoveShipToKey)
        Me.panReq.Controls.Add(Me.chkRemoveVendorGroupKey)
        Me.panReq.Controls.Add(Me.lblRemove)
        Me.panReq.Controls.Add(Me.txtVendorGroupKey)
        Me.panReq.Controls.Add(Me.txtShipToKey)
        Me.panReq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panReq.Location = New System.Drawing.Point(0, 0)
        Me.panReq.Name = "panReq"
        Me.panReq.Size = New System.Drawing.Size(405, 336)
        Me.panReq.TabIndex = 0
        '
        'chkRemoveRoomKey
        '
        Me.chkRemoveRoomKey.IgnoreEdit = True
        Me.chkRemoveRoomKey.IgnoreSave = True
        Me.chkRemoveRoomKey.Location = New System.Drawing.Point(285, 82)
        Me.chkRemoveRoomKey.Name = "chkRemoveRoomKey"
        Me.chkRemoveRoomKey.OverrideHelpTopic = "CSH-SAS_Add_Employees_as_Users_Clear_All_Fixed_Asset_Inventory_Rooms_Field.htm"
        Me.chkRemoveRoomKey.Size = New System.Drawing.Size(16, 24)
        Me.chkRemoveRoomKey.SuDataControl = Me.dcMainDataControl
        Me.chkRemoveRoomKey.TabIndex = 7
        '
        'lblRemoveRoomKey
        '
        Me.lblRemoveRoomKey.AutoSize = True
        Me.lblRemoveRoomKey.Location = New System.Drawing.Point(13, 88)
        Me.lblRemoveRoomKey.Name = "lblRemoveRoomKey"
        Me.lblRemoveRoomKey.Size = New System.Drawing.Size(185, 13)
        Me.lblRemoveRoomKey.TabIndex = 6
        Me.lblRemoveRoomKey.Text = "Clear All Fixed Asset Inventory Rooms"
        '
        'splGeneralBottom
        '
        Me.splGeneralBottom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splGeneralBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGeneralBottom.Location = New System.Drawing.Point(3, 112)
        Me.splGeneralBottom.Name = "splGeneralBottom"
        Me.splGeneralBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splGeneralBottom.Panel1
        '
        Me.splGeneralBottom.Panel1.Controls.Add(Me.grdAccountGroups)
        '
        'splGeneralBottom.Panel2
        '
        Me.splGeneralBottom.Panel2.Controls.Add(Me.grdApprovalTrees)
        Me.splGeneralBottom.SasForm = Nothing
        Me.splGeneralBottom.Size = New System.Drawing.Size(404, 220)
        Me.splGeneralBottom.SplitterDistance = 109
        Me.splGeneralBottom.TabIndex = 5
        Me.splGeneralBottom.TabStop = False
        '
        'grdAccountGroups
        '
        Me.grdAccountGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AddRemoveRights
        Me.grdAccountGroups.AllowFiltering = True
        Me.grdAccountGroups.DataTableName = NortaNix.SU.Tables.UsersAccountGroups
        Me.grdAccountGroups.DataView = Nothing
        Me.grdAccountGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAccountGroups.Location = New System.Drawing.Point(0, 0)
        Me.grdAccountGroups.Name = "grdAccountGroups"
        Me.grdAccountGroups.Size = New System.Drawing.Size(400, 105)
        Me.grdAccountGroups.SuDataControl = Me.dcMainDataControl
        Me.grdAccountGroups.TabIndex = 0
        Me.grdAccountGroups.Text = "Account Groups"
        '
        'grdApprovalTrees
        '
        Me.grdApprovalTrees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AddRemoveRights
        Me.grdApprovalTrees.AllowFiltering = True
        Me.grdApprovalTrees.DataTableName = NortaNix.SU.Tables.UsersApprovalTrees
        Me.grdApprovalTrees.DataView = Nothing
        Me.grdApprovalTrees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdApprovalTrees.Location = New System.Drawing.Point(0, 0)
        Me.grdApprovalTrees.Name = "grdApprovalTrees"
        Me.grdApprovalTrees.Size = New System.Drawing.Size(400, 103)
        Me.grdApprovalTrees.SuDataControl = Me.dcMainDataControl
        Me.grdApprovalTrees.TabIndex = 0
        Me.grdApprovalTrees.Text = "Approval Trees"
        '
        'chkRemoveShipToKey
        '
        Me.chkRemoveShipToKey.IgnoreEdit = True
        Me.chkRemoveShipToKey.IgnoreSave = True
        Me.chkRemoveShipToKey.Location = New System.Drawing.Point(285, 59)
        Me.chkRemoveShipToKey.Name = "chkRemoveShipToKey"
        Me.chkRemoveShipToKey.OverrideHelpTopic = "CSH-SAS_Add_Employees_as_Users_Remove_From_Users_Field.htm"
        Me.chkRemoveShipToKey.Size = New System.Drawing.Size(16, 24)
        Me.chkRemoveShipToKey.SuDataControl = Me.dcMainDataControl
        Me.chkRemoveShipToKey.TabIndex = 3
        '
        'chkRemoveVendorGroupKey
        '
        Me.chkRemoveVendorGroupKey.IgnoreEdit = True
        Me.chkRemoveVendorGroupKey.IgnoreSave = True
        Me.chkRemoveVendorGroupKey.Location = New System.Drawing.Point(285, 35)
        Me.chkRemoveVendorGroupKey.Name = "chkRemoveVendorGroupKey"
        Me.chkRemoveVendorGroupKey.OverrideHelpTopic = "CSH-SAS_Add_Employees_as_Users_Remove_From_Users_Field.htm"
        Me.chkRemoveVendorGroupKey.Size = New System.Drawing.Size(16, 24)
        Me.chkRemoveVendorGroupKey.SuDataControl = Me.dcMainDataControl
        Me.chkRemoveVendorGroupKey.TabIndex = 1
        '
        'lblRemove
        '
        Me.lblRemove.AutoSize = True
        Me.lblRemove.Location = New System.Drawing.Point(244, 11)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.Size = New System.Drawing.Size(100, 13)
        Me.lblRemove.TabIndex = 4
        Me.lblRemove.Text = "Remove from Users"
        '
        'txtVendorGroupKey
        '
        Me.txtVendorGroupKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorGroupKey.DataFieldName = NortaNix.SU.Fields.VendorGroupKey
        Me.txtVendorGroupKey.DataTableName = NortaNix.SU.Tables.Users
        Me.txtVendorGroupKey.EditType = JalnoRen.SasControls.EditTypes.ComboBox
        Me.txtVendorGroupKey.IgnoreEdit = True
        Me.txtVendorGroupKey.IgnoreSave = True
        Me.txtVendorGroupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorGroupKey.LabelText = "Vendor Group ID"
        Me.txtVendorGroupKey.Location = New System.Drawing.Point(13, 35)
        Me.txtVendorGroupKey.MaxLength = 10
        Me.txtVendorGroupKey.Name = "txtVendorGroupKey"
        Me.txtVendorGroupKey.SasForm = Me
        Me.txtVendorGroupKey.Size = New System.Drawing.Size(272, 24)
        Me.txtVendorGroupKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorGroupKey.TabIndex = 0
        Me.txtVendorGroupKey.TextBoxLocation = New System.Drawing.Point(110, 0)
        Me.txtVendorGroupKey.txtEntryValue = resources.GetObject("txtVendorGroupKey.txtEntryValue")
        '
        'txtShipToKey
        '
        Me.txtShipToKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtShipToKey.DataFieldName = NortaNix.SU.Fields.ShipToKey
        Me.txtShipToKey.DataTableName = NortaNix.SU.Tables.Users
        Me.txtShipToKey.EditType = JalnoRen.SasControls.EditTypes.ComboBox
        Me.txtShipToKey.IgnoreEdit = True
        Me.txtShipToKey.IgnoreSave = True
        Me.txtShipToKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShipToKey.LabelText = "Ship To Address ID"
        Me.txtShipToKey.Location = New System.Drawing.Point(13, 59)
        Me.txtShipToKey.MaxLength = 10
        Me.txtShipToKey.Name = "txtShipToKey"
        Me.txtShipToKey.SasForm = Me
        Me.txtShipToKey.Size = New System.Drawing.Size(272, 24)
        Me.txtShipToKey.SuDataControl = Me.dcMainDataControl
        Me.txtShipToKey.TabIndex = 2
        Me.txtShipToKey.TextBoxLocation = New System.Drawing.Point(110, 0)
        Me.txtShipToKey.txtEntryValue = resources.GetObject("txtShipToKey.txtEntryValue")
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Name = "splBottom"
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.grdUsersForms)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.grdWebLinkReports)
        Me.splBottom.SasForm = Nothing
        Me.splBottom.Size = New System.Drawing.Size(979, 241)
        Me.splBottom.SplitterDistance = 318
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'grdUsersForms
        '
        Me.grdUsersForms.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AddRemoveRights
        Me.grdUsersForms.DataTableName = NortaNix.SU.Tables.UsersForms
        Me.grdUsersForms.DataView = Nothing
        Me.grdUsersForms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUsersForms.DoValidate = False
        Me.grdUsersForms.ImageList = Me.imgList
        Me.grdUsersForms.Location = New System.Drawing.Point(0, 0)
        Me.grdUsersForms.Name = "grdUsersForms"
        Me.grdUsersForms.SearchPerform = False
        Me.grdUsersForms.SetToTop = False
        Me.grdUsersForms.Size = New System.Drawing.Size(314, 237)
        Me.grdUsersForms.SortColumns = 0
        Me.grdUsersForms.SuDataControl = Me.dcMainDataControl
        Me.grdUsersForms.TabIndex = 0
        Me.grdUsersForms.Text = "Web Link Options"
        Me.grdUsersForms.ValidateColumnType = False
        '
        'grdWebLinkReports
        '
        Me.grdWebLinkReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AddRemoveRights
        Me.grdWebLinkReports.AllowFiltering = True
        Me.grdWebLinkReports.DataTableName = NortaNix.SU.Tables.UsersWebLinkReports
        Me.grdWebLinkReports.DataView = Nothing
        Me.grdWebLinkReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWebLinkReports.DoValidate = False
        Me.grdWebLinkReports.ImageList = Me.imgList
        Me.grdWebLinkReports.Location = New System.Drawing.Point(0, 0)
        Me.grdWebLinkReports.Name = "grdWebLinkReports"
        Me.grdWebLinkReports.SearchPerform = False
        Me.grdWebLinkReports.Size = New System.Drawing.Size(653, 237)
        Me.grdWebLinkReports.SuDataControl = Me.dcMainDataControl
        Me.grdWebLinkReports.TabIndex = 0
        Me.grdWebLinkReports.Tag = ""
        Me.grdWebLinkReports.Text = "Web Link Reports"
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.splMain)
        Me.panInner.Controls.Add(Me.txtUpdateOption)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(985, 630)
        Me.panInner.TabIndex = 0
        '
        'txtUpdateOption
        '
        Me.txtUpdateOption.IgnoreEdit = True
        Me.txtUpdateOption.IgnoreSave = True
        Me.txtUpdateOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUpdateOption.LabelText = "Update Option"
        Me.txtUpdateOption.Location = New System.Drawing.Point(10, 12)
        Me.txtUpdateOption.Name = "txtUpdateOption"
        Me.txtUpdateOption.Required = True
        Me.txtUpdateOption.SasForm = Me
        Me.txtUpdateOption.Size = New System.Drawing.Size(296, 24)
        Me.txtUpdateOption.SuDataControl = Me.dcMainDataControl
        Me.txtUpdateOption.TabIndex = 0
        Me.txtUpdateOption.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtUpdateOption.txtEntryValue = resources.GetObject("txtUpdateOption.txtEntryValue")
        '
        'frmSuAddEmployeeUsers
        '
        Me.ClientSize = New System.Drawing.Size(985, 700)
        Me.Controls.Add(Me.panInner)
        Me.FormType = NortaNix.SU.FormTypes.Process
        Me.Name = "frmSuAddEmployeeUsers"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Add Employees as Users"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsEmployeeSelection.ResumeLayout(False)
        Me.tsEmployeeSelection.PerformLayout()
        Me.panReq.ResumeLayout(False)
        Me.panReq.PerformLayout()
        CType(Me.chkRemoveRoomKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splGeneralBottom.Panel1.ResumeLayout(False)
        Me.splGeneralBottom.Panel2.ResumeLayout(False)
        Me.splGeneralBottom.ResumeLayout(False)
        CType(Me.grdAccountGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdApprovalTrees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRemoveShipToKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRemoveVendorGroupKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBottom.Panel1.ResumeLayout(False)
        Me.splBottom.Panel2.ResumeLayout(False)
        Me.splBottom.ResumeLayout(False)
        CType(Me.grdUsersForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWebLinkReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdEmployeeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtUpdateOption As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdUsersForms As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdWebLinkReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents splTop As JalnoRen.SasControls.suSplitter
    Friend WithEvents panReq As System.Windows.Forms.Panel
    Friend WithEvents tsEmployeeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEmployeesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEmployeesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtVendorGroupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtShipToKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents lblRemove As System.Windows.Forms.Label
    Friend WithEvents chkRemoveShipToKey As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkRemoveVendorGroupKey As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents splGeneralBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdAccountGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdApprovalTrees As JalnoRen.SasControls.SuGrid
    Friend WithEvents lblRemoveRoomKey As System.Windows.Forms.Label
    Friend WithEvents chkRemoveRoomKey As JalnoRen.SasControls.SuCheckBox

End Class
