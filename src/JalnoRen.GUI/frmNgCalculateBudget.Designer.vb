<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNgCalculateBudget
    Inherits frmNgMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgCalculateBudget))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.chkIncludeOvertime = New JalnoRen.SasControls.SuCheckBox
        Me.txtTaxYear = New JalnoRen.SasControls.SUEntry
        Me.txtPackageKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBudgetBatchKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDeductionFrequencyLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.grdWeekNumbers = New JalnoRen.SasControls.SuGrid
        CType(Me.chkIncludeOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdWeekNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'chkIncludeOvertime
        '
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkIncludeOvertime.Appearance = Appearance1
        Me.chkIncludeOvertime.DataFieldName = NortaNix.SU.Fields.ppUseOvertimeCode
        Me.chkIncludeOvertime.DataTableName = NortaNix.SU.Tables.pr_Package
        Me.chkIncludeOvertime.Enabled = False
        Me.chkIncludeOvertime.Location = New System.Drawing.Point(10, 133)
        Me.chkIncludeOvertime.Name = "chkIncludeOvertime"
        Me.chkIncludeOvertime.Size = New System.Drawing.Size(199, 20)
        Me.chkIncludeOvertime.SuDataControl = Me.dcMainDataControl
        Me.chkIncludeOvertime.TabIndex = 5
        Me.chkIncludeOvertime.Text = "Include Overtime Pay Codes"
        Me.chkIncludeOvertime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkIncludeOvertime.Visible = False
        '
        'txtTaxYear
        '
        Me.txtTaxYear.AllowComma = False
        Me.txtTaxYear.AllowDecimals = False
        Me.txtTaxYear.AllowNegatives = False
        Me.txtTaxYear.AllowZeros = False
        Me.txtTaxYear.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtTaxYear.IgnoreEdit = True
        Me.txtTaxYear.IgnoreSave = True
        Me.txtTaxYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxYear.LabelText = "Tax Year"
        Me.txtTaxYear.Location = New System.Drawing.Point(10, 87)
        Me.txtTaxYear.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtTaxYear.MaxLength = 4
        Me.txtTaxYear.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtTaxYear.Name = "txtTaxYear"
        Me.txtTaxYear.Required = True
        Me.txtTaxYear.SasForm = Me
        Me.txtTaxYear.SearchImage = JalnoRen.SasControls.SearchImages.imgSearch
        Me.txtTaxYear.Size = New System.Drawing.Size(253, 22)
        Me.txtTaxYear.SuDataControl = Me.dcMainDataControl
        Me.txtTaxYear.TabIndex = 3
        Me.txtTaxYear.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'txtPackageKey
        '
        Me.txtPackageKey.DataFieldName = NortaNix.SU.Fields.paPackageKey
        Me.txtPackageKey.DataTableName = NortaNix.SU.Tables.pr_Package
        Me.txtPackageKey.EditType = JalnoRen.SasControls.EditTypes.DefaultView
        Me.txtPackageKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageKey.LabelText = "Package ID"
        Me.txtPackageKey.Location = New System.Drawing.Point(10, 63)
        Me.txtPackageKey.MaxLength = 0
        Me.txtPackageKey.Name = "txtPackageKey"
        Me.txtPackageKey.Required = True
        Me.txtPackageKey.SasForm = Me
        Me.txtPackageKey.Size = New System.Drawing.Size(347, 24)
        Me.txtPackageKey.SuDataControl = Me.dcMainDataControl
        Me.txtPackageKey.TabIndex = 2
        Me.txtPackageKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtPackageKey.txtEntryValue = resources.GetObject("txtPackageKey.txtEntryValue")
        '
        'txtBudgetBatchKey
        '
        Me.txtBudgetBatchKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBudgetBatchKey.DataFieldName = NortaNix.SU.Fields.BudgetBatchKey
        Me.txtBudgetBatchKey.DataTableName = NortaNix.SU.Tables.pr_Batch
        Me.txtBudgetBatchKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBudgetBatchKey.LabelText = "Budget Batch Description"
        Me.txtBudgetBatchKey.Location = New System.Drawing.Point(10, 39)
        Me.txtBudgetBatchKey.MaxLength = 50
        Me.txtBudgetBatchKey.Name = "txtBudgetBatchKey"
        Me.txtBudgetBatchKey.Required = True
        Me.txtBudgetBatchKey.SasForm = Me
        Me.txtBudgetBatchKey.Size = New System.Drawing.Size(584, 24)
        Me.txtBudgetBatchKey.SuDataControl = Me.dcMainDataControl
        Me.txtBudgetBatchKey.TabIndex = 1
        Me.txtBudgetBatchKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtBudgetBatchKey.txtEntryValue = resources.GetObject("txtBudgetBatchKey.txtEntryValue")
        Me.txtBudgetBatchKey.ValidationMessageReference = Nothing
        '
        'txtDeductionFrequencyLkUpKey
        '
        Me.txtDeductionFrequencyLkUpKey.DataFieldName = NortaNix.SU.Fields.paDeductionFreqLkupKey
        Me.txtDeductionFrequencyLkUpKey.DataTableName = NortaNix.SU.Tables.pr_PackagePeriodNumber
        Me.txtDeductionFrequencyLkUpKey.DefaultText = "Every Pay Period"
        Me.txtDeductionFrequencyLkUpKey.FieldSequence = CType(2, Short)
        Me.txtDeductionFrequencyLkUpKey.IgnoreEdit = True
        Me.txtDeductionFrequencyLkUpKey.IgnoreSave = True
        Me.txtDeductionFrequencyLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionFrequencyLkUpKey.LabelText = "Week Number for Deductions"
        Me.txtDeductionFrequencyLkUpKey.Location = New System.Drawing.Point(10, 109)
        Me.txtDeductionFrequencyLkUpKey.Name = "txtDeductionFrequencyLkUpKey"
        Me.txtDeductionFrequencyLkUpKey.Required = True
        Me.txtDeductionFrequencyLkUpKey.SasForm = Me
        Me.txtDeductionFrequencyLkUpKey.Size = New System.Drawing.Size(347, 24)
        Me.txtDeductionFrequencyLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionFrequencyLkUpKey.TabIndex = 4
        Me.txtDeductionFrequencyLkUpKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtDeductionFrequencyLkUpKey.txtEntryValue = resources.GetObject("txtDeductionFrequencyLkUpKey.txtEntryValue")
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.btBatchDescription
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.pr_Batch
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Calculate Budget Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(10, 17)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.imgSearch
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(604, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 22)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.AutoScroll = True
        Me.splMain.Panel1.Controls.Add(Me.chkIncludeOvertime)
        Me.splMain.Panel1.Controls.Add(Me.txtTaxYear)
        Me.splMain.Panel1.Controls.Add(Me.txtBatchDescription)
        Me.splMain.Panel1.Controls.Add(Me.txtPackageKey)
        Me.splMain.Panel1.Controls.Add(Me.txtDeductionFrequencyLkUpKey)
        Me.splMain.Panel1.Controls.Add(Me.txtBudgetBatchKey)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdWeekNumbers)
        Me.splMain.Size = New System.Drawing.Size(963, 331)
        Me.splMain.SplitterDistance = 633
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'grdWeekNumbers
        '
        Me.grdWeekNumbers.AddBlankLine = True
        Me.grdWeekNumbers.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.none
        Me.grdWeekNumbers.DataTableName = NortaNix.SU.Tables.pr_PackagePeriodNumber
        Me.grdWeekNumbers.DataView = Nothing
        Me.grdWeekNumbers.DeleteButton = True
        Me.grdWeekNumbers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWeekNumbers.ImageList = Me.imgList
        Me.grdWeekNumbers.Location = New System.Drawing.Point(0, 0)
        Me.grdWeekNumbers.Name = "grdWeekNumbers"
        Me.grdWeekNumbers.NonDuplicableFieldName = NortaNix.SU.Fields.paPeriodOrder
        Me.grdWeekNumbers.Size = New System.Drawing.Size(322, 327)
        Me.grdWeekNumbers.SortColumns = 2
        Me.grdWeekNumbers.SuDataControl = Me.dcMainDataControl
        Me.grdWeekNumbers.TabIndex = 0
        Me.grdWeekNumbers.Text = "Deduction Week Numbers"
        Me.grdWeekNumbers.ValidationRequiresAdditional = True
        '
        'frmNgCalculateBudget
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.BudgetCalculation
        Me.ClientSize = New System.Drawing.Size(963, 401)
        Me.Controls.Add(Me.splMain)
        Me.IdFieldName = NortaNix.SU.Fields.btBatchDescription
        Me.KeyFieldName = NortaNix.SU.Fields.btBatchKey
        Me.Name = "frmNgCalculateBudget"
        Me.PrintableGrid = Me.grdWeekNumbers
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.spr_SearchCalculateBudgetBatchMaint
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].spr_SelectCalculateBudgetBatchMaint
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Calculate Budget Batch Search"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Calculate Budget"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.chkIncludeOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.grdWeekNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtDeductionFrequencyLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdWeekNumbers As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtBudgetBatchKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPackageKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTaxYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkIncludeOvertime As JalnoRen.SasControls.SuCheckBox

End Class
