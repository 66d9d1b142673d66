<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlFlexWizard
    Inherits JalnoRen.GUI.frmSuWizardBaseForm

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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlFlexWizard))
        Me.chkIncludeAccountsWithNoActivity = New JalnoRen.SasControls.SuCheckBox
        Me.grdAccountTypes = New JalnoRen.SasControls.SuGrid
        Me.splFields = New JalnoRen.SasControls.suSplitter
        Me.grdFields = New JalnoRen.SasControls.SuGrid
        Me.grdAccountParts = New JalnoRen.SasControls.SuGrid
        Me.txtReportName = New JalnoRen.SasControls.SuComboEntry
        Me.panCrosstab = New System.Windows.Forms.Panel
        Me.txtCrosstabColumn = New JalnoRen.SasControls.SuComboEntry
        Me.txtCrosstabDetailWidth = New JalnoRen.SasControls.SUEntry
        Me.txtCrosstabRowWidth = New JalnoRen.SasControls.SUEntry
        Me.txtCrosstabDetail = New JalnoRen.SasControls.SuComboEntry
        Me.txtCrosstabRow = New JalnoRen.SasControls.SuComboEntry
        Me.txtReportTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.panMainReporFields.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPage.SuspendLayout()
        CType(Me.chkIncludeAccountsWithNoActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAccountTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splFields, System.Windows.Forms.SplitContainer).Panel1.SuspendLayout()
        CType(Me.splFields, System.Windows.Forms.SplitContainer).Panel2.SuspendLayout()
        CType(Me.splFields, System.Windows.Forms.SplitContainer).SuspendLayout()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAccountParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCrosstab.SuspendLayout()
        Me.SuspendLayout()
        '
        'panMainReporFields
        '
        Me.panMainReporFields.Controls.Add(Me.splFields)
        Me.panMainReporFields.Size = New System.Drawing.Size(309, 458)
        '
        'txtDetailFont
        '
        Me.txtDetailFont.Location = New System.Drawing.Point(294, 65)
        Me.txtDetailFont.Size = New System.Drawing.Size(455, 25)
        Me.txtDetailFont.TabIndex = 8
        '
        'txtHeaderFont
        '
        Me.txtHeaderFont.Location = New System.Drawing.Point(294, 38)
        Me.txtHeaderFont.Size = New System.Drawing.Size(455, 25)
        Me.txtHeaderFont.TabIndex = 7
        '
        'panGeneral
        '
        Me.panGeneral.Controls.Add(Me.txtReportTypeLkUpKey)
        Me.panGeneral.Controls.Add(Me.grdAccountTypes)
        Me.panGeneral.Controls.Add(Me.panCrosstab)
        Me.panGeneral.Controls.Add(Me.chkIncludeAccountsWithNoActivity)
        Me.panGeneral.Controls.Add(Me.txtReportName)
        Me.panGeneral.Size = New System.Drawing.Size(780, 477)
        Me.panGeneral.Controls.SetChildIndex(Me.txtHeaderFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtDetailFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtReportName, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkGrandTotal, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkAutospace, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkIncludeAccountsWithNoActivity, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.panCrosstab, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.grdAccountTypes, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtReportTypeLkUpKey, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.grpPage, 0)
        '
        'chkGrandTotal
        '
        Me.chkGrandTotal.TabIndex = 2
        '
        'chkAutospace
        '
        Me.chkAutospace.TabIndex = 3
        '
        'tcWizard
        '
        Me.tcWizard.Size = New System.Drawing.Size(784, 503)
        Me.tcWizard.TabPageMargins.ForceSerialization = True
        '
        'panChecks
        '
        Me.panChecks.Size = New System.Drawing.Size(780, 477)
        '
        'grpPage
        '
        Me.grpPage.TabIndex = 1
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
        'chkIncludeAccountsWithNoActivity
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkIncludeAccountsWithNoActivity.Appearance = Appearance1
        Me.chkIncludeAccountsWithNoActivity.DataFieldName = NortaNix.SU.Fields.IncludeAccountsWithNoActivity
        Me.chkIncludeAccountsWithNoActivity.DataTableName = NortaNix.SU.Tables.vglReportDefinitions
        Me.chkIncludeAccountsWithNoActivity.Location = New System.Drawing.Point(18, 250)
        Me.chkIncludeAccountsWithNoActivity.Name = "chkIncludeAccountsWithNoActivity"
        Me.chkIncludeAccountsWithNoActivity.Size = New System.Drawing.Size(135, 26)
        Me.chkIncludeAccountsWithNoActivity.SuDataControl = Me.dcMainDataControl
        Me.chkIncludeAccountsWithNoActivity.TabIndex = 4
        Me.chkIncludeAccountsWithNoActivity.Text = "Include Accounts with No Activity"
        '
        'grdAccountTypes
        '
        Me.grdAccountTypes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Page_Select
        Me.grdAccountTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAccountTypes.DataTableName = NortaNix.SU.Tables.vsmGlChartOfAccountTypes
        Me.grdAccountTypes.DataView = Nothing
        Me.grdAccountTypes.Editable = JalnoRen.SasControls.GridEditOptions.AllowAdd
        Me.grdAccountTypes.ImageList = Me.imgList
        Me.grdAccountTypes.Location = New System.Drawing.Point(294, 92)
        Me.grdAccountTypes.Name = "grdAccountTypes"
        Me.grdAccountTypes.Size = New System.Drawing.Size(463, 244)
        Me.grdAccountTypes.SuDataControl = Me.dcMainDataControl
        Me.grdAccountTypes.TabIndex = 9
        Me.grdAccountTypes.Text = "Account Types"
        '
        'splFields
        '
        Me.splFields.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFields.Location = New System.Drawing.Point(0, 0)
        Me.splFields.Name = "splFields"
        Me.splFields.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splFields.Panel1
        '
        Me.splFields.Panel1.Controls.Add(Me.grdFields)
        '
        'splFields.Panel2
        '
        Me.splFields.Panel2.Controls.Add(Me.grdAccountParts)
        Me.splFields.Size = New System.Drawing.Size(309, 458)
        Me.splFields.SplitterDistance = 226
        Me.splFields.TabIndex = 0
        Me.splFields.TabStop = False
        '
        'grdFields
        '
        Me.grdFields.AllowFiltering = True
        Me.grdFields.AlwaysSelectOnDoubleClick = True
        Me.grdFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFields.DataTableName = NortaNix.SU.Tables.vrpAccountingFieldsDisplay
        Me.grdFields.DataView = Nothing
        Me.grdFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFields.Editable = JalnoRen.SasControls.GridEditOptions.AllowNew
        Me.grdFields.EditableGrid = False
        Me.grdFields.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.StandardSelect
        Me.grdFields.Location = New System.Drawing.Point(0, 0)
        Me.grdFields.Name = "grdFields"
        Me.grdFields.Size = New System.Drawing.Size(305, 222)
        Me.grdFields.TabIndex = 57
        Me.grdFields.Text = "Report Fields"
        '
        'grdAccountParts
        '
        Me.grdAccountParts.AllowFiltering = True
        Me.grdAccountParts.AlwaysSelectOnDoubleClick = True
        Me.grdAccountParts.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAccountParts.DataTableName = NortaNix.SU.Tables.vglChartOfAccounts
        Me.grdAccountParts.DataView = Nothing
        Me.grdAccountParts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAccountParts.Editable = JalnoRen.SasControls.GridEditOptions.AllowNew
        Me.grdAccountParts.EditableGrid = False
        Me.grdAccountParts.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.StandardSelect
        Me.grdAccountParts.Location = New System.Drawing.Point(0, 0)
        Me.grdAccountParts.Name = "grdAccountParts"
        Me.grdAccountParts.Size = New System.Drawing.Size(305, 224)
        Me.grdAccountParts.TabIndex = 58
        Me.grdAccountParts.Text = "Account Parts"
        '
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.ReportName
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.vrpReportDefinitions
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(18, 12)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(735, 24)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReportName.txtEntryValue = CType(resources.GetObject("txtReportName.txtEntryValue"), System.Object)
        '
        'panCrosstab
        '
        Me.panCrosstab.Controls.Add(Me.txtCrosstabColumn)
        Me.panCrosstab.Controls.Add(Me.txtCrosstabDetailWidth)
        Me.panCrosstab.Controls.Add(Me.txtCrosstabRowWidth)
        Me.panCrosstab.Controls.Add(Me.txtCrosstabDetail)
        Me.panCrosstab.Controls.Add(Me.txtCrosstabRow)
        Me.panCrosstab.Location = New System.Drawing.Point(18, 342)
        Me.panCrosstab.Name = "panCrosstab"
        Me.panCrosstab.Size = New System.Drawing.Size(553, 78)
        Me.panCrosstab.TabIndex = 6
        '
        'txtCrosstabColumn
        '
        Me.txtCrosstabColumn.DataFieldName = NortaNix.SU.Fields.ColumnSearchField
        Me.txtCrosstabColumn.FieldSequence = 6
        Me.txtCrosstabColumn.IgnoreEdit = True
        Me.txtCrosstabColumn.IgnoreSave = True
        Me.txtCrosstabColumn.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCrosstabColumn.LabelText = "Column"
        Me.txtCrosstabColumn.Location = New System.Drawing.Point(0, 3)
        Me.txtCrosstabColumn.MaxLength = 100
        Me.txtCrosstabColumn.Name = "txtCrosstabColumn"
        Me.txtCrosstabColumn.SasForm = Me
        Me.txtCrosstabColumn.SearchAddButton = False
        Me.txtCrosstabColumn.SearchEditButton = False
        Me.txtCrosstabColumn.Size = New System.Drawing.Size(433, 24)
        Me.txtCrosstabColumn.SuDataControl = Me.dcMainDataControl
        Me.txtCrosstabColumn.TabIndex = 0
        Me.txtCrosstabColumn.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtCrosstabColumn.txtEntryValue = CType(resources.GetObject("txtCrosstabColumn.txtEntryValue"), System.Object)
        Me.txtCrosstabColumn.ValidationMessageReference = Nothing
        '
        'txtCrosstabDetailWidth
        '
        Me.txtCrosstabDetailWidth.AllowComma = False
        Me.txtCrosstabDetailWidth.AllowDecimals = False
        Me.txtCrosstabDetailWidth.AllowNegatives = False
        Me.txtCrosstabDetailWidth.AllowZeros = False
        Me.txtCrosstabDetailWidth.DataFieldName = NortaNix.SU.Fields.FieldWidth
        Me.txtCrosstabDetailWidth.EditType = JalnoRen.SasControls.EditTypes.NumericEntry
        Me.txtCrosstabDetailWidth.IgnoreEdit = True
        Me.txtCrosstabDetailWidth.IgnoreSave = True
        Me.txtCrosstabDetailWidth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCrosstabDetailWidth.LabelText = "Width"
        Me.txtCrosstabDetailWidth.Location = New System.Drawing.Point(449, 51)
        Me.txtCrosstabDetailWidth.MaxLength = 3
        Me.txtCrosstabDetailWidth.Name = "txtCrosstabDetailWidth"
        Me.txtCrosstabDetailWidth.SasForm = Me
        Me.txtCrosstabDetailWidth.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtCrosstabDetailWidth.Size = New System.Drawing.Size(101, 22)
        Me.txtCrosstabDetailWidth.SuDataControl = Me.dcMainDataControl
        Me.txtCrosstabDetailWidth.TabIndex = 4
        Me.txtCrosstabDetailWidth.TextBoxLocation = New System.Drawing.Point(40, 0)
        '
        'txtCrosstabRowWidth
        '
        Me.txtCrosstabRowWidth.AllowComma = False
        Me.txtCrosstabRowWidth.AllowDecimals = False
        Me.txtCrosstabRowWidth.AllowNegatives = False
        Me.txtCrosstabRowWidth.AllowZeros = False
        Me.txtCrosstabRowWidth.DataFieldName = NortaNix.SU.Fields.FieldWidth
        Me.txtCrosstabRowWidth.EditType = JalnoRen.SasControls.EditTypes.NumericEntry
        Me.txtCrosstabRowWidth.IgnoreEdit = True
        Me.txtCrosstabRowWidth.IgnoreSave = True
        Me.txtCrosstabRowWidth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCrosstabRowWidth.LabelText = "Width"
        Me.txtCrosstabRowWidth.Location = New System.Drawing.Point(449, 27)
        Me.txtCrosstabRowWidth.MaxLength = 3
        Me.txtCrosstabRowWidth.Name = "txtCrosstabRowWidth"
        Me.txtCrosstabRowWidth.SasForm = Me
        Me.txtCrosstabRowWidth.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtCrosstabRowWidth.Size = New System.Drawing.Size(101, 22)
        Me.txtCrosstabRowWidth.SuDataControl = Me.dcMainDataControl
        Me.txtCrosstabRowWidth.TabIndex = 2
        Me.txtCrosstabRowWidth.TextBoxLocation = New System.Drawing.Point(40, 0)
        '
        'txtCrosstabDetail
        '
        Me.txtCrosstabDetail.DataFieldName = NortaNix.SU.Fields.DetailSearchField
        Me.txtCrosstabDetail.FieldSequence = 6
        Me.txtCrosstabDetail.IgnoreEdit = True
        Me.txtCrosstabDetail.IgnoreSave = True
        Me.txtCrosstabDetail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCrosstabDetail.LabelText = "Detail"
        Me.txtCrosstabDetail.Location = New System.Drawing.Point(0, 51)
        Me.txtCrosstabDetail.MaxLength = 100
        Me.txtCrosstabDetail.Name = "txtCrosstabDetail"
        Me.txtCrosstabDetail.SasForm = Me
        Me.txtCrosstabDetail.SearchAddButton = False
        Me.txtCrosstabDetail.SearchEditButton = False
        Me.txtCrosstabDetail.Size = New System.Drawing.Size(433, 24)
        Me.txtCrosstabDetail.SuDataControl = Me.dcMainDataControl
        Me.txtCrosstabDetail.TabIndex = 3
        Me.txtCrosstabDetail.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtCrosstabDetail.txtEntryValue = CType(resources.GetObject("txtCrosstabDetail.txtEntryValue"), System.Object)
        Me.txtCrosstabDetail.ValidationMessageReference = Nothing
        '
        'txtCrosstabRow
        '
        Me.txtCrosstabRow.DataFieldName = NortaNix.SU.Fields.DetailSearchField
        Me.txtCrosstabRow.FieldSequence = 6
        Me.txtCrosstabRow.IgnoreEdit = True
        Me.txtCrosstabRow.IgnoreSave = True
        Me.txtCrosstabRow.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCrosstabRow.LabelText = "Row"
        Me.txtCrosstabRow.Location = New System.Drawing.Point(0, 27)
        Me.txtCrosstabRow.MaxLength = 100
        Me.txtCrosstabRow.Name = "txtCrosstabRow"
        Me.txtCrosstabRow.SasForm = Me
        Me.txtCrosstabRow.SearchAddButton = False
        Me.txtCrosstabRow.SearchEditButton = False
        Me.txtCrosstabRow.Size = New System.Drawing.Size(433, 24)
        Me.txtCrosstabRow.SuDataControl = Me.dcMainDataControl
        Me.txtCrosstabRow.TabIndex = 1
        Me.txtCrosstabRow.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtCrosstabRow.txtEntryValue = CType(resources.GetObject("txtCrosstabRow.txtEntryValue"), System.Object)
        Me.txtCrosstabRow.ValidationMessageReference = Nothing
        '
        'txtReportTypeLkUpKey
        '
        Me.txtReportTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.ReportTypeLkUpKey
        Me.txtReportTypeLkUpKey.DataTableName = NortaNix.SU.Tables.vglReportDefinitions
        Me.txtReportTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportTypeLkUpKey.LabelText = "Report Type"
        Me.txtReportTypeLkUpKey.Location = New System.Drawing.Point(18, 280)
        Me.txtReportTypeLkUpKey.Name = "txtReportTypeLkUpKey"
        Me.txtReportTypeLkUpKey.SasForm = Me
        Me.txtReportTypeLkUpKey.Size = New System.Drawing.Size(269, 24)
        Me.txtReportTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtReportTypeLkUpKey.TabIndex = 5
        Me.txtReportTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReportTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtReportTypeLkUpKey.txtEntryValue"), System.Object)
        '
        'frmGlFlexWizard
        '
        Me.ClientSize = New System.Drawing.Size(784, 573)
        Me.HelpPrefix = "GL"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.GeneralLedger
        Me.Name = "frmGlFlexWizard"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.vglReportDefinitions_SEARCH
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.vglReportDefinitions_MAINTENANCE
        Me.SearchCaption = "Report Name Search"
        Me.ShowSearchBar = True
        Me.Text = "Flexible Financial Report Setup"
        Me.WizardType = NortaNix.SU.LookUpValues.WizardTypes.Financial
        Me.panMainReporFields.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPage.ResumeLayout(False)
        CType(Me.chkIncludeAccountsWithNoActivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAccountTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splFields.Panel1.ResumeLayout(False)
        Me.splFields.Panel2.ResumeLayout(False)
        CType(Me.splFields, System.Windows.Forms.SplitContainer).ResumeLayout(False)
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAccountParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCrosstab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkIncludeAccountsWithNoActivity As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdAccountTypes As JalnoRen.SasControls.SuGrid
    Friend WithEvents splFields As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdFields As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdAccountParts As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtReportName As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panCrosstab As System.Windows.Forms.Panel
    Friend WithEvents txtCrosstabRow As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCrosstabDetail As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCrosstabRowWidth As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCrosstabDetailWidth As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCrosstabColumn As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtReportTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
End Class
