<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrCheckWritingSoftwareSetup
    Inherits JalnoRen.GUI.frmSuWizardBaseFunction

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrCheckWritingSoftwareSetup))
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.SuCheckBox1 = New JalnoRen.SasControls.SuCheckBox
        Me.txtStubCustomFieldKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtSortCustomFieldKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBankAccountNumberOnDirDepStubs = New JalnoRen.SasControls.SuComboEntry
        Me.chkPrintZeroBalanceChecks = New JalnoRen.SasControls.SuCheckBox
        Me.grdCheckingAccounts = New JalnoRen.SasControls.SuGrid
        Me.txtReportName = New JalnoRen.SasControls.SuComboEntry
        Me.dlgChecksSave = New System.Windows.Forms.SaveFileDialog
        Me.panInner.SuspendLayout()
        CType(Me.SuCheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintZeroBalanceChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = ""
        Me.dcMainDataControl.MainDataGroup = ""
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
        'panInner
        '
        Me.panInner.Controls.Add(Me.SuCheckBox1)
        Me.panInner.Controls.Add(Me.txtStubCustomFieldKey)
        Me.panInner.Controls.Add(Me.txtSortCustomFieldKey)
        Me.panInner.Controls.Add(Me.txtBankAccountNumberOnDirDepStubs)
        Me.panInner.Controls.Add(Me.chkPrintZeroBalanceChecks)
        Me.panInner.Controls.Add(Me.grdCheckingAccounts)
        Me.panInner.Controls.Add(Me.txtReportName)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(648, 447)
        Me.panInner.TabIndex = 0
        '
        'SuCheckBox1
        '
        Me.SuCheckBox1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.HasActive
        Appearance9.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.SuCheckBox1.Appearance = Appearance9
        Me.SuCheckBox1.DataFieldName = NortaNix.SU.Fields.PrintMiddleInitial
        Me.SuCheckBox1.DataTableName = NortaNix.SU.Tables.PrCheckWritingSoftware
        Me.SuCheckBox1.Location = New System.Drawing.Point(12, 107)
        Me.SuCheckBox1.Name = "SuCheckBox1"
        Me.SuCheckBox1.Size = New System.Drawing.Size(162, 20)
        Me.SuCheckBox1.SuDataControl = Me.dcMainDataControl
        Me.SuCheckBox1.TabIndex = 7
        Me.SuCheckBox1.Text = "Print Middle Initial"
        '
        'txtStubCustomFieldKey
        '
        Me.txtStubCustomFieldKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.HasActive
        Me.txtStubCustomFieldKey.DataFieldName = NortaNix.SU.Fields.StubCustomFieldKey
        Me.txtStubCustomFieldKey.DataTableName = NortaNix.SU.Tables.PrCheckWritingSoftware
        Me.txtStubCustomFieldKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStubCustomFieldKey.LabelText = "Sort Group to Print on Stub"
        Me.txtStubCustomFieldKey.Location = New System.Drawing.Point(12, 63)
        Me.txtStubCustomFieldKey.MaxLength = 0
        Me.txtStubCustomFieldKey.Name = "txtStubCustomFieldKey"
        Me.txtStubCustomFieldKey.Required = True
        Me.txtStubCustomFieldKey.SasForm = Me
        Me.txtStubCustomFieldKey.Size = New System.Drawing.Size(310, 24)
        Me.txtStubCustomFieldKey.SuDataControl = Me.dcMainDataControl
        Me.txtStubCustomFieldKey.TabIndex = 3
        Me.txtStubCustomFieldKey.TextBoxLocation = New System.Drawing.Point(148, 0)
        Me.txtStubCustomFieldKey.txtEntryValue = CType(resources.GetObject("txtStubCustomFieldKey.txtEntryValue"), Object)
        '
        'txtSortCustomFieldKey
        '
        Me.txtSortCustomFieldKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.HasActive
        Me.txtSortCustomFieldKey.DataFieldName = NortaNix.SU.Fields.SortCustomFieldKey
        Me.txtSortCustomFieldKey.DataTableName = NortaNix.SU.Tables.PrCheckWritingSoftware
        Me.txtSortCustomFieldKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSortCustomFieldKey.LabelText = "Sort Checks by Sort Group "
        Me.txtSortCustomFieldKey.Location = New System.Drawing.Point(12, 39)
        Me.txtSortCustomFieldKey.MaxLength = 0
        Me.txtSortCustomFieldKey.Name = "txtSortCustomFieldKey"
        Me.txtSortCustomFieldKey.Required = True
        Me.txtSortCustomFieldKey.SasForm = Me
        Me.txtSortCustomFieldKey.Size = New System.Drawing.Size(310, 24)
        Me.txtSortCustomFieldKey.SuDataControl = Me.dcMainDataControl
        Me.txtSortCustomFieldKey.TabIndex = 1
        Me.txtSortCustomFieldKey.TextBoxLocation = New System.Drawing.Point(148, 0)
        Me.txtSortCustomFieldKey.txtEntryValue = CType(resources.GetObject("txtSortCustomFieldKey.txtEntryValue"), Object)
        '
        'txtBankAccountNumberOnDirDepStubs
        '
        Me.txtBankAccountNumberOnDirDepStubs.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.HasActive
        Me.txtBankAccountNumberOnDirDepStubs.DataFieldName = NortaNix.SU.Fields.BankAccountNumberOnDirectDepStub
        Me.txtBankAccountNumberOnDirDepStubs.DataTableName = NortaNix.SU.Tables.PrCheckWritingSoftware
        Me.txtBankAccountNumberOnDirDepStubs.DefaultText = "Do Not Print Bank Account Information"
        Me.txtBankAccountNumberOnDirDepStubs.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBankAccountNumberOnDirDepStubs.LabelPosition = JalnoRen.SasControls.LabelPositions.Above
        Me.txtBankAccountNumberOnDirDepStubs.LabelText = "Bank Account Information on Direct Deposit Stubs"
        Me.txtBankAccountNumberOnDirDepStubs.Location = New System.Drawing.Point(12, 127)
        Me.txtBankAccountNumberOnDirDepStubs.MaxLength = 0
        Me.txtBankAccountNumberOnDirDepStubs.Name = "txtBankAccountNumberOnDirDepStubs"
        Me.txtBankAccountNumberOnDirDepStubs.SasForm = Me
        Me.txtBankAccountNumberOnDirDepStubs.Size = New System.Drawing.Size(309, 45)
        Me.txtBankAccountNumberOnDirDepStubs.SuDataControl = Me.dcMainDataControl
        Me.txtBankAccountNumberOnDirDepStubs.TabIndex = 5
        Me.txtBankAccountNumberOnDirDepStubs.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtBankAccountNumberOnDirDepStubs.txtEntryValue = CType(resources.GetObject("txtBankAccountNumberOnDirDepStubs.txtEntryValue"), Object)
        '
        'chkPrintZeroBalanceChecks
        '
        Me.chkPrintZeroBalanceChecks.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.HasActive
        Appearance10.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPrintZeroBalanceChecks.Appearance = Appearance10
        Me.chkPrintZeroBalanceChecks.DataFieldName = NortaNix.SU.Fields.PrintEmployeeId
        Me.chkPrintZeroBalanceChecks.DataTableName = NortaNix.SU.Tables.PrCheckWritingSoftware
        Me.chkPrintZeroBalanceChecks.Location = New System.Drawing.Point(12, 87)
        Me.chkPrintZeroBalanceChecks.Name = "chkPrintZeroBalanceChecks"
        Me.chkPrintZeroBalanceChecks.Size = New System.Drawing.Size(162, 20)
        Me.chkPrintZeroBalanceChecks.SuDataControl = Me.dcMainDataControl
        Me.chkPrintZeroBalanceChecks.TabIndex = 4
        Me.chkPrintZeroBalanceChecks.Text = "Print Employee ID on Stub"
        '
        'grdCheckingAccounts
        '
        Me.grdCheckingAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.HasActive
        Me.grdCheckingAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCheckingAccounts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grdCheckingAccounts.DataTableName = NortaNix.SU.Tables.PrBankAccounts
        Me.grdCheckingAccounts.DataView = Nothing
        Me.grdCheckingAccounts.ImageList = Me.imgList
        Me.grdCheckingAccounts.Location = New System.Drawing.Point(3, 189)
        Me.grdCheckingAccounts.Name = "grdCheckingAccounts"
        Me.grdCheckingAccounts.Size = New System.Drawing.Size(642, 255)
        Me.grdCheckingAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdCheckingAccounts.TabIndex = 6
        Me.grdCheckingAccounts.Text = "Checking Accounts"
        '
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.ReportName
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.Custom
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(12, 15)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(623, 24)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(148, 0)
        Me.txtReportName.txtEntryValue = CType(resources.GetObject("txtReportName.txtEntryValue"), Object)
        '
        'dlgChecksSave
        '
        Me.dlgChecksSave.FileName = "PRCHECK"
        Me.dlgChecksSave.Filter = "All files|*.*"
        '
        'frmPrCheckWritingSoftwareSetup
        '
        Me.ClientSize = New System.Drawing.Size(648, 517)
        Me.Controls.Add(Me.panInner)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Payroll
        Me.Name = "frmPrCheckWritingSoftwareSetup"
        Me.PrintableGrid = Me.grdCheckingAccounts
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PrCheckWritingSoftware
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.PrCheckWritingSoftware
        Me.Text = "Check Writing Software"
        Me.WizardType = NortaNix.SU.LookUpValues.WizardTypes.CheckWritingSoftware
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.SuCheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintZeroBalanceChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdCheckingAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtReportName As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtStubCustomFieldKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtSortCustomFieldKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtBankAccountNumberOnDirDepStubs As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents chkPrintZeroBalanceChecks As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents dlgChecksSave As System.Windows.Forms.SaveFileDialog
    Protected WithEvents SuCheckBox1 As JalnoRen.SasControls.SuCheckBox
End Class
