Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), System.CLSCompliant(False)>
Partial Class frmPrStateReports
    Inherits JalnoRen.GUI.frmPrMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReports))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tpReportOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.tpPayGroups = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tsPayGroupsSelect = New System.Windows.Forms.ToolStrip()
        Me.tsbPayGroupsSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayGroupsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPayGroupsUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayGroupsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid()
        Me.tpDeductions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdDeducts = New JalnoRen.SasControls.SuGrid()
        Me.tpPayCodes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tsPayCodes = New System.Windows.Forms.ToolStrip()
        Me.tsbPayCodesSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayCodesSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPayCodesUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayCodesSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid()
        Me.tpTaxes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdTaxes = New JalnoRen.SasControls.SuGrid()
        Me.tpAdjustHoursWorked = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdHoursWorked = New JalnoRen.SasControls.SuGrid()
        Me.dcHoursWorked = New JalnoRen.SasControls.SuDataControl()
        Me.tpViewEditData = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdReportData = New JalnoRen.SasControls.SuGrid()
        Me.dcViewEditData = New JalnoRen.SasControls.SuDataControl()
        Me.tpPayrolls = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grd12thPayrolls = New JalnoRen.SasControls.SuGrid()
        Me.dc12thPayrolls = New JalnoRen.SasControls.SuDataControl()
        Me.tcReport = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.dlgReportToDisk = New System.Windows.Forms.SaveFileDialog()
        Me.tpReportOptions.SuspendLayout()
        Me.tpPayGroups.SuspendLayout()
        Me.tsPayGroupsSelect.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDeductions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayCodes.SuspendLayout()
        Me.tsPayCodes.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTaxes.SuspendLayout()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAdjustHoursWorked.SuspendLayout()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpViewEditData.SuspendLayout()
        CType(Me.grdReportData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayrolls.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'tpReportOptions
        '
        Me.tpReportOptions.Controls.Add(Me.panInner)
        Me.tpReportOptions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpReportOptions.Name = "tpReportOptions"
        Me.tpReportOptions.Size = New System.Drawing.Size(780, 468)
        '
        'panInner
        '
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(780, 468)
        Me.panInner.TabIndex = 0
        '
        'tpPayGroups
        '
        Me.tpPayGroups.Controls.Add(Me.tsPayGroupsSelect)
        Me.tpPayGroups.Controls.Add(Me.grdPayGroups)
        Me.tpPayGroups.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayGroups.Name = "tpPayGroups"
        Me.tpPayGroups.Size = New System.Drawing.Size(780, 468)
        '
        'tsPayGroupsSelect
        '
        Me.tsPayGroupsSelect.AutoSize = False
        Me.tsPayGroupsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayGroupsSelectAll, Me.tssPayGroupsSep1, Me.tsbPayGroupsUnselectAll, Me.tssPayGroupsSep2})
        Me.tsPayGroupsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayGroupsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsPayGroupsSelect.Name = "tsPayGroupsSelect"
        Me.tsPayGroupsSelect.Size = New System.Drawing.Size(780, 25)
        Me.tsPayGroupsSelect.TabIndex = 2
        '
        'tsbPayGroupsSelectAll
        '
        Me.tsbPayGroupsSelectAll.AutoToolTip = False
        Me.tsbPayGroupsSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayGroupsSelectAll.Image = CType(resources.GetObject("tsbPayGroupsSelectAll.Image"), System.Drawing.Image)
        Me.tsbPayGroupsSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayGroupsSelectAll.Name = "tsbPayGroupsSelectAll"
        Me.tsbPayGroupsSelectAll.Size = New System.Drawing.Size(59, 22)
        Me.tsbPayGroupsSelectAll.Text = "Select All"
        '
        'tssPayGroupsSep1
        '
        Me.tssPayGroupsSep1.Name = "tssPayGroupsSep1"
        Me.tssPayGroupsSep1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbPayGroupsUnselectAll
        '
        Me.tsbPayGroupsUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayGroupsUnselectAll.Image = CType(resources.GetObject("tsbPayGroupsUnselectAll.Image"), System.Drawing.Image)
        Me.tsbPayGroupsUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayGroupsUnselectAll.Name = "tsbPayGroupsUnselectAll"
        Me.tsbPayGroupsUnselectAll.Size = New System.Drawing.Size(73, 22)
        Me.tsbPayGroupsUnselectAll.Text = "Unselect All"
        '
        'tssPayGroupsSep2
        '
        Me.tssPayGroupsSep2.Name = "tssPayGroupsSep2"
        Me.tssPayGroupsSep2.Size = New System.Drawing.Size(6, 25)
        '
        'grdPayGroups
        '
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Join
        Me.grdPayGroups.AllowFiltering = True
        Me.grdPayGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.PayGroup
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.Code
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(0, 28)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.SelectAllButton = Me.tsbPayGroupsSelectAll
        Me.grdPayGroups.SelectedCheckBox = True
        Me.grdPayGroups.Size = New System.Drawing.Size(780, 443)
        Me.grdPayGroups.SortColumns = 1
        Me.grdPayGroups.SuDataControl = Me.dcMainDataControl
        Me.grdPayGroups.TabIndex = 3
        Me.grdPayGroups.Text = "Pay Groups"
        Me.grdPayGroups.UnSelectAllButton = Me.tsbPayGroupsUnselectAll
        '
        'tpDeductions
        '
        Me.tpDeductions.Controls.Add(Me.grdDeducts)
        Me.tpDeductions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDeductions.Name = "tpDeductions"
        Me.tpDeductions.Size = New System.Drawing.Size(780, 468)
        '
        'grdDeducts
        '
        Me.grdDeducts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Join
        Me.grdDeducts.AllowFiltering = True
        Me.grdDeducts.DataTableName = NortaNix.SU.Tables.PRDeduction
        Me.grdDeducts.DataView = Nothing
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeducts.ImageList = Me.imgList
        Me.grdDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grdDeducts.Name = "grdDeducts"
        Me.grdDeducts.Size = New System.Drawing.Size(780, 468)
        Me.grdDeducts.SortColumns = 0
        Me.grdDeducts.SuDataControl = Me.dcMainDataControl
        Me.grdDeducts.TabIndex = 0
        Me.grdDeducts.Text = "Deductions"
        '
        'tpPayCodes
        '
        Me.tpPayCodes.Controls.Add(Me.tsPayCodes)
        Me.tpPayCodes.Controls.Add(Me.grdPayCodes)
        Me.tpPayCodes.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayCodes.Name = "tpPayCodes"
        Me.tpPayCodes.Size = New System.Drawing.Size(780, 468)
        '
        'tsPayCodes
        '
        Me.tsPayCodes.AutoSize = False
        Me.tsPayCodes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayCodesSelectAll, Me.tssPayCodesSep1, Me.tsbPayCodesUnselectAll, Me.tssPayCodesSep2})
        Me.tsPayCodes.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.tsPayCodes.Name = "tsPayCodes"
        Me.tsPayCodes.Size = New System.Drawing.Size(780, 25)
        Me.tsPayCodes.TabIndex = 5
        '
        'tsbPayCodesSelectAll
        '
        Me.tsbPayCodesSelectAll.AutoToolTip = False
        Me.tsbPayCodesSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayCodesSelectAll.Image = CType(resources.GetObject("tsbPayCodesSelectAll.Image"), System.Drawing.Image)
        Me.tsbPayCodesSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayCodesSelectAll.Name = "tsbPayCodesSelectAll"
        Me.tsbPayCodesSelectAll.Size = New System.Drawing.Size(59, 22)
        Me.tsbPayCodesSelectAll.Text = "Select All"
        '
        'tssPayCodesSep1
        '
        Me.tssPayCodesSep1.Name = "tssPayCodesSep1"
        Me.tssPayCodesSep1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbPayCodesUnselectAll
        '
        Me.tsbPayCodesUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayCodesUnselectAll.Image = CType(resources.GetObject("tsbPayCodesUnselectAll.Image"), System.Drawing.Image)
        Me.tsbPayCodesUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayCodesUnselectAll.Name = "tsbPayCodesUnselectAll"
        Me.tsbPayCodesUnselectAll.Size = New System.Drawing.Size(73, 22)
        Me.tsbPayCodesUnselectAll.Text = "Unselect All"
        '
        'tssPayCodesSep2
        '
        Me.tssPayCodesSep2.Name = "tssPayCodesSep2"
        Me.tssPayCodesSep2.Size = New System.Drawing.Size(6, 25)
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Join
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayCodes.DataTableName = NortaNix.SU.Tables.PayCode
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Editable = JalnoRen.SasControls.GridEditOptions.Code
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 25)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.SelectAllButton = Me.tsbPayCodesSelectAll
        Me.grdPayCodes.SelectedCheckBox = True
        Me.grdPayCodes.Size = New System.Drawing.Size(780, 443)
        Me.grdPayCodes.SortColumns = 1
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 4
        Me.grdPayCodes.Text = "Pay Codes"
        Me.grdPayCodes.UnSelectAllButton = Me.tsbPayCodesUnselectAll
        '
        'tpTaxes
        '
        Me.tpTaxes.Controls.Add(Me.grdTaxes)
        Me.tpTaxes.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTaxes.Name = "tpTaxes"
        Me.tpTaxes.Size = New System.Drawing.Size(780, 468)
        '
        'grdTaxes
        '
        Me.grdTaxes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Join
        Me.grdTaxes.AllowFiltering = True
        Me.grdTaxes.DataTableName = NortaNix.SU.Tables.PRTax
        Me.grdTaxes.DataView = Nothing
        Me.grdTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxes.Editable = JalnoRen.SasControls.GridEditOptions.Code
        Me.grdTaxes.ImageList = Me.imgList
        Me.grdTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxes.Name = "grdTaxes"
        Me.grdTaxes.SelectedCheckBox = True
        Me.grdTaxes.Size = New System.Drawing.Size(780, 468)
        Me.grdTaxes.SortColumns = 1
        Me.grdTaxes.SuDataControl = Me.dcMainDataControl
        Me.grdTaxes.TabIndex = 0
        Me.grdTaxes.Text = "Taxes"
        '
        'tpAdjustHoursWorked
        '
        Me.tpAdjustHoursWorked.Controls.Add(Me.grdHoursWorked)
        Me.tpAdjustHoursWorked.Location = New System.Drawing.Point(1, 23)
        Me.tpAdjustHoursWorked.Name = "tpAdjustHoursWorked"
        Me.tpAdjustHoursWorked.Size = New System.Drawing.Size(780, 468)
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Manual
        Me.grdHoursWorked.AllowFiltering = True
        Me.grdHoursWorked.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdHoursWorked.DataTableName = NortaNix.SU.Tables.PRHours
        Me.grdHoursWorked.DataView = Nothing
        Me.grdHoursWorked.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdHoursWorked.Editable = JalnoRen.SasControls.GridEditOptions.Update
        Me.grdHoursWorked.EditableGrid = False
        Me.grdHoursWorked.ImageList = Me.imgList
        Me.grdHoursWorked.Location = New System.Drawing.Point(0, 0)
        Me.grdHoursWorked.Name = "grdHoursWorked"
        Me.grdHoursWorked.Size = New System.Drawing.Size(780, 468)
        Me.grdHoursWorked.SortColumns = 0
        Me.grdHoursWorked.SuDataControl = Me.dcHoursWorked
        Me.grdHoursWorked.TabIndex = 0
        Me.grdHoursWorked.Text = "Adjust Hours Worked"
        '
        'dcHoursWorked
        '
        Me.dcHoursWorked.BatchKeyName = NortaNix.SU.Fields.PRBatchKey
        Me.dcHoursWorked.DataOption = JalnoRen.SasControls.DataOptions.CodeV
        Me.dcHoursWorked.PrimaryKeyName = NortaNix.SU.Fields.PRHoursNumber
        Me.dcHoursWorked.ProcedureSelect = NortaNix.SU.Procedures.Select.PRHours_SelectPRHoursForWeekEnd
        Me.dcHoursWorked.SuDataControl = Me.dcMainDataControl
        '
        'tpViewEditData
        '
        Me.tpViewEditData.Controls.Add(Me.grdReportData)
        Me.tpViewEditData.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpViewEditData.Name = "tpViewEditData"
        Me.tpViewEditData.Size = New System.Drawing.Size(780, 468)
        '
        'grdReportData
        '
        Me.grdReportData.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdReportData.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdReportData.DataView = Nothing
        Me.grdReportData.DeleteButton = True
        Me.grdReportData.AllowUserPinning = True
        Me.grdReportData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReportData.ImageList = Me.imgList
        Me.grdReportData.Location = New System.Drawing.Point(0, 0)
        Me.grdReportData.Name = "grdReportData"
        Me.grdReportData.Size = New System.Drawing.Size(780, 468)
        Me.grdReportData.SortColumns = 0
        Me.grdReportData.SuDataControl = Me.dcViewEditData
        Me.grdReportData.TabIndex = 0
        Me.grdReportData.Text = "Report Data"
        '
        'dcViewEditData
        '
        Me.dcViewEditData.BatchKeyName = NortaNix.SU.Fields.PRBatchKey
        Me.dcViewEditData.DataOption = JalnoRen.SasControls.DataOptions.CodeV
        Me.dcViewEditData.SuDataControl = Me.dcMainDataControl
        '
        'tpPayrolls
        '
        Me.tpPayrolls.Controls.Add(Me.grd12thPayrolls)
        Me.tpPayrolls.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayrolls.Name = "tpPayrolls"
        Me.tpPayrolls.Size = New System.Drawing.Size(780, 468)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.AllowFiltering = True
        Me.grd12thPayrolls.Cursor = System.Windows.Forms.Cursors.Default
        Me.grd12thPayrolls.DataTableName = NortaNix.SU.Tables.PRChecks
        Me.grd12thPayrolls.DataView = Nothing
        Me.grd12thPayrolls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd12thPayrolls.ImageList = Me.imgList
        Me.grd12thPayrolls.Location = New System.Drawing.Point(0, 0)
        Me.grd12thPayrolls.Name = "grd12thPayrolls"
        Me.grd12thPayrolls.Size = New System.Drawing.Size(780, 468)
        Me.grd12thPayrolls.SuDataControl = Me.dc12thPayrolls
        Me.grd12thPayrolls.TabIndex = 0
        Me.grd12thPayrolls.Text = "12th Payrolls"
        '
        'dc12thPayrolls
        '
        Me.dc12thPayrolls.DataOption = JalnoRen.SasControls.DataOptions.CodeIV
        Me.dc12thPayrolls.IgnoreEdit = True
        Me.dc12thPayrolls.PrimaryKeyName = NortaNix.SU.Fields.PRCheckKey
        Me.dc12thPayrolls.ProcedureSearch = NortaNix.SU.Procedures.Search.PRChecks_SearchState12Payrolls
        Me.dc12thPayrolls.SuDataControl = Me.dcMainDataControl
        '
        'tcReport
        '
        Me.tcReport.Controls.Add(Me.tpShared)
        Me.tcReport.Controls.Add(Me.tpReportOptions)
        Me.tcReport.Controls.Add(Me.tpPayGroups)
        Me.tcReport.Controls.Add(Me.tpDeductions)
        Me.tcReport.Controls.Add(Me.tpPayCodes)
        Me.tcReport.Controls.Add(Me.tpAdjustHoursWorked)
        Me.tcReport.Controls.Add(Me.tpViewEditData)
        Me.tcReport.Controls.Add(Me.tpTaxes)
        Me.tcReport.Controls.Add(Me.tpPayrolls)
        Me.tcReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcReport.Location = New System.Drawing.Point(0, 22)
        Me.tcReport.Name = "tcReport"
        Me.tcReport.SharedControlsPage = Me.tpShared
        Me.tcReport.Size = New System.Drawing.Size(784, 494)
        Me.tcReport.TabIndex = 0
        UltraTab1.Key = "ReportOptions"
        UltraTab1.TabPage = Me.tpReportOptions
        UltraTab1.Text = "Report Options"
        UltraTab2.Key = "PayGroups"
        UltraTab2.TabPage = Me.tpPayGroups
        UltraTab2.Text = "Pay Groups"
        UltraTab2.Visible = False
        UltraTab7.Key = "Deductions"
        UltraTab7.TabPage = Me.tpDeductions
        UltraTab7.Text = "Deductions"
        UltraTab7.Visible = False
        UltraTab8.Key = "PayCodes"
        UltraTab8.TabPage = Me.tpPayCodes
        UltraTab8.Text = "Pay Codes"
        UltraTab8.Visible = False
        UltraTab11.Key = "Taxes"
        UltraTab11.TabPage = Me.tpTaxes
        UltraTab11.Text = "Taxes"
        UltraTab11.Visible = False
        UltraTab10.Key = "AdjustHoursWorked"
        UltraTab10.TabPage = Me.tpAdjustHoursWorked
        UltraTab10.Text = "Adjust Hours Worked"
        UltraTab10.Visible = False
        UltraTab3.Key = "ViewEditData"
        UltraTab3.TabPage = Me.tpViewEditData
        UltraTab3.Text = "View/Edit Data"
        UltraTab3.Visible = False
        UltraTab4.Key = "Payrolls"
        UltraTab4.TabPage = Me.tpPayrolls
        UltraTab4.Text = "12th Payrolls"
        UltraTab4.Visible = False
        Me.tcReport.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab7, UltraTab8, UltraTab11, UltraTab10, UltraTab3, UltraTab4})
        Me.tcReport.TabStop = False
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(780, 468)
        '
        'dlgReportToDisk
        '
        Me.dlgReportToDisk.Title = "Create Report File"
        '
        'frmPrStateReports
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.tcReport)
        Me.KeyFieldName = NortaNix.SU.Fields.PRBatchKey
        Me.Name = "frmPrStateReports"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.PRBatches_SearchStateReports
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcReport
        Me.Text = "State Report"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcReport, 0)
        Me.tpReportOptions.ResumeLayout(False)
        Me.tpPayGroups.ResumeLayout(False)
        Me.tsPayGroupsSelect.ResumeLayout(False)
        Me.tsPayGroupsSelect.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeductions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayCodes.ResumeLayout(False)
        Me.tsPayCodes.ResumeLayout(False)
        Me.tsPayCodes.PerformLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTaxes.ResumeLayout(False)
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAdjustHoursWorked.ResumeLayout(False)
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpViewEditData.ResumeLayout(False)
        CType(Me.grdReportData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayrolls.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcReport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpReportOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpPayGroups As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tsPayGroupsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayGroupsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayGroupsUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpDeductions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Protected WithEvents grdDeducts As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpPayCodes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tsPayCodes As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayCodesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayCodesSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayCodesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayCodesSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpAdjustHoursWorked As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Protected WithEvents grdHoursWorked As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpViewEditData As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdReportData As JalnoRen.SasControls.SuGrid
    Protected WithEvents panInner As System.Windows.Forms.Panel
    Protected WithEvents dlgReportToDisk As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tpTaxes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdTaxes As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcHoursWorked As JalnoRen.SasControls.SuDataControl
    Friend WithEvents dcViewEditData As JalnoRen.SasControls.SuDataControl
    Friend WithEvents tpPayrolls As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents dc12thPayrolls As JalnoRen.SasControls.SuDataControl
    Protected WithEvents grd12thPayrolls As JalnoRen.SasControls.SuGrid
    Protected WithEvents tcReport As Infragistics.Win.UltraWinTabControl.UltraTabControl
End Class
