<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsIAMTD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsIAMTD))
        Me.txtEmployerID = New JalnoRen.SasControls.SUEntry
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
        Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.AllowUserPinning = True
        Me.grdHoursWorked.Size = New System.Drawing.Size(780, 518)
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtEmployerID)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        Me.panInner.Size = New System.Drawing.Size(699, 294)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        Me.grd12thPayrolls.Size = New System.Drawing.Size(780, 518)
        '
        'tcReport
        '
        Me.tcReport.Size = New System.Drawing.Size(703, 320)
        '
        'txtEmployerID
        '
        Me.txtEmployerID.DataFieldName = NortaNix.SU.Fields.EmployerID
        Me.txtEmployerID.DataTableName = NortaNix.SU.Tables.PR_setup_TB
        Me.txtEmployerID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerID.LabelText = "Employer ID"
        Me.txtEmployerID.Location = New System.Drawing.Point(20, 45)
        Me.txtEmployerID.MaxLength = 5
        Me.txtEmployerID.Name = "txtEmployerID"
        Me.txtEmployerID.Required = True
        Me.txtEmployerID.SasForm = Me
        Me.txtEmployerID.SearchImage = JalnoRen.SasControls.SearchImages.Employer
        Me.txtEmployerID.Size = New System.Drawing.Size(208, 22)
        Me.txtEmployerID.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerID.TabIndex = 8
        Me.txtEmployerID.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.ReportEndingPeriod
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.PR_setup_TB
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(20, 21)
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(226, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 7
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'frmPrStateReportsIAMTD
        '
        Me.ClientSize = New System.Drawing.Size(703, 390)
        Me.Name = "frmPrStateReportsIAMTD"
        Me.Text = "Iowa Monthly Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtEmployerID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry

End Class
