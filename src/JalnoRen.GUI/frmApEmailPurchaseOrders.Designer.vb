<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), System.CLSCompliant(False)> _
Partial Class frmApEmailPurchaseOrders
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApEmailPurchaseOrders))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.splMain = New JalnoRen.SasControls.suSplitter()
        Me.grdBatches = New JalnoRen.SasControls.SuGrid()
        Me.grdPurchaseOrders = New JalnoRen.SasControls.SuGrid()
        Me.grpRecipients = New System.Windows.Forms.GroupBox()
        Me.chkVendors = New JalnoRen.SasControls.SuCheckBox()
        Me.chkEmployees = New JalnoRen.SasControls.SuCheckBox()
        Me.chkApprovalTree = New JalnoRen.SasControls.SuCheckBox()
        Me.txtReportKey = New JalnoRen.SasControls.SuComboEntry()
        Me.tsVendorGroups = New System.Windows.Forms.ToolStrip()
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.panInner.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPurchaseOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRecipients.SuspendLayout()
        CType(Me.chkVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkApprovalTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsVendorGroups.SuspendLayout()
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
        'panInner
        '
        Me.panInner.Controls.Add(Me.splMain)
        Me.panInner.Controls.Add(Me.grpRecipients)
        Me.panInner.Controls.Add(Me.txtReportKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(920, 656)
        Me.panInner.TabIndex = 0
        '
        'splMain
        '
        Me.splMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Location = New System.Drawing.Point(4, 170)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.grdBatches)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsVendorGroups)
        Me.splMain.Panel2.Controls.Add(Me.grdPurchaseOrders)
        Me.splMain.Size = New System.Drawing.Size(913, 483)
        Me.splMain.SplitterDistance = 241
        Me.splMain.TabIndex = 2
        Me.splMain.TabStop = False
        '
        'grdBatches
        '
        Me.grdBatches.AllowFiltering = True
        Me.grdBatches.DataView = Nothing
        Me.grdBatches.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBatches.Editable = JalnoRen.SasControls.GridEditOptions.AllowAddNew
        Me.grdBatches.Location = New System.Drawing.Point(0, 0)
        Me.grdBatches.Name = "grdBatches"
        Me.grdBatches.SelectedCheckBox = True
        Me.grdBatches.Size = New System.Drawing.Size(909, 237)
        Me.grdBatches.SortColumns = 0
        Me.grdBatches.TabIndex = 0
        Me.grdBatches.Text = "Batches to Include"
        '
        'grdPurchaseOrders
        '
        Me.grdPurchaseOrders.AllowFiltering = True
        Me.grdPurchaseOrders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPurchaseOrders.DataView = Nothing
        Me.grdPurchaseOrders.Editable = JalnoRen.SasControls.GridEditOptions.AllowAddNew
        Me.grdPurchaseOrders.Location = New System.Drawing.Point(0, 24)
        Me.grdPurchaseOrders.Name = "grdPurchaseOrders"
        Me.grdPurchaseOrders.SelectAllButton = Me.tsbSelectAll
        Me.grdPurchaseOrders.SelectedCheckBox = True
        Me.grdPurchaseOrders.Size = New System.Drawing.Size(911, 210)
        Me.grdPurchaseOrders.TabIndex = 0
        Me.grdPurchaseOrders.Text = "Purchase Orders to Include"
        Me.grdPurchaseOrders.UnSelectAllButton = Me.tsbUnselectAll
        '
        'grpRecipients
        '
        Me.grpRecipients.Controls.Add(Me.chkVendors)
        Me.grpRecipients.Controls.Add(Me.chkEmployees)
        Me.grpRecipients.Controls.Add(Me.chkApprovalTree)
        Me.grpRecipients.Location = New System.Drawing.Point(25, 66)
        Me.grpRecipients.Name = "grpRecipients"
        Me.grpRecipients.Size = New System.Drawing.Size(200, 92)
        Me.grpRecipients.TabIndex = 1
        Me.grpRecipients.TabStop = False
        Me.grpRecipients.Text = "Send to which recipients?"
        '
        'chkVendors
        '
        Me.chkVendors.InSystemDataChangeFunctions = False
        Me.chkVendors.Location = New System.Drawing.Point(10, 59)
        Me.chkVendors.Name = "chkVendors"
        Me.chkVendors.Size = New System.Drawing.Size(153, 20)
        Me.chkVendors.TabIndex = 2
        Me.chkVendors.Text = "Vendors"
        '
        'chkEmployees
        '
        Me.chkEmployees.InSystemDataChangeFunctions = False
        Me.chkEmployees.Location = New System.Drawing.Point(10, 39)
        Me.chkEmployees.Name = "chkEmployees"
        Me.chkEmployees.Size = New System.Drawing.Size(153, 20)
        Me.chkEmployees.TabIndex = 1
        Me.chkEmployees.Text = "Employees"
        '
        'chkApprovalTree
        '
        Me.chkApprovalTree.InSystemDataChangeFunctions = False
        Me.chkApprovalTree.Location = New System.Drawing.Point(10, 19)
        Me.chkApprovalTree.Name = "chkApprovalTree"
        Me.chkApprovalTree.Size = New System.Drawing.Size(153, 20)
        Me.chkApprovalTree.TabIndex = 0
        Me.chkApprovalTree.Text = "Approval Tree Contacts"
        '
        'txtReportKey
        '
        Me.txtReportKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportKey.DataFieldName = NortaNix.SU.Fields.ReportKey
        Me.txtReportKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportKey.LabelText = "Purchase Order Report Name"
        Me.txtReportKey.Location = New System.Drawing.Point(25, 27)
        Me.txtReportKey.Name = "txtReportKey"
        Me.txtReportKey.Required = True
        Me.txtReportKey.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtReportKey.Size = New System.Drawing.Size(883, 24)
        Me.txtReportKey.TabIndex = 0
        Me.txtReportKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtReportKey.txtEntryValue = CType(resources.GetObject("txtReportKey.txtEntryValue"), Object)
        '
        'tsVendorGroups
        '
        Me.tsVendorGroups.AutoSize = False
        Me.tsVendorGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsSep1, Me.tsbUnselectAll, Me.tsSep2})
        Me.tsVendorGroups.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsVendorGroups.Location = New System.Drawing.Point(0, 0)
        Me.tsVendorGroups.Name = "tsVendorGroups"
        Me.tsVendorGroups.Size = New System.Drawing.Size(909, 24)
        Me.tsVendorGroups.TabIndex = 1
        '
        'tsbSelectAll
        '
        Me.tsbSelectAll.AutoToolTip = False
        Me.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbUnselectAll
        '
        Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'frmApEmailPurchaseOrders
        '
        Me.ClientSize = New System.Drawing.Size(920, 726)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApEmailPurchaseOrders"
        Me.ShowRepeatBar = False
        Me.Text = "Email Purchase Orders"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.grdBatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPurchaseOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRecipients.ResumeLayout(False)
        CType(Me.chkVendors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkApprovalTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsVendorGroups.ResumeLayout(False)
        Me.tsVendorGroups.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtReportKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splMain As SasControls.suSplitter
    Friend WithEvents grdBatches As SasControls.SuGrid
    Friend WithEvents grpRecipients As System.Windows.Forms.GroupBox
    Friend WithEvents chkVendors As SasControls.SuCheckBox
    Friend WithEvents chkEmployees As SasControls.SuCheckBox
    Friend WithEvents chkApprovalTree As SasControls.SuCheckBox
    Friend WithEvents grdPurchaseOrders As SasControls.SuGrid
    Friend WithEvents tsVendorGroups As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator

End Class
