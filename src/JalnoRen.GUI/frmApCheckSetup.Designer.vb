<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmApCheckSetup
    Inherits frmSuWizardBaseForm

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
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApCheckSetup))
        Me.txtReportName = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckHeight = New JalnoRen.SasControls.SUEntry
        Me.txtStubHeight = New JalnoRen.SasControls.SUEntry
        Me.txtStubTopMargin = New JalnoRen.SasControls.SUEntry
        Me.grdFields = New JalnoRen.SasControls.SuGrid
        Me.txtCheckLayoutLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.panGeneralCheckLayout = New System.Windows.Forms.Panel
        Me.chkSuppressDetail = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintZeroBalanceChecks = New JalnoRen.SasControls.SuCheckBox
        Me.txtBankAccountNumberOnDirDepStubs = New JalnoRen.SasControls.SuComboEntry
        Me.chkSortByVendorID = New JalnoRen.SasControls.SuCheckBox
        Me.txtNumberOfColumns = New JalnoRen.SasControls.SUEntry
        Me.grdCheckingAccounts = New JalnoRen.SasControls.SuGrid
        Me.panMainReporFields.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPage.SuspendLayout()
        CType(Me.chkDisplayDollarSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panGeneralCheckLayout.SuspendLayout()
        CType(Me.chkSuppressDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintZeroBalanceChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSortByVendorID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panMainReporFields
        '
        Me.panMainReporFields.Controls.Add(Me.grdFields)
        '
        'txtDetailFont
        '
        Me.txtDetailFont.LabelText = "Check Font"
        Me.txtDetailFont.Location = New System.Drawing.Point(314, 96)
        '
        'txtHeaderFont
        '
        Me.txtHeaderFont.LabelText = "Stub Font"
        Me.txtHeaderFont.Location = New System.Drawing.Point(314, 58)
        '
        'panGeneral
        '
        Me.panGeneral.Controls.Add(Me.panGeneralCheckLayout)
        Me.panGeneral.Controls.Add(Me.grdCheckingAccounts)
        Me.panGeneral.Controls.Add(Me.txtReportName)
        Me.panGeneral.Controls.SetChildIndex(Me.txtDetailFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtHeaderFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtReportName, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.grdCheckingAccounts, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.grpPage, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkGrandTotal, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkAutospace, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.panGeneralCheckLayout, 0)
        '
        'chkGrandTotal
        '
        Me.chkGrandTotal.Location = New System.Drawing.Point(17, 240)
        Me.chkGrandTotal.TabStop = False
        Me.chkGrandTotal.Visible = False
        '
        'chkAutospace
        '
        Me.chkAutospace.Location = New System.Drawing.Point(17, 260)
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
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.ReportName
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.vglReports
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(17, 28)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Processing = False
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.SearchMagnifyingGlass
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(752, 24)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReportName.txtEntryValue = CType(resources.GetObject("txtReportName.txtEntryValue"), Object)
        '
        'txtCheckHeight
        '
        Me.txtCheckHeight.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Me.txtCheckHeight.AllowComma = False
        Me.txtCheckHeight.AllowNegatives = False
        Me.txtCheckHeight.DataFieldName = NortaNix.SU.Fields.CheckHeight
        Me.txtCheckHeight.DataTableName = NortaNix.SU.Tables.vglLayouts
        Me.txtCheckHeight.EditType = JalnoRen.SasControls.EditTypes.Ustring
        Me.txtCheckHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtCheckHeight.Incrementable = True
        Me.txtCheckHeight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckHeight.LabelText = "Check Height"
        Me.txtCheckHeight.Location = New System.Drawing.Point(6, 24)
        Me.txtCheckHeight.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtCheckHeight.MaxLength = 5
        Me.txtCheckHeight.Name = "txtCheckHeight"
        Me.txtCheckHeight.Processing = False
        Me.txtCheckHeight.RequiresAdditionalValidation = True
        Me.txtCheckHeight.SasForm = Me
        Me.txtCheckHeight.SearchImage = JalnoRen.SasControls.SearchImages.SearchNumeric
        Me.txtCheckHeight.Size = New System.Drawing.Size(264, 22)
        Me.txtCheckHeight.SuDataControl = Me.dcMainDataControl
        Me.txtCheckHeight.TabIndex = 1
        Me.txtCheckHeight.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'txtStubHeight
        '
        Me.txtStubHeight.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Me.txtStubHeight.AllowComma = False
        Me.txtStubHeight.AllowNegatives = False
        Me.txtStubHeight.AllowZeros = False
        Me.txtStubHeight.DataFieldName = NortaNix.SU.Fields.StubHeight
        Me.txtStubHeight.DataTableName = NortaNix.SU.Tables.vglLayouts
        Me.txtStubHeight.EditType = JalnoRen.SasControls.EditTypes.Ustring
        Me.txtStubHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtStubHeight.Incrementable = True
        Me.txtStubHeight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStubHeight.LabelText = "Stub Height"
        Me.txtStubHeight.Location = New System.Drawing.Point(6, 46)
        Me.txtStubHeight.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtStubHeight.MaxLength = 5
        Me.txtStubHeight.Name = "txtStubHeight"
        Me.txtStubHeight.Processing = False
        Me.txtStubHeight.Required = True
        Me.txtStubHeight.RequiresAdditionalValidation = True
        Me.txtStubHeight.SasForm = Me
        Me.txtStubHeight.SearchImage = JalnoRen.SasControls.SearchImages.SearchNumeric
        Me.txtStubHeight.Size = New System.Drawing.Size(264, 22)
        Me.txtStubHeight.SuDataControl = Me.dcMainDataControl
        Me.txtStubHeight.TabIndex = 2
        Me.txtStubHeight.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'txtStubTopMargin
        '
        Me.txtStubTopMargin.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Me.txtStubTopMargin.AllowComma = False
        Me.txtStubTopMargin.AllowNegatives = False
        Me.txtStubTopMargin.DataFieldName = NortaNix.SU.Fields.StubTopMargin
        Me.txtStubTopMargin.DataTableName = NortaNix.SU.Tables.vglLayouts
        Me.txtStubTopMargin.EditType = JalnoRen.SasControls.EditTypes.Ustring
        Me.txtStubTopMargin.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtStubTopMargin.Incrementable = True
        Me.txtStubTopMargin.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStubTopMargin.LabelText = "Stub Top Margin"
        Me.txtStubTopMargin.Location = New System.Drawing.Point(6, 68)
        Me.txtStubTopMargin.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtStubTopMargin.MaxLength = 5
        Me.txtStubTopMargin.Name = "txtStubTopMargin"
        Me.txtStubTopMargin.Processing = False
        Me.txtStubTopMargin.SasForm = Me
        Me.txtStubTopMargin.SearchImage = JalnoRen.SasControls.SearchImages.SearchNumeric
        Me.txtStubTopMargin.Size = New System.Drawing.Size(264, 22)
        Me.txtStubTopMargin.SuDataControl = Me.dcMainDataControl
        Me.txtStubTopMargin.TabIndex = 3
        Me.txtStubTopMargin.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'grdFields
        '
        Me.grdFields.AllowFiltering = True
        Me.grdFields.AlwaysSelectOnDoubleClick = True
        Me.grdFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFields.DataTableName = NortaNix.SU.Tables.vglViewDefinitionsByModule
        Me.grdFields.DataView = Nothing
        Me.grdFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFields.Editable = JalnoRen.SasControls.GridEditOptions.DoubleClick
        Me.grdFields.EditableGrid = False
        Me.grdFields.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.SearchSelectableGrid
        Me.grdFields.Location = New System.Drawing.Point(0, 0)
        Me.grdFields.Name = "grdFields"
        Me.grdFields.Size = New System.Drawing.Size(309, 449)
        Me.grdFields.TabIndex = 59
        Me.grdFields.Text = "Report Fields"
        '
        'txtCheckLayoutLkUpKey
        '
        Me.txtCheckLayoutLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Me.txtCheckLayoutLkUpKey.DataFieldName = NortaNix.SU.Fields.CheckLayoutLkUpKey
        Me.txtCheckLayoutLkUpKey.DataTableName = NortaNix.SU.Tables.vglLayouts
        Me.txtCheckLayoutLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckLayoutLkUpKey.LabelText = "Check Layout"
        Me.txtCheckLayoutLkUpKey.Location = New System.Drawing.Point(6, 0)
        Me.txtCheckLayoutLkUpKey.MaxLength = 0
        Me.txtCheckLayoutLkUpKey.Name = "txtCheckLayoutLkUpKey"
        Me.txtCheckLayoutLkUpKey.Processing = False
        Me.txtCheckLayoutLkUpKey.Required = True
        Me.txtCheckLayoutLkUpKey.RequiresAdditionalValidation = True
        Me.txtCheckLayoutLkUpKey.SasForm = Me
        Me.txtCheckLayoutLkUpKey.Size = New System.Drawing.Size(335, 24)
        Me.txtCheckLayoutLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckLayoutLkUpKey.TabIndex = 0
        Me.txtCheckLayoutLkUpKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtCheckLayoutLkUpKey.txtEntryValue = CType(resources.GetObject("txtCheckLayoutLkUpKey.txtEntryValue"), Object)
        '
        'panGeneralCheckLayout
        '
        Me.panGeneralCheckLayout.Controls.Add(Me.chkSuppressDetail)
        Me.panGeneralCheckLayout.Controls.Add(Me.chkPrintZeroBalanceChecks)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtStubHeight)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtBankAccountNumberOnDirDepStubs)
        Me.panGeneralCheckLayout.Controls.Add(Me.chkSortByVendorID)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtNumberOfColumns)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtCheckLayoutLkUpKey)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtStubTopMargin)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtCheckHeight)
        Me.panGeneralCheckLayout.Location = New System.Drawing.Point(11, 200)
        Me.panGeneralCheckLayout.Name = "panGeneralCheckLayout"
        Me.panGeneralCheckLayout.Size = New System.Drawing.Size(342, 234)
        Me.panGeneralCheckLayout.TabIndex = 2
        '
        'chkSuppressDetail
        '
        Me.chkSuppressDetail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSuppressDetail.Appearance = Appearance5
        Me.chkSuppressDetail.DataFieldName = NortaNix.SU.Fields.SuppressDetailIfMultiple
        Me.chkSuppressDetail.DataTableName = NortaNix.SU.Tables.vglLayouts
        Me.chkSuppressDetail.InSystemDataChangeFunctions = False
        Me.chkSuppressDetail.Location = New System.Drawing.Point(6, 152)
        Me.chkSuppressDetail.Name = "chkSuppressDetail"
        Me.chkSuppressDetail.Size = New System.Drawing.Size(199, 20)
        Me.chkSuppressDetail.SuDataControl = Me.dcMainDataControl
        Me.chkSuppressDetail.TabIndex = 7
        Me.chkSuppressDetail.Text = "Suppress Detail if Multiple Checks"
        '
        'chkPrintZeroBalanceChecks
        '
        Me.chkPrintZeroBalanceChecks.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPrintZeroBalanceChecks.Appearance = Appearance6
        Me.chkPrintZeroBalanceChecks.DataFieldName = NortaNix.SU.Fields.PrintZeroBalanceChecks
        Me.chkPrintZeroBalanceChecks.DataTableName = NortaNix.SU.Tables.vglLayouts
        Me.chkPrintZeroBalanceChecks.InSystemDataChangeFunctions = False
        Me.chkPrintZeroBalanceChecks.Location = New System.Drawing.Point(6, 132)
        Me.chkPrintZeroBalanceChecks.Name = "chkPrintZeroBalanceChecks"
        Me.chkPrintZeroBalanceChecks.Size = New System.Drawing.Size(199, 20)
        Me.chkPrintZeroBalanceChecks.SuDataControl = Me.dcMainDataControl
        Me.chkPrintZeroBalanceChecks.TabIndex = 6
        Me.chkPrintZeroBalanceChecks.Text = "Print Zero Balance Checks"
        '
        'txtBankAccountNumberOnDirDepStubs
        '
        Me.txtBankAccountNumberOnDirDepStubs.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Me.txtBankAccountNumberOnDirDepStubs.DataFieldName = NortaNix.SU.Fields.BankAccountNumberOnDirectDepositStubs
        Me.txtBankAccountNumberOnDirDepStubs.DataTableName = NortaNix.SU.Tables.vglLayouts
        Me.txtBankAccountNumberOnDirDepStubs.DefaultText = "Do Not Print Bank Account Information"
        Me.txtBankAccountNumberOnDirDepStubs.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBankAccountNumberOnDirDepStubs.LabelPosition = JalnoRen.SasControls.LabelPositions.ComboTopLeft
        Me.txtBankAccountNumberOnDirDepStubs.LabelText = "Bank Account Information on Direct Deposit Stubs"
        Me.txtBankAccountNumberOnDirDepStubs.Location = New System.Drawing.Point(6, 172)
        Me.txtBankAccountNumberOnDirDepStubs.MaxLength = 0
        Me.txtBankAccountNumberOnDirDepStubs.Name = "txtBankAccountNumberOnDirDepStubs"
        Me.txtBankAccountNumberOnDirDepStubs.Processing = False
        Me.txtBankAccountNumberOnDirDepStubs.SasForm = Me
        Me.txtBankAccountNumberOnDirDepStubs.Size = New System.Drawing.Size(309, 45)
        Me.txtBankAccountNumberOnDirDepStubs.SuDataControl = Me.dcMainDataControl
        Me.txtBankAccountNumberOnDirDepStubs.TabIndex = 8
        Me.txtBankAccountNumberOnDirDepStubs.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtBankAccountNumberOnDirDepStubs.txtEntryValue = CType(resources.GetObject("txtBankAccountNumberOnDirDepStubs.txtEntryValue"), Object)
        '
        'chkSortByVendorID
        '
        Me.chkSortByVendorID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Appearance7.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSortByVendorID.Appearance = Appearance7
        Me.chkSortByVendorID.DataFieldName = NortaNix.SU.Fields.SortByVendorID
        Me.chkSortByVendorID.DataTableName = NortaNix.SU.Tables.vglLayouts
        Me.chkSortByVendorID.InSystemDataChangeFunctions = False
        Me.chkSortByVendorID.Location = New System.Drawing.Point(6, 112)
        Me.chkSortByVendorID.Name = "chkSortByVendorID"
        Me.chkSortByVendorID.Size = New System.Drawing.Size(199, 20)
        Me.chkSortByVendorID.SuDataControl = Me.dcMainDataControl
        Me.chkSortByVendorID.TabIndex = 5
        Me.chkSortByVendorID.Text = "Sort by Vendor ID"
        '
        'txtNumberOfColumns
        '
        Me.txtNumberOfColumns.AllowComma = False
        Me.txtNumberOfColumns.AllowDecimals = False
        Me.txtNumberOfColumns.DataFieldName = NortaNix.SU.Fields.Columns
        Me.txtNumberOfColumns.DataTableName = NortaNix.SU.Tables.vglLayoutPageSetup
        Me.txtNumberOfColumns.EditType = JalnoRen.SasControls.EditTypes.Ustring
        Me.txtNumberOfColumns.Incrementable = True
        Me.txtNumberOfColumns.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumberOfColumns.LabelText = "Number of Columns"
        Me.txtNumberOfColumns.Location = New System.Drawing.Point(6, 90)
        Me.txtNumberOfColumns.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtNumberOfColumns.MaxLength = 1
        Me.txtNumberOfColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumberOfColumns.Name = "txtNumberOfColumns"
        Me.txtNumberOfColumns.Processing = False
        Me.txtNumberOfColumns.SasForm = Me
        Me.txtNumberOfColumns.SearchImage = JalnoRen.SasControls.SearchImages.SearchNumeric
        Me.txtNumberOfColumns.Size = New System.Drawing.Size(240, 22)
        Me.txtNumberOfColumns.SuDataControl = Me.dcMainDataControl
        Me.txtNumberOfColumns.TabIndex = 4
        Me.txtNumberOfColumns.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'grdCheckingAccounts
        '
        Me.grdCheckingAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Field
        Me.grdCheckingAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCheckingAccounts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grdCheckingAccounts.DataTableName = NortaNix.SU.Tables.tglCheckingAccounts
        Me.grdCheckingAccounts.DataView = Nothing
        Me.grdCheckingAccounts.ImageList = Me.imgList
        Me.grdCheckingAccounts.Location = New System.Drawing.Point(359, 142)
        Me.grdCheckingAccounts.Name = "grdCheckingAccounts"
        Me.grdCheckingAccounts.Size = New System.Drawing.Size(418, 187)
        Me.grdCheckingAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdCheckingAccounts.TabIndex = 5
        Me.grdCheckingAccounts.Text = "Checking Accounts"
        '
        'frmApCheckSetup
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.AccountsPayable
        Me.Name = "frmApCheckSetup"
        Me.OverrideHelpTopic = "Check_Setup_-_Vendors.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.NextLevel
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SelectNextLevel
        Me.ShowSearchBar = True
        Me.Text = "Check Setup - Vendors"
        Me.WizardType = NortaNix.SU.LookUpValues.WizardTypes.AccountsPayableCheckSetup
        Me.panMainReporFields.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPage.ResumeLayout(False)
        CType(Me.chkDisplayDollarSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panGeneralCheckLayout.ResumeLayout(False)
        CType(Me.chkSuppressDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintZeroBalanceChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSortByVendorID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtReportName As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtCheckHeight As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtStubHeight As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtStubTopMargin As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdFields As JalnoRen.SasControls.SuGrid
    Protected WithEvents txtCheckLayoutLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panGeneralCheckLayout As System.Windows.Forms.Panel
    Protected WithEvents txtNumberOfColumns As JalnoRen.SasControls.SUEntry
    Protected WithEvents chkSortByVendorID As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents txtBankAccountNumberOnDirDepStubs As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdCheckingAccounts As JalnoRen.SasControls.SuGrid
    Protected WithEvents chkSuppressDetail As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chkPrintZeroBalanceChecks As JalnoRen.SasControls.SuCheckBox

End Class
