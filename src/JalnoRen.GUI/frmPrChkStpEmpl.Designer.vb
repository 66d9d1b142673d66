<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrChkStpEmpl
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrChkStpEmpl))
        Me.txtReportName = New JalnoRen.SasControls.SuComboEntry
        Me.panGeneralCheckLayout = New System.Windows.Forms.Panel
        Me.txtPrintCustomFieldKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtSortCustomFieldKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStubHeight = New JalnoRen.SasControls.SUEntry
        Me.txtBankAccountNumberOnDirDepStubs = New JalnoRen.SasControls.SuComboEntry
        Me.chkPrintZeroBalanceChecks = New JalnoRen.SasControls.SuCheckBox
        Me.txtCheckLayoutLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStubTopMargin = New JalnoRen.SasControls.SUEntry
        Me.txtCheckHeight = New JalnoRen.SasControls.SUEntry
        Me.grdCheckingAccounts = New JalnoRen.SasControls.SuGrid
        Me.grdFields = New JalnoRen.SasControls.SuGrid
        Me.panMainReporFields.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPage.SuspendLayout()
        Me.panGeneralCheckLayout.SuspendLayout()
        CType(Me.chkPrintZeroBalanceChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panMainReporFields
        '
        Me.panMainReporFields.Controls.Add(Me.grdFields)
        '
        'txtMarginRight
        '
        Me.txtMarginRight.Size = New System.Drawing.Size(227, 22)
        Me.txtMarginRight.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.Size = New System.Drawing.Size(227, 22)
        Me.txtMarginLeft.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.Size = New System.Drawing.Size(227, 22)
        Me.txtMarginBottom.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtMarginTop
        '
        Me.txtMarginTop.Size = New System.Drawing.Size(227, 22)
        Me.txtMarginTop.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtDetailFont
        '
        Me.txtDetailFont.LabelText = "Check Font"
        Me.txtDetailFont.Location = New System.Drawing.Point(333, 96)
        Me.txtDetailFont.Size = New System.Drawing.Size(438, 33)
        '
        'txtHeaderFont
        '
        Me.txtHeaderFont.LabelText = "Stub Font"
        Me.txtHeaderFont.Location = New System.Drawing.Point(333, 58)
        Me.txtHeaderFont.Size = New System.Drawing.Size(438, 33)
        '
        'panGeneral
        '
        Me.panGeneral.Controls.Add(Me.panGeneralCheckLayout)
        Me.panGeneral.Controls.Add(Me.grdCheckingAccounts)
        Me.panGeneral.Controls.Add(Me.txtReportName)
        Me.panGeneral.Controls.SetChildIndex(Me.txtHeaderFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtDetailFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkGrandTotal, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkAutospace, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.grpPage, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtReportName, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.grdCheckingAccounts, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.panGeneralCheckLayout, 0)
        '
        'chkGrandTotal
        '
        Me.chkGrandTotal.TabStop = False
        Me.chkGrandTotal.Visible = False
        '
        'chkAutospace
        '
        Me.chkAutospace.TabStop = False
        Me.chkAutospace.Visible = False
        '
        'tcWizard
        '
        Me.tcWizard.Size = New System.Drawing.Size(784, 494)
        Me.tcWizard.TabPageMargins.ForceSerialization = True
        '
        'grpPage
        '
        Me.grpPage.Size = New System.Drawing.Size(316, 137)
        Me.grpPage.TabIndex = 1
        '
        'txtOrientation
        '
        Me.txtOrientation.Size = New System.Drawing.Size(298, 24)
        Me.txtOrientation.TextBoxLocation = New System.Drawing.Point(148, 0)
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
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.ReportName
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.vsuReportFilters
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(11, 25)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(760, 24)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReportName.txtEntryValue = CType(resources.GetObject("txtReportName.txtEntryValue"), Object)
        '
        'panGeneralCheckLayout
        '
        Me.panGeneralCheckLayout.Controls.Add(Me.txtPrintCustomFieldKey)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtSortCustomFieldKey)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtStubHeight)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtBankAccountNumberOnDirDepStubs)
        Me.panGeneralCheckLayout.Controls.Add(Me.chkPrintZeroBalanceChecks)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtCheckLayoutLkUpKey)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtStubTopMargin)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtCheckHeight)
        Me.panGeneralCheckLayout.Location = New System.Drawing.Point(11, 201)
        Me.panGeneralCheckLayout.Name = "panGeneralCheckLayout"
        Me.panGeneralCheckLayout.Size = New System.Drawing.Size(318, 207)
        Me.panGeneralCheckLayout.TabIndex = 2
        '
        'txtPrintCustomFieldKey
        '
        Me.txtPrintCustomFieldKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Me.txtPrintCustomFieldKey.DataFieldName = NortaNix.SU.Fields.CustomFieldLkUpKey
        Me.txtPrintCustomFieldKey.DataTableName = NortaNix.SU.Tables.vprSASEmployeeCheckReports
        Me.txtPrintCustomFieldKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrintCustomFieldKey.LabelText = "Sort Group to Print on Check "
        Me.txtPrintCustomFieldKey.Location = New System.Drawing.Point(6, 114)
        Me.txtPrintCustomFieldKey.MaxLength = 0
        Me.txtPrintCustomFieldKey.Name = "txtPrintCustomFieldKey"
        Me.txtPrintCustomFieldKey.Required = True
        Me.txtPrintCustomFieldKey.SasForm = Me
        Me.txtPrintCustomFieldKey.Size = New System.Drawing.Size(310, 24)
        Me.txtPrintCustomFieldKey.SuDataControl = Me.dcMainDataControl
        Me.txtPrintCustomFieldKey.TabIndex = 5
        Me.txtPrintCustomFieldKey.TextBoxLocation = New System.Drawing.Point(148, 0)
        Me.txtPrintCustomFieldKey.txtEntryValue = CType(resources.GetObject("txtPrintCustomFieldKey.txtEntryValue"), Object)
        '
        'txtSortCustomFieldKey
        '
        Me.txtSortCustomFieldKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Me.txtSortCustomFieldKey.DataFieldName = NortaNix.SU.Fields.SortCustomFieldLkUpKey
        Me.txtSortCustomFieldKey.DataTableName = NortaNix.SU.Tables.vprSASEmployeeCheckReports
        Me.txtSortCustomFieldKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSortCustomFieldKey.LabelText = "Sort Checks by Sort Group "
        Me.txtSortCustomFieldKey.Location = New System.Drawing.Point(6, 90)
        Me.txtSortCustomFieldKey.MaxLength = 0
        Me.txtSortCustomFieldKey.Name = "txtSortCustomFieldKey"
        Me.txtSortCustomFieldKey.Required = True
        Me.txtSortCustomFieldKey.SasForm = Me
        Me.txtSortCustomFieldKey.Size = New System.Drawing.Size(310, 24)
        Me.txtSortCustomFieldKey.SuDataControl = Me.dcMainDataControl
        Me.txtSortCustomFieldKey.TabIndex = 4
        Me.txtSortCustomFieldKey.TextBoxLocation = New System.Drawing.Point(148, 0)
        Me.txtSortCustomFieldKey.txtEntryValue = CType(resources.GetObject("txtSortCustomFieldKey.txtEntryValue"), Object)
        '
        'txtStubHeight
        '
        Me.txtStubHeight.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Me.txtStubHeight.AllowComma = False
        Me.txtStubHeight.AllowNegatives = False
        Me.txtStubHeight.AllowZeros = False
        Me.txtStubHeight.DataFieldName = NortaNix.SU.Fields.StubHeight
        Me.txtStubHeight.DataTableName = NortaNix.SU.Tables.vprSASEmployeeCheckReports
        Me.txtStubHeight.EditType = JalnoRen.SasControls.EditTypes.IntegerByte
        Me.txtStubHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtStubHeight.Incrementable = True
        Me.txtStubHeight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStubHeight.LabelText = "Stub Height"
        Me.txtStubHeight.Location = New System.Drawing.Point(6, 46)
        Me.txtStubHeight.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtStubHeight.MaxLength = 5
        Me.txtStubHeight.Name = "txtStubHeight"
        Me.txtStubHeight.Required = True
        Me.txtStubHeight.RequiresAdditionalValidation = True
        Me.txtStubHeight.SasForm = Me
        Me.txtStubHeight.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtStubHeight.Size = New System.Drawing.Size(227, 22)
        Me.txtStubHeight.SuDataControl = Me.dcMainDataControl
        Me.txtStubHeight.TabIndex = 2
        Me.txtStubHeight.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtBankAccountNumberOnDirDepStubs
        '
        Me.txtBankAccountNumberOnDirDepStubs.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Me.txtBankAccountNumberOnDirDepStubs.DataFieldName = NortaNix.SU.Fields.ReportBankAccountKey
        Me.txtBankAccountNumberOnDirDepStubs.DataTableName = NortaNix.SU.Tables.vprSASEmployeeCheckReports
        Me.txtBankAccountNumberOnDirDepStubs.DefaultText = "Do Not Print Bank Account Information"
        Me.txtBankAccountNumberOnDirDepStubs.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBankAccountNumberOnDirDepStubs.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtBankAccountNumberOnDirDepStubs.LabelText = "Bank Account Information on Direct Deposit Stubs"
        Me.txtBankAccountNumberOnDirDepStubs.Location = New System.Drawing.Point(6, 158)
        Me.txtBankAccountNumberOnDirDepStubs.MaxLength = 0
        Me.txtBankAccountNumberOnDirDepStubs.Name = "txtBankAccountNumberOnDirDepStubs"
        Me.txtBankAccountNumberOnDirDepStubs.SasForm = Me
        Me.txtBankAccountNumberOnDirDepStubs.Size = New System.Drawing.Size(309, 45)
        Me.txtBankAccountNumberOnDirDepStubs.SuDataControl = Me.dcMainDataControl
        Me.txtBankAccountNumberOnDirDepStubs.TabIndex = 8
        Me.txtBankAccountNumberOnDirDepStubs.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtBankAccountNumberOnDirDepStubs.txtEntryValue = CType(resources.GetObject("txtBankAccountNumberOnDirDepStubs.txtEntryValue"), Object)
        '
        'chkPrintZeroBalanceChecks
        '
        Me.chkPrintZeroBalanceChecks.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Appearance12.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPrintZeroBalanceChecks.Appearance = Appearance12
        Me.chkPrintZeroBalanceChecks.DataFieldName = NortaNix.SU.Fields.PrintZeroBalanceChecks
        Me.chkPrintZeroBalanceChecks.DataTableName = NortaNix.SU.Tables.vprSASEmployeeCheckReports
        Me.chkPrintZeroBalanceChecks.Location = New System.Drawing.Point(6, 138)
        Me.chkPrintZeroBalanceChecks.Name = "chkPrintZeroBalanceChecks"
        Me.chkPrintZeroBalanceChecks.Size = New System.Drawing.Size(162, 20)
        Me.chkPrintZeroBalanceChecks.SuDataControl = Me.dcMainDataControl
        Me.chkPrintZeroBalanceChecks.TabIndex = 6
        Me.chkPrintZeroBalanceChecks.Text = "Print Zero Balance Checks"
        '
        'txtCheckLayoutLkUpKey
        '
        Me.txtCheckLayoutLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Me.txtCheckLayoutLkUpKey.DataFieldName = NortaNix.SU.Fields.CheckLayoutLkUpKey
        Me.txtCheckLayoutLkUpKey.DataTableName = NortaNix.SU.Tables.vprSASEmployeeCheckReports
        Me.txtCheckLayoutLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckLayoutLkUpKey.LabelText = "Check Layout"
        Me.txtCheckLayoutLkUpKey.Location = New System.Drawing.Point(6, 0)
        Me.txtCheckLayoutLkUpKey.MaxLength = 0
        Me.txtCheckLayoutLkUpKey.Name = "txtCheckLayoutLkUpKey"
        Me.txtCheckLayoutLkUpKey.Required = True
        Me.txtCheckLayoutLkUpKey.RequiresAdditionalValidation = True
        Me.txtCheckLayoutLkUpKey.SasForm = Me
        Me.txtCheckLayoutLkUpKey.Size = New System.Drawing.Size(298, 24)
        Me.txtCheckLayoutLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckLayoutLkUpKey.TabIndex = 0
        Me.txtCheckLayoutLkUpKey.TextBoxLocation = New System.Drawing.Point(148, 0)
        Me.txtCheckLayoutLkUpKey.txtEntryValue = CType(resources.GetObject("txtCheckLayoutLkUpKey.txtEntryValue"), Object)
        '
        'txtStubTopMargin
        '
        Me.txtStubTopMargin.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Me.txtStubTopMargin.AllowComma = False
        Me.txtStubTopMargin.AllowNegatives = False
        Me.txtStubTopMargin.DataFieldName = NortaNix.SU.Fields.StubTopMargin
        Me.txtStubTopMargin.DataTableName = NortaNix.SU.Tables.vprSASEmployeeCheckReports
        Me.txtStubTopMargin.EditType = JalnoRen.SasControls.EditTypes.IntegerByte
        Me.txtStubTopMargin.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtStubTopMargin.Incrementable = True
        Me.txtStubTopMargin.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStubTopMargin.LabelText = "Stub Top Margin"
        Me.txtStubTopMargin.Location = New System.Drawing.Point(6, 68)
        Me.txtStubTopMargin.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtStubTopMargin.MaxLength = 5
        Me.txtStubTopMargin.Name = "txtStubTopMargin"
        Me.txtStubTopMargin.SasForm = Me
        Me.txtStubTopMargin.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtStubTopMargin.Size = New System.Drawing.Size(227, 22)
        Me.txtStubTopMargin.SuDataControl = Me.dcMainDataControl
        Me.txtStubTopMargin.TabIndex = 3
        Me.txtStubTopMargin.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtCheckHeight
        '
        Me.txtCheckHeight.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Me.txtCheckHeight.AllowComma = False
        Me.txtCheckHeight.AllowNegatives = False
        Me.txtCheckHeight.DataFieldName = NortaNix.SU.Fields.CheckHeight
        Me.txtCheckHeight.DataTableName = NortaNix.SU.Tables.vprSASEmployeeCheckReports
        Me.txtCheckHeight.EditType = JalnoRen.SasControls.EditTypes.IntegerByte
        Me.txtCheckHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtCheckHeight.Incrementable = True
        Me.txtCheckHeight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckHeight.LabelText = "Check Height"
        Me.txtCheckHeight.Location = New System.Drawing.Point(6, 24)
        Me.txtCheckHeight.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtCheckHeight.MaxLength = 5
        Me.txtCheckHeight.Name = "txtCheckHeight"
        Me.txtCheckHeight.RequiresAdditionalValidation = True
        Me.txtCheckHeight.SasForm = Me
        Me.txtCheckHeight.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtCheckHeight.Size = New System.Drawing.Size(227, 22)
        Me.txtCheckHeight.SuDataControl = Me.dcMainDataControl
        Me.txtCheckHeight.TabIndex = 1
        Me.txtCheckHeight.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'grdCheckingAccounts
        '
        Me.grdCheckingAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultView
        Me.grdCheckingAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCheckingAccounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdCheckingAccounts.DataTableName = NortaNix.SU.Tables.vpreAssignedCheckAccounts
        Me.grdCheckingAccounts.DataView = Nothing
        Me.grdCheckingAccounts.ImageList = Me.imgList
        Me.grdCheckingAccounts.Location = New System.Drawing.Point(333, 137)
        Me.grdCheckingAccounts.Name = "grdCheckingAccounts"
        Me.grdCheckingAccounts.Size = New System.Drawing.Size(438, 0)
        Me.grdCheckingAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdCheckingAccounts.TabIndex = 8
        Me.grdCheckingAccounts.Text = "Checking Accounts"
        '
        'grdFields
        '
        Me.grdFields.AllowFiltering = True
        Me.grdFields.AlwaysSelectOnDoubleClick = True
        Me.grdFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFields.DataTableName = NortaNix.SU.Tables.vsuReportTemplateFields
        Me.grdFields.DataView = Nothing
        Me.grdFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFields.Editable = JalnoRen.SasControls.GridEditOptions.Empty
        Me.grdFields.EditableGrid = False
        Me.grdFields.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.PickList
        Me.grdFields.Location = New System.Drawing.Point(0, 0)
        Me.grdFields.Name = "grdFields"
        Me.grdFields.Size = New System.Drawing.Size(309, 449)
        Me.grdFields.TabIndex = 60
        Me.grdFields.Text = "Report Fields"
        '
        'frmPrChkStpEmpl
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Payroll
        Me.Name = "frmPrChkStpEmpl"
        Me.OverrideHelpTopic = "Check_Setup_-_Employees.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.ReportFilterSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.prChecksSelect
        Me.ShowSearchBar = True
        Me.Text = "Check Setup - Employees"
        Me.WizardType = NortaNix.SU.LookUpValues.WizardTypes.EmployeeChecks
        Me.panMainReporFields.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPage.ResumeLayout(False)
        Me.panGeneralCheckLayout.ResumeLayout(False)
        CType(Me.chkPrintZeroBalanceChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents txtReportName As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panGeneralCheckLayout As System.Windows.Forms.Panel
    Protected WithEvents txtStubHeight As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtBankAccountNumberOnDirDepStubs As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents chkPrintZeroBalanceChecks As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents txtCheckLayoutLkUpKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtStubTopMargin As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtCheckHeight As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdCheckingAccounts As JalnoRen.SasControls.SuGrid
    Protected WithEvents txtSortCustomFieldKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtPrintCustomFieldKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdFields As JalnoRen.SasControls.SuGrid
End Class
