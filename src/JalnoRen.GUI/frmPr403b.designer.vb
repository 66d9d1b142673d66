<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403b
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403b))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpReportOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splReportOptions = New JalnoRen.SasControls.suSplitter
        Me.panRptOptLeft = New System.Windows.Forms.Panel
        Me.panBatches = New System.Windows.Forms.Panel
        Me.tsBatchSelect = New System.Windows.Forms.ToolStrip
        Me.tsbSelectAllBatches = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbUnSelectAllBatches = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPrBatches = New JalnoRen.SasControls.SuGrid
        Me.panDateSelect = New System.Windows.Forms.Panel
        Me.txtFromDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtToDate = New JalnoRen.SasControls.SuDateEntry
        Me.tpPayGroups = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tsPayGroupsSelect = New System.Windows.Forms.ToolStrip
        Me.tsbPayGroupsSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tssPayGroupsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPayGroupsUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tssPayGroupsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid
        Me.tpDeductions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdDeducts = New JalnoRen.SasControls.SuGrid
        Me.tpGrossWages = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tsPayCodes = New System.Windows.Forms.ToolStrip
        Me.tsbPayCodesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tssPayCodesSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPayCodesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tssPayCodesSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid
        Me.tpPayrollContributions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdContributions = New JalnoRen.SasControls.SuGrid
        Me.tpEmployeeInformation = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdEmployees = New JalnoRen.SasControls.SuGrid
        Me.tpItemized = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdItemized = New JalnoRen.SasControls.SuGrid
        Me.tc403b = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.dlgReportToDisk = New System.Windows.Forms.SaveFileDialog
        Me.tpReportOptions.SuspendLayout()
        Me.splReportOptions.Panel1.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        Me.panRptOptLeft.SuspendLayout()
        Me.panBatches.SuspendLayout()
        Me.tsBatchSelect.SuspendLayout()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDateSelect.SuspendLayout()
        Me.tpPayGroups.SuspendLayout()
        Me.tsPayGroupsSelect.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDeductions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGrossWages.SuspendLayout()
        Me.tsPayCodes.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayrollContributions.SuspendLayout()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEmployeeInformation.SuspendLayout()
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpItemized.SuspendLayout()
        CType(Me.grdItemized, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tc403b, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc403b.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "ReportOptions"
        Me.dcMainDataControl.MainDataGroup = "ReportOptions"
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'tpReportOptions
        '
        Me.tpReportOptions.Controls.Add(Me.splReportOptions)
        Me.tpReportOptions.Location = New System.Drawing.Point(1, 23)
        Me.tpReportOptions.Name = "tpReportOptions"
        Me.tpReportOptions.Size = New System.Drawing.Size(780, 468)
        '
        'splReportOptions
        '
        Me.splReportOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splReportOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splReportOptions.Location = New System.Drawing.Point(0, 0)
        Me.splReportOptions.Name = "splReportOptions"
        '
        'splReportOptions.Panel1
        '
        Me.splReportOptions.Panel1.Controls.Add(Me.panRptOptLeft)
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.AutoScroll = True
        Me.splReportOptions.Size = New System.Drawing.Size(780, 468)
        Me.splReportOptions.SplitterDistance = 390
        Me.splReportOptions.TabIndex = 0
        Me.splReportOptions.TabStop = False
        '
        'panRptOptLeft
        '
        Me.panRptOptLeft.AutoScroll = True
        Me.panRptOptLeft.Controls.Add(Me.panBatches)
        Me.panRptOptLeft.Controls.Add(Me.panDateSelect)
        Me.panRptOptLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRptOptLeft.Location = New System.Drawing.Point(0, 0)
        Me.panRptOptLeft.Name = "panRptOptLeft"
        Me.panRptOptLeft.Size = New System.Drawing.Size(386, 464)
        Me.panRptOptLeft.TabIndex = 0
        '
        'panBatches
        '
        Me.panBatches.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panBatches.Controls.Add(Me.tsBatchSelect)
        Me.panBatches.Controls.Add(Me.grdPrBatches)
        Me.panBatches.Location = New System.Drawing.Point(3, 82)
        Me.panBatches.Name = "panBatches"
        Me.panBatches.Size = New System.Drawing.Size(384, 383)
        Me.panBatches.TabIndex = 6
        '
        'tsBatchSelect
        '
        Me.tsBatchSelect.AutoSize = False
        Me.tsBatchSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAllBatches, Me.ToolStripSeparator1, Me.tsbUnSelectAllBatches, Me.ToolStripSeparator2})
        Me.tsBatchSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsBatchSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsBatchSelect.Name = "tsBatchSelect"
        Me.tsBatchSelect.Size = New System.Drawing.Size(384, 24)
        Me.tsBatchSelect.TabIndex = 0
        '
        'tsbSelectAllBatches
        '
        Me.tsbSelectAllBatches.AutoToolTip = False
        Me.tsbSelectAllBatches.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAllBatches.Image = CType(resources.GetObject("tsbSelectAllBatches.Image"), System.Drawing.Image)
        Me.tsbSelectAllBatches.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAllBatches.Name = "tsbSelectAllBatches"
        Me.tsbSelectAllBatches.Size = New System.Drawing.Size(59, 21)
        Me.tsbSelectAllBatches.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbUnSelectAllBatches
        '
        Me.tsbUnSelectAllBatches.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnSelectAllBatches.Image = CType(resources.GetObject("tsbUnSelectAllBatches.Image"), System.Drawing.Image)
        Me.tsbUnSelectAllBatches.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnSelectAllBatches.Name = "tsbUnSelectAllBatches"
        Me.tsbUnSelectAllBatches.Size = New System.Drawing.Size(73, 21)
        Me.tsbUnSelectAllBatches.Text = "Unselect All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdPrBatches
        '
        Me.grdPrBatches.AllowFiltering = True
        Me.grdPrBatches.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPrBatches.DataTableName = NortaNix.SU.Tables.tblprBatch
        Me.grdPrBatches.DataView = Nothing
        Me.grdPrBatches.DoValidate = False
        Me.grdPrBatches.Editable = JalnoRen.SasControls.GridEditOptions.Edit
        Me.grdPrBatches.IgnoreDataChanged = True
        Me.grdPrBatches.ImageList = Me.imgList
        Me.grdPrBatches.Location = New System.Drawing.Point(0, 24)
        Me.grdPrBatches.Name = "grdPrBatches"
        Me.grdPrBatches.OverrideHelpTopic = "CSH-403b_Reporting_Payroll_Batches_List.htm"
        Me.grdPrBatches.SelectAllButton = Me.tsbSelectAllBatches
        Me.grdPrBatches.SelectedCheckBox = True
        Me.grdPrBatches.Size = New System.Drawing.Size(384, 359)
        Me.grdPrBatches.SortColumns = 0
        Me.grdPrBatches.SuDataControl = Me.dcMainDataControl
        Me.grdPrBatches.TabIndex = 1
        Me.grdPrBatches.Text = "Payroll Batches"
        Me.grdPrBatches.UnSelectAllButton = Me.tsbUnSelectAllBatches
        '
        'panDateSelect
        '
        Me.panDateSelect.Controls.Add(Me.txtFromDate)
        Me.panDateSelect.Controls.Add(Me.txtToDate)
        Me.panDateSelect.Location = New System.Drawing.Point(34, 19)
        Me.panDateSelect.Name = "panDateSelect"
        Me.panDateSelect.Size = New System.Drawing.Size(243, 46)
        Me.panDateSelect.TabIndex = 0
        '
        'txtFromDate
        '
        Me.txtFromDate.DataFieldName = NortaNix.SU.Fields.stPayrollId
        Me.txtFromDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDate.LabelText = "From Date"
        Me.txtFromDate.Location = New System.Drawing.Point(0, 0)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.OverrideHelpTopic = "CSH-403b_Reporting_From_Date_Field.htm"
        Me.txtFromDate.RequiresAdditionalValidation = True
        Me.txtFromDate.SasForm = Me
        Me.txtFromDate.Size = New System.Drawing.Size(225, 23)
        Me.txtFromDate.TabIndex = 0
        Me.txtFromDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtToDate
        '
        Me.txtToDate.DataFieldName = NortaNix.SU.Fields.EffectiveEndDate
        Me.txtToDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtToDate.LabelText = "To Date"
        Me.txtToDate.Location = New System.Drawing.Point(0, 23)
        Me.txtToDate.Name = "txtToDate"
        Me.txtToDate.OverrideHelpTopic = "CSH-403b_Reporting_To_Date_Field.htm"
        Me.txtToDate.RequiresAdditionalValidation = True
        Me.txtToDate.SasForm = Me
        Me.txtToDate.Size = New System.Drawing.Size(225, 23)
        Me.txtToDate.TabIndex = 1
        Me.txtToDate.TextBoxLocation = New System.Drawing.Point(105, 0)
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
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Name
        Me.grdPayGroups.AllowFiltering = True
        Me.grdPayGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.tblPayGroup
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.Edit
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(0, 28)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.OverrideHelpTopic = "CSH-403b_Reporting_Pay_Groups_List.htm"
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
        Me.grdDeducts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Name
        Me.grdDeducts.AllowFiltering = True
        Me.grdDeducts.DataTableName = NortaNix.SU.Tables.tblprDeduction
        Me.grdDeducts.DataView = Nothing
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeducts.ImageList = Me.imgList
        Me.grdDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grdDeducts.Name = "grdDeducts"
        Me.grdDeducts.Size = New System.Drawing.Size(780, 468)
        Me.grdDeducts.SortColumns = 1
        Me.grdDeducts.SuDataControl = Me.dcMainDataControl
        Me.grdDeducts.TabIndex = 0
        Me.grdDeducts.Text = "Deductions"
        '
        'tpGrossWages
        '
        Me.tpGrossWages.Controls.Add(Me.tsPayCodes)
        Me.tpGrossWages.Controls.Add(Me.grdPayCodes)
        Me.tpGrossWages.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGrossWages.Name = "tpGrossWages"
        Me.tpGrossWages.Size = New System.Drawing.Size(780, 468)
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
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Name
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPayCodes.DataTableName = NortaNix.SU.Tables.tblprPayCode
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Editable = JalnoRen.SasControls.GridEditOptions.Edit
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 28)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.SelectAllButton = Me.tsbPayCodesSelectAll
        Me.grdPayCodes.SelectedCheckBox = True
        Me.grdPayCodes.Size = New System.Drawing.Size(780, 427)
        Me.grdPayCodes.SortColumns = 1
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 4
        Me.grdPayCodes.Text = "Pay Codes"
        Me.grdPayCodes.UnSelectAllButton = Me.tsbPayCodesUnselectAll
        '
        'tpPayrollContributions
        '
        Me.tpPayrollContributions.Controls.Add(Me.grdContributions)
        Me.tpPayrollContributions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayrollContributions.Name = "tpPayrollContributions"
        Me.tpPayrollContributions.Size = New System.Drawing.Size(780, 468)
        '
        'grdContributions
        '
        Me.grdContributions.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdContributions.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdContributions.DataView = Nothing
        Me.grdContributions.DeleteButton = True
        Me.grdContributions.AllowUserPinning = True
        Me.grdContributions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdContributions.ImageList = Me.imgList
        Me.grdContributions.Location = New System.Drawing.Point(0, 0)
        Me.grdContributions.Name = "grdContributions"
        Me.grdContributions.Size = New System.Drawing.Size(780, 468)
        Me.grdContributions.SortColumns = 1
        Me.grdContributions.TabIndex = 0
        Me.grdContributions.Text = "Payroll Contributions Report"
        '
        'tpEmployeeInformation
        '
        Me.tpEmployeeInformation.Controls.Add(Me.grdEmployees)
        Me.tpEmployeeInformation.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpEmployeeInformation.Name = "tpEmployeeInformation"
        Me.tpEmployeeInformation.Size = New System.Drawing.Size(780, 468)
        '
        'grdEmployees
        '
        Me.grdEmployees.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdEmployees.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdEmployees.DataView = Nothing
        Me.grdEmployees.DeleteButton = True
        Me.grdEmployees.AllowUserPinning = True
        Me.grdEmployees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmployees.ImageList = Me.imgList
        Me.grdEmployees.Location = New System.Drawing.Point(0, 0)
        Me.grdEmployees.Name = "grdEmployees"
        Me.grdEmployees.Size = New System.Drawing.Size(780, 468)
        Me.grdEmployees.SortColumns = 0
        Me.grdEmployees.TabIndex = 1
        Me.grdEmployees.Text = "Employee Information Report"
        '
        'tpItemized
        '
        Me.tpItemized.Controls.Add(Me.grdItemized)
        Me.tpItemized.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpItemized.Name = "tpItemized"
        Me.tpItemized.Size = New System.Drawing.Size(780, 468)
        '
        'grdItemized
        '
        Me.grdItemized.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdItemized.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdItemized.DataView = Nothing
        Me.grdItemized.DeleteButton = True
        Me.grdItemized.AllowUserPinning = True
        Me.grdItemized.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdItemized.ImageList = Me.imgList
        Me.grdItemized.Location = New System.Drawing.Point(0, 0)
        Me.grdItemized.Name = "grdItemized"
        Me.grdItemized.Size = New System.Drawing.Size(780, 468)
        Me.grdItemized.SortColumns = 0
        Me.grdItemized.TabIndex = 2
        Me.grdItemized.Text = "Employee Information Report"
        '
        'tc403b
        '
        Me.tc403b.Controls.Add(Me.tpShared)
        Me.tc403b.Controls.Add(Me.tpReportOptions)
        Me.tc403b.Controls.Add(Me.tpPayGroups)
        Me.tc403b.Controls.Add(Me.tpDeductions)
        Me.tc403b.Controls.Add(Me.tpGrossWages)
        Me.tc403b.Controls.Add(Me.tpPayrollContributions)
        Me.tc403b.Controls.Add(Me.tpEmployeeInformation)
        Me.tc403b.Controls.Add(Me.tpItemized)
        Me.tc403b.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc403b.Location = New System.Drawing.Point(0, 22)
        Me.tc403b.Name = "tc403b"
        Me.tc403b.SharedControlsPage = Me.tpShared
        Me.tc403b.Size = New System.Drawing.Size(784, 494)
        Me.tc403b.TabIndex = 0
        UltraTab1.Key = "ReportOptions"
        UltraTab1.TabPage = Me.tpReportOptions
        UltraTab1.Text = "Report Options"
        UltraTab2.Key = "PayGroups"
        UltraTab2.TabPage = Me.tpPayGroups
        UltraTab2.Text = "Pay Groups"
        UltraTab3.Key = "Deductions"
        UltraTab3.TabPage = Me.tpDeductions
        UltraTab3.Text = "Deductions"
        UltraTab4.Key = "GrossWages"
        UltraTab4.TabPage = Me.tpGrossWages
        UltraTab4.Text = "Gross Wages"
        UltraTab5.Key = "PayrollContributions"
        UltraTab5.TabPage = Me.tpPayrollContributions
        UltraTab5.Text = "Payroll Contributions"
        UltraTab6.Key = "EmployeeInformation"
        UltraTab6.TabPage = Me.tpEmployeeInformation
        UltraTab6.Text = "Employee Information"
        UltraTab7.Key = "Itemized"
        UltraTab7.TabPage = Me.tpItemized
        UltraTab7.Text = "Itemized"
        Me.tc403b.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7})
        Me.tc403b.TabStop = False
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
        'frmPr403b
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.tc403b)
        Me.ExportableGrid = Me.grdContributions
        Me.KeyFieldName = NortaNix.SU.Fields.prCodeId
        Me.Name = "frmPr403b"
        Me.OverrideHelpTopic = "403b_Report.htm"
        Me.PrintableGrid = Me.grdContributions
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.sppr403bSelect
        Me.ShowExportGrid = True
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tc403b
        Me.Text = "403b Reporting"
        Me.Controls.SetChildIndex(Me.tc403b, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpReportOptions.ResumeLayout(False)
        Me.splReportOptions.Panel1.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        Me.panRptOptLeft.ResumeLayout(False)
        Me.panBatches.ResumeLayout(False)
        Me.tsBatchSelect.ResumeLayout(False)
        Me.tsBatchSelect.PerformLayout()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDateSelect.ResumeLayout(False)
        Me.tpPayGroups.ResumeLayout(False)
        Me.tsPayGroupsSelect.ResumeLayout(False)
        Me.tsPayGroupsSelect.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeductions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGrossWages.ResumeLayout(False)
        Me.tsPayCodes.ResumeLayout(False)
        Me.tsPayCodes.PerformLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayrollContributions.ResumeLayout(False)
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEmployeeInformation.ResumeLayout(False)
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpItemized.ResumeLayout(False)
        CType(Me.grdItemized, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tc403b, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc403b.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tc403b As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpReportOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpPayGroups As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpDeductions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panRptOptLeft As System.Windows.Forms.Panel
    Friend WithEvents tsPayGroupsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayGroupsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayGroupsUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpGrossWages As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpPayrollContributions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panDateSelect As System.Windows.Forms.Panel
    Friend WithEvents panBatches As System.Windows.Forms.Panel
    Friend WithEvents tsBatchSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAllBatches As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnSelectAllBatches As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid
    Protected WithEvents splReportOptions As JalnoRen.SasControls.suSplitter
    Protected WithEvents grdDeducts As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsPayCodes As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayCodesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayCodesSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayCodesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayCodesSep2 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents dlgReportToDisk As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tpEmployeeInformation As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdEmployees As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpItemized As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdItemized As JalnoRen.SasControls.SuGrid
    Protected WithEvents grdContributions As JalnoRen.SasControls.SuGrid
    Protected WithEvents txtFromDate As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtToDate As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents grdPrBatches As JalnoRen.SasControls.SuGrid
End Class
