<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsILIMRF
    Inherits JalnoRen.GUI.frmPrStateReports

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsILIMRF))
        Me.txtDefault = New JalnoRen.SasControls.SuComboEntry
        Me.txtPlanType = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployerNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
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
        'grdHoursWorked.DisplayLayout
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtDefault)
        Me.panInner.Controls.Add(Me.txtPlanType)
        Me.panInner.Controls.Add(Me.txtEmployerNumber)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        '
        'grd12thPayrolls.DisplayLayout
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport.TabPageMargins
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
        '
        'txtDefault
        '
        Me.txtDefault.DataFieldName = NortaNix.SU.Fields.Default
        Me.txtDefault.DataTableName = NortaNix.SU.Tables.PluPayrollStateReports
        Me.txtDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefault.LabelText = "Default"
        Me.txtDefault.Location = New System.Drawing.Point(408, 62)
        Me.txtDefault.MaxLength = 4
        Me.txtDefault.Name = "txtDefault"
        Me.txtDefault.Required = True
        Me.txtDefault.SasForm = Me
        Me.txtDefault.Size = New System.Drawing.Size(142, 24)
        Me.txtDefault.SuDataControl = Me.dcMainDataControl
        Me.txtDefault.TabIndex = 3
        Me.txtDefault.TextBoxLocation = New System.Drawing.Point(50, 0)
        Me.txtDefault.txtEntryValue = CType(resources.GetObject("txtDefault.txtEntryValue"), Object)
        '
        'txtPlanType
        '
        Me.txtPlanType.DataFieldName = NortaNix.SU.Fields.PlanType
        Me.txtPlanType.DataTableName = NortaNix.SU.Tables.PluPayrollStateReports
        Me.txtPlanType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanType.LabelText = "Plan Type"
        Me.txtPlanType.Location = New System.Drawing.Point(21, 62)
        Me.txtPlanType.Name = "txtPlanType"
        Me.txtPlanType.SasForm = Me
        Me.txtPlanType.SearchAddButton = False
        Me.txtPlanType.SearchEditButton = False
        Me.txtPlanType.Size = New System.Drawing.Size(381, 24)
        Me.txtPlanType.SuDataControl = Me.dcMainDataControl
        Me.txtPlanType.TabIndex = 2
        Me.txtPlanType.Tag = "EmplRef"
        Me.txtPlanType.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPlanType.txtEntryValue = CType(resources.GetObject("txtPlanType.txtEntryValue"), Object)
        '
        'txtEmployerNumber
        '
        Me.txtEmployerNumber.DataFieldName = NortaNix.SU.Fields.EmployerNbr
        Me.txtEmployerNumber.DataTableName = NortaNix.SU.Tables.PluPayrollStateReports
        Me.txtEmployerNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerNumber.LabelText = "Employer Number "
        Me.txtEmployerNumber.Location = New System.Drawing.Point(21, 40)
        Me.txtEmployerNumber.MaxLength = 5
        Me.txtEmployerNumber.Name = "txtEmployerNumber"
        Me.txtEmployerNumber.Required = True
        Me.txtEmployerNumber.SasForm = Me
        Me.txtEmployerNumber.SearchImage = JalnoRen.SasControls.SearchImages.Employer
        Me.txtEmployerNumber.Size = New System.Drawing.Size(229, 22)
        Me.txtEmployerNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerNumber.TabIndex = 1
        Me.txtEmployerNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmployerNumber.ValidationMask = "0123456789"
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.PeriodEnding
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.PluPayrollStateReports
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.EndingMonth
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(21, 16)
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'frmPrStateReportsILIMRF
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsILIMRF"
        Me.Text = "Illinois Municipal Retirement Fund Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDefault As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPlanType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
End Class
