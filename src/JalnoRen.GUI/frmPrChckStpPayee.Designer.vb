<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrChckStpPayee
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrChckStpPayee))
        Me.panGeneralCheckLayout = New System.Windows.Forms.Panel()
        Me.txtNumberOfColumns = New JalnoRen.SasControls.SUEntry()
        Me.txtStubHeight = New JalnoRen.SasControls.SUEntry()
        Me.txtBankAccountNumberOnDirDepStubs = New JalnoRen.SasControls.SuComboEntry()
        Me.txtCheckLayoutLkUpKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtStubTopMargin = New JalnoRen.SasControls.SUEntry()
        Me.txtCheckHeight = New JalnoRen.SasControls.SUEntry()
        Me.txtReportName = New JalnoRen.SasControls.SuComboEntry()
        Me.grdCheckingAccounts = New JalnoRen.SasControls.SuGrid()
        Me.grdFields = New JalnoRen.SasControls.SuGrid()
        Me.panMainReporFields.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPage.SuspendLayout()
        Me.panGeneralCheckLayout.SuspendLayout()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panMainReporFields
        '
        Me.panMainReporFields.Controls.Add(Me.grdFields)
        '
        'txtDetailFont
        '
        Me.txtDetailFont.LabelText = "Check Font"
        '
        'txtHeaderFont
        '
        Me.txtHeaderFont.LabelText = "Stub Font"
        '
        'panGeneral
        '
        Me.panGeneral.Controls.Add(Me.grdCheckingAccounts)
        Me.panGeneral.Controls.Add(Me.panGeneralCheckLayout)
        Me.panGeneral.Controls.Add(Me.txtReportName)
        Me.panGeneral.Controls.SetChildIndex(Me.txtHeaderFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtDetailFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkGrandTotal, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkAutospace, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.grpPage, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtReportName, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.panGeneralCheckLayout, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.grdCheckingAccounts, 0)
        '
        'chkGrandTotal
        '
        Me.chkGrandTotal.Visible = False
        '
        'chkAutospace
        '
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
        'panGeneralCheckLayout
        '
        Me.panGeneralCheckLayout.Controls.Add(Me.txtNumberOfColumns)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtStubHeight)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtBankAccountNumberOnDirDepStubs)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtCheckLayoutLkUpKey)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtStubTopMargin)
        Me.panGeneralCheckLayout.Controls.Add(Me.txtCheckHeight)
        Me.panGeneralCheckLayout.Location = New System.Drawing.Point(11, 201)
        Me.panGeneralCheckLayout.Name = "panGeneralCheckLayout"
        Me.panGeneralCheckLayout.Size = New System.Drawing.Size(318, 164)
        Me.panGeneralCheckLayout.TabIndex = 2
        '
        'txtNumberOfColumns
        '
        Me.txtNumberOfColumns.AllowComma = False
        Me.txtNumberOfColumns.AllowDecimals = False
        Me.txtNumberOfColumns.DataFieldName = NortaNix.SU.Fields.vprChecks_NumberOfColumnsOnStub
        Me.txtNumberOfColumns.DataTableName = NortaNix.SU.Tables.vprChecksStubs
        Me.txtNumberOfColumns.EditType = JalnoRen.SasControls.EditTypes.NumericEdit
        Me.txtNumberOfColumns.Incrementable = True
        Me.txtNumberOfColumns.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumberOfColumns.LabelText = "Number of Columns"
        Me.txtNumberOfColumns.Location = New System.Drawing.Point(6, 90)
        Me.txtNumberOfColumns.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtNumberOfColumns.MaxLength = 1
        Me.txtNumberOfColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumberOfColumns.Name = "txtNumberOfColumns"
        Me.txtNumberOfColumns.SasForm = Me
        Me.txtNumberOfColumns.SearchImage = JalnoRen.SasControls.SearchImages.Filter
        Me.txtNumberOfColumns.Size = New System.Drawing.Size(203, 22)
        Me.txtNumberOfColumns.SuDataControl = Me.dcMainDataControl
        Me.txtNumberOfColumns.TabIndex = 4
        Me.txtNumberOfColumns.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtStubHeight
        '
        Me.txtStubHeight.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBlank
        Me.txtStubHeight.AllowComma = False
        Me.txtStubHeight.AllowNegatives = False
        Me.txtStubHeight.AllowZeros = False
        Me.txtStubHeight.DataFieldName = NortaNix.SU.Fields.vprChecks_StubHeight
        Me.txtStubHeight.DataTableName = NortaNix.SU.Tables.vprChecks
        Me.txtStubHeight.EditType = JalnoRen.SasControls.EditTypes.NumericEdit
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
        Me.txtStubHeight.SearchImage = JalnoRen.SasControls.SearchImages.Filter
        Me.txtStubHeight.Size = New System.Drawing.Size(227, 22)
        Me.txtStubHeight.SuDataControl = Me.dcMainDataControl
        Me.txtStubHeight.TabIndex = 2
        Me.txtStubHeight.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtBankAccountNumberOnDirDepStubs
        '
        Me.txtBankAccountNumberOnDirDepStubs.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBlank
        Me.txtBankAccountNumberOnDirDepStubs.DataFieldName = NortaNix.SU.Fields.vprChecks_CheckAccountNumberKey
        Me.txtBankAccountNumberOnDirDepStubs.DataTableName = NortaNix.SU.Tables.vprChecks
        Me.txtBankAccountNumberOnDirDepStubs.DefaultText = "Do Not Print Bank Account Information"
        Me.txtBankAccountNumberOnDirDepStubs.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBankAccountNumberOnDirDepStubs.LabelPosition = JalnoRen.SasControls.LabelPositions.Above
        Me.txtBankAccountNumberOnDirDepStubs.LabelText = "Bank Account Information on Direct Deposit Stubs"
        Me.txtBankAccountNumberOnDirDepStubs.Location = New System.Drawing.Point(6, 112)
        Me.txtBankAccountNumberOnDirDepStubs.MaxLength = 0
        Me.txtBankAccountNumberOnDirDepStubs.Name = "txtBankAccountNumberOnDirDepStubs"
        Me.txtBankAccountNumberOnDirDepStubs.SasForm = Me
        Me.txtBankAccountNumberOnDirDepStubs.Size = New System.Drawing.Size(309, 45)
        Me.txtBankAccountNumberOnDirDepStubs.SuDataControl = Me.dcMainDataControl
        Me.txtBankAccountNumberOnDirDepStubs.TabIndex = 6
        Me.txtBankAccountNumberOnDirDepStubs.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtBankAccountNumberOnDirDepStubs.txtEntryValue = CType(resources.GetObject("txtBankAccountNumberOnDirDepStubs.txtEntryValue"), Object)
        '
        'txtCheckLayoutLkUpKey
        '
        Me.txtCheckLayoutLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBlank
        Me.txtCheckLayoutLkUpKey.DataFieldName = NortaNix.SU.Fields.vprChecks_CheckLayoutLkUpKey
        Me.txtCheckLayoutLkUpKey.DataTableName = NortaNix.SU.Tables.vprChecks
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
        Me.txtStubTopMargin.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBlank
        Me.txtStubTopMargin.AllowComma = False
        Me.txtStubTopMargin.AllowNegatives = False
        Me.txtStubTopMargin.DataFieldName = NortaNix.SU.Fields.vprChecks_StubTopMarginLines
        Me.txtStubTopMargin.DataTableName = NortaNix.SU.Tables.vprChecks
        Me.txtStubTopMargin.EditType = JalnoRen.SasControls.EditTypes.NumericEdit
        Me.txtStubTopMargin.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtStubTopMargin.Incrementable = True
        Me.txtStubTopMargin.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStubTopMargin.LabelText = "Stub Top Margin"
        Me.txtStubTopMargin.Location = New System.Drawing.Point(6, 68)
        Me.txtStubTopMargin.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtStubTopMargin.MaxLength = 5
        Me.txtStubTopMargin.Name = "txtStubTopMargin"
        Me.txtStubTopMargin.SasForm = Me
        Me.txtStubTopMargin.SearchImage = JalnoRen.SasControls.SearchImages.Filter
        Me.txtStubTopMargin.Size = New System.Drawing.Size(227, 22)
        Me.txtStubTopMargin.SuDataControl = Me.dcMainDataControl
        Me.txtStubTopMargin.TabIndex = 3
        Me.txtStubTopMargin.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtCheckHeight
        '
        Me.txtCheckHeight.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBlank
        Me.txtCheckHeight.AllowComma = False
        Me.txtCheckHeight.AllowNegatives = False
        Me.txtCheckHeight.DataFieldName = NortaNix.SU.Fields.vprChecks_CheckHeight
        Me.txtCheckHeight.DataTableName = NortaNix.SU.Tables.vprChecks
        Me.txtCheckHeight.EditType = JalnoRen.SasControls.EditTypes.NumericEdit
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
        Me.txtCheckHeight.SearchImage = JalnoRen.SasControls.SearchImages.Filter
        Me.txtCheckHeight.Size = New System.Drawing.Size(227, 22)
        Me.txtCheckHeight.SuDataControl = Me.dcMainDataControl
        Me.txtCheckHeight.TabIndex = 1
        Me.txtCheckHeight.TextBoxLocation = New System.Drawing.Point(148, 0)
        '
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.vrptReports_Name
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.vrptReports
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(11, 25)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(760, 24)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReportName.txtEntryValue = CType(resources.GetObject("txtReportName.txtEntryValue"), Object)
        '
        'grdCheckingAccounts
        '
        Me.grdCheckingAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBlank
        Me.grdCheckingAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCheckingAccounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdCheckingAccounts.DataTableName = NortaNix.SU.Tables.vprCheckAccountNumbers
        Me.grdCheckingAccounts.DataView = Nothing
        Me.grdCheckingAccounts.ImageList = Me.imgList
        Me.grdCheckingAccounts.Location = New System.Drawing.Point(333, 137)
        Me.grdCheckingAccounts.Name = "grdCheckingAccounts"
        Me.grdCheckingAccounts.Size = New System.Drawing.Size(438, 50)
        Me.grdCheckingAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdCheckingAccounts.TabIndex = 5
        Me.grdCheckingAccounts.Text = "Checking Accounts"
        '
        'grdFields
        '
        Me.grdFields.AllowFiltering = True
        Me.grdFields.AlwaysSelectOnDoubleClick = True
        Me.grdFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFields.DataTableName = NortaNix.SU.Tables.vReportFieldsToInsert
        Me.grdFields.DataView = Nothing
        Me.grdFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFields.Editable = JalnoRen.SasControls.GridEditOptions.ReadOnly
        Me.grdFields.EditableGrid = False
        Me.grdFields.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.SelectSearch
        Me.grdFields.Location = New System.Drawing.Point(0, 0)
        Me.grdFields.Name = "grdFields"
        Me.grdFields.Size = New System.Drawing.Size(309, 449)
        Me.grdFields.TabIndex = 61
        Me.grdFields.Text = "Report Fields"
        '
        'frmPrChckStpPayee
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Checks
        Me.Name = "frmPrChckStpPayee"
        Me.OverrideHelpTopic = "Check_Setup_-_Payees.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.vReportsSP
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].vReportWizardReportGroupingDistinctSP
        Me.ShowSearchBar = True
        Me.Text = "Check Setup - Payees"
        Me.WizardType = NortaNix.SU.LookUpValues.WizardTypes.ChecksPayee
        Me.panMainReporFields.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPage.ResumeLayout(False)
        Me.panGeneralCheckLayout.ResumeLayout(False)
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panGeneralCheckLayout As System.Windows.Forms.Panel
    Protected WithEvents txtStubHeight As SasControls.SUEntry
    Protected WithEvents txtBankAccountNumberOnDirDepStubs As SasControls.SuComboEntry
    Protected WithEvents txtCheckLayoutLkUpKey As SasControls.SuComboEntry
    Protected WithEvents txtStubTopMargin As SasControls.SUEntry
    Protected WithEvents txtCheckHeight As SasControls.SUEntry
    Friend WithEvents txtReportName As SasControls.SuComboEntry
    Friend WithEvents grdCheckingAccounts As SasControls.SuGrid
    Friend WithEvents grdFields As SasControls.SuGrid
    Protected WithEvents txtNumberOfColumns As SasControls.SUEntry

End Class
