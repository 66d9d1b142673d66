<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPrCheckCalc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrCheckCalc))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdTaxes = New JalnoRen.SasControls.SuGrid
        Me.grdDeductions = New JalnoRen.SasControls.SuGrid
        Me.grdWages = New JalnoRen.SasControls.SuGrid
        Me.panEmployee = New System.Windows.Forms.Panel
        Me.txtNetCheck = New JalnoRen.SasControls.SUEntry
        Me.txtTaxPayPeriodsPerYear = New JalnoRen.SasControls.SUEntry
        Me.txtDeductionFrequencyLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTaxYear = New JalnoRen.SasControls.SUEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
        Me.txtEntityKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeductions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panEmployee.SuspendLayout()
        Me.SuspendLayout()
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
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grdTaxes)
        Me.panInner.Controls.Add(Me.grdDeductions)
        Me.panInner.Controls.Add(Me.grdWages)
        Me.panInner.Controls.Add(Me.panEmployee)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(1008, 662)
        Me.panInner.TabIndex = 0
        '
        'grdTaxes
        '
        Me.grdTaxes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PrimaryKeyParents
        Me.grdTaxes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTaxes.DataTableName = NortaNix.SU.Tables.PrEmployeeTax
        Me.grdTaxes.DataView = Nothing
        Me.grdTaxes.Location = New System.Drawing.Point(0, 218)
        Me.grdTaxes.Name = "grdTaxes"
        Me.grdTaxes.Size = New System.Drawing.Size(1005, 80)
        Me.grdTaxes.SuDataControl = Me.dcMainDataControl
        Me.grdTaxes.TabIndex = 3
        Me.grdTaxes.Text = "Taxes"
        '
        'grdDeductions
        '
        Me.grdDeductions.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PrimaryKeyParents
        Me.grdDeductions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDeductions.DataTableName = NortaNix.SU.Tables.PrEmployeeDeduction
        Me.grdDeductions.DataView = Nothing
        Me.grdDeductions.Location = New System.Drawing.Point(0, 138)
        Me.grdDeductions.Name = "grdDeductions"
        Me.grdDeductions.Size = New System.Drawing.Size(1005, 80)
        Me.grdDeductions.SuDataControl = Me.dcMainDataControl
        Me.grdDeductions.TabIndex = 2
        Me.grdDeductions.Text = "Deductions"
        '
        'grdWages
        '
        Me.grdWages.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PrimaryKeyParents
        Me.grdWages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdWages.DataTableName = NortaNix.SU.Tables.PrEmployeeWage
        Me.grdWages.DataView = Nothing
        Me.grdWages.Location = New System.Drawing.Point(0, 58)
        Me.grdWages.Name = "grdWages"
        Me.grdWages.Size = New System.Drawing.Size(1005, 80)
        Me.grdWages.SuDataControl = Me.dcMainDataControl
        Me.grdWages.TabIndex = 1
        Me.grdWages.Text = "Wages"
        '
        'panEmployee
        '
        Me.panEmployee.Controls.Add(Me.txtNetCheck)
        Me.panEmployee.Controls.Add(Me.txtTaxPayPeriodsPerYear)
        Me.panEmployee.Controls.Add(Me.txtDeductionFrequencyLkUpKey)
        Me.panEmployee.Controls.Add(Me.txtTaxYear)
        Me.panEmployee.Controls.Add(Me.txtFiscalYearEnd)
        Me.panEmployee.Controls.Add(Me.txtEntityKey)
        Me.panEmployee.Location = New System.Drawing.Point(0, 0)
        Me.panEmployee.Name = "panEmployee"
        Me.panEmployee.Size = New System.Drawing.Size(817, 58)
        Me.panEmployee.TabIndex = 0
        '
        'txtNetCheck
        '
        Me.txtNetCheck.Editable = False
        Me.txtNetCheck.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtNetCheck.IgnoreEdit = True
        Me.txtNetCheck.IgnoreSave = True
        Me.txtNetCheck.IgnoreValidate = True
        Me.txtNetCheck.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNetCheck.LabelText = "Net Check"
        Me.txtNetCheck.Location = New System.Drawing.Point(12, 30)
        Me.txtNetCheck.Name = "txtNetCheck"
        Me.txtNetCheck.SasForm = Me
        Me.txtNetCheck.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtNetCheck.Size = New System.Drawing.Size(222, 22)
        Me.txtNetCheck.SuDataControl = Me.dcMainDataControl
        Me.txtNetCheck.TabIndex = 5
        Me.txtNetCheck.TabStop = False
        Me.txtNetCheck.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtNetCheck.TextBoxReadOnly = True
        '
        'txtTaxPayPeriodsPerYear
        '
        Me.txtTaxPayPeriodsPerYear.AllowComma = False
        Me.txtTaxPayPeriodsPerYear.AllowNegatives = False
        Me.txtTaxPayPeriodsPerYear.DataFieldName = NortaNix.SU.Fields.PrEmployeeTaxPayPeriodsPerYear
        Me.txtTaxPayPeriodsPerYear.DataTableName = NortaNix.SU.Tables.PrEmployeeTaxSetting
        Me.txtTaxPayPeriodsPerYear.Decimals = CType(0, Byte)
        Me.txtTaxPayPeriodsPerYear.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtTaxPayPeriodsPerYear.FieldSequence = CType(11, Short)
        Me.txtTaxPayPeriodsPerYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxPayPeriodsPerYear.LabelText = "Tax Pay Periods Per Year"
        Me.txtTaxPayPeriodsPerYear.Location = New System.Drawing.Point(451, 30)
        Me.txtTaxPayPeriodsPerYear.MaxLength = 2
        Me.txtTaxPayPeriodsPerYear.Name = "txtTaxPayPeriodsPerYear"
        Me.txtTaxPayPeriodsPerYear.SasForm = Me
        Me.txtTaxPayPeriodsPerYear.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtTaxPayPeriodsPerYear.Size = New System.Drawing.Size(221, 22)
        Me.txtTaxPayPeriodsPerYear.SuDataControl = Me.dcMainDataControl
        Me.txtTaxPayPeriodsPerYear.TabIndex = 4
        Me.txtTaxPayPeriodsPerYear.TextBoxLocation = New System.Drawing.Point(160, 0)
        '
        'txtDeductionFrequencyLkUpKey
        '
        Me.txtDeductionFrequencyLkUpKey.CompositeKey = True
        Me.txtDeductionFrequencyLkUpKey.DataFieldName = NortaNix.SU.Fields.PrEmployeeDeductionDeductionFrequencyLkUpKey
        Me.txtDeductionFrequencyLkUpKey.DefaultText = "0"
        Me.txtDeductionFrequencyLkUpKey.FieldSequence = CType(2, Short)
        Me.txtDeductionFrequencyLkUpKey.IDColumn = True
        Me.txtDeductionFrequencyLkUpKey.IgnoreAddNew = True
        Me.txtDeductionFrequencyLkUpKey.IgnoreEdit = True
        Me.txtDeductionFrequencyLkUpKey.IgnoreSave = True
        Me.txtDeductionFrequencyLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionFrequencyLkUpKey.LabelText = "Week Number for Deductions"
        Me.txtDeductionFrequencyLkUpKey.Location = New System.Drawing.Point(451, 6)
        Me.txtDeductionFrequencyLkUpKey.MaxLength = 0
        Me.txtDeductionFrequencyLkUpKey.Name = "txtDeductionFrequencyLkUpKey"
        Me.txtDeductionFrequencyLkUpKey.Required = True
        Me.txtDeductionFrequencyLkUpKey.SasForm = Me
        Me.txtDeductionFrequencyLkUpKey.Size = New System.Drawing.Size(355, 24)
        Me.txtDeductionFrequencyLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionFrequencyLkUpKey.TabIndex = 2
        Me.txtDeductionFrequencyLkUpKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtDeductionFrequencyLkUpKey.txtEntryValue = CType(resources.GetObject("txtDeductionFrequencyLkUpKey.txtEntryValue"), Object)
        '
        'txtTaxYear
        '
        Me.txtTaxYear.AllowComma = False
        Me.txtTaxYear.AllowDecimals = False
        Me.txtTaxYear.AllowNegatives = False
        Me.txtTaxYear.AllowZeros = False
        Me.txtTaxYear.DataFieldName = NortaNix.SU.Fields.PrFiscalTaxYear
        Me.txtTaxYear.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtTaxYear.IgnoreAddNew = True
        Me.txtTaxYear.IgnoreEdit = True
        Me.txtTaxYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxYear.LabelText = "Tax Year"
        Me.txtTaxYear.Location = New System.Drawing.Point(281, 28)
        Me.txtTaxYear.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtTaxYear.MaxLength = 4
        Me.txtTaxYear.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtTaxYear.Name = "txtTaxYear"
        Me.txtTaxYear.Required = True
        Me.txtTaxYear.SasForm = Me
        Me.txtTaxYear.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtTaxYear.Size = New System.Drawing.Size(158, 22)
        Me.txtTaxYear.SuDataControl = Me.dcMainDataControl
        Me.txtTaxYear.TabIndex = 3
        Me.txtTaxYear.TextBoxLocation = New System.Drawing.Point(90, 0)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.AllowZeros = False
        Me.txtFiscalYearEnd.CompositeKey = True
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.GlFiscalYearEnd
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtFiscalYearEnd.IDColumn = True
        Me.txtFiscalYearEnd.IgnoreAddNew = True
        Me.txtFiscalYearEnd.IgnoreEdit = True
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(281, 6)
        Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(158, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 1
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(90, 0)
        '
        'txtEntityKey
        '
        Me.txtEntityKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityKey.CompositeKey = True
        Me.txtEntityKey.DataFieldName = NortaNix.SU.Fields.GlComboEntryValue
        Me.txtEntityKey.EditType = JalnoRen.SasControls.EditTypes.FormSecured
        Me.txtEntityKey.IDColumn = True
        Me.txtEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityKey.LabelText = "Employee ID"
        Me.txtEntityKey.Location = New System.Drawing.Point(12, 6)
        Me.txtEntityKey.MaxLength = 10
        Me.txtEntityKey.Name = "txtEntityKey"
        Me.txtEntityKey.Required = True
        Me.txtEntityKey.SasForm = Me
        Me.txtEntityKey.SearchImage = JalnoRen.SasControls.SearchImages.Employee
        Me.txtEntityKey.SearchPerform = False
        Me.txtEntityKey.Size = New System.Drawing.Size(257, 24)
        Me.txtEntityKey.SuDataControl = Me.dcMainDataControl
        Me.txtEntityKey.TabIndex = 0
        Me.txtEntityKey.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtEntityKey.txtEntryValue = CType(resources.GetObject("txtEntityKey.txtEntryValue"), Object)
        '
        'frmPrCheckCalc
        '
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.GlComboEntryValue
        Me.Name = "frmPrCheckCalc"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.prPrEmployee_siComboCheckCalc
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.prPrEmployee_siCheckCalc
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.prPrPayrollBatch_sp_PRCheckCalc
        Me.ShowRepeatBar = False
        Me.Text = "Employee Check Calculation"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeductions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panEmployee.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents panEmployee As System.Windows.Forms.Panel
    Friend WithEvents txtEntityKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTaxYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDeductionFrequencyLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdTaxes As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDeductions As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdWages As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtTaxPayPeriodsPerYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNetCheck As JalnoRen.SasControls.SUEntry
End Class
