<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsWYRet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsWYRet))
        Me.txtDefaultExempt = New JalnoRen.SasControls.SuComboEntry
        Me.txtSalariedPlusOvertime = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtPmtDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtPrevOverPmt = New JalnoRen.SasControls.SUEntry
        Me.txtPrevUnderPmt = New JalnoRen.SasControls.SUEntry
        Me.txtContactName = New JalnoRen.SasControls.SUEntry
        Me.txtContactPhone = New JalnoRen.SasControls.SUEntry
        Me.txtCheckNum = New JalnoRen.SasControls.SUEntry
        Me.txtAgencyNumber = New JalnoRen.SasControls.SUEntry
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
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtCheckNum)
        Me.panInner.Controls.Add(Me.txtContactPhone)
        Me.panInner.Controls.Add(Me.txtContactName)
        Me.panInner.Controls.Add(Me.txtPrevOverPmt)
        Me.panInner.Controls.Add(Me.txtPrevUnderPmt)
        Me.panInner.Controls.Add(Me.txtPmtDate)
        Me.panInner.Controls.Add(Me.txtDefaultExempt)
        Me.panInner.Controls.Add(Me.txtSalariedPlusOvertime)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        Me.panInner.Controls.Add(Me.txtAgencyNumber)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
        '
        'txtDefaultExempt
        '
        Me.txtDefaultExempt.DataFieldName = NortaNix.SU.Fields.EmplRef_OtherEarnings
        Me.txtDefaultExempt.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtDefaultExempt.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultExempt.LabelText = "Default"
        Me.txtDefaultExempt.Location = New System.Drawing.Point(441, 194)
        Me.txtDefaultExempt.MaxLength = 1
        Me.txtDefaultExempt.Name = "txtDefaultExempt"
        Me.txtDefaultExempt.SasForm = Me
        Me.txtDefaultExempt.Size = New System.Drawing.Size(130, 24)
        Me.txtDefaultExempt.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultExempt.TabIndex = 10
        Me.txtDefaultExempt.TextBoxLocation = New System.Drawing.Point(60, 0)
        Me.txtDefaultExempt.txtEntryValue = CType(resources.GetObject("txtDefaultExempt.txtEntryValue"), Object)
        '
        'txtSalariedPlusOvertime
        '
        Me.txtSalariedPlusOvertime.DataFieldName = NortaNix.SU.Fields.EmplRef_HoursWorked
        Me.txtSalariedPlusOvertime.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtSalariedPlusOvertime.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSalariedPlusOvertime.LabelText = "Salaried Plus Overtime"
        Me.txtSalariedPlusOvertime.Location = New System.Drawing.Point(20, 194)
        Me.txtSalariedPlusOvertime.Name = "txtSalariedPlusOvertime"
        Me.txtSalariedPlusOvertime.SasForm = Me
        Me.txtSalariedPlusOvertime.SearchAddButton = False
        Me.txtSalariedPlusOvertime.SearchEditButton = False
        Me.txtSalariedPlusOvertime.Size = New System.Drawing.Size(419, 24)
        Me.txtSalariedPlusOvertime.SuDataControl = Me.dcMainDataControl
        Me.txtSalariedPlusOvertime.TabIndex = 9
        Me.txtSalariedPlusOvertime.Tag = "EmplRef"
        Me.txtSalariedPlusOvertime.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtSalariedPlusOvertime.txtEntryValue = CType(resources.GetObject("txtSalariedPlusOvertime.txtEntryValue"), Object)
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.EndingMonth
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(20, 15)
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(258, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtPmtDate
        '
        Me.txtPmtDate.DataFieldName = NortaNix.SU.Fields.CheckDate
        Me.txtPmtDate.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtPmtDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPmtDate.LabelText = "Payment Date"
        Me.txtPmtDate.Location = New System.Drawing.Point(20, 39)
        Me.txtPmtDate.Name = "txtPmtDate"
        Me.txtPmtDate.Required = True
        Me.txtPmtDate.SasForm = Me
        Me.txtPmtDate.Size = New System.Drawing.Size(258, 23)
        Me.txtPmtDate.SuDataControl = Me.dcMainDataControl
        Me.txtPmtDate.TabIndex = 1
        Me.txtPmtDate.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtPrevOverPmt
        '
        Me.txtPrevOverPmt.DataFieldName = NortaNix.SU.Fields.TaxesWithheldYTD
        Me.txtPrevOverPmt.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtPrevOverPmt.EditType = JalnoRen.SasControls.EditTypes.RoundToNearest
        Me.txtPrevOverPmt.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrevOverPmt.LabelText = "Previous Overpayment"
        Me.txtPrevOverPmt.Location = New System.Drawing.Point(20, 106)
        Me.txtPrevOverPmt.MaxLength = 10
        Me.txtPrevOverPmt.Name = "txtPrevOverPmt"
        Me.txtPrevOverPmt.SasForm = Me
        Me.txtPrevOverPmt.SearchImage = JalnoRen.SasControls.SearchImages.Currency
        Me.txtPrevOverPmt.Size = New System.Drawing.Size(260, 22)
        Me.txtPrevOverPmt.SuDataControl = Me.dcMainDataControl
        Me.txtPrevOverPmt.TabIndex = 5
        Me.txtPrevOverPmt.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtPrevUnderPmt
        '
        Me.txtPrevUnderPmt.DataFieldName = NortaNix.SU.Fields.TaxesPaid
        Me.txtPrevUnderPmt.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtPrevUnderPmt.EditType = JalnoRen.SasControls.EditTypes.RoundToNearest
        Me.txtPrevUnderPmt.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrevUnderPmt.LabelText = "Previous Underpayment"
        Me.txtPrevUnderPmt.Location = New System.Drawing.Point(20, 84)
        Me.txtPrevUnderPmt.MaxLength = 10
        Me.txtPrevUnderPmt.Name = "txtPrevUnderPmt"
        Me.txtPrevUnderPmt.SasForm = Me
        Me.txtPrevUnderPmt.SearchImage = JalnoRen.SasControls.SearchImages.Currency
        Me.txtPrevUnderPmt.Size = New System.Drawing.Size(261, 22)
        Me.txtPrevUnderPmt.SuDataControl = Me.dcMainDataControl
        Me.txtPrevUnderPmt.TabIndex = 4
        Me.txtPrevUnderPmt.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtContactName
        '
        Me.txtContactName.DataFieldName = NortaNix.SU.Fields.ContactName
        Me.txtContactName.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtContactName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactName.LabelText = "Contact Name"
        Me.txtContactName.Location = New System.Drawing.Point(20, 128)
        Me.txtContactName.MaxLength = 50
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.SasForm = Me
        Me.txtContactName.SearchImage = JalnoRen.SasControls.SearchImages.Currency
        Me.txtContactName.Size = New System.Drawing.Size(608, 22)
        Me.txtContactName.SuDataControl = Me.dcMainDataControl
        Me.txtContactName.TabIndex = 6
        Me.txtContactName.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtContactPhone
        '
        Me.txtContactPhone.DataFieldName = NortaNix.SU.Fields.MileageRate
        Me.txtContactPhone.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtContactPhone.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtContactPhone.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactPhone.LabelText = "Contact Phone"
        Me.txtContactPhone.Location = New System.Drawing.Point(20, 150)
        Me.txtContactPhone.MaxLength = 20
        Me.txtContactPhone.Name = "txtContactPhone"
        Me.txtContactPhone.SasForm = Me
        Me.txtContactPhone.SearchImage = JalnoRen.SasControls.SearchImages.Currency
        Me.txtContactPhone.Size = New System.Drawing.Size(357, 22)
        Me.txtContactPhone.SuDataControl = Me.dcMainDataControl
        Me.txtContactPhone.TabIndex = 7
        Me.txtContactPhone.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtCheckNum
        '
        Me.txtCheckNum.DataFieldName = NortaNix.SU.Fields.FinancialPayrollCheck
        Me.txtCheckNum.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtCheckNum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNum.LabelText = "Check/Authorization Number"
        Me.txtCheckNum.Location = New System.Drawing.Point(20, 172)
        Me.txtCheckNum.MaxLength = 50
        Me.txtCheckNum.Name = "txtCheckNum"
        Me.txtCheckNum.SasForm = Me
        Me.txtCheckNum.SearchImage = JalnoRen.SasControls.SearchImages.Currency
        Me.txtCheckNum.Size = New System.Drawing.Size(356, 22)
        Me.txtCheckNum.SuDataControl = Me.dcMainDataControl
        Me.txtCheckNum.TabIndex = 8
        Me.txtCheckNum.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtAgencyNumber
        '
        Me.txtAgencyNumber.DataFieldName = NortaNix.SU.Fields.EmpStatus
        Me.txtAgencyNumber.DataTableName = NortaNix.SU.Tables.Payroll
        Me.txtAgencyNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAgencyNumber.LabelText = "Agency Number "
        Me.txtAgencyNumber.Location = New System.Drawing.Point(20, 62)
        Me.txtAgencyNumber.MaxLength = 3
        Me.txtAgencyNumber.Name = "txtAgencyNumber"
        Me.txtAgencyNumber.Required = True
        Me.txtAgencyNumber.SasForm = Me
        Me.txtAgencyNumber.SearchImage = JalnoRen.SasControls.SearchImages.Currency
        Me.txtAgencyNumber.Size = New System.Drawing.Size(224, 22)
        Me.txtAgencyNumber.SuDataControl = Me.dcMainDataControl
        Me.txtAgencyNumber.TabIndex = 2
        Me.txtAgencyNumber.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtAgencyNumber.ValidationMask = "0123456789"
        '
        'frmPrStateReportsWYRet
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsWYRet"
        Me.Text = "Wyoming Monthly Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDefaultExempt As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSalariedPlusOvertime As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPmtDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtPrevOverPmt As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPrevUnderPmt As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckNum As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtContactPhone As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtContactName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAgencyNumber As JalnoRen.SasControls.SUEntry

End Class
