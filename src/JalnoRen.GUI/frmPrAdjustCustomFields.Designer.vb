<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrAdjustCustomFields
    Inherits JalnoRen.GUI.frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrAdjustCustomFields))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.panMain = New System.Windows.Forms.Panel
        Me.txtAdjustOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtDateFieldValue = New JalnoRen.SasControls.SuDateEntry
        Me.txtCustomFieldReferenceKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtNumericFieldValue = New JalnoRen.SasControls.SUEntry
        Me.txtTextFieldValue = New JalnoRen.SasControls.SUEntry
        Me.txtCustomFieldKey = New JalnoRen.SasControls.SuComboEntry
        Me.tsEmployeeSelection = New System.Windows.Forms.ToolStrip
        Me.tsbEmployeesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEmployeesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdEmployeeSelection = New JalnoRen.SasControls.SuGrid
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.tsEmployeeSelection.SuspendLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.splMain.Panel2.Controls.Add(Me.tsEmployeeSelection)
        Me.splMain.Panel2.Controls.Add(Me.grdEmployeeSelection)
        Me.splMain.Panel2Collapsed = True
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 165
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'panMain
        '
        Me.panMain.AutoScroll = True
        Me.panMain.Controls.Add(Me.txtAdjustOption)
        Me.panMain.Controls.Add(Me.txtDateFieldValue)
        Me.panMain.Controls.Add(Me.txtCustomFieldReferenceKey)
        Me.panMain.Controls.Add(Me.txtNumericFieldValue)
        Me.panMain.Controls.Add(Me.txtTextFieldValue)
        Me.panMain.Controls.Add(Me.txtCustomFieldKey)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 0)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(780, 490)
        Me.panMain.TabIndex = 0
        '
        'txtAdjustOption
        '
        Me.txtAdjustOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdjustOption.LabelText = "Adjust Option"
        Me.txtAdjustOption.Location = New System.Drawing.Point(11, 38)
        Me.txtAdjustOption.Name = "txtAdjustOption"
        Me.txtAdjustOption.Required = True
        Me.txtAdjustOption.SasForm = Me
        Me.txtAdjustOption.SearchAddButton = False
        Me.txtAdjustOption.SearchEditButton = False
        Me.txtAdjustOption.Size = New System.Drawing.Size(342, 24)
        Me.txtAdjustOption.SuDataControl = Me.dcMainDataControl
        Me.txtAdjustOption.TabIndex = 1
        Me.txtAdjustOption.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtAdjustOption.txtEntryValue = CType(resources.GetObject("txtAdjustOption.txtEntryValue"), Object)
        '
        'txtDateFieldValue
        '
        Me.txtDateFieldValue.DataFieldName = NortaNix.SU.Fields.F_983_PRX_CustomFieldDate
        Me.txtDateFieldValue.DataTableName = NortaNix.SU.Tables.PRX_CustomFieldDate
        Me.txtDateFieldValue.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDateFieldValue.Editable = False
        Me.txtDateFieldValue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateFieldValue.LabelText = "Date Value"
        Me.txtDateFieldValue.Location = New System.Drawing.Point(11, 130)
        Me.txtDateFieldValue.Name = "txtDateFieldValue"
        Me.txtDateFieldValue.SasForm = Me
        Me.txtDateFieldValue.Size = New System.Drawing.Size(247, 23)
        Me.txtDateFieldValue.SuDataControl = Me.dcMainDataControl
        Me.txtDateFieldValue.TabIndex = 5
        Me.txtDateFieldValue.TabStop = False
        Me.txtDateFieldValue.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtDateFieldValue.TextBoxReadOnly = True
        '
        'txtCustomFieldReferenceKey
        '
        Me.txtCustomFieldReferenceKey.DataFieldName = NortaNix.SU.Fields.F_596_CustomFieldLstKey
        Me.txtCustomFieldReferenceKey.DataTableName = NortaNix.SU.Tables.PRX_CustomFieldDetail
        Me.txtCustomFieldReferenceKey.Editable = False
        Me.txtCustomFieldReferenceKey.EditType = JalnoRen.SasControls.EditTypes.ComboListRequired
        Me.txtCustomFieldReferenceKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCustomFieldReferenceKey.LabelText = "Reference Value"
        Me.txtCustomFieldReferenceKey.Location = New System.Drawing.Point(10, 106)
        Me.txtCustomFieldReferenceKey.Name = "txtCustomFieldReferenceKey"
        Me.txtCustomFieldReferenceKey.SasForm = Me
        Me.txtCustomFieldReferenceKey.Size = New System.Drawing.Size(302, 24)
        Me.txtCustomFieldReferenceKey.SuDataControl = Me.dcMainDataControl
        Me.txtCustomFieldReferenceKey.TabIndex = 4
        Me.txtCustomFieldReferenceKey.TabStop = False
        Me.txtCustomFieldReferenceKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtCustomFieldReferenceKey.TextBoxReadOnly = True
        Me.txtCustomFieldReferenceKey.txtEntryValue = CType(resources.GetObject("txtCustomFieldReferenceKey.txtEntryValue"), Object)
        '
        'txtNumericFieldValue
        '
        Me.txtNumericFieldValue.AllowNulls = False
        Me.txtNumericFieldValue.AllowZeros = False
        Me.txtNumericFieldValue.DataFieldName = NortaNix.SU.Fields.F_983_PRX_CustomFieldDate
        Me.txtNumericFieldValue.DataTableName = NortaNix.SU.Tables.PRX_CustomFieldDecimal
        Me.txtNumericFieldValue.Decimals = CType(4, Byte)
        Me.txtNumericFieldValue.Editable = False
        Me.txtNumericFieldValue.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtNumericFieldValue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumericFieldValue.LabelText = "Numeric Value"
        Me.txtNumericFieldValue.Location = New System.Drawing.Point(10, 84)
        Me.txtNumericFieldValue.MaxLength = 14
        Me.txtNumericFieldValue.Name = "txtNumericFieldValue"
        Me.txtNumericFieldValue.SasForm = Me
        Me.txtNumericFieldValue.SearchImage = JalnoRen.SasControls.SearchImages.Entry
        Me.txtNumericFieldValue.Size = New System.Drawing.Size(275, 22)
        Me.txtNumericFieldValue.SuDataControl = Me.dcMainDataControl
        Me.txtNumericFieldValue.TabIndex = 3
        Me.txtNumericFieldValue.TabStop = False
        Me.txtNumericFieldValue.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtNumericFieldValue.TextBoxReadOnly = True
        '
        'txtTextFieldValue
        '
        Me.txtTextFieldValue.DataFieldName = NortaNix.SU.Fields.F_983_PRX_CustomFieldDate
        Me.txtTextFieldValue.DataTableName = NortaNix.SU.Tables.PRX_CustomFieldText
        Me.txtTextFieldValue.Editable = False
        Me.txtTextFieldValue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTextFieldValue.LabelText = "Text Value"
        Me.txtTextFieldValue.Location = New System.Drawing.Point(10, 62)
        Me.txtTextFieldValue.MaxLength = 50
        Me.txtTextFieldValue.Name = "txtTextFieldValue"
        Me.txtTextFieldValue.SasForm = Me
        Me.txtTextFieldValue.SearchImage = JalnoRen.SasControls.SearchImages.Entry
        Me.txtTextFieldValue.Size = New System.Drawing.Size(544, 22)
        Me.txtTextFieldValue.SuDataControl = Me.dcMainDataControl
        Me.txtTextFieldValue.TabIndex = 2
        Me.txtTextFieldValue.TabStop = False
        Me.txtTextFieldValue.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTextFieldValue.TextBoxReadOnly = True
        '
        'txtCustomFieldKey
        '
        Me.txtCustomFieldKey.DataFieldName = NortaNix.SU.Fields.F_594_CustomFieldKey
        Me.txtCustomFieldKey.DataTableName = NortaNix.SU.Tables.PRX_CustomField
        Me.txtCustomFieldKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCustomFieldKey.LabelText = "Custom Field Description"
        Me.txtCustomFieldKey.Location = New System.Drawing.Point(10, 14)
        Me.txtCustomFieldKey.Name = "txtCustomFieldKey"
        Me.txtCustomFieldKey.Required = True
        Me.txtCustomFieldKey.SasForm = Me
        Me.txtCustomFieldKey.SearchAddButton = False
        Me.txtCustomFieldKey.SearchEditButton = False
        Me.txtCustomFieldKey.Size = New System.Drawing.Size(419, 24)
        Me.txtCustomFieldKey.SuDataControl = Me.dcMainDataControl
        Me.txtCustomFieldKey.TabIndex = 0
        Me.txtCustomFieldKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtCustomFieldKey.txtEntryValue = CType(resources.GetObject("txtCustomFieldKey.txtEntryValue"), Object)
        '
        'tsEmployeeSelection
        '
        Me.tsEmployeeSelection.AutoSize = False
        Me.tsEmployeeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEmployeesSelectAll, Me.tsSep1, Me.tsbEmployeesUnselectAll, Me.tsSep2})
        Me.tsEmployeeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsEmployeeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsEmployeeSelection.Name = "tsEmployeeSelection"
        Me.tsEmployeeSelection.Size = New System.Drawing.Size(780, 19)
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
        Me.tsbEmployeesUnselectAll.Size = New System.Drawing.Size(73, 16)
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
        Me.grdEmployeeSelection.DataTableName = NortaNix.SU.Tables.pr_SelectAvailable
        Me.grdEmployeeSelection.DataView = Nothing
        Me.grdEmployeeSelection.Editable = JalnoRen.SasControls.GridEditOptions.AddUpdateDelete
        Me.grdEmployeeSelection.ImageList = Me.imgList
        Me.grdEmployeeSelection.Location = New System.Drawing.Point(0, 21)
        Me.grdEmployeeSelection.Name = "grdEmployeeSelection"
        Me.grdEmployeeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.F_834_PRX_FieldKey
        Me.grdEmployeeSelection.SelectAllButton = Me.tsbEmployeesSelectAll
        Me.grdEmployeeSelection.SelectedCheckBox = True
        Me.grdEmployeeSelection.Size = New System.Drawing.Size(1414, 581)
        Me.grdEmployeeSelection.SortColumns = 1
        Me.grdEmployeeSelection.SuDataControl = Me.dcMainDataControl
        Me.grdEmployeeSelection.TabIndex = 1
        Me.grdEmployeeSelection.Text = "Employee Selection"
        Me.grdEmployeeSelection.UnSelectAllButton = Me.tsbEmployeesUnselectAll
        '
        'frmPrAdjustCustomFields
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.Name = "frmPrAdjustCustomFields"
        Me.ShowRepeatBar = False
        Me.Text = "Adjust Custom Fields"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.panMain.ResumeLayout(False)
        Me.tsEmployeeSelection.ResumeLayout(False)
        Me.tsEmployeeSelection.PerformLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents txtCustomFieldKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdEmployeeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsEmployeeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEmployeesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEmployeesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtTextFieldValue As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDateFieldValue As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtNumericFieldValue As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCustomFieldReferenceKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAdjustOption As JalnoRen.SasControls.SuComboEntry

End Class
