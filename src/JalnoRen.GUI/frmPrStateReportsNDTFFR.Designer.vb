<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsNDTFFR
    Inherits JalnoRen.GUI.frmPrStateReports

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsNDTFFR))
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployerNumber = New JalnoRen.SasControls.SUEntry
        Me.txtRetirementModel = New JalnoRen.SasControls.SuComboEntry
        Me.txtRehiredRetiree = New JalnoRen.SasControls.SuComboEntry
        Me.chkSubtractExpensed = New JalnoRen.SasControls.SuCheckBox
        Me.chkIncludeExpensed = New JalnoRen.SasControls.SuCheckBox
        Me.chkIncludeHours = New JalnoRen.SasControls.SuCheckBox
        Me.grpExpensed = New JalnoRen.SasControls.suCheckGroup
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSubtractExpensed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIncludeExpensed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIncludeHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpExpensed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExpensed.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdDeducts
        '
        Me.grdDeducts.AllowUserPinning = True
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.AllowUserPinning = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.grpExpensed)
        Me.panInner.Controls.Add(Me.chkIncludeHours)
        Me.panInner.Controls.Add(Me.txtRehiredRetiree)
        Me.panInner.Controls.Add(Me.txtRetirementModel)
        Me.panInner.Controls.Add(Me.txtEmployerNumber)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.bper
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.pr_state_reports
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.DateMonthYear
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(22, 20)
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(226, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtEmployerNumber
        '
        Me.txtEmployerNumber.DataFieldName = NortaNix.SU.Fields.employer_number
        Me.txtEmployerNumber.DataTableName = NortaNix.SU.Tables.pr_state_reports
        Me.txtEmployerNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerNumber.LabelText = "Employer Number"
        Me.txtEmployerNumber.Location = New System.Drawing.Point(22, 44)
        Me.txtEmployerNumber.MaxLength = 5
        Me.txtEmployerNumber.Name = "txtEmployerNumber"
        Me.txtEmployerNumber.Required = True
        Me.txtEmployerNumber.RequiresAdditionalValidation = True
        Me.txtEmployerNumber.SasForm = Me
        Me.txtEmployerNumber.SearchImage = JalnoRen.SasControls.SearchImages.Customer
        Me.txtEmployerNumber.Size = New System.Drawing.Size(208, 22)
        Me.txtEmployerNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerNumber.TabIndex = 1
        Me.txtEmployerNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtRetirementModel
        '
        Me.txtRetirementModel.DataFieldName = NortaNix.SU.Fields.retirement_model
        Me.txtRetirementModel.DataTableName = NortaNix.SU.Tables.pr_state_reports
        Me.txtRetirementModel.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRetirementModel.LabelText = "Retirement Model"
        Me.txtRetirementModel.Location = New System.Drawing.Point(22, 66)
        Me.txtRetirementModel.MaxLength = 1
        Me.txtRetirementModel.Name = "txtRetirementModel"
        Me.txtRetirementModel.Required = True
        Me.txtRetirementModel.SasForm = Me
        Me.txtRetirementModel.Size = New System.Drawing.Size(195, 24)
        Me.txtRetirementModel.SuDataControl = Me.dcMainDataControl
        Me.txtRetirementModel.TabIndex = 2
        Me.txtRetirementModel.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtRetirementModel.txtEntryValue = CType(resources.GetObject("txtRetirementModel.txtEntryValue"), Object)
        '
        'txtRehiredRetiree
        '
        Me.txtRehiredRetiree.DataFieldName = NortaNix.SU.Fields.rehired_retiree
        Me.txtRehiredRetiree.DataTableName = NortaNix.SU.Tables.pr_state_reports
        Me.txtRehiredRetiree.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRehiredRetiree.LabelText = "Rehired Retiree"
        Me.txtRehiredRetiree.Location = New System.Drawing.Point(22, 90)
        Me.txtRehiredRetiree.Name = "txtRehiredRetiree"
        Me.txtRehiredRetiree.SasForm = Me
        Me.txtRehiredRetiree.SearchAddButton = False
        Me.txtRehiredRetiree.SearchEditButton = False
        Me.txtRehiredRetiree.Size = New System.Drawing.Size(386, 24)
        Me.txtRehiredRetiree.SuDataControl = Me.dcMainDataControl
        Me.txtRehiredRetiree.TabIndex = 3
        Me.txtRehiredRetiree.Tag = "EmplRef"
        Me.txtRehiredRetiree.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtRehiredRetiree.txtEntryValue = CType(resources.GetObject("txtRehiredRetiree.txtEntryValue"), Object)
        '
        'chkSubtractExpensed
        '
        Me.chkSubtractExpensed.DataFieldName = NortaNix.SU.Fields.subtract_expensed
        Me.chkSubtractExpensed.DataTableName = NortaNix.SU.Tables.pr_state_reports
        Me.chkSubtractExpensed.Location = New System.Drawing.Point(0, 0)
        Me.chkSubtractExpensed.Name = "chkSubtractExpensed"
        Me.chkSubtractExpensed.Size = New System.Drawing.Size(138, 20)
        Me.chkSubtractExpensed.SuDataControl = Me.dcMainDataControl
        Me.chkSubtractExpensed.TabIndex = 0
        Me.chkSubtractExpensed.Tag = "SUBTRACT"
        Me.chkSubtractExpensed.Text = "Subtract Expensed"
        '
        'chkIncludeExpensed
        '
        Me.chkIncludeExpensed.DataFieldName = NortaNix.SU.Fields.include_expensed
        Me.chkIncludeExpensed.DataTableName = NortaNix.SU.Tables.pr_state_reports
        Me.chkIncludeExpensed.Location = New System.Drawing.Point(0, 20)
        Me.chkIncludeExpensed.Name = "chkIncludeExpensed"
        Me.chkIncludeExpensed.Size = New System.Drawing.Size(138, 20)
        Me.chkIncludeExpensed.SuDataControl = Me.dcMainDataControl
        Me.chkIncludeExpensed.TabIndex = 1
        Me.chkIncludeExpensed.Tag = "EOFY"
        Me.chkIncludeExpensed.Text = "Include Expensed"
        '
        'chkIncludeHours
        '
        Me.chkIncludeHours.DataFieldName = NortaNix.SU.Fields.include_hours
        Me.chkIncludeHours.DataTableName = NortaNix.SU.Tables.pr_state_reports
        Me.chkIncludeHours.Location = New System.Drawing.Point(22, 154)
        Me.chkIncludeHours.Name = "chkIncludeHours"
        Me.chkIncludeHours.Size = New System.Drawing.Size(138, 25)
        Me.chkIncludeHours.SuDataControl = Me.dcMainDataControl
        Me.chkIncludeHours.TabIndex = 5
        Me.chkIncludeHours.Tag = "HOURS"
        Me.chkIncludeHours.Text = "Include Last Date Worked and Hours"
        '
        'grpExpensed
        '
        Me.grpExpensed.BorderStyle = CType(4, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpExpensed.Controls.Add(Me.chkSubtractExpensed)
        Me.grpExpensed.Controls.Add(Me.chkIncludeExpensed)
        Me.grpExpensed.Location = New System.Drawing.Point(22, 114)
        Me.grpExpensed.Name = "grpExpensed"
        Me.grpExpensed.Size = New System.Drawing.Size(159, 40)
        Me.grpExpensed.TabIndex = 4
        '
        'frmPrStateReportsNDTFFR
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsNDTFFR"
        Me.Text = "North Dakota Teachers Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSubtractExpensed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIncludeExpensed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIncludeHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpExpensed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExpensed.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtRetirementModel As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkIncludeHours As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkIncludeExpensed As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSubtractExpensed As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtRehiredRetiree As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpExpensed As JalnoRen.SasControls.suCheckGroup
End Class
