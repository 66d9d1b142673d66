<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
System.CLSCompliant(False)> _
Partial Class frmPrStateReportsILSUTA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsILSUTA))
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployerAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtReportingPeriod = New JalnoRen.SasControls.SUEntry
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDeducts
        '
        Me.grdDeducts.DisplayLayout.ForceSerialization = True
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtReportingPeriod)
        Me.panInner.Controls.Add(Me.txtEmployerAccountNumber)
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
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "Delete")
        Me.imgList.Images.SetKeyName(1, "MagnifyingGlass")
        Me.imgList.Images.SetKeyName(2, "CriticalError")
        Me.imgList.Images.SetKeyName(3, "WarningError")
        Me.imgList.Images.SetKeyName(4, "AddNew")
        Me.imgList.Images.SetKeyName(5, "Repeat")
        Me.imgList.Images.SetKeyName(6, "Calendar")
        Me.imgList.Images.SetKeyName(7, "Pencil")
        Me.imgList.Images.SetKeyName(8, "Edit")
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.PayControl_EndingMonth
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.PayControl
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Date"
        Me.txtEndingMonth.Location = New System.Drawing.Point(20, 17)
        Me.txtEndingMonth.MaxLength = 10
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtEmployerAccountNumber
        '
        Me.txtEmployerAccountNumber.DataFieldName = NortaNix.SU.Fields.PayMaster_EmployerAccountNumber
        Me.txtEmployerAccountNumber.DataTableName = NortaNix.SU.Tables.PayControl
        Me.txtEmployerAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAccountNumber.LabelText = "Employer Account Number "
        Me.txtEmployerAccountNumber.Location = New System.Drawing.Point(20, 63)
        Me.txtEmployerAccountNumber.MaxLength = 7
        Me.txtEmployerAccountNumber.Name = "txtEmployerAccountNumber"
        Me.txtEmployerAccountNumber.Required = True
        Me.txtEmployerAccountNumber.RequiresAdditionalValidation = True
        Me.txtEmployerAccountNumber.SasForm = Me
        Me.txtEmployerAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Find
        Me.txtEmployerAccountNumber.Size = New System.Drawing.Size(237, 22)
        Me.txtEmployerAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAccountNumber.TabIndex = 2
        Me.txtEmployerAccountNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmployerAccountNumber.ValidationMask = "0123456789"
        '
        'txtReportingPeriod
        '
        Me.txtReportingPeriod.DataFieldName = NortaNix.SU.Fields.PayControl_ReportingPeriod
        Me.txtReportingPeriod.DataTableName = NortaNix.SU.Tables.PayControl
        Me.txtReportingPeriod.Editable = False
        Me.txtReportingPeriod.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportingPeriod.LabelText = "Reporting Period"
        Me.txtReportingPeriod.Location = New System.Drawing.Point(20, 41)
        Me.txtReportingPeriod.Name = "txtReportingPeriod"
        Me.txtReportingPeriod.SasForm = Me
        Me.txtReportingPeriod.SearchImage = JalnoRen.SasControls.SearchImages.Find
        Me.txtReportingPeriod.Size = New System.Drawing.Size(237, 22)
        Me.txtReportingPeriod.SuDataControl = Me.dcMainDataControl
        Me.txtReportingPeriod.TabIndex = 1
        Me.txtReportingPeriod.TabStop = False
        Me.txtReportingPeriod.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtReportingPeriod.TextBoxReadOnly = True
        '
        'frmPrStateReportsILSUTA
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsILSUTA"
        Me.Text = "Illinois Unemployment Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtReportingPeriod As JalnoRen.SasControls.SUEntry

End Class
