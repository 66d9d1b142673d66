<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsMORet
    Inherits frmPrStateReports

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsMORet))
        Me.txtPositionCode = New JalnoRen.SasControls.SuComboEntry
        Me.txtMonths = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtDistrictNumber = New JalnoRen.SasControls.SUEntry
        Me.txtDefaultMonths = New JalnoRen.SasControls.SUEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
        Me.txtPartTime = New JalnoRen.SasControls.SuComboEntry
        Me.txtPlanCode = New JalnoRen.SasControls.SuComboEntry
        Me.chkFinal = New JalnoRen.SasControls.SuCheckBox
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFinal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDeducts
        '
        Me.grdDeducts.AllowUserPinning = True
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.chkFinal)
        Me.panInner.Controls.Add(Me.txtPlanCode)
        Me.panInner.Controls.Add(Me.txtPartTime)
        Me.panInner.Controls.Add(Me.txtFiscalYearEnd)
        Me.panInner.Controls.Add(Me.txtDefaultMonths)
        Me.panInner.Controls.Add(Me.txtPositionCode)
        Me.panInner.Controls.Add(Me.txtMonths)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        Me.panInner.Controls.Add(Me.txtDistrictNumber)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
        '
        'txtPositionCode
        '
        Me.txtPositionCode.DataFieldName = NortaNix.SU.Fields.EmplPosition
        Me.txtPositionCode.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.txtPositionCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionCode.LabelText = "Position Code"
        Me.txtPositionCode.Location = New System.Drawing.Point(23, 87)
        Me.txtPositionCode.Name = "txtPositionCode"
        Me.txtPositionCode.SasForm = Me
        Me.txtPositionCode.SearchAddButton = False
        Me.txtPositionCode.SearchEditButton = False
        Me.txtPositionCode.Size = New System.Drawing.Size(408, 24)
        Me.txtPositionCode.SuDataControl = Me.dcMainDataControl
        Me.txtPositionCode.TabIndex = 3
        Me.txtPositionCode.Tag = "EmplRef"
        Me.txtPositionCode.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPositionCode.txtEntryValue = resources.GetObject("txtPositionCode.txtEntryValue")
        '
        'txtMonths
        '
        Me.txtMonths.DataFieldName = NortaNix.SU.Fields.EmplDeclaredMonths
        Me.txtMonths.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.txtMonths.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonths.LabelText = "Months"
        Me.txtMonths.Location = New System.Drawing.Point(23, 111)
        Me.txtMonths.Name = "txtMonths"
        Me.txtMonths.SasForm = Me
        Me.txtMonths.SearchAddButton = False
        Me.txtMonths.SearchEditButton = False
        Me.txtMonths.Size = New System.Drawing.Size(408, 24)
        Me.txtMonths.SuDataControl = Me.dcMainDataControl
        Me.txtMonths.TabIndex = 4
        Me.txtMonths.Tag = "EmplDec"
        Me.txtMonths.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtMonths.txtEntryValue = resources.GetObject("txtMonths.txtEntryValue")
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.PayrollDate
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.JalnoRen_Vb6Month_4byte
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(23, 19)
        Me.txtEndingMonth.MaxLength = 7
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingMonth.txtEntryValue = resources.GetObject("txtEndingMonth.txtEntryValue")
        '
        'txtDistrictNumber
        '
        Me.txtDistrictNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDistrictNumber.DataFieldName = NortaNix.SU.Fields.DistNumber
        Me.txtDistrictNumber.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.txtDistrictNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrictNumber.LabelText = "District Number "
        Me.txtDistrictNumber.Location = New System.Drawing.Point(23, 43)
        Me.txtDistrictNumber.MaxLength = 3
        Me.txtDistrictNumber.Name = "txtDistrictNumber"
        Me.txtDistrictNumber.Required = True
        Me.txtDistrictNumber.RequiresAdditionalValidation = True
        Me.txtDistrictNumber.SasForm = Me
        Me.txtDistrictNumber.SearchImage = JalnoRen.SasControls.SearchImages.SearchEntry
        Me.txtDistrictNumber.Size = New System.Drawing.Size(213, 22)
        Me.txtDistrictNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDistrictNumber.TabIndex = 1
        Me.txtDistrictNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtDefaultMonths
        '
        Me.txtDefaultMonths.AllowComma = False
        Me.txtDefaultMonths.AllowDecimals = False
        Me.txtDefaultMonths.AllowNegatives = False
        Me.txtDefaultMonths.AllowNulls = False
        Me.txtDefaultMonths.AllowZeros = False
        Me.txtDefaultMonths.DataFieldName = NortaNix.SU.Fields.EmplMaxMonths
        Me.txtDefaultMonths.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.txtDefaultMonths.EditType = JalnoRen.SasControls.EditTypes.JalnoRen_Vb6Bound_2Byte
        Me.txtDefaultMonths.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultMonths.LabelText = "Default"
        Me.txtDefaultMonths.Location = New System.Drawing.Point(431, 111)
        Me.txtDefaultMonths.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtDefaultMonths.MaxLength = 2
        Me.txtDefaultMonths.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.txtDefaultMonths.Name = "txtDefaultMonths"
        Me.txtDefaultMonths.Required = True
        Me.txtDefaultMonths.SasForm = Me
        Me.txtDefaultMonths.SearchImage = JalnoRen.SasControls.SearchImages.SearchEntry
        Me.txtDefaultMonths.Size = New System.Drawing.Size(122, 22)
        Me.txtDefaultMonths.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultMonths.TabIndex = 5
        Me.txtDefaultMonths.TextBoxLocation = New System.Drawing.Point(60, 0)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.AllowNulls = False
        Me.txtFiscalYearEnd.AllowZeros = False
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.FiscalEndYear2
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.JalnoRen_Vb6Bound_2Byte
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(23, 65)
        Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2099, 0, 0, 0})
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.SearchEntry
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(213, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 2
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtPartTime
        '
        Me.txtPartTime.DataFieldName = NortaNix.SU.Fields.EmplPartTime
        Me.txtPartTime.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.txtPartTime.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPartTime.LabelText = "Part Time"
        Me.txtPartTime.Location = New System.Drawing.Point(23, 135)
        Me.txtPartTime.Name = "txtPartTime"
        Me.txtPartTime.SasForm = Me
        Me.txtPartTime.SearchAddButton = False
        Me.txtPartTime.SearchEditButton = False
        Me.txtPartTime.Size = New System.Drawing.Size(408, 24)
        Me.txtPartTime.SuDataControl = Me.dcMainDataControl
        Me.txtPartTime.TabIndex = 6
        Me.txtPartTime.Tag = "EmplRef"
        Me.txtPartTime.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPartTime.txtEntryValue = resources.GetObject("txtPartTime.txtEntryValue")
        '
        'txtPlanCode
        '
        Me.txtPlanCode.DataFieldName = NortaNix.SU.Fields.EmplPlanCode
        Me.txtPlanCode.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.txtPlanCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanCode.LabelText = "Plan Code"
        Me.txtPlanCode.Location = New System.Drawing.Point(23, 159)
        Me.txtPlanCode.Name = "txtPlanCode"
        Me.txtPlanCode.SasForm = Me
        Me.txtPlanCode.SearchAddButton = False
        Me.txtPlanCode.SearchEditButton = False
        Me.txtPlanCode.Size = New System.Drawing.Size(408, 24)
        Me.txtPlanCode.SuDataControl = Me.dcMainDataControl
        Me.txtPlanCode.TabIndex = 7
        Me.txtPlanCode.Tag = "EmplRef"
        Me.txtPlanCode.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPlanCode.txtEntryValue = resources.GetObject("txtPlanCode.txtEntryValue")
        '
        'chkFinal
        '
        Me.chkFinal.DataFieldName = NortaNix.SU.Fields.AhSelect
        Me.chkFinal.DataTableName = NortaNix.SU.Tables.rpt_PrStateMORet
        Me.chkFinal.Location = New System.Drawing.Point(23, 183)
        Me.chkFinal.Name = "chkFinal"
        Me.chkFinal.Size = New System.Drawing.Size(153, 20)
        Me.chkFinal.SuDataControl = Me.dcMainDataControl
        Me.chkFinal.TabIndex = 8
        Me.chkFinal.Text = "Final Report"
        '
        'frmPrStateReportsMORet
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsMORet"
        Me.Text = "Missouri Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFinal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkFinal As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPlanCode As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPartTime As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDefaultMonths As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPositionCode As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtMonths As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDistrictNumber As JalnoRen.SasControls.SUEntry

End Class
