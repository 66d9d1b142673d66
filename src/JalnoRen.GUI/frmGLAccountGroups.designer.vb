<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLAccountGroups
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtAccountGroupID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAccountGroupDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdAccountGroupAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents panCOA As System.Windows.Forms.Panel
    Friend WithEvents tsVendorGroups As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLAccountGroups))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtProjectNumber = New JalnoRen.SasControls.SUEntry
        Me.panCOA = New System.Windows.Forms.Panel
        Me.grdAccountGroupAccounts = New JalnoRen.SasControls.SuGrid
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsVendorGroups = New System.Windows.Forms.ToolStrip
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.txtAccountGroupDescription = New JalnoRen.SasControls.SUEntry
        Me.txtAccountGroupID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.panCOA.SuspendLayout()
        CType(Me.grdAccountGroupAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsVendorGroups.SuspendLayout()
        Me.SuspendLayout()
        'panInner
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(514, 200)
        Me.panInner.Controls.Add(Me.txtProjectNumber)
        Me.panInner.Controls.Add(Me.panCOA)
        Me.panInner.Controls.Add(Me.txtAccountGroupDescription)
        Me.panInner.Controls.Add(Me.txtAccountGroupID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(725, 386)
        Me.panInner.TabIndex = 0
        'txtProjectNumber
        Me.txtProjectNumber.DataFieldName = NortaNix.SU.Fields.PROJECT_NUMBER
        Me.txtProjectNumber.DataTableName = NortaNix.SU.Tables.GL_ACCOUNT_GROUP
        Me.txtProjectNumber.Editable = False
        Me.txtProjectNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtProjectNumber.LabelText = "Project Number"
        Me.txtProjectNumber.Location = New System.Drawing.Point(441, 38)
        Me.txtProjectNumber.MaxLength = 13
        Me.txtProjectNumber.Name = "txtProjectNumber"
        Me.txtProjectNumber.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtProjectNumber.SearchImage = JalnoRen.SasControls.SearchImages.IMAGE_DOUBLE_ARROW
        Me.txtProjectNumber.Size = New System.Drawing.Size(233, 22)
        Me.txtProjectNumber.SuDataControl = Me.dcMainDataControl
        Me.txtProjectNumber.TabIndex = 2
        Me.txtProjectNumber.TabStop = False
        Me.txtProjectNumber.TextBoxLocation = New System.Drawing.Point(90, 0)
        Me.txtProjectNumber.TextBoxReadOnly = True
        'panCOA
        Me.panCOA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panCOA.Controls.Add(Me.grdAccountGroupAccounts)
        Me.panCOA.Controls.Add(Me.tsVendorGroups)
        Me.panCOA.Location = New System.Drawing.Point(0, 77)
        Me.panCOA.Name = "panCOA"
        Me.panCOA.Size = New System.Drawing.Size(725, 307)
        Me.panCOA.TabIndex = 7
        'grdAccountGroupAccounts
        Me.grdAccountGroupAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NONE
        Me.grdAccountGroupAccounts.AllowFiltering = True
        Me.grdAccountGroupAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdAccountGroupAccounts.DataTableName = NortaNix.SU.Tables.GL_ACCOUNT
        Me.grdAccountGroupAccounts.DataView = Nothing
        Me.grdAccountGroupAccounts.Editable = JalnoRen.SasControls.GridEditOptions.ceUpdate
        Me.grdAccountGroupAccounts.ImageList = Me.imgList
        Me.grdAccountGroupAccounts.Location = New System.Drawing.Point(0, 25)
        Me.grdAccountGroupAccounts.Name = "grdAccountGroupAccounts"
        Me.grdAccountGroupAccounts.SelectAllButton = Me.tsbSelectAll
        Me.grdAccountGroupAccounts.SelectedCheckBox = True
        Me.grdAccountGroupAccounts.Size = New System.Drawing.Size(723, 281)
        Me.grdAccountGroupAccounts.SortColumns = NortaNix.SU.SortSpecification.SORT_SELECTED
        Me.grdAccountGroupAccounts.SortSelected = True
        Me.grdAccountGroupAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdAccountGroupAccounts.TabIndex = 1
        Me.grdAccountGroupAccounts.Text = "Chart of Account Numbers"
        Me.grdAccountGroupAccounts.UnSelectAllButton = Me.tsbUnselectAll
        'tsbSelectAll
        Me.tsbSelectAll.AutoToolTip = False
        Me.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbSelectAll.Text = "Select All"
        'tsbUnselectAll
        Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbUnselectAll.Text = "Unselect All"
        'tsVendorGroups
        Me.tsVendorGroups.AutoSize = False
        Me.tsVendorGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsSep1, Me.tsbUnselectAll, Me.tsSep2})
        Me.tsVendorGroups.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsVendorGroups.Location = New System.Drawing.Point(0, 0)
        Me.tsVendorGroups.Name = "tsVendorGroups"
        Me.tsVendorGroups.Size = New System.Drawing.Size(725, 24)
        Me.tsVendorGroups.TabIndex = 0
        'tsSep1
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        'tsSep2
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        'txtAccountGroupDescription
        Me.txtAccountGroupDescription.DataFieldName = NortaNix.SU.Fields.ACCT_GROUP_DESC
        Me.txtAccountGroupDescription.DataTableName = NortaNix.SU.Tables.GL_ACCOUNT_GROUP
        Me.txtAccountGroupDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountGroupDescription.LabelText = "Account Group Description"
        Me.txtAccountGroupDescription.Location = New System.Drawing.Point(8, 38)
        Me.txtAccountGroupDescription.MaxLength = 40
        Me.txtAccountGroupDescription.Name = "txtAccountGroupDescription"
        Me.txtAccountGroupDescription.Required = True
        Me.txtAccountGroupDescription.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtAccountGroupDescription.SearchImage = JalnoRen.SasControls.SearchImages.IMAGE_DOUBLE_ARROW
        Me.txtAccountGroupDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtAccountGroupDescription.SuDataControl = Me.dcMainDataControl
        Me.txtAccountGroupDescription.TabIndex = 1
        Me.txtAccountGroupDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        'txtAccountGroupID
        Me.txtAccountGroupID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccountGroupID.DataFieldName = NortaNix.SU.Fields.ACCT_GROUP
        Me.txtAccountGroupID.DataTableName = NortaNix.SU.Tables.GL_ACCOUNT_GROUP
        Me.txtAccountGroupID.EditType = JalnoRen.SasControls.EditTypes.suEditAny
        Me.txtAccountGroupID.IDColumn = True
        Me.txtAccountGroupID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountGroupID.LabelText = "Account Group ID"
        Me.txtAccountGroupID.Location = New System.Drawing.Point(8, 14)
        Me.txtAccountGroupID.MaxLength = 10
        Me.txtAccountGroupID.Name = "txtAccountGroupID"
        Me.txtAccountGroupID.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtAccountGroupID.SearchImage = JalnoRen.SasControls.SearchImages.IMAGE_FIRST_TAB
        Me.txtAccountGroupID.SearchPerform = False
        Me.txtAccountGroupID.Size = New System.Drawing.Size(327, 24)
        Me.txtAccountGroupID.SuDataControl = Me.dcMainDataControl
        Me.txtAccountGroupID.TabIndex = 0
        Me.txtAccountGroupID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtAccountGroupID.txtEntryValue = CType(resources.GetObject("txtAccountGroupID.txtEntryValue"), Object)
        'frmGLAccountGroups
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(725, 478)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.ACCT_GROUP_DESC
        Me.IdFieldName = NortaNix.SU.Fields.ACCT_GROUP
        Me.KeyFieldName = NortaNix.SU.Fields.ACCT_GROUP_ID
        Me.Name = "frmGLAccountGroups"
        Me.PrintableGrid = Me.grdAccountGroupAccounts
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SEARCH_ACCT_GROUP
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].SELECT_ACCT_GROUP
        Me.SearchCaption = "Account Groups Search"
        Me.ShowPrintGrid = True
        Me.Text = "Account Groups"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.panCOA.ResumeLayout(False)
        CType(Me.grdAccountGroupAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsVendorGroups.ResumeLayout(False)
        Me.tsVendorGroups.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtProjectNumber As JalnoRen.SasControls.SUEntry
End Class
