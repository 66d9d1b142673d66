<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsSDRet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsSDRet))
        Me.txtEmpleePrior = New JalnoRen.SasControls.SUEntry
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployerNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEmplyrPrior = New JalnoRen.SasControls.SUEntry
        Me.txtEmplyrDeficiency = New JalnoRen.SasControls.SUEntry
        Me.txtPmytMethod = New JalnoRen.SasControls.SuComboEntry
        Me.txtPmtDate = New JalnoRen.SasControls.SuDateEntry
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDeducts
        '
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        Me.grdHoursWorked.Size = New System.Drawing.Size(780, 518)
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtPmtDate)
        Me.panInner.Controls.Add(Me.txtPmytMethod)
        Me.panInner.Controls.Add(Me.txtEmplyrDeficiency)
        Me.panInner.Controls.Add(Me.txtEmplyrPrior)
        Me.panInner.Controls.Add(Me.txtEmpleePrior)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        Me.panInner.Controls.Add(Me.txtEmployerNumber)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        Me.grd12thPayrolls.Size = New System.Drawing.Size(780, 518)
        '
        'txtEmpleePrior
        '
        Me.txtEmpleePrior.DataFieldName = NortaNix.SU.Fields.NoUpdateCol120
        Me.txtEmpleePrior.DataTableName = NortaNix.SU.Tables.PayrollSDRet
        Me.txtEmpleePrior.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtEmpleePrior.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmpleePrior.LabelText = "Employee Prior Report Corrections"
        Me.txtEmpleePrior.Location = New System.Drawing.Point(25, 67)
        Me.txtEmpleePrior.MaxLength = 14
        Me.txtEmpleePrior.Name = "txtEmpleePrior"
        Me.txtEmpleePrior.SasForm = Me
        Me.txtEmpleePrior.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtEmpleePrior.Size = New System.Drawing.Size(285, 22)
        Me.txtEmpleePrior.SuDataControl = Me.dcMainDataControl
        Me.txtEmpleePrior.TabIndex = 2
        Me.txtEmpleePrior.TextBoxLocation = New System.Drawing.Point(175, 0)
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.EndingMonth1818
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.PayrollSDRet
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.Date_Short2
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(25, 21)
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(285, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtEmployerNumber
        '
        Me.txtEmployerNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployerNumber.DataFieldName = NortaNix.SU.Fields.EmployerNumber859
        Me.txtEmployerNumber.DataTableName = NortaNix.SU.Tables.PayrollSDRet
        Me.txtEmployerNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerNumber.LabelText = "Employer Number"
        Me.txtEmployerNumber.Location = New System.Drawing.Point(25, 45)
        Me.txtEmployerNumber.MaxLength = 7
        Me.txtEmployerNumber.Name = "txtEmployerNumber"
        Me.txtEmployerNumber.Required = True
        Me.txtEmployerNumber.RequiresAdditionalValidation = True
        Me.txtEmployerNumber.SasForm = Me
        Me.txtEmployerNumber.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtEmployerNumber.Size = New System.Drawing.Size(267, 22)
        Me.txtEmployerNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerNumber.TabIndex = 1
        Me.txtEmployerNumber.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtEmployerNumber.ValidationMask = "0123456789"
        '
        'txtEmplyrPrior
        '
        Me.txtEmplyrPrior.DataFieldName = NortaNix.SU.Fields.NoUpdateCol122
        Me.txtEmplyrPrior.DataTableName = NortaNix.SU.Tables.PayrollSDRet
        Me.txtEmplyrPrior.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtEmplyrPrior.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmplyrPrior.LabelText = "Employer Prior Report Corrections"
        Me.txtEmplyrPrior.Location = New System.Drawing.Point(25, 89)
        Me.txtEmplyrPrior.MaxLength = 14
        Me.txtEmplyrPrior.Name = "txtEmplyrPrior"
        Me.txtEmplyrPrior.SasForm = Me
        Me.txtEmplyrPrior.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtEmplyrPrior.Size = New System.Drawing.Size(285, 22)
        Me.txtEmplyrPrior.SuDataControl = Me.dcMainDataControl
        Me.txtEmplyrPrior.TabIndex = 3
        Me.txtEmplyrPrior.TextBoxLocation = New System.Drawing.Point(175, 0)
        '
        'txtEmplyrDeficiency
        '
        Me.txtEmplyrDeficiency.DataFieldName = NortaNix.SU.Fields.NoUpdateCol123
        Me.txtEmplyrDeficiency.DataTableName = NortaNix.SU.Tables.PayrollSDRet
        Me.txtEmplyrDeficiency.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtEmplyrDeficiency.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmplyrDeficiency.LabelText = "Employer Deficiency Payments"
        Me.txtEmplyrDeficiency.Location = New System.Drawing.Point(25, 111)
        Me.txtEmplyrDeficiency.MaxLength = 14
        Me.txtEmplyrDeficiency.Name = "txtEmplyrDeficiency"
        Me.txtEmplyrDeficiency.SasForm = Me
        Me.txtEmplyrDeficiency.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtEmplyrDeficiency.Size = New System.Drawing.Size(285, 22)
        Me.txtEmplyrDeficiency.SuDataControl = Me.dcMainDataControl
        Me.txtEmplyrDeficiency.TabIndex = 4
        Me.txtEmplyrDeficiency.TextBoxLocation = New System.Drawing.Point(175, 0)
        '
        'txtPmytMethod
        '
        Me.txtPmytMethod.DataFieldName = NortaNix.SU.Fields.PaymentMethod2197
        Me.txtPmytMethod.DataTableName = NortaNix.SU.Tables.PayrollSDRet
        Me.txtPmytMethod.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPmytMethod.LabelText = "Payment Method"
        Me.txtPmytMethod.Location = New System.Drawing.Point(25, 133)
        Me.txtPmytMethod.Name = "txtPmytMethod"
        Me.txtPmytMethod.Required = True
        Me.txtPmytMethod.SasForm = Me
        Me.txtPmytMethod.SearchAddButton = False
        Me.txtPmytMethod.SearchEditButton = False
        Me.txtPmytMethod.Size = New System.Drawing.Size(282, 24)
        Me.txtPmytMethod.SuDataControl = Me.dcMainDataControl
        Me.txtPmytMethod.TabIndex = 5
        Me.txtPmytMethod.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtPmytMethod.txtEntryValue = CType(resources.GetObject("txtPmytMethod.txtEntryValue"), Object)
        '
        'txtPmtDate
        '
        Me.txtPmtDate.DataFieldName = NortaNix.SU.Fields.TransDate609
        Me.txtPmtDate.DataTableName = NortaNix.SU.Tables.PayrollSDRet
        Me.txtPmtDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPmtDate.LabelText = "Payment Date"
        Me.txtPmtDate.Location = New System.Drawing.Point(25, 157)
        Me.txtPmtDate.Name = "txtPmtDate"
        Me.txtPmtDate.Required = True
        Me.txtPmtDate.SasForm = Me
        Me.txtPmtDate.Size = New System.Drawing.Size(282, 23)
        Me.txtPmtDate.SuDataControl = Me.dcMainDataControl
        Me.txtPmtDate.TabIndex = 6
        Me.txtPmtDate.TextBoxLocation = New System.Drawing.Point(175, 0)
        '
        'frmPrStateReportsSDRet
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsSDRet"
        Me.Text = "South Dakota Monthly Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPmtDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtPmytMethod As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmplyrDeficiency As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmplyrPrior As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmpleePrior As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerNumber As JalnoRen.SasControls.SUEntry

End Class
