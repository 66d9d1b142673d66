<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPrCustomFields
    Inherits JalnoRen.GUI.frmPrMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panText As System.Windows.Forms.Panel
    Friend WithEvents txtTextCustomFieldDescription As JalnoRen.SasControls.SuComboEntry
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim componentresourcemanager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrCustomFields))
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpDate = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panDate = New System.Windows.Forms.Panel
        Me.chkDatePrintOnReport2 = New JalnoRen.SasControls.SuCheckBox
        Me.dcDateFields = New JalnoRen.SasControls.SuDataControl
        Me.chkDatePrinOnReport = New JalnoRen.SasControls.SuCheckBox
        Me.txtDateCustomFieldDescription = New JalnoRen.SasControls.SuComboEntry
        Me.tpNumeric = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panNumeric = New System.Windows.Forms.Panel
        Me.chkNumericPrintOnReport2 = New JalnoRen.SasControls.SuCheckBox
        Me.dcNumericFields = New JalnoRen.SasControls.SuDataControl
        Me.chkNumericPrintOnReport = New JalnoRen.SasControls.SuCheckBox
        Me.txtNumericCustomFieldDescription = New JalnoRen.SasControls.SuComboEntry
        Me.tpReference = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panReferenced = New System.Windows.Forms.Panel
        Me.chkRefPrintOnReport2 = New JalnoRen.SasControls.SuCheckBox
        Me.dcReferencedFields = New JalnoRen.SasControls.SuDataControl
        Me.chkRefPrintOnReport = New JalnoRen.SasControls.SuCheckBox
        Me.grdCustomFieldsReference = New JalnoRen.SasControls.SuGrid
        Me.txtRefCustomFieldDescription = New JalnoRen.SasControls.SuComboEntry
        Me.tpText = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panText = New System.Windows.Forms.Panel
        Me.chkTextPrintOnReport2 = New JalnoRen.SasControls.SuCheckBox
        Me.dcTextFields = New JalnoRen.SasControls.SuDataControl
        Me.chkTextPrintOnReport = New JalnoRen.SasControls.SuCheckBox
        Me.txtTextCustomFieldDescription = New JalnoRen.SasControls.SuComboEntry
        Me.tcCustomFields = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tcCustomFieldsSharedControlsPage = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpDate.SuspendLayout()
        Me.panDate.SuspendLayout()
        CType(Me.chkDatePrintOnReport2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDatePrinOnReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNumeric.SuspendLayout()
        Me.panNumeric.SuspendLayout()
        CType(Me.chkNumericPrintOnReport2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNumericPrintOnReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpReference.SuspendLayout()
        Me.panReferenced.SuspendLayout()
        CType(Me.chkRefPrintOnReport2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRefPrintOnReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCustomFieldsReference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpText.SuspendLayout()
        Me.panText.SuspendLayout()
        CType(Me.chkTextPrintOnReport2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTextPrintOnReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcCustomFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcCustomFields.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(componentresourcemanager.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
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
        'tpDate
        '
        Me.tpDate.Controls.Add(Me.panDate)
        Me.tpDate.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDate.Name = "tpDate"
        Me.tpDate.Size = New System.Drawing.Size(630, 250)
        '
        'panDate
        '
        Me.panDate.AutoScroll = True
        Me.panDate.Controls.Add(Me.chkDatePrintOnReport2)
        Me.panDate.Controls.Add(Me.chkDatePrinOnReport)
        Me.panDate.Controls.Add(Me.txtDateCustomFieldDescription)
        Me.panDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDate.Location = New System.Drawing.Point(0, 0)
        Me.panDate.Name = "panDate"
        Me.panDate.Size = New System.Drawing.Size(630, 250)
        Me.panDate.TabIndex = 0
        '
        'chkDatePrintOnReport2
        '
        Me.chkDatePrintOnReport2.DataFieldName = NortaNix.SU.Fields.EmplCustomHRReport
        Me.chkDatePrintOnReport2.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.chkDatePrintOnReport2.Location = New System.Drawing.Point(12, 60)
        Me.chkDatePrintOnReport2.Name = "chkDatePrintOnReport2"
        Me.chkDatePrintOnReport2.Size = New System.Drawing.Size(204, 20)
        Me.chkDatePrintOnReport2.SuDataControl = Me.dcDateFields
        Me.chkDatePrintOnReport2.TabIndex = 4
        Me.chkDatePrintOnReport2.Text = "Print on Human Resources Reports "
        '
        'dcDateFields
        '
        Me.dcDateFields.AllowSaveAs = False
        Me.dcDateFields.DataOption = CType((JalnoRen.SasControls.DataOptions.NewOption Or JalnoRen.SasControls.DataOptions.SaveOption Or JalnoRen.SasControls.DataOptions.DeleteOption), JalnoRen.SasControls.DataOptions)
        Me.dcDateFields.PrimaryKeyName = NortaNix.SU.Fields.EmplCustomID
        Me.dcDateFields.ProcedureSearch = NortaNix.SU.Procedures.Search.EmployeeCustomFieldsSearch
        Me.dcDateFields.ProcedureSelect = NortaNix.SU.Procedures.[Select].EmployeeCustomFieldsSelect
        '
        'chkDatePrinOnReport
        '
        Me.chkDatePrinOnReport.DataFieldName = NortaNix.SU.Fields.EmplCustomReports
        Me.chkDatePrinOnReport.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.chkDatePrinOnReport.Location = New System.Drawing.Point(12, 40)
        Me.chkDatePrinOnReport.Name = "chkDatePrinOnReport"
        Me.chkDatePrinOnReport.Size = New System.Drawing.Size(204, 20)
        Me.chkDatePrinOnReport.SuDataControl = Me.dcDateFields
        Me.chkDatePrinOnReport.TabIndex = 3
        Me.chkDatePrinOnReport.Text = "Print on Payroll Reports "
        '
        'txtDateCustomFieldDescription
        '
        Me.txtDateCustomFieldDescription.DataFieldName = NortaNix.SU.Fields.EmplCustomFieldDesc
        Me.txtDateCustomFieldDescription.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.txtDateCustomFieldDescription.IDColumn = True
        Me.txtDateCustomFieldDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateCustomFieldDescription.LabelText = "Custom Field Description"
        Me.txtDateCustomFieldDescription.Location = New System.Drawing.Point(12, 16)
        Me.txtDateCustomFieldDescription.MaxLength = 40
        Me.txtDateCustomFieldDescription.Name = "txtDateCustomFieldDescription"
        Me.txtDateCustomFieldDescription.Required = True
        Me.txtDateCustomFieldDescription.SasForm = Me
        Me.txtDateCustomFieldDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDateCustomFieldDescription.SearchPerform = False
        Me.txtDateCustomFieldDescription.Size = New System.Drawing.Size(525, 24)
        Me.txtDateCustomFieldDescription.SuDataControl = Me.dcDateFields
        Me.txtDateCustomFieldDescription.TabIndex = 0
        Me.txtDateCustomFieldDescription.Tag = "EmplDate"
        Me.txtDateCustomFieldDescription.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtDateCustomFieldDescription.txtEntryValue = CType(componentresourcemanager.GetObject("txtDateCustomFieldDescription.txtEntryValue"), Object)
        '
        'tpNumeric
        '
        Me.tpNumeric.Controls.Add(Me.panNumeric)
        Me.tpNumeric.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpNumeric.Name = "tpNumeric"
        Me.tpNumeric.Size = New System.Drawing.Size(630, 250)
        '
        'panNumeric
        '
        Me.panNumeric.AutoScroll = True
        Me.panNumeric.Controls.Add(Me.chkNumericPrintOnReport2)
        Me.panNumeric.Controls.Add(Me.chkNumericPrintOnReport)
        Me.panNumeric.Controls.Add(Me.txtNumericCustomFieldDescription)
        Me.panNumeric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panNumeric.Location = New System.Drawing.Point(0, 0)
        Me.panNumeric.Name = "panNumeric"
        Me.panNumeric.Size = New System.Drawing.Size(630, 250)
        Me.panNumeric.TabIndex = 0
        '
        'chkNumericPrintOnReport2
        '
        Me.chkNumericPrintOnReport2.DataFieldName = NortaNix.SU.Fields.EmplCustomHRReport
        Me.chkNumericPrintOnReport2.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.chkNumericPrintOnReport2.Location = New System.Drawing.Point(11, 60)
        Me.chkNumericPrintOnReport2.Name = "chkNumericPrintOnReport2"
        Me.chkNumericPrintOnReport2.Size = New System.Drawing.Size(204, 20)
        Me.chkNumericPrintOnReport2.SuDataControl = Me.dcNumericFields
        Me.chkNumericPrintOnReport2.TabIndex = 4
        Me.chkNumericPrintOnReport2.Text = "Print on Human Resources Reports "
        '
        'dcNumericFields
        '
        Me.dcNumericFields.AllowSaveAs = False
        Me.dcNumericFields.DataOption = CType((JalnoRen.SasControls.DataOptions.NewOption Or JalnoRen.SasControls.DataOptions.SaveOption Or JalnoRen.SasControls.DataOptions.DeleteOption), JalnoRen.SasControls.DataOptions)
        Me.dcNumericFields.PrimaryKeyName = NortaNix.SU.Fields.EmplCustomID
        Me.dcNumericFields.ProcedureSearch = NortaNix.SU.Procedures.Search.EmployeeCustomFieldsSearch
        Me.dcNumericFields.ProcedureSelect = NortaNix.SU.Procedures.[Select].EmployeeCustomFieldsSelect
        '
        'chkNumericPrintOnReport
        '
        Me.chkNumericPrintOnReport.DataFieldName = NortaNix.SU.Fields.EmplCustomReports
        Me.chkNumericPrintOnReport.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.chkNumericPrintOnReport.Location = New System.Drawing.Point(11, 40)
        Me.chkNumericPrintOnReport.Name = "chkNumericPrintOnReport"
        Me.chkNumericPrintOnReport.Size = New System.Drawing.Size(204, 20)
        Me.chkNumericPrintOnReport.SuDataControl = Me.dcNumericFields
        Me.chkNumericPrintOnReport.TabIndex = 3
        Me.chkNumericPrintOnReport.Text = "Print on Payroll Reports "
        '
        'txtNumericCustomFieldDescription
        '
        Me.txtNumericCustomFieldDescription.DataFieldName = NortaNix.SU.Fields.EmplCustomFieldDesc
        Me.txtNumericCustomFieldDescription.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.txtNumericCustomFieldDescription.IDColumn = True
        Me.txtNumericCustomFieldDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumericCustomFieldDescription.LabelText = "Custom Field Description"
        Me.txtNumericCustomFieldDescription.Location = New System.Drawing.Point(11, 16)
        Me.txtNumericCustomFieldDescription.MaxLength = 40
        Me.txtNumericCustomFieldDescription.Name = "txtNumericCustomFieldDescription"
        Me.txtNumericCustomFieldDescription.Required = True
        Me.txtNumericCustomFieldDescription.SasForm = Me
        Me.txtNumericCustomFieldDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtNumericCustomFieldDescription.SearchPerform = False
        Me.txtNumericCustomFieldDescription.Size = New System.Drawing.Size(525, 24)
        Me.txtNumericCustomFieldDescription.SuDataControl = Me.dcNumericFields
        Me.txtNumericCustomFieldDescription.TabIndex = 0
        Me.txtNumericCustomFieldDescription.Tag = "EmplDec"
        Me.txtNumericCustomFieldDescription.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtNumericCustomFieldDescription.txtEntryValue = CType(componentresourcemanager.GetObject("txtNumericCustomFieldDescription.txtEntryValue"), Object)
        '
        'tpReference
        '
        Me.tpReference.Controls.Add(Me.panReferenced)
        Me.tpReference.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpReference.Name = "tpReference"
        Me.tpReference.Size = New System.Drawing.Size(630, 250)
        '
        'panReferenced
        '
        Me.panReferenced.AutoScroll = True
        Me.panReferenced.AutoScrollMinSize = New System.Drawing.Size(490, 185)
        Me.panReferenced.Controls.Add(Me.chkRefPrintOnReport2)
        Me.panReferenced.Controls.Add(Me.chkRefPrintOnReport)
        Me.panReferenced.Controls.Add(Me.grdCustomFieldsReference)
        Me.panReferenced.Controls.Add(Me.txtRefCustomFieldDescription)
        Me.panReferenced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panReferenced.Location = New System.Drawing.Point(0, 0)
        Me.panReferenced.Name = "panReferenced"
        Me.panReferenced.Size = New System.Drawing.Size(630, 250)
        Me.panReferenced.TabIndex = 0
        '
        'chkRefPrintOnReport2
        '
        Me.chkRefPrintOnReport2.DataFieldName = NortaNix.SU.Fields.EmplCustomHRReport
        Me.chkRefPrintOnReport2.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.chkRefPrintOnReport2.Location = New System.Drawing.Point(11, 60)
        Me.chkRefPrintOnReport2.Name = "chkRefPrintOnReport2"
        Me.chkRefPrintOnReport2.Size = New System.Drawing.Size(204, 20)
        Me.chkRefPrintOnReport2.SuDataControl = Me.dcReferencedFields
        Me.chkRefPrintOnReport2.TabIndex = 4
        Me.chkRefPrintOnReport2.Text = "Print on Human Resources Reports "
        '
        'dcReferencedFields
        '
        Me.dcReferencedFields.AllowSaveAs = False
        Me.dcReferencedFields.DataOption = CType((JalnoRen.SasControls.DataOptions.NewOption Or JalnoRen.SasControls.DataOptions.SaveOption Or JalnoRen.SasControls.DataOptions.DeleteOption), JalnoRen.SasControls.DataOptions)
        Me.dcReferencedFields.PrimaryKeyName = NortaNix.SU.Fields.EmplCustomID
        Me.dcReferencedFields.ProcedureSearch = NortaNix.SU.Procedures.Search.EmployeeCustomFieldsSearch
        Me.dcReferencedFields.ProcedureSelect = NortaNix.SU.Procedures.[Select].EmployeeCustomRefFieldsSelect
        Me.dcReferencedFields.ReloadOnSave = True
        '
        'chkRefPrintOnReport
        '
        Me.chkRefPrintOnReport.DataFieldName = NortaNix.SU.Fields.EmplCustomReports
        Me.chkRefPrintOnReport.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.chkRefPrintOnReport.Location = New System.Drawing.Point(11, 40)
        Me.chkRefPrintOnReport.Name = "chkRefPrintOnReport"
        Me.chkRefPrintOnReport.Size = New System.Drawing.Size(204, 20)
        Me.chkRefPrintOnReport.SuDataControl = Me.dcReferencedFields
        Me.chkRefPrintOnReport.TabIndex = 3
        Me.chkRefPrintOnReport.Text = "Print on Payroll Reports "
        '
        'grdCustomFieldsReference
        '
        Me.grdCustomFieldsReference.AddBlankLine = True
        Me.grdCustomFieldsReference.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CustomFieldsReference
        Me.grdCustomFieldsReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCustomFieldsReference.DataTableName = NortaNix.SU.Tables.EmployeeCustomFieldsRefField
        Me.grdCustomFieldsReference.DataView = Nothing
        Me.grdCustomFieldsReference.DeleteButton = True
        Me.grdCustomFieldsReference.DeleteExecute = False
        Me.grdCustomFieldsReference.ImageList = Me.imgList
        Me.grdCustomFieldsReference.Location = New System.Drawing.Point(0, 86)
        Me.grdCustomFieldsReference.Name = "grdCustomFieldsReference"
        Me.grdCustomFieldsReference.Size = New System.Drawing.Size(626, 161)
        Me.grdCustomFieldsReference.SuDataControl = Me.dcReferencedFields
        Me.grdCustomFieldsReference.TabIndex = 5
        Me.grdCustomFieldsReference.Text = "Referenced Fields"
        '
        'txtRefCustomFieldDescription
        '
        Me.txtRefCustomFieldDescription.DataFieldName = NortaNix.SU.Fields.EmplCustomFieldDesc
        Me.txtRefCustomFieldDescription.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.txtRefCustomFieldDescription.IDColumn = True
        Me.txtRefCustomFieldDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRefCustomFieldDescription.LabelText = "Custom Field Description"
        Me.txtRefCustomFieldDescription.Location = New System.Drawing.Point(11, 16)
        Me.txtRefCustomFieldDescription.MaxLength = 40
        Me.txtRefCustomFieldDescription.Name = "txtRefCustomFieldDescription"
        Me.txtRefCustomFieldDescription.Required = True
        Me.txtRefCustomFieldDescription.SasForm = Me
        Me.txtRefCustomFieldDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtRefCustomFieldDescription.SearchPerform = False
        Me.txtRefCustomFieldDescription.Size = New System.Drawing.Size(525, 24)
        Me.txtRefCustomFieldDescription.SuDataControl = Me.dcReferencedFields
        Me.txtRefCustomFieldDescription.TabIndex = 0
        Me.txtRefCustomFieldDescription.Tag = "EmplRef"
        Me.txtRefCustomFieldDescription.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtRefCustomFieldDescription.txtEntryValue = CType(componentresourcemanager.GetObject("txtRefCustomFieldDescription.txtEntryValue"), Object)
        '
        'tpText
        '
        Me.tpText.Controls.Add(Me.panText)
        Me.tpText.Location = New System.Drawing.Point(1, 23)
        Me.tpText.Name = "tpText"
        Me.tpText.Size = New System.Drawing.Size(630, 250)
        '
        'panText
        '
        Me.panText.AutoScroll = True
        Me.panText.Controls.Add(Me.chkTextPrintOnReport2)
        Me.panText.Controls.Add(Me.chkTextPrintOnReport)
        Me.panText.Controls.Add(Me.txtTextCustomFieldDescription)
        Me.panText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panText.Location = New System.Drawing.Point(0, 0)
        Me.panText.Name = "panText"
        Me.panText.Size = New System.Drawing.Size(630, 250)
        Me.panText.TabIndex = 0
        '
        'chkTextPrintOnReport2
        '
        Me.chkTextPrintOnReport2.DataFieldName = NortaNix.SU.Fields.EmplCustomHRReport
        Me.chkTextPrintOnReport2.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.chkTextPrintOnReport2.Location = New System.Drawing.Point(11, 60)
        Me.chkTextPrintOnReport2.Name = "chkTextPrintOnReport2"
        Me.chkTextPrintOnReport2.Size = New System.Drawing.Size(204, 20)
        Me.chkTextPrintOnReport2.SuDataControl = Me.dcTextFields
        Me.chkTextPrintOnReport2.TabIndex = 4
        Me.chkTextPrintOnReport2.Text = "Print on Human Resources Reports "
        '
        'dcTextFields
        '
        Me.dcTextFields.AllowSaveAs = False
        Me.dcTextFields.DataOption = CType((JalnoRen.SasControls.DataOptions.NewOption Or JalnoRen.SasControls.DataOptions.SaveOption Or JalnoRen.SasControls.DataOptions.DeleteOption), JalnoRen.SasControls.DataOptions)
        Me.dcTextFields.PrimaryKeyName = NortaNix.SU.Fields.EmplCustomID
        Me.dcTextFields.ProcedureSearch = NortaNix.SU.Procedures.Search.EmployeeCustomFieldsSearch
        Me.dcTextFields.ProcedureSelect = NortaNix.SU.Procedures.[Select].EmployeeCustomFieldsSelect
        '
        'chkTextPrintOnReport
        '
        Me.chkTextPrintOnReport.DataFieldName = NortaNix.SU.Fields.EmplCustomReports
        Me.chkTextPrintOnReport.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.chkTextPrintOnReport.Location = New System.Drawing.Point(11, 40)
        Me.chkTextPrintOnReport.Name = "chkTextPrintOnReport"
        Me.chkTextPrintOnReport.Size = New System.Drawing.Size(204, 20)
        Me.chkTextPrintOnReport.SuDataControl = Me.dcTextFields
        Me.chkTextPrintOnReport.TabIndex = 3
        Me.chkTextPrintOnReport.Text = "Print on Payroll Reports "
        '
        'txtTextCustomFieldDescription
        '
        Me.txtTextCustomFieldDescription.DataFieldName = NortaNix.SU.Fields.EmplCustomFieldDesc
        Me.txtTextCustomFieldDescription.DataTableName = NortaNix.SU.Tables.EmployeeCustomFields
        Me.txtTextCustomFieldDescription.IDColumn = True
        Me.txtTextCustomFieldDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTextCustomFieldDescription.LabelText = "Custom Field Description"
        Me.txtTextCustomFieldDescription.Location = New System.Drawing.Point(11, 16)
        Me.txtTextCustomFieldDescription.MaxLength = 40
        Me.txtTextCustomFieldDescription.Name = "txtTextCustomFieldDescription"
        Me.txtTextCustomFieldDescription.Required = True
        Me.txtTextCustomFieldDescription.SasForm = Me
        Me.txtTextCustomFieldDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtTextCustomFieldDescription.SearchPerform = False
        Me.txtTextCustomFieldDescription.Size = New System.Drawing.Size(525, 24)
        Me.txtTextCustomFieldDescription.SuDataControl = Me.dcTextFields
        Me.txtTextCustomFieldDescription.TabIndex = 0
        Me.txtTextCustomFieldDescription.Tag = "EmplText"
        Me.txtTextCustomFieldDescription.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtTextCustomFieldDescription.txtEntryValue = CType(componentresourcemanager.GetObject("txtTextCustomFieldDescription.txtEntryValue"), Object)
        '
        'tcCustomFields
        '
        Me.tcCustomFields.Controls.Add(Me.tcCustomFieldsSharedControlsPage)
        Me.tcCustomFields.Controls.Add(Me.tpText)
        Me.tcCustomFields.Controls.Add(Me.tpReference)
        Me.tcCustomFields.Controls.Add(Me.tpDate)
        Me.tcCustomFields.Controls.Add(Me.tpNumeric)
        Me.tcCustomFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcCustomFields.Location = New System.Drawing.Point(0, 22)
        Me.tcCustomFields.Name = "tcCustomFields"
        Me.tcCustomFields.SharedControlsPage = Me.tcCustomFieldsSharedControlsPage
        Me.tcCustomFields.Size = New System.Drawing.Size(634, 276)
        Me.tcCustomFields.TabIndex = 0
        UltraTab3.Key = "Dates"
        UltraTab3.TabPage = Me.tpDate
        UltraTab3.Text = "Date Fields"
        UltraTab2.Key = "Numeric"
        UltraTab2.TabPage = Me.tpNumeric
        UltraTab2.Text = "Numeric Fields"
        UltraTab1.Key = "Reference"
        UltraTab1.TabPage = Me.tpReference
        UltraTab1.Text = "Referenced Fields"
        UltraTab.Key = "Text"
        UltraTab.TabPage = Me.tpText
        UltraTab.Text = "Text Fields"
        Me.tcCustomFields.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab3, UltraTab2, UltraTab1, UltraTab})
        '
        'tcCustomFieldsSharedControlsPage
        '
        Me.tcCustomFieldsSharedControlsPage.Location = New System.Drawing.Point(-10000, -10000)
        Me.tcCustomFieldsSharedControlsPage.Name = "tcCustomFieldsSharedControlsPage"
        Me.tcCustomFieldsSharedControlsPage.Size = New System.Drawing.Size(630, 250)
        '
        'frmPrCustomFields
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ChildGrid = Me.grdCustomFieldsReference
        Me.ClientSize = New System.Drawing.Size(634, 346)
        Me.Controls.Add(Me.tcCustomFields)
        Me.IdFieldName = NortaNix.SU.Fields.EmplCustomFieldDesc
        Me.KeyFieldName = NortaNix.SU.Fields.EmplCustomID
        Me.Name = "frmPrCustomFields"
        Me.PrintableGrid = Me.grdCustomFieldsReference
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.EmployeeCustomFieldsSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].EmployeeCustomFieldsSelect
        Me.SearchCaption = "Custom Field Search"
        Me.ShowPrintGrid = True
        Me.TabControl = Me.tcCustomFields
        Me.Text = "Custom Fields"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcCustomFields, 0)
        Me.tpDate.ResumeLayout(False)
        Me.panDate.ResumeLayout(False)
        CType(Me.chkDatePrintOnReport2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDatePrinOnReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNumeric.ResumeLayout(False)
        Me.panNumeric.ResumeLayout(False)
        CType(Me.chkNumericPrintOnReport2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNumericPrintOnReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpReference.ResumeLayout(False)
        Me.panReferenced.ResumeLayout(False)
        CType(Me.chkRefPrintOnReport2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRefPrintOnReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCustomFieldsReference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpText.ResumeLayout(False)
        Me.panText.ResumeLayout(False)
        CType(Me.chkTextPrintOnReport2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTextPrintOnReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcCustomFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcCustomFields.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcCustomFields As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tcCustomFieldsSharedControlsPage As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpText As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpReference As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panReferenced As System.Windows.Forms.Panel
    Friend WithEvents grdCustomFieldsReference As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtRefCustomFieldDescription As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents dcReferencedFields As JalnoRen.SasControls.SuDataControl
    Friend WithEvents dcTextFields As JalnoRen.SasControls.SuDataControl
    Friend WithEvents tpDate As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpNumeric As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panDate As System.Windows.Forms.Panel
    Friend WithEvents txtDateCustomFieldDescription As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panNumeric As System.Windows.Forms.Panel
    Friend WithEvents txtNumericCustomFieldDescription As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents dcDateFields As JalnoRen.SasControls.SuDataControl
    Friend WithEvents dcNumericFields As JalnoRen.SasControls.SuDataControl
    Friend WithEvents chkDatePrintOnReport2 As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDatePrinOnReport As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkNumericPrintOnReport2 As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkNumericPrintOnReport As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkTextPrintOnReport2 As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkTextPrintOnReport As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkRefPrintOnReport2 As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkRefPrintOnReport As JalnoRen.SasControls.SuCheckBox

End Class
