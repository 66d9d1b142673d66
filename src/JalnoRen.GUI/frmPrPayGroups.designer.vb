<CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrPayGroups
    Inherits frmPrMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtTimeCardBasisKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPayGroupDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPayGroupID As JalnoRen.SasControls.SuComboEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrPayGroups))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtTimeCardBasisKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPayGroupDescription = New JalnoRen.SasControls.SUEntry
        Me.txtPayGroupID = New JalnoRen.SasControls.SuComboEntry
        Me.grdStateReports = New JalnoRen.SasControls.SuGrid
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.tsSelection = New System.Windows.Forms.ToolStrip
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.panInner.SuspendLayout()
        CType(Me.grdStateReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.tsSelection.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtTimeCardBasisKey)
        Me.panInner.Controls.Add(Me.txtPayGroupDescription)
        Me.panInner.Controls.Add(Me.txtPayGroupID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(591, 123)
        Me.panInner.TabIndex = 0
        '
        'txtTimeCardBasisKey
        '
        Me.txtTimeCardBasisKey.DataFieldName = NortaNix.SU.Fields.fld_TimeCardBasisKey
        Me.txtTimeCardBasisKey.DataTableName = NortaNix.SU.Tables.tbl_StandardInfo
        Me.txtTimeCardBasisKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTimeCardBasisKey.LabelText = "Time Card Basis"
        Me.txtTimeCardBasisKey.Location = New System.Drawing.Point(21, 68)
        Me.txtTimeCardBasisKey.MaxLength = 15
        Me.txtTimeCardBasisKey.Name = "txtTimeCardBasisKey"
        Me.txtTimeCardBasisKey.SasForm = Me
        Me.txtTimeCardBasisKey.Size = New System.Drawing.Size(309, 24)
        Me.txtTimeCardBasisKey.SuDataControl = Me.dcMainDataControl
        Me.txtTimeCardBasisKey.TabIndex = 2
        Me.txtTimeCardBasisKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtTimeCardBasisKey.txtEntryValue = CType(resources.GetObject("txtTimeCardBasisKey.txtEntryValue"), Object)
        '
        'txtPayGroupDescription
        '
        Me.txtPayGroupDescription.DataFieldName = NortaNix.SU.Fields.PayGroupDescription
        Me.txtPayGroupDescription.DataTableName = NortaNix.SU.Tables.tbl_StandardInfo
        Me.txtPayGroupDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayGroupDescription.LabelText = "Pay Group Description"
        Me.txtPayGroupDescription.Location = New System.Drawing.Point(21, 46)
        Me.txtPayGroupDescription.MaxLength = 40
        Me.txtPayGroupDescription.Name = "txtPayGroupDescription"
        Me.txtPayGroupDescription.Required = True
        Me.txtPayGroupDescription.SasForm = Me
        Me.txtPayGroupDescription.SearchImage = JalnoRen.SasControls.SearchImages.Date
        Me.txtPayGroupDescription.Size = New System.Drawing.Size(464, 22)
        Me.txtPayGroupDescription.SuDataControl = Me.dcMainDataControl
        Me.txtPayGroupDescription.TabIndex = 1
        Me.txtPayGroupDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtPayGroupID
        '
        Me.txtPayGroupID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayGroupID.DataFieldName = NortaNix.SU.Fields.PayGroupID
        Me.txtPayGroupID.DataTableName = NortaNix.SU.Tables.tbl_StandardInfo
        Me.txtPayGroupID.EditType = JalnoRen.SasControls.EditTypes.PayGroup
        Me.txtPayGroupID.IDColumn = True
        Me.txtPayGroupID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayGroupID.LabelText = "Pay Group ID"
        Me.txtPayGroupID.Location = New System.Drawing.Point(21, 22)
        Me.txtPayGroupID.MaxLength = 10
        Me.txtPayGroupID.Name = "txtPayGroupID"
        Me.txtPayGroupID.SasForm = Me
        Me.txtPayGroupID.SearchImage = JalnoRen.SasControls.SearchImages.SearchFirst
        Me.txtPayGroupID.SearchPerform = False
        Me.txtPayGroupID.Size = New System.Drawing.Size(352, 24)
        Me.txtPayGroupID.SuDataControl = Me.dcMainDataControl
        Me.txtPayGroupID.TabIndex = 0
        Me.txtPayGroupID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayGroupID.txtEntryValue = CType(resources.GetObject("txtPayGroupID.txtEntryValue"), Object)
        '
        'grdStateReports
        '
        Me.grdStateReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.State
        Me.grdStateReports.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdStateReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdStateReports.DataTableName = NortaNix.SU.Tables.tbl_PayGroupStateReports
        Me.grdStateReports.DataView = Nothing
        Me.grdStateReports.Editable = JalnoRen.SasControls.GridEditOptions.No
        Me.grdStateReports.ImageList = Me.imgList
        Me.grdStateReports.Location = New System.Drawing.Point(3, 24)
        Me.grdStateReports.Name = "grdStateReports"
        Me.grdStateReports.SelectAllButton = Me.tsbSelectAll
        Me.grdStateReports.SelectedCheckBox = True
        Me.grdStateReports.Size = New System.Drawing.Size(588, 208)
        Me.grdStateReports.SuDataControl = Me.dcMainDataControl
        Me.grdStateReports.TabIndex = 0
        Me.grdStateReports.Text = "Government Reports"
        Me.grdStateReports.UnSelectAllButton = Me.tsbUnselectAll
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
        'tsbUnselectAll
        '
        Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbUnselectAll.Text = "Unselect All"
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
        Me.splMain.Panel1.Controls.Add(Me.panInner)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsSelection)
        Me.splMain.Panel2.Controls.Add(Me.grdStateReports)
        Me.splMain.Size = New System.Drawing.Size(595, 365)
        Me.splMain.SplitterDistance = 127
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'tsSelection
        '
        Me.tsSelection.AutoSize = False
        Me.tsSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsSep1, Me.tsbUnselectAll, Me.tsSep2})
        Me.tsSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsSelection.Name = "tsSelection"
        Me.tsSelection.Size = New System.Drawing.Size(591, 24)
        Me.tsSelection.TabIndex = 7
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
        'frmPrPayGroups
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(595, 435)
        Me.Controls.Add(Me.splMain)
        Me.IdFieldName = NortaNix.SU.Fields.PayGroupID
        Me.KeyFieldName = NortaNix.SU.Fields.PayGroupKey
        Me.Name = "frmPrPayGroups"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.GetPayGroupCombo
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GetPayGroupSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.GetPayGroupListItem1
        Me.SearchCaption = "Pay Groups Search"
        Me.Text = "Pay Groups"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdStateReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.tsSelection.ResumeLayout(False)
        Me.tsSelection.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdStateReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents tsSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
End Class
