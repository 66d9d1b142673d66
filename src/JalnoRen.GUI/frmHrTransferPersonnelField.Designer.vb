<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrTransferPersonnelField
    Inherits JalnoRen.GUI.frmHrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrTransferPersonnelField))
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.panMain = New System.Windows.Forms.Panel
        Me.chkSubtractExternal = New JalnoRen.SasControls.SuCheckBox
        Me.chkSubtractInternal = New JalnoRen.SasControls.SuCheckBox
        Me.chkDelete = New JalnoRen.SasControls.SuCheckBox
        Me.txtDestination = New JalnoRen.SasControls.SuComboEntry
        Me.txtCustomField = New JalnoRen.SasControls.SuComboEntry
        Me.grdReference = New JalnoRen.SasControls.SuGrid
        Me.tsEmployeeSelection = New System.Windows.Forms.ToolStrip
        Me.tsbEmployeesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEmployeesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdEmployeeSelection = New JalnoRen.SasControls.SuGrid
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        Me.panMain.SuspendLayout()
        CType(Me.chkSubtractExternal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSubtractInternal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdReference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsEmployeeSelection.SuspendLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 44)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.splTop)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsEmployeeSelection)
        Me.splMain.Panel2.Controls.Add(Me.grdEmployeeSelection)
        Me.splMain.Panel2Collapsed = True
        Me.splMain.Size = New System.Drawing.Size(789, 469)
        Me.splMain.SplitterDistance = 148
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.Controls.Add(Me.panMain)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.grdReference)
        Me.splTop.Panel2Collapsed = True
        Me.splTop.Size = New System.Drawing.Size(789, 469)
        Me.splTop.SplitterDistance = 436
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'panMain
        '
        Me.panMain.AutoScroll = True
        Me.panMain.Controls.Add(Me.chkSubtractExternal)
        Me.panMain.Controls.Add(Me.chkSubtractInternal)
        Me.panMain.Controls.Add(Me.chkDelete)
        Me.panMain.Controls.Add(Me.txtDestination)
        Me.panMain.Controls.Add(Me.txtCustomField)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 0)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(785, 465)
        Me.panMain.TabIndex = 0
        '
        'chkSubtractExternal
        '
        Appearance13.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSubtractExternal.Appearance = Appearance13
        Me.chkSubtractExternal.Editable = False
        Me.chkSubtractExternal.Location = New System.Drawing.Point(11, 102)
        Me.chkSubtractExternal.Name = "chkSubtractExternal"
        Me.chkSubtractExternal.Size = New System.Drawing.Size(254, 20)
        Me.chkSubtractExternal.SuDataControl = Me.dcMainDataControl
        Me.chkSubtractExternal.TabIndex = 5
        Me.chkSubtractExternal.Text = "Subtract ""Years of Service (External In State)"""
        '
        'chkSubtractInternal
        '
        Appearance9.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSubtractInternal.Appearance = Appearance9
        Me.chkSubtractInternal.Editable = False
        Me.chkSubtractInternal.Location = New System.Drawing.Point(11, 82)
        Me.chkSubtractInternal.Name = "chkSubtractInternal"
        Me.chkSubtractInternal.Size = New System.Drawing.Size(254, 20)
        Me.chkSubtractInternal.SuDataControl = Me.dcMainDataControl
        Me.chkSubtractInternal.TabIndex = 4
        Me.chkSubtractInternal.Text = "Subtract ""Years of Service (Internal)"""
        '
        'chkDelete
        '
        Me.chkDelete.Location = New System.Drawing.Point(11, 62)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(254, 20)
        Me.chkDelete.SuDataControl = Me.dcMainDataControl
        Me.chkDelete.TabIndex = 3
        Me.chkDelete.Text = "Delete Custom Data on Transfer"
        '
        'txtDestination
        '
        Me.txtDestination.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDestination.LabelText = "Destination Field"
        Me.txtDestination.Location = New System.Drawing.Point(10, 38)
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.Required = True
        Me.txtDestination.SasForm = Me
        Me.txtDestination.SearchAddButton = False
        Me.txtDestination.SearchEditButton = False
        Me.txtDestination.Size = New System.Drawing.Size(419, 24)
        Me.txtDestination.SuDataControl = Me.dcMainDataControl
        Me.txtDestination.TabIndex = 2
        Me.txtDestination.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtDestination.txtEntryValue = CType(resources.GetObject("txtDestination.txtEntryValue"), Object)
        '
        'txtCustomField
        '
        Me.txtCustomField.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCustomField.LabelText = "Custom Field Description"
        Me.txtCustomField.Location = New System.Drawing.Point(10, 14)
        Me.txtCustomField.Name = "txtCustomField"
        Me.txtCustomField.SasForm = Me
        Me.txtCustomField.SearchAddButton = False
        Me.txtCustomField.SearchEditButton = False
        Me.txtCustomField.Size = New System.Drawing.Size(419, 24)
        Me.txtCustomField.SuDataControl = Me.dcMainDataControl
        Me.txtCustomField.TabIndex = 1
        Me.txtCustomField.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtCustomField.txtEntryValue = CType(resources.GetObject("txtCustomField.txtEntryValue"), Object)
        '
        'grdReference
        '
        Me.grdReference.DataTableName = NortaNix.SU.Tables.ReferenceValues
        Me.grdReference.DataView = Nothing
        Me.grdReference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReference.DoValidate = False
        Me.grdReference.ImageList = Me.imgList
        Me.grdReference.Location = New System.Drawing.Point(0, 0)
        Me.grdReference.Name = "grdReference"
        Me.grdReference.PrimaryKeyFieldName = NortaNix.SU.Fields.ReferenceValue
        Me.grdReference.Size = New System.Drawing.Size(92, 96)
        Me.grdReference.SortColumns = 1
        Me.grdReference.SuDataControl = Me.dcMainDataControl
        Me.grdReference.TabIndex = 2
        Me.grdReference.Text = "Reference Values"
        '
        'tsEmployeeSelection
        '
        Me.tsEmployeeSelection.AutoSize = False
        Me.tsEmployeeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEmployeesSelectAll, Me.tsSep1, Me.tsbEmployeesUnselectAll, Me.tsSep2})
        Me.tsEmployeeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsEmployeeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsEmployeeSelection.Name = "tsEmployeeSelection"
        Me.tsEmployeeSelection.Size = New System.Drawing.Size(146, 19)
        Me.tsEmployeeSelection.TabIndex = 0
        '
        'tsbEmployeesSelectAll
        '
        Me.tsbEmployeesSelectAll.AutoToolTip = False
        Me.tsbEmployeesSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesSelectAll.Image = CType(resources.GetObject("tsbEmployeesSelectAll.Image"), System.Drawing.Image)
        Me.tsbEmployeesSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesSelectAll.Name = "tsbEmployeesSelectAll"
        Me.tsbEmployeesSelectAll.Size = New System.Drawing.Size(59, 16)
        Me.tsbEmployeesSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 19)
        '
        'tsbEmployeesUnselectAll
        '
        Me.tsbEmployeesUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesUnselectAll.Image = CType(resources.GetObject("tsbEmployeesUnselectAll.Image"), System.Drawing.Image)
        Me.tsbEmployeesUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesUnselectAll.Name = "tsbEmployeesUnselectAll"
        Me.tsbEmployeesUnselectAll.Size = New System.Drawing.Size(73, 19)
        Me.tsbEmployeesUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 19)
        '
        'grdEmployeeSelection
        '
        Me.grdEmployeeSelection.AllowFiltering = True
        Me.grdEmployeeSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdEmployeeSelection.DataTableName = NortaNix.SU.Tables.Personnel
        Me.grdEmployeeSelection.DataView = Nothing
        Me.grdEmployeeSelection.DoValidate = False
        Me.grdEmployeeSelection.Editable = JalnoRen.SasControls.GridEditOptions.Multiple
        Me.grdEmployeeSelection.ImageList = Me.imgList
        Me.grdEmployeeSelection.Location = New System.Drawing.Point(0, 22)
        Me.grdEmployeeSelection.Name = "grdEmployeeSelection"
        Me.grdEmployeeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeNumber
        Me.grdEmployeeSelection.SelectAllButton = Me.tsbEmployeesSelectAll
        Me.grdEmployeeSelection.SelectedCheckBox = True
        Me.grdEmployeeSelection.Size = New System.Drawing.Size(780, 288)
        Me.grdEmployeeSelection.SortColumns = 1
        Me.grdEmployeeSelection.SuDataControl = Me.dcMainDataControl
        Me.grdEmployeeSelection.TabIndex = 1
        Me.grdEmployeeSelection.Text = "Employee Selection"
        Me.grdEmployeeSelection.UnSelectAllButton = Me.tsbEmployeesUnselectAll
        '
        'frmHrTransferPersonnelField
        '
        Me.ClientSize = New System.Drawing.Size(789, 561)
        Me.Controls.Add(Me.splMain)
        Me.Name = "frmHrTransferPersonnelField"
        Me.ShowRepeatBar = False
        Me.Text = "Transfer Custom Fields"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        Me.panMain.ResumeLayout(False)
        CType(Me.chkSubtractExternal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSubtractInternal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsEmployeeSelection.ResumeLayout(False)
        Me.tsEmployeeSelection.PerformLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents splTop As JalnoRen.SasControls.suSplitter
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents txtCustomField As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdReference As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsEmployeeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEmployeesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEmployeesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEmployeeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtDestination As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkDelete As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSubtractExternal As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSubtractInternal As JalnoRen.SasControls.SuCheckBox
End Class
