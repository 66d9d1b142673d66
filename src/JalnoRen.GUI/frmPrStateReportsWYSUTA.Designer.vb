<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmPrStateReportsWYSUTA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsWYSUTA))
        Me.txtReportType = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployerNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEndingQuarter = New JalnoRen.SasControls.SuComboEntry
        Me.txtWorkersCompClass = New JalnoRen.SasControls.SUEntry
        Me.txtWorkersCompEmplyrNmbr = New JalnoRen.SasControls.SUEntry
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
        Me.panInner.Controls.Add(Me.txtWorkersCompEmplyrNmbr)
        Me.panInner.Controls.Add(Me.txtWorkersCompClass)
        Me.panInner.Controls.Add(Me.txtReportType)
        Me.panInner.Controls.Add(Me.txtEmployerNumber)
        Me.panInner.Controls.Add(Me.txtEndingQuarter)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
        '
        'txtReportType
        '
        Me.txtReportType.DataFieldName = NortaNix.SU.Fields.ReportType
        Me.txtReportType.DataTableName = NortaNix.SU.Tables.PRCompanyMaster_CMP
        Me.txtReportType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportType.LabelText = "Report Type"
        Me.txtReportType.Location = New System.Drawing.Point(23, 62)
        Me.txtReportType.Name = "txtReportType"
        Me.txtReportType.Required = True
        Me.txtReportType.SasForm = Me
        Me.txtReportType.Size = New System.Drawing.Size(489, 24)
        Me.txtReportType.SuDataControl = Me.dcMainDataControl
        Me.txtReportType.TabIndex = 2
        Me.txtReportType.TextBoxLocation = New System.Drawing.Point(225, 0)
        Me.txtReportType.txtEntryValue = CType(resources.GetObject("txtReportType.txtEntryValue"), Object)
        '
        'txtEmployerNumber
        '
        Me.txtEmployerNumber.DataFieldName = NortaNix.SU.Fields.EmployerNumber
        Me.txtEmployerNumber.DataTableName = NortaNix.SU.Tables.PRCompanyMaster_CMP
        Me.txtEmployerNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerNumber.LabelText = "Employer Number"
        Me.txtEmployerNumber.Location = New System.Drawing.Point(23, 40)
        Me.txtEmployerNumber.MaxLength = 9
        Me.txtEmployerNumber.Name = "txtEmployerNumber"
        Me.txtEmployerNumber.Required = True
        Me.txtEmployerNumber.SasForm = Me
        Me.txtEmployerNumber.SearchImage = JalnoRen.SasControls.SearchImages.DataLookup
        Me.txtEmployerNumber.Size = New System.Drawing.Size(326, 22)
        Me.txtEmployerNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerNumber.TabIndex = 1
        Me.txtEmployerNumber.TextBoxLocation = New System.Drawing.Point(225, 0)
        Me.txtEmployerNumber.ValidationMask = "1234567890"
        '
        'txtEndingQuarter
        '
        Me.txtEndingQuarter.DataFieldName = NortaNix.SU.Fields.EndingQuarter
        Me.txtEndingQuarter.DataTableName = NortaNix.SU.Tables.PRCompanyMaster_CMP
        Me.txtEndingQuarter.EditType = JalnoRen.SasControls.EditTypes.DropDownDate
        Me.txtEndingQuarter.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingQuarter.LabelText = "Ending Quarter"
        Me.txtEndingQuarter.Location = New System.Drawing.Point(23, 16)
        Me.txtEndingQuarter.Name = "txtEndingQuarter"
        Me.txtEndingQuarter.Required = True
        Me.txtEndingQuarter.SasForm = Me
        Me.txtEndingQuarter.Size = New System.Drawing.Size(335, 24)
        Me.txtEndingQuarter.SuDataControl = Me.dcMainDataControl
        Me.txtEndingQuarter.TabIndex = 0
        Me.txtEndingQuarter.TextBoxLocation = New System.Drawing.Point(225, 0)
        Me.txtEndingQuarter.txtEntryValue = CType(resources.GetObject("txtEndingQuarter.txtEntryValue"), Object)
        '
        'txtWorkersCompClass
        '
        Me.txtWorkersCompClass.DataFieldName = NortaNix.SU.Fields.WorkerCompClass
        Me.txtWorkersCompClass.DataTableName = NortaNix.SU.Tables.PRCompanyMaster_CMP
        Me.txtWorkersCompClass.Editable = False
        Me.txtWorkersCompClass.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkersCompClass.LabelText = "Workers' Compensation Class"
        Me.txtWorkersCompClass.Location = New System.Drawing.Point(23, 86)
        Me.txtWorkersCompClass.MaxLength = 6
        Me.txtWorkersCompClass.Name = "txtWorkersCompClass"
        Me.txtWorkersCompClass.SasForm = Me
        Me.txtWorkersCompClass.SearchImage = JalnoRen.SasControls.SearchImages.DataLookup
        Me.txtWorkersCompClass.Size = New System.Drawing.Size(306, 22)
        Me.txtWorkersCompClass.SuDataControl = Me.dcMainDataControl
        Me.txtWorkersCompClass.TabIndex = 3
        Me.txtWorkersCompClass.TabStop = False
        Me.txtWorkersCompClass.TextBoxLocation = New System.Drawing.Point(225, 0)
        Me.txtWorkersCompClass.TextBoxReadOnly = True
        Me.txtWorkersCompClass.ValidationMask = "1234567890"
        '
        'txtWorkersCompEmplyrNmbr
        '
        Me.txtWorkersCompEmplyrNmbr.DataFieldName = NortaNix.SU.Fields.WCEmployerNumber
        Me.txtWorkersCompEmplyrNmbr.DataTableName = NortaNix.SU.Tables.PRCompanyMaster_CMP
        Me.txtWorkersCompEmplyrNmbr.Editable = False
        Me.txtWorkersCompEmplyrNmbr.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkersCompEmplyrNmbr.LabelText = "Workers' Compensation Employer Number"
        Me.txtWorkersCompEmplyrNmbr.Location = New System.Drawing.Point(23, 108)
        Me.txtWorkersCompEmplyrNmbr.MaxLength = 9
        Me.txtWorkersCompEmplyrNmbr.Name = "txtWorkersCompEmplyrNmbr"
        Me.txtWorkersCompEmplyrNmbr.SasForm = Me
        Me.txtWorkersCompEmplyrNmbr.SearchImage = JalnoRen.SasControls.SearchImages.DataLookup
        Me.txtWorkersCompEmplyrNmbr.Size = New System.Drawing.Size(326, 22)
        Me.txtWorkersCompEmplyrNmbr.SuDataControl = Me.dcMainDataControl
        Me.txtWorkersCompEmplyrNmbr.TabIndex = 4
        Me.txtWorkersCompEmplyrNmbr.TabStop = False
        Me.txtWorkersCompEmplyrNmbr.TextBoxLocation = New System.Drawing.Point(225, 0)
        Me.txtWorkersCompEmplyrNmbr.TextBoxReadOnly = True
        Me.txtWorkersCompEmplyrNmbr.ValidationMask = "1234567890"
        '
        'frmPrStateReportsWYSUTA
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsWYSUTA"
        Me.Text = "Wyoming Unemployment Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtReportType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingQuarter As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtWorkersCompEmplyrNmbr As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtWorkersCompClass As JalnoRen.SasControls.SUEntry

End Class
