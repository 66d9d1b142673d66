Imports JalnoRen.Business
Imports NortaNix

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApVendorGroups
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim AccountsPayable2 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApVendorGroups))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.panVendorGroups = New System.Windows.Forms.Panel()
        Me.tsVendorGroups = New System.Windows.Forms.ToolStrip()
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdVendorsVendorGroups = New JalnoRen.SasControls.SuGrid()
        Me.txtVendorGroupDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtVendorGroupID = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        Me.panVendorGroups.SuspendLayout()
        Me.tsVendorGroups.SuspendLayout()
        CType(Me.grdVendorsVendorGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = AccountsPayable2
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(455, 85)
        Me.panInner.Controls.Add(Me.panVendorGroups)
        Me.panInner.Controls.Add(Me.txtVendorGroupDescription)
        Me.panInner.Controls.Add(Me.txtVendorGroupID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(680, 385)
        Me.panInner.TabIndex = 18
        '
        'panVendorGroups
        '
        Me.panVendorGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panVendorGroups.Controls.Add(Me.tsVendorGroups)
        Me.panVendorGroups.Controls.Add(Me.grdVendorsVendorGroups)
        Me.panVendorGroups.Location = New System.Drawing.Point(0, 75)
        Me.panVendorGroups.Name = "panVendorGroups"
        Me.panVendorGroups.Size = New System.Drawing.Size(679, 307)
        Me.panVendorGroups.TabIndex = 2
        '
        'tsVendorGroups
        '
        Me.tsVendorGroups.AutoSize = False
        Me.tsVendorGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsSep1, Me.tsbUnselectAll, Me.tsSep2})
        Me.tsVendorGroups.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsVendorGroups.Location = New System.Drawing.Point(0, 0)
        Me.tsVendorGroups.Name = "tsVendorGroups"
        Me.tsVendorGroups.Size = New System.Drawing.Size(679, 24)
        Me.tsVendorGroups.TabIndex = 0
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
        'grdVendorsVendorGroups
        '
        Me.grdVendorsVendorGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.RecordsWithGroup
        Me.grdVendorsVendorGroups.AllowFiltering = True
        Me.grdVendorsVendorGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVendorsVendorGroups.DataTableName = NortaNix.SU.Tables.Vendors
        Me.grdVendorsVendorGroups.Editable = JalnoRen.SasControls.GridEditOptions.ValueFields
        Me.grdVendorsVendorGroups.ImageList = Me.imgList
        Me.grdVendorsVendorGroups.Location = New System.Drawing.Point(0, 27)
        Me.grdVendorsVendorGroups.Name = "grdVendorsVendorGroups"
        Me.grdVendorsVendorGroups.SelectAllButton = Me.tsbSelectAll
        Me.grdVendorsVendorGroups.SelectedCheckBox = True
        Me.grdVendorsVendorGroups.Size = New System.Drawing.Size(677, 280)
        Me.grdVendorsVendorGroups.SortColumns = 2
        Me.grdVendorsVendorGroups.SortSelected = True
        Me.grdVendorsVendorGroups.SuDataControl = Me.dcMainDataControl
        Me.grdVendorsVendorGroups.TabIndex = 1
        Me.grdVendorsVendorGroups.Text = "Vendors"
        Me.grdVendorsVendorGroups.UnSelectAllButton = Me.tsbUnselectAll
        '
        'txtVendorGroupDescription
        '
        Me.txtVendorGroupDescription.DataFieldName = NortaNix.SU.Fields.VendorGroupDescription
        Me.txtVendorGroupDescription.DataTableName = NortaNix.SU.Tables.VendorGroups
        Me.txtVendorGroupDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorGroupDescription.LabelText = "Vendor Group Description"
        Me.txtVendorGroupDescription.Location = New System.Drawing.Point(8, 38)
        Me.txtVendorGroupDescription.MaxLength = 40
        Me.txtVendorGroupDescription.Name = "txtVendorGroupDescription"
        Me.txtVendorGroupDescription.PrimaryKeyValue = CType(resources.GetObject("txtVendorGroupDescription.PrimaryKeyValue"), Object)
        Me.txtVendorGroupDescription.Required = True
        Me.txtVendorGroupDescription.SasForm = Me
        Me.txtVendorGroupDescription.SearchImage = JalnoRen.SasControls.SearchImages.Delete
        Me.txtVendorGroupDescription.Size = New System.Drawing.Size(513, 22)
        Me.txtVendorGroupDescription.SuDataControl = Me.dcMainDataControl
        Me.txtVendorGroupDescription.TabIndex = 1
        Me.txtVendorGroupDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        '
        'txtVendorGroupID
        '
        Me.txtVendorGroupID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorGroupID.DataFieldName = NortaNix.SU.Fields.VendorGroupId
        Me.txtVendorGroupID.DataTableName = NortaNix.SU.Tables.VendorGroups
        Me.txtVendorGroupID.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtVendorGroupID.IDColumn = True
        Me.txtVendorGroupID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorGroupID.LabelText = "Vendor Group ID"
        Me.txtVendorGroupID.Location = New System.Drawing.Point(8, 14)
        Me.txtVendorGroupID.MaxLength = 10
        Me.txtVendorGroupID.Name = "txtVendorGroupID"
        Me.txtVendorGroupID.PrimaryKeyValue = CType(resources.GetObject("txtVendorGroupID.PrimaryKeyValue"), Object)
        Me.txtVendorGroupID.SasForm = Me
        Me.txtVendorGroupID.SearchImage = JalnoRen.SasControls.SearchImages.Magnify
        Me.txtVendorGroupID.SearchPerform = False
        Me.txtVendorGroupID.Size = New System.Drawing.Size(327, 24)
        Me.txtVendorGroupID.SuDataControl = Me.dcMainDataControl
        Me.txtVendorGroupID.TabIndex = 0
        Me.txtVendorGroupID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtVendorGroupID.txtEntryValue = CType(resources.GetObject("txtVendorGroupID.txtEntryValue"), Object)
        '
        'frmApVendorGroups
        '
        Me.BusLayer = AccountsPayable2
        Me.ClientSize = New System.Drawing.Size(680, 455)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.VendorGroupDescription
        Me.IdFieldName = NortaNix.SU.Fields.VendorGroupId
        Me.KeyFieldName = NortaNix.SU.Fields.VendorGroupNumber
        Me.Name = "frmApVendorGroups"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.AcctPayableSearchVendorGroups
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.AcctPayableSelectVendorGroup
        Me.SearchCaption = "Vendor Group Search"
        Me.Text = "Vendor Groups"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.panVendorGroups.ResumeLayout(False)
        Me.tsVendorGroups.ResumeLayout(False)
        Me.tsVendorGroups.PerformLayout()
        CType(Me.grdVendorsVendorGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtVendorGroupDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorGroupID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panVendorGroups As System.Windows.Forms.Panel
    Friend WithEvents tsVendorGroups As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdVendorsVendorGroups As JalnoRen.SasControls.SuGrid
End Class
