<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrCreateNewWages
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrCreateNewWages))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.panMain = New System.Windows.Forms.Panel
        Me.chkIncrementStep = New JalnoRen.SasControls.SuCheckBox
        Me.chkOverwrite = New JalnoRen.SasControls.SuCheckBox
        Me.txtWages = New JalnoRen.SasControls.SuComboEntry
        Me.txtStartDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
        Me.splBottom = New JalnoRen.SasControls.suSplitter
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid
        Me.tsbPayGroupsSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbPayGroupUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsPayGroupSelection = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPayCodeSelection = New JalnoRen.SasControls.SuGrid
        Me.tsbPayCodesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbPayCodesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsPayCodeSelection = New System.Windows.Forms.ToolStrip
        Me.tssPayCodesSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tssPayCodesSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.panMain.SuspendLayout()
        CType(Me.chkIncrementStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOverwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBottom.Panel1.SuspendLayout()
        Me.splBottom.Panel2.SuspendLayout()
        Me.splBottom.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPayGroupSelection.SuspendLayout()
        CType(Me.grdPayCodeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPayCodeSelection.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.Edit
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
        Me.splMain.Panel2.Controls.Add(Me.splBottom)
        Me.splMain.Size = New System.Drawing.Size(768, 479)
        Me.splMain.SplitterDistance = 139
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'panMain
        '
        Me.panMain.AutoScroll = True
        Me.panMain.Controls.Add(Me.chkIncrementStep)
        Me.panMain.Controls.Add(Me.chkOverwrite)
        Me.panMain.Controls.Add(Me.txtWages)
        Me.panMain.Controls.Add(Me.txtStartDate)
        Me.panMain.Controls.Add(Me.txtFiscalYearEnd)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 0)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(764, 135)
        Me.panMain.TabIndex = 0
        '
        'chkIncrementStep
        '
        Me.chkIncrementStep.Location = New System.Drawing.Point(11, 104)
        Me.chkIncrementStep.Name = "chkIncrementStep"
        Me.chkIncrementStep.Size = New System.Drawing.Size(153, 20)
        Me.chkIncrementStep.SuDataControl = Me.dcMainDataControl
        Me.chkIncrementStep.TabIndex = 4
        Me.chkIncrementStep.Text = "Increment Step"
        Me.chkIncrementStep.Visible = False
        '
        'chkOverwrite
        '
        Me.chkOverwrite.Location = New System.Drawing.Point(11, 60)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.Size = New System.Drawing.Size(153, 20)
        Me.chkOverwrite.SuDataControl = Me.dcMainDataControl
        Me.chkOverwrite.TabIndex = 2
        Me.chkOverwrite.Text = "Overwrite Existing Wages"
        '
        'txtWages
        '
        Me.txtWages.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWages.LabelText = "Wages"
        Me.txtWages.Location = New System.Drawing.Point(11, 36)
        Me.txtWages.Name = "txtWages"
        Me.txtWages.Required = True
        Me.txtWages.SasForm = Me
        Me.txtWages.SearchAddButton = False
        Me.txtWages.SearchEditButton = False
        Me.txtWages.Size = New System.Drawing.Size(357, 24)
        Me.txtWages.SuDataControl = Me.dcMainDataControl
        Me.txtWages.TabIndex = 1
        Me.txtWages.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtWages.txtEntryValue = resources.GetObject("txtWages.txtEntryValue")
        '
        'txtStartDate
        '
        Me.txtStartDate.DataFieldName = NortaNix.SU.Fields.PayrollWagesStart
        Me.txtStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartDate.LabelText = "Start Date"
        Me.txtStartDate.Location = New System.Drawing.Point(11, 80)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.SasForm = Me
        Me.txtStartDate.Size = New System.Drawing.Size(247, 24)
        Me.txtStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtStartDate.TabIndex = 3
        Me.txtStartDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.AllowNulls = False
        Me.txtFiscalYearEnd.AllowZeros = False
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.EmployeeWage
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.IntegerEntry
        Me.txtFiscalYearEnd.Incrementable = True
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "New Fiscal Year End "
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(11, 14)
        Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.Year
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(215, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 0
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Name = "splBottom"
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.grdPayGroups)
        Me.splBottom.Panel1.Controls.Add(Me.tsPayGroupSelection)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.grdPayCodeSelection)
        Me.splBottom.Panel2.Controls.Add(Me.tsPayCodeSelection)
        Me.splBottom.Size = New System.Drawing.Size(768, 336)
        Me.splBottom.SplitterDistance = 384
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'grdPayGroups
        '
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBlank
        Me.grdPayGroups.AllowFiltering = True
        Me.grdPayGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.PayGroup
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.Read
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(0, 24)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.PrimaryKeyFieldName = NortaNix.SU.Fields.PayGroupKey
        Me.grdPayGroups.SelectAllButton = Me.tsbPayGroupsSelectAll
        Me.grdPayGroups.SelectedCheckBox = True
        Me.grdPayGroups.Size = New System.Drawing.Size(380, 310)
        Me.grdPayGroups.SortColumns = 1
        Me.grdPayGroups.SuDataControl = Me.dcMainDataControl
        Me.grdPayGroups.TabIndex = 1
        Me.grdPayGroups.Text = "Pay Group Selection"
        Me.grdPayGroups.UnSelectAllButton = Me.tsbPayGroupUnselectAll
        '
        'tsbPayGroupsSelectAll
        '
        Me.tsbPayGroupsSelectAll.AutoToolTip = False
        Me.tsbPayGroupsSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayGroupsSelectAll.Image = CType(resources.GetObject("tsbPayGroupsSelectAll.Image"), System.Drawing.Image)
        Me.tsbPayGroupsSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayGroupsSelectAll.Name = "tsbPayGroupsSelectAll"
        Me.tsbPayGroupsSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbPayGroupsSelectAll.Text = "Select All"
        '
        'tsbPayGroupUnselectAll
        '
        Me.tsbPayGroupUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayGroupUnselectAll.Image = CType(resources.GetObject("tsbPayGroupUnselectAll.Image"), System.Drawing.Image)
        Me.tsbPayGroupUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayGroupUnselectAll.Name = "tsbPayGroupUnselectAll"
        Me.tsbPayGroupUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbPayGroupUnselectAll.Text = "Unselect All"
        '
        'tsPayGroupSelection
        '
        Me.tsPayGroupSelection.AutoSize = False
        Me.tsPayGroupSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayGroupsSelectAll, Me.ToolStripSeparator1, Me.tsbPayGroupUnselectAll, Me.ToolStripSeparator2})
        Me.tsPayGroupSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayGroupSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsPayGroupSelection.Name = "tsPayGroupSelection"
        Me.tsPayGroupSelection.Size = New System.Drawing.Size(380, 24)
        Me.tsPayGroupSelection.TabIndex = 0
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdPayCodeSelection
        '
        Me.grdPayCodeSelection.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBlank
        Me.grdPayCodeSelection.AllowFiltering = True
        Me.grdPayCodeSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayCodeSelection.DataTableName = NortaNix.SU.Tables.PayCode
        Me.grdPayCodeSelection.DataView = Nothing
        Me.grdPayCodeSelection.DoValidate = False
        Me.grdPayCodeSelection.Editable = JalnoRen.SasControls.GridEditOptions.Read
        Me.grdPayCodeSelection.ImageList = Me.imgList
        Me.grdPayCodeSelection.Location = New System.Drawing.Point(0, 24)
        Me.grdPayCodeSelection.Name = "grdPayCodeSelection"
        Me.grdPayCodeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.PayCodeKey
        Me.grdPayCodeSelection.SelectAllButton = Me.tsbPayCodesSelectAll
        Me.grdPayCodeSelection.SelectedCheckBox = True
        Me.grdPayCodeSelection.Size = New System.Drawing.Size(376, 310)
        Me.grdPayCodeSelection.SortColumns = 1
        Me.grdPayCodeSelection.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodeSelection.TabIndex = 1
        Me.grdPayCodeSelection.Text = "Pay Code Selection"
        Me.grdPayCodeSelection.UnSelectAllButton = Me.tsbPayCodesUnselectAll
        '
        'tsbPayCodesSelectAll
        '
        Me.tsbPayCodesSelectAll.AutoToolTip = False
        Me.tsbPayCodesSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayCodesSelectAll.Image = CType(resources.GetObject("tsbPayCodesSelectAll.Image"), System.Drawing.Image)
        Me.tsbPayCodesSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayCodesSelectAll.Name = "tsbPayCodesSelectAll"
        Me.tsbPayCodesSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbPayCodesSelectAll.Text = "Select All"
        '
        'tsbPayCodesUnselectAll
        '
        Me.tsbPayCodesUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayCodesUnselectAll.Image = CType(resources.GetObject("tsbPayCodesUnselectAll.Image"), System.Drawing.Image)
        Me.tsbPayCodesUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayCodesUnselectAll.Name = "tsbPayCodesUnselectAll"
        Me.tsbPayCodesUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbPayCodesUnselectAll.Text = "Unselect All"
        '
        'tsPayCodeSelection
        '
        Me.tsPayCodeSelection.AutoSize = False
        Me.tsPayCodeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayCodesSelectAll, Me.tssPayCodesSep1, Me.tsbPayCodesUnselectAll, Me.tssPayCodesSep2})
        Me.tsPayCodeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayCodeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsPayCodeSelection.Name = "tsPayCodeSelection"
        Me.tsPayCodeSelection.Size = New System.Drawing.Size(376, 24)
        Me.tsPayCodeSelection.TabIndex = 0
        '
        'tssPayCodesSep1
        '
        Me.tssPayCodesSep1.Name = "tssPayCodesSep1"
        Me.tssPayCodesSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tssPayCodesSep2
        '
        Me.tssPayCodesSep2.Name = "tssPayCodesSep2"
        Me.tssPayCodesSep2.Size = New System.Drawing.Size(6, 24)
        '
        'frmPrCreateNewWages
        '
        Me.ClientSize = New System.Drawing.Size(768, 549)
        Me.Controls.Add(Me.splMain)
        Me.Name = "frmPrCreateNewWages"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].PayrollWagesCriteria
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Create Payroll Wages for New Year"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.panMain.ResumeLayout(False)
        CType(Me.chkIncrementStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOverwrite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBottom.Panel1.ResumeLayout(False)
        Me.splBottom.Panel2.ResumeLayout(False)
        Me.splBottom.ResumeLayout(False)
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPayGroupSelection.ResumeLayout(False)
        Me.tsPayGroupSelection.PerformLayout()
        CType(Me.grdPayCodeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPayCodeSelection.ResumeLayout(False)
        Me.tsPayCodeSelection.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents chkIncrementStep As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkOverwrite As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtWages As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStartDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsbPayGroupsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPayGroupUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPayGroupSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdPayCodeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsbPayCodesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPayCodesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPayCodeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tssPayCodesSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssPayCodesSep2 As System.Windows.Forms.ToolStripSeparator
End Class
