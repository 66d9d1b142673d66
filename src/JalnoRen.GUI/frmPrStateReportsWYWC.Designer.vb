<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Public Class frmPrStateReportsWYWC
    Inherits JalnoRen.GUI.frmPrStateReports

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtWorkCompClass As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerAccountNumber As JalnoRen.SasControls.SUEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsWYWC))
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployerAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtWorkCompClass = New JalnoRen.SasControls.SUEntry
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
        Me.panInner.Controls.Add(Me.txtWorkCompClass)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        Me.panInner.Controls.Add(Me.txtEmployerAccountNumber)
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
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.ReportDate
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.tPrState
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(26, 18)
        Me.txtEndingMonth.MaxLength = 7
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(270, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtEmployerAccountNumber
        '
        Me.txtEmployerAccountNumber.DataFieldName = NortaNix.SU.Fields.AccountNumber
        Me.txtEmployerAccountNumber.DataTableName = NortaNix.SU.Tables.tPrState
        Me.txtEmployerAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAccountNumber.LabelText = "Employer Account Number "
        Me.txtEmployerAccountNumber.Location = New System.Drawing.Point(26, 42)
        Me.txtEmployerAccountNumber.MaxLength = 9
        Me.txtEmployerAccountNumber.Name = "txtEmployerAccountNumber"
        Me.txtEmployerAccountNumber.Required = True
        Me.txtEmployerAccountNumber.SasForm = Me
        Me.txtEmployerAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.NotVisible
        Me.txtEmployerAccountNumber.Size = New System.Drawing.Size(256, 22)
        Me.txtEmployerAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAccountNumber.TabIndex = 1
        Me.txtEmployerAccountNumber.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtEmployerAccountNumber.ValidationMask = "0123456789"
        '
        'txtWorkCompClass
        '
        Me.txtWorkCompClass.DataFieldName = NortaNix.SU.Fields.WorkCompClass
        Me.txtWorkCompClass.DataTableName = NortaNix.SU.Tables.tPrState
        Me.txtWorkCompClass.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkCompClass.LabelText = "Workers' Compensation Class"
        Me.txtWorkCompClass.Location = New System.Drawing.Point(26, 64)
        Me.txtWorkCompClass.MaxLength = 6
        Me.txtWorkCompClass.Name = "txtWorkCompClass"
        Me.txtWorkCompClass.SasForm = Me
        Me.txtWorkCompClass.SearchImage = JalnoRen.SasControls.SearchImages.NotVisible
        Me.txtWorkCompClass.Size = New System.Drawing.Size(232, 22)
        Me.txtWorkCompClass.SuDataControl = Me.dcMainDataControl
        Me.txtWorkCompClass.TabIndex = 2
        Me.txtWorkCompClass.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtWorkCompClass.ValidationMask = "0123456789"
        '
        'frmPrStateReportsWYWC
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsWYWC"
        Me.Text = "Wyoming Workers Compensation Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
