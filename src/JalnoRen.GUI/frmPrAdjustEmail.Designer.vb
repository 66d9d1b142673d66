<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrAdjustEmail
    Inherits JalnoRen.GUI.frmPrMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrAdjustEmail))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.panMain = New System.Windows.Forms.Panel
        Me.txtUsage = New JalnoRen.SasControls.SuComboEntry
        Me.txtAdjustOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmailAddressTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.tsContainer = New System.Windows.Forms.ToolStripContainer
        Me.grdEmployeeSelection = New JalnoRen.SasControls.SuGrid
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.tsContainer.ContentPanel.SuspendLayout()
        Me.tsContainer.TopToolStripPanel.SuspendLayout()
        Me.tsContainer.SuspendLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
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
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 22)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.panMain)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsContainer)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 101
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'panMain
        '
        Me.panMain.AutoScroll = True
        Me.panMain.Controls.Add(Me.txtUsage)
        Me.panMain.Controls.Add(Me.txtAdjustOption)
        Me.panMain.Controls.Add(Me.txtEmailAddressTypeLkUpKey)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 0)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(780, 97)
        Me.panMain.TabIndex = 0
        '
        'txtUsage
        '
        Me.txtUsage.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUsage.LabelText = "Usage to Adjust"
        Me.txtUsage.Location = New System.Drawing.Point(10, 38)
        Me.txtUsage.Name = "txtUsage"
        Me.txtUsage.Required = True
        Me.txtUsage.SasForm = Me
        Me.txtUsage.SearchAddButton = False
        Me.txtUsage.SearchEditButton = False
        Me.txtUsage.Size = New System.Drawing.Size(318, 24)
        Me.txtUsage.SuDataControl = Me.dcMainDataControl
        Me.txtUsage.TabIndex = 1
        Me.txtUsage.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtUsage.txtEntryValue = CType(resources.GetObject("txtUsage.txtEntryValue"), Object)
        '
        'txtAdjustOption
        '
        Me.txtAdjustOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdjustOption.LabelText = "Adjust Option"
        Me.txtAdjustOption.Location = New System.Drawing.Point(10, 62)
        Me.txtAdjustOption.Name = "txtAdjustOption"
        Me.txtAdjustOption.Required = True
        Me.txtAdjustOption.SasForm = Me
        Me.txtAdjustOption.SearchAddButton = False
        Me.txtAdjustOption.SearchEditButton = False
        Me.txtAdjustOption.Size = New System.Drawing.Size(318, 24)
        Me.txtAdjustOption.SuDataControl = Me.dcMainDataControl
        Me.txtAdjustOption.TabIndex = 2
        Me.txtAdjustOption.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtAdjustOption.txtEntryValue = CType(resources.GetObject("txtAdjustOption.txtEntryValue"), Object)
        '
        'txtEmailAddressTypeLkUpKey
        '
        Me.txtEmailAddressTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.EmailAddressTypeLkUpKey
        Me.txtEmailAddressTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmailAddressTypeLkUpKey.LabelText = "Email Address Type to Adjust"
        Me.txtEmailAddressTypeLkUpKey.Location = New System.Drawing.Point(10, 14)
        Me.txtEmailAddressTypeLkUpKey.Name = "txtEmailAddressTypeLkUpKey"
        Me.txtEmailAddressTypeLkUpKey.Required = True
        Me.txtEmailAddressTypeLkUpKey.SasForm = Me
        Me.txtEmailAddressTypeLkUpKey.SearchAddButton = False
        Me.txtEmailAddressTypeLkUpKey.SearchEditButton = False
        Me.txtEmailAddressTypeLkUpKey.Size = New System.Drawing.Size(318, 24)
        Me.txtEmailAddressTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmailAddressTypeLkUpKey.TabIndex = 0
        Me.txtEmailAddressTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtEmailAddressTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtEmailAddressTypeLkUpKey.txtEntryValue"), Object)
        '
        'tsContainer
        '
        '
        'tsContainer.ContentPanel
        '
        Me.tsContainer.ContentPanel.Controls.Add(Me.grdEmployeeSelection)
        Me.tsContainer.ContentPanel.Size = New System.Drawing.Size(780, 360)
        Me.tsContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsContainer.Location = New System.Drawing.Point(0, 0)
        Me.tsContainer.Name = "tsContainer"
        Me.tsContainer.Size = New System.Drawing.Size(780, 385)
        Me.tsContainer.TabIndex = 0
        Me.tsContainer.Text = "ToolStripContainer1"
        '
        'tsContainer.TopToolStripPanel
        '
        Me.tsContainer.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'grdEmployeeSelection
        '
        Me.grdEmployeeSelection.AllowFiltering = True
        Me.grdEmployeeSelection.DataTableName = NortaNix.SU.Tables.spPrMaintAdjustableEmployees
        Me.grdEmployeeSelection.DataView = Nothing
        Me.grdEmployeeSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmployeeSelection.Editable = JalnoRen.SasControls.GridEditOptions.All
        Me.grdEmployeeSelection.ImageList = Me.imgList
        Me.grdEmployeeSelection.Location = New System.Drawing.Point(0, 0)
        Me.grdEmployeeSelection.Name = "grdEmployeeSelection"
        Me.grdEmployeeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.grdEmployeeSelection.SelectAllButton = Me.tsbSelectAll
        Me.grdEmployeeSelection.SelectedCheckBox = True
        Me.grdEmployeeSelection.Size = New System.Drawing.Size(780, 360)
        Me.grdEmployeeSelection.SortColumns = 1
        Me.grdEmployeeSelection.SuDataControl = Me.dcMainDataControl
        Me.grdEmployeeSelection.TabIndex = 1
        Me.grdEmployeeSelection.Text = "Employee Selection"
        Me.grdEmployeeSelection.UnSelectAllButton = Me.tsbUnselectAll
        '
        'tsbSelectAll
        '
        Me.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(59, 22)
        Me.tsbSelectAll.Text = "Select All"
        '
        'tsbUnselectAll
        '
        Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 22)
        Me.tsbUnselectAll.Text = "Unselect All"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.ToolStripSeparator1, Me.tsbUnselectAll})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(150, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'frmPrAdjustEmail
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.Name = "frmPrAdjustEmail"
        Me.ShowRepeatBar = False
        Me.Text = "Adjust Email Addresses"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.panMain.ResumeLayout(False)
        Me.tsContainer.ContentPanel.ResumeLayout(False)
        Me.tsContainer.TopToolStripPanel.ResumeLayout(False)
        Me.tsContainer.TopToolStripPanel.PerformLayout()
        Me.tsContainer.ResumeLayout(False)
        Me.tsContainer.PerformLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents txtAdjustOption As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmailAddressTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdEmployeeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtUsage As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents tsContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
End Class
