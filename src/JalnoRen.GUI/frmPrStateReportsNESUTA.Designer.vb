<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsNESUTA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsNESUTA))
        Me.txtEndingQuarter = New JalnoRen.SasControls.SuComboEntry()
        Me.txtEmployerAccountNumber = New JalnoRen.SasControls.SUEntry()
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
        Me.panInner.Controls.Add(Me.txtEndingQuarter)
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
        'txtEndingQuarter
        '
        Me.txtEndingQuarter.DataFieldName = NortaNix.SU.Fields.EndingQuarter
        Me.txtEndingQuarter.DataTableName = NortaNix.SU.Tables.SutaBonds
        Me.txtEndingQuarter.EditType = JalnoRen.SasControls.EditTypes.uppercase
        Me.txtEndingQuarter.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingQuarter.LabelText = "Ending Quarter"
        Me.txtEndingQuarter.Location = New System.Drawing.Point(22, 15)
        Me.txtEndingQuarter.MaxLength = 10
        Me.txtEndingQuarter.Name = "txtEndingQuarter"
        Me.txtEndingQuarter.Required = True
        Me.txtEndingQuarter.SasForm = Me
        Me.txtEndingQuarter.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingQuarter.SuDataControl = Me.dcMainDataControl
        Me.txtEndingQuarter.TabIndex = 2
        Me.txtEndingQuarter.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingQuarter.txtEntryValue = resources.GetObject("txtEndingQuarter.txtEntryValue")
        '
        'txtEmployerAccountNumber
        '
        Me.txtEmployerAccountNumber.DataFieldName = NortaNix.SU.Fields.EmpMasterAccountNumber
        Me.txtEmployerAccountNumber.DataTableName = NortaNix.SU.Tables.SutaBonds
        Me.txtEmployerAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAccountNumber.LabelText = "Employer Account Number"
        Me.txtEmployerAccountNumber.Location = New System.Drawing.Point(22, 39)
        Me.txtEmployerAccountNumber.MaxLength = 10
        Me.txtEmployerAccountNumber.Name = "txtEmployerAccountNumber"
        Me.txtEmployerAccountNumber.Required = True
        Me.txtEmployerAccountNumber.RequiresAdditionalValidation = True
        Me.txtEmployerAccountNumber.SasForm = Me
        Me.txtEmployerAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Employer
        Me.txtEmployerAccountNumber.Size = New System.Drawing.Size(236, 22)
        Me.txtEmployerAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAccountNumber.TabIndex = 3
        Me.txtEmployerAccountNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmployerAccountNumber.ValidationMask = "0123456789"
        '
        'frmPrStateReportsNESUTA
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsNESUTA"
        Me.Text = "Nebraska Unemployment Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEndingQuarter As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerAccountNumber As JalnoRen.SasControls.SUEntry
End Class
