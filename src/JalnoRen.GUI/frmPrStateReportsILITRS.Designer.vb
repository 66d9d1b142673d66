<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmPrStateReportsILITRS
    Inherits JalnoRen.GUI.frmPrStateReports

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsILITRS))
        Me.txtEmploymentAgreementDays = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDefaultEmployementDays = New JalnoRen.SasControls.SUEntry()
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDaysPaid = New JalnoRen.SasControls.SuComboEntry()
        Me.txtAnnualSalary = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDefaultDaysPaid = New JalnoRen.SasControls.SUEntry()
        Me.txtTypeOfEmployment = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDefaultEmplmtType = New JalnoRen.SasControls.SuComboEntry()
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
        Me.panInner.Controls.Add(Me.txtDefaultEmplmtType)
        Me.panInner.Controls.Add(Me.txtTypeOfEmployment)
        Me.panInner.Controls.Add(Me.txtDefaultDaysPaid)
        Me.panInner.Controls.Add(Me.txtAnnualSalary)
        Me.panInner.Controls.Add(Me.txtDaysPaid)
        Me.panInner.Controls.Add(Me.txtEmploymentAgreementDays)
        Me.panInner.Controls.Add(Me.txtDefaultEmployementDays)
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
        'txtEmploymentAgreementDays
        '
        Me.txtEmploymentAgreementDays.DataFieldName = NortaNix.SU.Fields.EmplmtAgreeDays_PrWH
        Me.txtEmploymentAgreementDays.DataTableName = NortaNix.SU.Tables.PrWH
        Me.txtEmploymentAgreementDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmploymentAgreementDays.LabelText = "Employment Agreement Days"
        Me.txtEmploymentAgreementDays.Location = New System.Drawing.Point(28, 73)
        Me.txtEmploymentAgreementDays.Name = "txtEmploymentAgreementDays"
        Me.txtEmploymentAgreementDays.RequiresAdditionalValidation = True
        Me.txtEmploymentAgreementDays.SasForm = Me
        Me.txtEmploymentAgreementDays.SearchAddButton = False
        Me.txtEmploymentAgreementDays.SearchEditButton = False
        Me.txtEmploymentAgreementDays.Size = New System.Drawing.Size(411, 24)
        Me.txtEmploymentAgreementDays.SuDataControl = Me.dcMainDataControl
        Me.txtEmploymentAgreementDays.TabIndex = 3
        Me.txtEmploymentAgreementDays.Tag = "EmplDec"
        Me.txtEmploymentAgreementDays.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtEmploymentAgreementDays.txtEntryValue = CType(resources.GetObject("txtEmploymentAgreementDays.txtEntryValue"), Object)
        '
        'txtDefaultEmployementDays
        '
        Me.txtDefaultEmployementDays.AllowComma = False
        Me.txtDefaultEmployementDays.AllowDecimals = False
        Me.txtDefaultEmployementDays.AllowNegatives = False
        Me.txtDefaultEmployementDays.AllowNulls = False
        Me.txtDefaultEmployementDays.AllowZeros = False
        Me.txtDefaultEmployementDays.DataFieldName = NortaNix.SU.Fields.DefaultEmplmtDays_PrWH
        Me.txtDefaultEmployementDays.DataTableName = NortaNix.SU.Tables.PrWH
        Me.txtDefaultEmployementDays.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtDefaultEmployementDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultEmployementDays.LabelText = "Default"
        Me.txtDefaultEmployementDays.Location = New System.Drawing.Point(435, 73)
        Me.txtDefaultEmployementDays.MaxLength = 3
        Me.txtDefaultEmployementDays.Name = "txtDefaultEmployementDays"
        Me.txtDefaultEmployementDays.RequiresAdditionalValidation = True
        Me.txtDefaultEmployementDays.SasForm = Me
        Me.txtDefaultEmployementDays.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtDefaultEmployementDays.Size = New System.Drawing.Size(117, 22)
        Me.txtDefaultEmployementDays.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultEmployementDays.TabIndex = 4
        Me.txtDefaultEmployementDays.TextBoxLocation = New System.Drawing.Point(50, 0)
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.EndingMonth_PrWH
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.PrWH
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.Month
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(28, 25)
        Me.txtEndingMonth.MaxLength = 10
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(258, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtDaysPaid
        '
        Me.txtDaysPaid.DataFieldName = NortaNix.SU.Fields.DaysPaid_PrWH
        Me.txtDaysPaid.DataTableName = NortaNix.SU.Tables.PrWH
        Me.txtDaysPaid.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDaysPaid.LabelText = "Days Paid"
        Me.txtDaysPaid.Location = New System.Drawing.Point(28, 97)
        Me.txtDaysPaid.Name = "txtDaysPaid"
        Me.txtDaysPaid.RequiresAdditionalValidation = True
        Me.txtDaysPaid.SasForm = Me
        Me.txtDaysPaid.SearchAddButton = False
        Me.txtDaysPaid.SearchEditButton = False
        Me.txtDaysPaid.Size = New System.Drawing.Size(411, 24)
        Me.txtDaysPaid.SuDataControl = Me.dcMainDataControl
        Me.txtDaysPaid.TabIndex = 5
        Me.txtDaysPaid.Tag = "EmplDec"
        Me.txtDaysPaid.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtDaysPaid.txtEntryValue = CType(resources.GetObject("txtDaysPaid.txtEntryValue"), Object)
        '
        'txtAnnualSalary
        '
        Me.txtAnnualSalary.DataFieldName = NortaNix.SU.Fields.AnnualSalaryOR_PrWH
        Me.txtAnnualSalary.DataTableName = NortaNix.SU.Tables.PrWH
        Me.txtAnnualSalary.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAnnualSalary.LabelText = "Override Annual Salary Rate"
        Me.txtAnnualSalary.Location = New System.Drawing.Point(28, 121)
        Me.txtAnnualSalary.Name = "txtAnnualSalary"
        Me.txtAnnualSalary.SasForm = Me
        Me.txtAnnualSalary.SearchAddButton = False
        Me.txtAnnualSalary.SearchEditButton = False
        Me.txtAnnualSalary.Size = New System.Drawing.Size(411, 24)
        Me.txtAnnualSalary.SuDataControl = Me.dcMainDataControl
        Me.txtAnnualSalary.TabIndex = 7
        Me.txtAnnualSalary.Tag = "EmplDec"
        Me.txtAnnualSalary.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtAnnualSalary.txtEntryValue = CType(resources.GetObject("txtAnnualSalary.txtEntryValue"), Object)
        '
        'txtDefaultDaysPaid
        '
        Me.txtDefaultDaysPaid.AllowComma = False
        Me.txtDefaultDaysPaid.AllowDecimals = False
        Me.txtDefaultDaysPaid.AllowNegatives = False
        Me.txtDefaultDaysPaid.AllowNulls = False
        Me.txtDefaultDaysPaid.AllowZeros = False
        Me.txtDefaultDaysPaid.DataFieldName = NortaNix.SU.Fields.DefaultDaysPaid_PrWH
        Me.txtDefaultDaysPaid.DataTableName = NortaNix.SU.Tables.PrWH
        Me.txtDefaultDaysPaid.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtDefaultDaysPaid.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultDaysPaid.LabelText = "Default"
        Me.txtDefaultDaysPaid.Location = New System.Drawing.Point(435, 97)
        Me.txtDefaultDaysPaid.MaxLength = 3
        Me.txtDefaultDaysPaid.Name = "txtDefaultDaysPaid"
        Me.txtDefaultDaysPaid.RequiresAdditionalValidation = True
        Me.txtDefaultDaysPaid.SasForm = Me
        Me.txtDefaultDaysPaid.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtDefaultDaysPaid.Size = New System.Drawing.Size(117, 22)
        Me.txtDefaultDaysPaid.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultDaysPaid.TabIndex = 6
        Me.txtDefaultDaysPaid.TextBoxLocation = New System.Drawing.Point(50, 0)
        '
        'txtTypeOfEmployment
        '
        Me.txtTypeOfEmployment.DataFieldName = NortaNix.SU.Fields.EmplmtType_PrWH
        Me.txtTypeOfEmployment.DataTableName = NortaNix.SU.Tables.PrWH
        Me.txtTypeOfEmployment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTypeOfEmployment.LabelText = "Type of Employment"
        Me.txtTypeOfEmployment.Location = New System.Drawing.Point(28, 49)
        Me.txtTypeOfEmployment.Name = "txtTypeOfEmployment"
        Me.txtTypeOfEmployment.RequiresAdditionalValidation = True
        Me.txtTypeOfEmployment.SasForm = Me
        Me.txtTypeOfEmployment.SearchAddButton = False
        Me.txtTypeOfEmployment.SearchEditButton = False
        Me.txtTypeOfEmployment.Size = New System.Drawing.Size(411, 24)
        Me.txtTypeOfEmployment.SuDataControl = Me.dcMainDataControl
        Me.txtTypeOfEmployment.TabIndex = 1
        Me.txtTypeOfEmployment.Tag = "EmplRef"
        Me.txtTypeOfEmployment.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtTypeOfEmployment.txtEntryValue = CType(resources.GetObject("txtTypeOfEmployment.txtEntryValue"), Object)
        '
        'txtDefaultEmplmtType
        '
        Me.txtDefaultEmplmtType.DataFieldName = NortaNix.SU.Fields.DefaultEmplmtType_PrWH
        Me.txtDefaultEmplmtType.DataTableName = NortaNix.SU.Tables.PrWH
        Me.txtDefaultEmplmtType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultEmplmtType.LabelText = "Default"
        Me.txtDefaultEmplmtType.Location = New System.Drawing.Point(435, 49)
        Me.txtDefaultEmplmtType.MaxLength = 4
        Me.txtDefaultEmplmtType.Name = "txtDefaultEmplmtType"
        Me.txtDefaultEmplmtType.RequiresAdditionalValidation = True
        Me.txtDefaultEmplmtType.SasForm = Me
        Me.txtDefaultEmplmtType.Size = New System.Drawing.Size(134, 24)
        Me.txtDefaultEmplmtType.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultEmplmtType.TabIndex = 2
        Me.txtDefaultEmplmtType.TextBoxLocation = New System.Drawing.Point(50, 0)
        Me.txtDefaultEmplmtType.txtEntryValue = CType(resources.GetObject("txtDefaultEmplmtType.txtEntryValue"), Object)
        '
        'frmPrStateReportsILITRS
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsILITRS"
        Me.Text = "Illinois Teachers Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtEmploymentAgreementDays As SasControls.SuComboEntry
    Friend WithEvents txtDefaultEmployementDays As SasControls.SUEntry
    Friend WithEvents txtEndingMonth As SasControls.SuComboEntry
    Friend WithEvents txtDaysPaid As SasControls.SuComboEntry
    Friend WithEvents txtAnnualSalary As SasControls.SuComboEntry
    Friend WithEvents txtDefaultDaysPaid As SasControls.SUEntry
    Friend WithEvents txtTypeOfEmployment As SasControls.SuComboEntry
    Friend WithEvents txtDefaultEmplmtType As SasControls.SuComboEntry
End Class
