<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrNDEmployeeComp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrNDEmployeeComp))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpReportOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panGenerate = New System.Windows.Forms.Panel
        Me.txtDaysPers = New JalnoRen.SasControls.SuComboEntry
        Me.txtLicense = New JalnoRen.SasControls.SuComboEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry
        Me.txtDaysEmployed = New JalnoRen.SasControls.SUEntry
        Me.tpPayGroups = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tsPayGroupsSelect = New System.Windows.Forms.ToolStrip
        Me.tsbPayGroupsSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tssPayGroupsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPayGroupsUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tssPayGroupsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid
        Me.tpDeductions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdDeducts = New JalnoRen.SasControls.SuGrid
        Me.tpPayCodes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid
        Me.tpTaxes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdTaxes = New JalnoRen.SasControls.SuGrid
        Me.tpEdit = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdEdit = New JalnoRen.SasControls.SuGrid
        Me.dcEdit = New JalnoRen.SasControls.SuDataControl
        Me.tpExport = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splExport = New JalnoRen.SasControls.suSplitter
        Me.txtExportFileName = New JalnoRen.SasControls.SUEntry
        Me.dcExport = New JalnoRen.SasControls.SuDataControl
        Me.txtStateFileName = New JalnoRen.SasControls.SUEntry
        Me.grdExportErrors = New JalnoRen.SasControls.SuGrid
        Me.grdEmplComp = New JalnoRen.SasControls.SuGrid
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpMainSharedControls = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.dlgReportToDisk = New System.Windows.Forms.SaveFileDialog
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.tpReportOptions.SuspendLayout()
        Me.panGenerate.SuspendLayout()
        Me.tpPayGroups.SuspendLayout()
        Me.tsPayGroupsSelect.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDeductions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayCodes.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTaxes.SuspendLayout()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEdit.SuspendLayout()
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpExport.SuspendLayout()
        Me.splExport.Panel1.SuspendLayout()
        Me.splExport.Panel2.SuspendLayout()
        Me.splExport.SuspendLayout()
        CType(Me.grdExportErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmplComp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'tpReportOptions
        '
        Me.tpReportOptions.Controls.Add(Me.panGenerate)
        Me.tpReportOptions.Location = New System.Drawing.Point(1, 23)
        Me.tpReportOptions.Name = "tpReportOptions"
        Me.tpReportOptions.Size = New System.Drawing.Size(780, 468)
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.txtDaysPers)
        Me.panGenerate.Controls.Add(Me.txtLicense)
        Me.panGenerate.Controls.Add(Me.txtFiscalYearEnd)
        Me.panGenerate.Controls.Add(Me.txtDaysEmployed)
        Me.panGenerate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGenerate.Location = New System.Drawing.Point(0, 0)
        Me.panGenerate.Name = "panGenerate"
        Me.panGenerate.Size = New System.Drawing.Size(780, 468)
        Me.panGenerate.TabIndex = 0
        '
        'txtDaysPers
        '
        Me.txtDaysPers.DataFieldName = NortaNix.SU.Fields.EDDaysPer
        Me.txtDaysPers.DataTableName = NortaNix.SU.Tables.Employees
        Me.txtDaysPers.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDaysPers.LabelText = "Days Employed"
        Me.txtDaysPers.Location = New System.Drawing.Point(23, 66)
        Me.txtDaysPers.Name = "txtDaysPers"
        Me.txtDaysPers.SasForm = Me
        Me.txtDaysPers.SearchAddButton = False
        Me.txtDaysPers.SearchEditButton = False
        Me.txtDaysPers.Size = New System.Drawing.Size(336, 24)
        Me.txtDaysPers.SuDataControl = Me.dcMainDataControl
        Me.txtDaysPers.TabIndex = 2
        Me.txtDaysPers.Tag = "EmplDec"
        Me.txtDaysPers.TextBoxLocation = New System.Drawing.Point(95, 0)
        Me.txtDaysPers.TextTrim = False
        Me.txtDaysPers.txtEntryValue = CType(resources.GetObject("txtDaysPers.txtEntryValue"), Object)
        '
        'txtLicense
        '
        Me.txtLicense.DataFieldName = NortaNix.SU.Fields.EDCustText
        Me.txtLicense.DataTableName = NortaNix.SU.Tables.Employees
        Me.txtLicense.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLicense.LabelText = "License"
        Me.txtLicense.Location = New System.Drawing.Point(23, 42)
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Required = True
        Me.txtLicense.SasForm = Me
        Me.txtLicense.SearchAddButton = False
        Me.txtLicense.SearchEditButton = False
        Me.txtLicense.Size = New System.Drawing.Size(336, 24)
        Me.txtLicense.SuDataControl = Me.dcMainDataControl
        Me.txtLicense.TabIndex = 1
        Me.txtLicense.Tag = "EmplText"
        Me.txtLicense.TextBoxLocation = New System.Drawing.Point(95, 0)
        Me.txtLicense.txtEntryValue = CType(resources.GetObject("txtLicense.txtEntryValue"), Object)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.CompFYEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.Company
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(23, 18)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(186, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 0
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(95, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        Me.txtFiscalYearEnd.ValidationMask = "0123456789"
        '
        'txtDaysEmployed
        '
        Me.txtDaysEmployed.AllowComma = False
        Me.txtDaysEmployed.AllowDecimals = False
        Me.txtDaysEmployed.AllowNegatives = False
        Me.txtDaysEmployed.AllowNulls = False
        Me.txtDaysEmployed.AllowZeros = False
        Me.txtDaysEmployed.DataFieldName = NortaNix.SU.Fields.CompDays
        Me.txtDaysEmployed.DataTableName = NortaNix.SU.Tables.Company
        Me.txtDaysEmployed.EditType = JalnoRen.SasControls.EditTypes.eWholeNumber
        Me.txtDaysEmployed.Incrementable = True
        Me.txtDaysEmployed.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDaysEmployed.LabelText = "Default"
        Me.txtDaysEmployed.Location = New System.Drawing.Point(365, 68)
        Me.txtDaysEmployed.MaxLength = 3
        Me.txtDaysEmployed.Name = "txtDaysEmployed"
        Me.txtDaysEmployed.SasForm = Me
        Me.txtDaysEmployed.SearchImage = JalnoRen.SasControls.SearchImages.Filter
        Me.txtDaysEmployed.Size = New System.Drawing.Size(113, 22)
        Me.txtDaysEmployed.SuDataControl = Me.dcMainDataControl
        Me.txtDaysEmployed.TabIndex = 3
        Me.txtDaysEmployed.TextBoxLocation = New System.Drawing.Point(50, 0)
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
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Company
        Me.grdPayGroups.AllowFiltering = True
        Me.grdPayGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.PayGroups
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.eGridUseGridEditing
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(0, 25)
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
        Me.grdDeducts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Company
        Me.grdDeducts.AllowFiltering = True
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.DataTableName = NortaNix.SU.Tables.Deductions
        Me.grdDeducts.DataView = Nothing
        Me.grdDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeducts.DoValidate = False
        Me.grdDeducts.ImageList = Me.imgList
        Me.grdDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grdDeducts.Name = "grdDeducts"
        Me.grdDeducts.Size = New System.Drawing.Size(780, 468)
        Me.grdDeducts.SortColumns = 0
        Me.grdDeducts.SortFields = "DeductionID"
        Me.grdDeducts.SuDataControl = Me.dcMainDataControl
        Me.grdDeducts.TabIndex = 0
        Me.grdDeducts.Text = "Deductions"
        '
        'tpPayCodes
        '
        Me.tpPayCodes.Controls.Add(Me.grdPayCodes)
        Me.tpPayCodes.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayCodes.Name = "tpPayCodes"
        Me.tpPayCodes.Size = New System.Drawing.Size(780, 468)
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Company
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.DataTableName = NortaNix.SU.Tables.PayCodes
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayCodes.DoValidate = False
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.Size = New System.Drawing.Size(780, 468)
        Me.grdPayCodes.SortColumns = 0
        Me.grdPayCodes.SortFields = "PayCodeID"
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 0
        Me.grdPayCodes.Text = "Pay Codes"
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
        Me.grdTaxes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Company
        Me.grdTaxes.AllowFiltering = True
        Me.grdTaxes.DataTableName = NortaNix.SU.Tables.Taxes
        Me.grdTaxes.DataView = Nothing
        Me.grdTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxes.DoValidate = False
        Me.grdTaxes.ImageList = Me.imgList
        Me.grdTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxes.Name = "grdTaxes"
        Me.grdTaxes.Size = New System.Drawing.Size(780, 468)
        Me.grdTaxes.SortColumns = 1
        Me.grdTaxes.SuDataControl = Me.dcMainDataControl
        Me.grdTaxes.TabIndex = 0
        Me.grdTaxes.Text = "Taxes"
        '
        'tpEdit
        '
        Me.tpEdit.Controls.Add(Me.grdEdit)
        Me.tpEdit.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpEdit.Name = "tpEdit"
        Me.tpEdit.Size = New System.Drawing.Size(780, 468)
        '
        'grdEdit
        '
        Me.grdEdit.AddBlankLine = True
        Me.grdEdit.AllowFiltering = True
        Me.grdEdit.AllowUserPinning = True
        Me.grdEdit.DataTableName = NortaNix.SU.Tables.NDEmpComp
        Me.grdEdit.DataView = Nothing
        Me.grdEdit.DeleteButton = True
        Me.grdEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEdit.ImageList = Me.imgList
        Me.grdEdit.Location = New System.Drawing.Point(0, 0)
        Me.grdEdit.Name = "grdEdit"
        Me.grdEdit.NonDuplicableFieldName = NortaNix.SU.Fields.PayGroupID
        Me.grdEdit.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.grdEdit.Size = New System.Drawing.Size(780, 468)
        Me.grdEdit.SortColumns = 0
        Me.grdEdit.SuDataControl = Me.dcEdit
        Me.grdEdit.TabIndex = 1
        Me.grdEdit.Text = "Employee Compensation "
        '
        'dcEdit
        '
        Me.dcEdit.DataOption = JalnoRen.SasControls.DataOptions.eDataOptionSearchSelect
        Me.dcEdit.ProcedureSearch = NortaNix.SU.Procedures.Search.PrNDEmployeeCompSearch
        Me.dcEdit.SuDataControl = Me.dcMainDataControl
        '
        'tpExport
        '
        Me.tpExport.Controls.Add(Me.splExport)
        Me.tpExport.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpExport.Name = "tpExport"
        Me.tpExport.Size = New System.Drawing.Size(780, 468)
        '
        'splExport
        '
        Me.splExport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splExport.Location = New System.Drawing.Point(0, 0)
        Me.splExport.Name = "splExport"
        Me.splExport.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splExport.Panel1
        '
        Me.splExport.Panel1.Controls.Add(Me.txtExportFileName)
        Me.splExport.Panel1.Controls.Add(Me.txtStateFileName)
        '
        'splExport.Panel2
        '
        Me.splExport.Panel2.Controls.Add(Me.grdExportErrors)
        Me.splExport.Panel2Collapsed = True
        Me.splExport.Size = New System.Drawing.Size(780, 468)
        Me.splExport.SplitterDistance = 67
        Me.splExport.TabIndex = 0
        Me.splExport.TabStop = False
        '
        'txtExportFileName
        '
        Me.txtExportFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExportFileName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExportFileName.LabelText = "Export File name"
        Me.txtExportFileName.Location = New System.Drawing.Point(13, 34)
        Me.txtExportFileName.MaxLength = 500
        Me.txtExportFileName.Name = "txtExportFileName"
        Me.txtExportFileName.Required = True
        Me.txtExportFileName.SasForm = Me
        Me.txtExportFileName.SearchPerform = False
        Me.txtExportFileName.Size = New System.Drawing.Size(756, 22)
        Me.txtExportFileName.SuDataControl = Me.dcExport
        Me.txtExportFileName.TabIndex = 1
        Me.txtExportFileName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'dcExport
        '
        Me.dcExport.DataOption = JalnoRen.SasControls.DataOptions.eDataOptionSearchSelect
        Me.dcExport.ProcedureSearch = NortaNix.SU.Procedures.Search.PrNDEmployeeCompSearch
        Me.dcExport.SuDataControl = Me.dcMainDataControl
        '
        'txtStateFileName
        '
        Me.txtStateFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStateFileName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStateFileName.LabelText = "State File to Compare"
        Me.txtStateFileName.Location = New System.Drawing.Point(13, 12)
        Me.txtStateFileName.MaxLength = 500
        Me.txtStateFileName.Name = "txtStateFileName"
        Me.txtStateFileName.Required = True
        Me.txtStateFileName.SasForm = Me
        Me.txtStateFileName.SearchPerform = False
        Me.txtStateFileName.Size = New System.Drawing.Size(756, 22)
        Me.txtStateFileName.SuDataControl = Me.dcExport
        Me.txtStateFileName.TabIndex = 0
        Me.txtStateFileName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grdExportErrors
        '
        Me.grdExportErrors.AllowUserPinning = True
        Me.grdExportErrors.DataTableName = NortaNix.SU.Tables.NDEmpComp
        Me.grdExportErrors.DataView = Nothing
        Me.grdExportErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExportErrors.DoValidate = False
        Me.grdExportErrors.Editable = JalnoRen.SasControls.GridEditOptions.eGridUseGridEditingNoAdd
        Me.grdExportErrors.EditableGrid = False
        Me.grdExportErrors.ImageList = Me.imgList
        Me.grdExportErrors.Location = New System.Drawing.Point(0, 0)
        Me.grdExportErrors.Name = "grdExportErrors"
        Me.grdExportErrors.NonDuplicableFieldName = NortaNix.SU.Fields.PayGroupID
        Me.grdExportErrors.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.grdExportErrors.Size = New System.Drawing.Size(146, 42)
        Me.grdExportErrors.SortColumns = 0
        Me.grdExportErrors.SuDataControl = Me.dcExport
        Me.grdExportErrors.TabIndex = 2
        Me.grdExportErrors.Text = "Export Errors"
        '
        'grdEmplComp
        '
        Me.grdEmplComp.AddBlankLine = True
        Me.grdEmplComp.AllowFiltering = True
        Me.grdEmplComp.AllowUserPinning = True
        Me.grdEmplComp.DataTableName = NortaNix.SU.Tables.NDEmpComp
        Me.grdEmplComp.DataView = Nothing
        Me.grdEmplComp.DeleteButton = True
        Me.grdEmplComp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmplComp.ImageList = Me.imgList
        Me.grdEmplComp.Location = New System.Drawing.Point(0, 0)
        Me.grdEmplComp.Name = "grdEmplComp"
        Me.grdEmplComp.NonDuplicableFieldName = NortaNix.SU.Fields.PayGroupID
        Me.grdEmplComp.Size = New System.Drawing.Size(780, 468)
        Me.grdEmplComp.SortColumns = 1
        Me.grdEmplComp.SuDataControl = Me.dcEdit
        Me.grdEmplComp.TabIndex = 0
        Me.grdEmplComp.Text = "Employee Compensation"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpMainSharedControls)
        Me.tcMain.Controls.Add(Me.tpReportOptions)
        Me.tcMain.Controls.Add(Me.tpEdit)
        Me.tcMain.Controls.Add(Me.tpExport)
        Me.tcMain.Controls.Add(Me.tpDeductions)
        Me.tcMain.Controls.Add(Me.tpPayCodes)
        Me.tcMain.Controls.Add(Me.tpTaxes)
        Me.tcMain.Controls.Add(Me.tpPayGroups)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.tpMainSharedControls
        Me.tcMain.Size = New System.Drawing.Size(784, 494)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "ReportOptions"
        UltraTab1.TabPage = Me.tpReportOptions
        UltraTab1.Text = "Report Options"
        UltraTab2.Key = "PayGroups"
        UltraTab2.TabPage = Me.tpPayGroups
        UltraTab2.Text = "Pay Groups"
        UltraTab3.Key = "Deductions"
        UltraTab3.TabPage = Me.tpDeductions
        UltraTab3.Text = "Deductions"
        UltraTab4.Key = "PayCodes"
        UltraTab4.TabPage = Me.tpPayCodes
        UltraTab4.Text = "Pay Codes"
        UltraTab5.Key = "Taxes"
        UltraTab5.TabPage = Me.tpTaxes
        UltraTab5.Text = "Taxes"
        UltraTab6.Key = "Edit"
        UltraTab6.TabPage = Me.tpEdit
        UltraTab6.Text = "Edit"
        UltraTab7.Key = "Export"
        UltraTab7.TabPage = Me.tpExport
        UltraTab7.Text = "Export"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7})
        Me.tcMain.TabStop = False
        '
        'tpMainSharedControls
        '
        Me.tpMainSharedControls.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpMainSharedControls.Name = "tpMainSharedControls"
        Me.tpMainSharedControls.Size = New System.Drawing.Size(780, 468)
        '
        'dlgOpen
        '
        Me.dlgOpen.AddExtension = False
        Me.dlgOpen.Title = "File to Import"
        '
        'frmPrNDEmployeeComp
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.tcMain)
        Me.KeyFieldName = NortaNix.SU.Fields.PrNDCompKey
        Me.Name = "frmPrNDEmployeeComp"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].PrNDEmployeeCompSelect
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcMain
        Me.Text = "North Dakota Employee Compensation Report"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.tpReportOptions.ResumeLayout(False)
        Me.panGenerate.ResumeLayout(False)
        Me.tpPayGroups.ResumeLayout(False)
        Me.tsPayGroupsSelect.ResumeLayout(False)
        Me.tsPayGroupsSelect.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeductions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayCodes.ResumeLayout(False)
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTaxes.ResumeLayout(False)
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEdit.ResumeLayout(False)
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpExport.ResumeLayout(False)
        Me.splExport.Panel1.ResumeLayout(False)
        Me.splExport.Panel2.ResumeLayout(False)
        Me.splExport.ResumeLayout(False)
        CType(Me.grdExportErrors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmplComp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpMainSharedControls As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpReportOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panGenerate As System.Windows.Forms.Panel
    Private WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtDaysEmployed As JalnoRen.SasControls.SUEntry
    Friend WithEvents tpEdit As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdEmplComp As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpExport As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpDeductions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdDeducts As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpPayCodes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpTaxes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdTaxes As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpPayGroups As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents tsPayGroupsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayGroupsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayGroupsUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcEdit As JalnoRen.SasControls.SuDataControl
    Private WithEvents dlgReportToDisk As System.Windows.Forms.SaveFileDialog
    Private WithEvents grdEdit As JalnoRen.SasControls.SuGrid
    Friend WithEvents splExport As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtStateFileName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtExportFileName As JalnoRen.SasControls.SUEntry
    Friend WithEvents dcExport As JalnoRen.SasControls.SuDataControl
    Private WithEvents grdExportErrors As JalnoRen.SasControls.SuGrid
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Private WithEvents txtDaysPers As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtLicense As JalnoRen.SasControls.SuComboEntry
End Class
