<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsMOSUTA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsMOSUTA))
        Me.txtEmployerAccountNumber = New JalnoRen.SasControls.SUEntry()
        Me.txtEndingQuarter = New JalnoRen.SasControls.SuComboEntry()
        Me.txtProbationCode = New JalnoRen.SasControls.SuComboEntry()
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
        Me.panInner.Controls.Add(Me.txtProbationCode)
        Me.panInner.Controls.Add(Me.txtEndingQuarter)
        Me.panInner.Controls.Add(Me.txtEmployerAccountNumber)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        Me.grd12thPayrolls.Size = New System.Drawing.Size(780, 518)
        '
        'txtEmployerAccountNumber
        '
        Me.txtEmployerAccountNumber.DataFieldName = NortaNix.SU.Fields.EmployerAccountNumber
        Me.txtEmployerAccountNumber.DataTableName = NortaNix.SU.Tables.PrEmployerControl
        Me.txtEmployerAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAccountNumber.LabelText = "Employer Account Number "
        Me.txtEmployerAccountNumber.Location = New System.Drawing.Point(31, 37)
        Me.txtEmployerAccountNumber.MaxLength = 14
        Me.txtEmployerAccountNumber.Name = "txtEmployerAccountNumber"
        Me.txtEmployerAccountNumber.Required = True
        Me.txtEmployerAccountNumber.SasForm = Me
        Me.txtEmployerAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.imgEmployer
        Me.txtEmployerAccountNumber.Size = New System.Drawing.Size(288, 22)
        Me.txtEmployerAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAccountNumber.TabIndex = 1
        Me.txtEmployerAccountNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmployerAccountNumber.ValidationMask = "0123456789"
        '
        'txtEndingQuarter
        '
        Me.txtEndingQuarter.DataFieldName = NortaNix.SU.Fields.DateCreated
        Me.txtEndingQuarter.DataTableName = NortaNix.SU.Tables.PrEmployerControl
        Me.txtEndingQuarter.EditType = JalnoRen.SasControls.EditTypes.DropDownList
        Me.txtEndingQuarter.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingQuarter.LabelText = "Ending Quarter"
        Me.txtEndingQuarter.Location = New System.Drawing.Point(31, 13)
        Me.txtEndingQuarter.Name = "txtEndingQuarter"
        Me.txtEndingQuarter.Required = True
        Me.txtEndingQuarter.SasForm = Me
        Me.txtEndingQuarter.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingQuarter.SuDataControl = Me.dcMainDataControl
        Me.txtEndingQuarter.TabIndex = 0
        Me.txtEndingQuarter.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingQuarter.txtEntryValue = CType(resources.GetObject("txtEndingQuarter.txtEntryValue"), Object)
        '
        'txtProbationCode
        '
        Me.txtProbationCode.DataFieldName = NortaNix.SU.Fields.ProbationCode
        Me.txtProbationCode.DataTableName = NortaNix.SU.Tables.PrEmployerControl
        Me.txtProbationCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtProbationCode.LabelText = "Probation Code"
        Me.txtProbationCode.Location = New System.Drawing.Point(31, 59)
        Me.txtProbationCode.Name = "txtProbationCode"
        Me.txtProbationCode.SasForm = Me
        Me.txtProbationCode.SearchAddButton = False
        Me.txtProbationCode.SearchEditButton = False
        Me.txtProbationCode.Size = New System.Drawing.Size(408, 24)
        Me.txtProbationCode.SuDataControl = Me.dcMainDataControl
        Me.txtProbationCode.TabIndex = 2
        Me.txtProbationCode.Tag = "EmplRef"
        Me.txtProbationCode.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtProbationCode.txtEntryValue = CType(resources.GetObject("txtProbationCode.txtEntryValue"), Object)
        '
        'frmPrStateReportsMOSUTA
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsMOSUTA"
        Me.Text = "Missouri Unemployment Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEmployerAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingQuarter As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtProbationCode As JalnoRen.SasControls.SuComboEntry

End Class
