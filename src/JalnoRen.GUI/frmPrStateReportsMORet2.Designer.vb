<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmPrStateReportsMORet2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsMORet2))
        Me.txtPositionCode = New JalnoRen.SasControls.SuComboEntry
        Me.txtTermOfPosition = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployerID = New JalnoRen.SasControls.SUEntry
        Me.txtDefaultMonths = New JalnoRen.SasControls.SUEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
        Me.txtPartTime = New JalnoRen.SasControls.SuComboEntry
        Me.txtWageType = New JalnoRen.SasControls.SuComboEntry
        Me.chkFinal = New JalnoRen.SasControls.SuCheckBox
        Me.txtHireDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtPayrollCycle = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmploymentStatus = New JalnoRen.SasControls.SuComboEntry
        Me.txtStatusDate = New JalnoRen.SasControls.SuComboEntry
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.grdDates = New JalnoRen.SasControls.SuGrid
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFinal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdDates, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.panInner.Controls.Add(Me.splMain)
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
        'txtPositionCode
        '
        Me.txtPositionCode.DataFieldName = NortaNix.SU.Fields.MORetPositionCode
        Me.txtPositionCode.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtPositionCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionCode.LabelText = "Position Code"
        Me.txtPositionCode.Location = New System.Drawing.Point(17, 59)
        Me.txtPositionCode.Name = "txtPositionCode"
        Me.txtPositionCode.SasForm = Me
        Me.txtPositionCode.SearchAddButton = False
        Me.txtPositionCode.SearchEditButton = False
        Me.txtPositionCode.Size = New System.Drawing.Size(408, 24)
        Me.txtPositionCode.SuDataControl = Me.dcMainDataControl
        Me.txtPositionCode.TabIndex = 2
        Me.txtPositionCode.Tag = "EmplRef"
        Me.txtPositionCode.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPositionCode.txtEntryValue = resources.GetObject("txtPositionCode.txtEntryValue")
        '
        'txtTermOfPosition
        '
        Me.txtTermOfPosition.DataFieldName = NortaNix.SU.Fields.MORetTermOfPosition
        Me.txtTermOfPosition.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtTermOfPosition.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTermOfPosition.LabelText = "Term of Position"
        Me.txtTermOfPosition.Location = New System.Drawing.Point(17, 83)
        Me.txtTermOfPosition.Name = "txtTermOfPosition"
        Me.txtTermOfPosition.SasForm = Me
        Me.txtTermOfPosition.SearchAddButton = False
        Me.txtTermOfPosition.SearchEditButton = False
        Me.txtTermOfPosition.Size = New System.Drawing.Size(408, 24)
        Me.txtTermOfPosition.SuDataControl = Me.dcMainDataControl
        Me.txtTermOfPosition.TabIndex = 3
        Me.txtTermOfPosition.Tag = "EmplDec"
        Me.txtTermOfPosition.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTermOfPosition.txtEntryValue = resources.GetObject("txtTermOfPosition.txtEntryValue")
        '
        'txtEmployerID
        '
        Me.txtEmployerID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployerID.DataFieldName = NortaNix.SU.Fields.EmployerID
        Me.txtEmployerID.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtEmployerID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerID.LabelText = "Employer ID"
        Me.txtEmployerID.Location = New System.Drawing.Point(17, 15)
        Me.txtEmployerID.MaxLength = 4
        Me.txtEmployerID.Name = "txtEmployerID"
        Me.txtEmployerID.Required = True
        Me.txtEmployerID.RequiresAdditionalValidation = True
        Me.txtEmployerID.SasForm = Me
        Me.txtEmployerID.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtEmployerID.Size = New System.Drawing.Size(213, 22)
        Me.txtEmployerID.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerID.TabIndex = 0
        Me.txtEmployerID.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtDefaultMonths
        '
        Me.txtDefaultMonths.AllowComma = False
        Me.txtDefaultMonths.AllowDecimals = False
        Me.txtDefaultMonths.AllowNegatives = False
        Me.txtDefaultMonths.AllowNulls = False
        Me.txtDefaultMonths.AllowZeros = False
        Me.txtDefaultMonths.DataFieldName = NortaNix.SU.Fields.DefaultMonths
        Me.txtDefaultMonths.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtDefaultMonths.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtDefaultMonths.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultMonths.LabelText = "Default"
        Me.txtDefaultMonths.Location = New System.Drawing.Point(425, 83)
        Me.txtDefaultMonths.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtDefaultMonths.MaxLength = 2
        Me.txtDefaultMonths.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.txtDefaultMonths.Name = "txtDefaultMonths"
        Me.txtDefaultMonths.Required = True
        Me.txtDefaultMonths.SasForm = Me
        Me.txtDefaultMonths.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDefaultMonths.Size = New System.Drawing.Size(122, 22)
        Me.txtDefaultMonths.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultMonths.TabIndex = 4
        Me.txtDefaultMonths.TextBoxLocation = New System.Drawing.Point(60, 0)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.AllowNulls = False
        Me.txtFiscalYearEnd.AllowZeros = False
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.FiscalYearEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(17, 37)
        Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2099, 0, 0, 0})
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(213, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 1
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtPartTime
        '
        Me.txtPartTime.DataFieldName = NortaNix.SU.Fields.MORetPartTime
        Me.txtPartTime.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtPartTime.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPartTime.LabelText = "Part Time"
        Me.txtPartTime.Location = New System.Drawing.Point(17, 107)
        Me.txtPartTime.Name = "txtPartTime"
        Me.txtPartTime.SasForm = Me
        Me.txtPartTime.SearchAddButton = False
        Me.txtPartTime.SearchEditButton = False
        Me.txtPartTime.Size = New System.Drawing.Size(408, 24)
        Me.txtPartTime.SuDataControl = Me.dcMainDataControl
        Me.txtPartTime.TabIndex = 5
        Me.txtPartTime.Tag = "EmplRef"
        Me.txtPartTime.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPartTime.txtEntryValue = resources.GetObject("txtPartTime.txtEntryValue")
        '
        'txtWageType
        '
        Me.txtWageType.DataFieldName = NortaNix.SU.Fields.MORetWageType
        Me.txtWageType.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtWageType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWageType.LabelText = "Wage Type"
        Me.txtWageType.Location = New System.Drawing.Point(17, 131)
        Me.txtWageType.Name = "txtWageType"
        Me.txtWageType.SasForm = Me
        Me.txtWageType.SearchAddButton = False
        Me.txtWageType.SearchEditButton = False
        Me.txtWageType.Size = New System.Drawing.Size(408, 24)
        Me.txtWageType.SuDataControl = Me.dcMainDataControl
        Me.txtWageType.TabIndex = 6
        Me.txtWageType.Tag = "EmplRef"
        Me.txtWageType.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtWageType.txtEntryValue = resources.GetObject("txtWageType.txtEntryValue")
        '
        'chkFinal
        '
        Me.chkFinal.DataFieldName = NortaNix.SU.Fields.FinalPayEmployer
        Me.chkFinal.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.chkFinal.Location = New System.Drawing.Point(17, 250)
        Me.chkFinal.Name = "chkFinal"
        Me.chkFinal.Size = New System.Drawing.Size(153, 20)
        Me.chkFinal.SuDataControl = Me.dcMainDataControl
        Me.chkFinal.TabIndex = 11
        Me.chkFinal.Text = "Final Pay Employer"
        '
        'txtHireDate
        '
        Me.txtHireDate.DataFieldName = NortaNix.SU.Fields.EnrollmentHireDate
        Me.txtHireDate.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtHireDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHireDate.LabelText = "Hire Date for Enrollment"
        Me.txtHireDate.Location = New System.Drawing.Point(17, 227)
        Me.txtHireDate.Name = "txtHireDate"
        Me.txtHireDate.SasForm = Me
        Me.txtHireDate.Size = New System.Drawing.Size(247, 23)
        Me.txtHireDate.SuDataControl = Me.dcMainDataControl
        Me.txtHireDate.TabIndex = 10
        Me.txtHireDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtPayrollCycle
        '
        Me.txtPayrollCycle.DataFieldName = NortaNix.SU.Fields.MORetPayrollCycle
        Me.txtPayrollCycle.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtPayrollCycle.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayrollCycle.LabelText = "Payroll Cycle"
        Me.txtPayrollCycle.Location = New System.Drawing.Point(17, 155)
        Me.txtPayrollCycle.Name = "txtPayrollCycle"
        Me.txtPayrollCycle.Required = True
        Me.txtPayrollCycle.SasForm = Me
        Me.txtPayrollCycle.SearchAddButton = False
        Me.txtPayrollCycle.SearchEditButton = False
        Me.txtPayrollCycle.Size = New System.Drawing.Size(408, 24)
        Me.txtPayrollCycle.SuDataControl = Me.dcMainDataControl
        Me.txtPayrollCycle.TabIndex = 7
        Me.txtPayrollCycle.Tag = "EmplRef"
        Me.txtPayrollCycle.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPayrollCycle.txtEntryValue = resources.GetObject("txtPayrollCycle.txtEntryValue")
        '
        'txtEmploymentStatus
        '
        Me.txtEmploymentStatus.DataFieldName = NortaNix.SU.Fields.MORetEmploymentStatus
        Me.txtEmploymentStatus.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtEmploymentStatus.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmploymentStatus.LabelText = "Employment Status"
        Me.txtEmploymentStatus.Location = New System.Drawing.Point(17, 179)
        Me.txtEmploymentStatus.Name = "txtEmploymentStatus"
        Me.txtEmploymentStatus.SasForm = Me
        Me.txtEmploymentStatus.SearchAddButton = False
        Me.txtEmploymentStatus.SearchEditButton = False
        Me.txtEmploymentStatus.Size = New System.Drawing.Size(408, 24)
        Me.txtEmploymentStatus.SuDataControl = Me.dcMainDataControl
        Me.txtEmploymentStatus.TabIndex = 8
        Me.txtEmploymentStatus.Tag = "EmplRef"
        Me.txtEmploymentStatus.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmploymentStatus.txtEntryValue = resources.GetObject("txtEmploymentStatus.txtEntryValue")
        '
        'txtStatusDate
        '
        Me.txtStatusDate.DataFieldName = NortaNix.SU.Fields.MORetEmploymentStatusDate
        Me.txtStatusDate.DataTableName = NortaNix.SU.Tables.PrMORetirement
        Me.txtStatusDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStatusDate.LabelText = "Employment Status Date"
        Me.txtStatusDate.Location = New System.Drawing.Point(17, 203)
        Me.txtStatusDate.Name = "txtStatusDate"
        Me.txtStatusDate.SasForm = Me
        Me.txtStatusDate.SearchAddButton = False
        Me.txtStatusDate.SearchEditButton = False
        Me.txtStatusDate.Size = New System.Drawing.Size(408, 24)
        Me.txtStatusDate.SuDataControl = Me.dcMainDataControl
        Me.txtStatusDate.TabIndex = 9
        Me.txtStatusDate.Tag = "EmplDate"
        Me.txtStatusDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtStatusDate.txtEntryValue = resources.GetObject("txtStatusDate.txtEntryValue")
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 0)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.AutoScroll = True
        Me.splMain.Panel1.Controls.Add(Me.txtEmployerID)
        Me.splMain.Panel1.Controls.Add(Me.txtStatusDate)
        Me.splMain.Panel1.Controls.Add(Me.txtTermOfPosition)
        Me.splMain.Panel1.Controls.Add(Me.txtEmploymentStatus)
        Me.splMain.Panel1.Controls.Add(Me.txtPositionCode)
        Me.splMain.Panel1.Controls.Add(Me.txtPayrollCycle)
        Me.splMain.Panel1.Controls.Add(Me.txtDefaultMonths)
        Me.splMain.Panel1.Controls.Add(Me.txtHireDate)
        Me.splMain.Panel1.Controls.Add(Me.txtFiscalYearEnd)
        Me.splMain.Panel1.Controls.Add(Me.chkFinal)
        Me.splMain.Panel1.Controls.Add(Me.txtPartTime)
        Me.splMain.Panel1.Controls.Add(Me.txtWageType)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdDates)
        Me.splMain.Size = New System.Drawing.Size(780, 468)
        Me.splMain.SplitterDistance = 276
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'grdDates
        '
        Me.grdDates.AddBlankLine = True
        Me.grdDates.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PrMORetirementPayrollCycle
        Me.grdDates.DataTableName = NortaNix.SU.Tables.PrMORetirementPayrollCycle
        Me.grdDates.DataView = Nothing
        Me.grdDates.DeleteButton = True
        Me.grdDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDates.ImageList = Me.imgList
        Me.grdDates.Location = New System.Drawing.Point(0, 0)
        Me.grdDates.Name = "grdDates"
        Me.grdDates.Size = New System.Drawing.Size(776, 184)
        Me.grdDates.SuDataControl = Me.dcMainDataControl
        Me.grdDates.TabIndex = 0
        Me.grdDates.Text = "Payroll Cycles to Include"
        '
        'frmPrStateReportsMORet2
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsMORet2"
        Me.OverrideHelpFormText = "Missouri_Retirement_Report_-_New_Format"
        Me.OverrideHelpTopic = "Missouri_Retirement_Report_-_New_Format.htm"
        Me.Text = "Missouri Retirement Report - New Format"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFinal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.grdDates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkFinal As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtWageType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPartTime As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDefaultMonths As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPositionCode As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTermOfPosition As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtHireDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtPayrollCycle As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStatusDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmploymentStatus As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdDates As JalnoRen.SasControls.SuGrid

End Class
