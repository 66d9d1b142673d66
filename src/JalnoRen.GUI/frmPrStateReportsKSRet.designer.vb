<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsKSRet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsKSRet))
        Me.txtTerminationReasonCode = New JalnoRen.SasControls.SuComboEntry
        Me.txtDepartmentSort = New JalnoRen.SasControls.SuComboEntry
        Me.txtAgencyNumber = New JalnoRen.SasControls.SUEntry
        Me.txtCalendarYear = New JalnoRen.SasControls.SUEntry
        Me.txtDeptDefault = New JalnoRen.SasControls.SUEntry
        Me.txtTermDefault = New JalnoRen.SasControls.SuComboEntry
        Me.txtBeginningDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtBuybackEndingDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtBuybackBeginningDate = New JalnoRen.SasControls.SuComboEntry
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
        Me.panInner.Controls.Add(Me.txtBuybackEndingDate)
        Me.panInner.Controls.Add(Me.txtBuybackBeginningDate)
        Me.panInner.Controls.Add(Me.txtEndingDate)
        Me.panInner.Controls.Add(Me.txtBeginningDate)
        Me.panInner.Controls.Add(Me.txtTermDefault)
        Me.panInner.Controls.Add(Me.txtDeptDefault)
        Me.panInner.Controls.Add(Me.txtCalendarYear)
        Me.panInner.Controls.Add(Me.txtTerminationReasonCode)
        Me.panInner.Controls.Add(Me.txtDepartmentSort)
        Me.panInner.Controls.Add(Me.txtAgencyNumber)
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
        'txtTerminationReasonCode
        '
        Me.txtTerminationReasonCode.DataFieldName = NortaNix.SU.Fields.fsEMP_TERM_REASON_CODE
        Me.txtTerminationReasonCode.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtTerminationReasonCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTerminationReasonCode.LabelText = "Termination Reason Code"
        Me.txtTerminationReasonCode.Location = New System.Drawing.Point(25, 183)
        Me.txtTerminationReasonCode.Name = "txtTerminationReasonCode"
        Me.txtTerminationReasonCode.SasForm = Me
        Me.txtTerminationReasonCode.SearchAddButton = False
        Me.txtTerminationReasonCode.SearchEditButton = False
        Me.txtTerminationReasonCode.Size = New System.Drawing.Size(396, 24)
        Me.txtTerminationReasonCode.SuDataControl = Me.dcMainDataControl
        Me.txtTerminationReasonCode.TabIndex = 5
        Me.txtTerminationReasonCode.Tag = "EmplRef"
        Me.txtTerminationReasonCode.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtTerminationReasonCode.txtEntryValue = CType(resources.GetObject("txtTerminationReasonCode.txtEntryValue"), Object)
        '
        'txtDepartmentSort
        '
        Me.txtDepartmentSort.DataFieldName = NortaNix.SU.Fields.fsEMP_DEPARTMENT_NUMBER
        Me.txtDepartmentSort.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtDepartmentSort.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepartmentSort.LabelText = "Department Number"
        Me.txtDepartmentSort.Location = New System.Drawing.Point(25, 159)
        Me.txtDepartmentSort.Name = "txtDepartmentSort"
        Me.txtDepartmentSort.SasForm = Me
        Me.txtDepartmentSort.SearchAddButton = False
        Me.txtDepartmentSort.SearchEditButton = False
        Me.txtDepartmentSort.Size = New System.Drawing.Size(396, 24)
        Me.txtDepartmentSort.SuDataControl = Me.dcMainDataControl
        Me.txtDepartmentSort.TabIndex = 3
        Me.txtDepartmentSort.Tag = "EmplRef"
        Me.txtDepartmentSort.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtDepartmentSort.txtEntryValue = CType(resources.GetObject("txtDepartmentSort.txtEntryValue"), Object)
        '
        'txtAgencyNumber
        '
        Me.txtAgencyNumber.AllowComma = False
        Me.txtAgencyNumber.AllowDecimals = False
        Me.txtAgencyNumber.AllowNegatives = False
        Me.txtAgencyNumber.AllowNulls = False
        Me.txtAgencyNumber.AllowZeros = False
        Me.txtAgencyNumber.DataFieldName = NortaNix.SU.Fields.fsDET_REQUESTED_AGENCY_NO
        Me.txtAgencyNumber.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtAgencyNumber.EditType = JalnoRen.SasControls.EditTypes.Alphanumeric
        Me.txtAgencyNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAgencyNumber.LabelText = "Agency Number"
        Me.txtAgencyNumber.Location = New System.Drawing.Point(25, 19)
        Me.txtAgencyNumber.MaxLength = 5
        Me.txtAgencyNumber.Name = "txtAgencyNumber"
        Me.txtAgencyNumber.Required = True
        Me.txtAgencyNumber.SasForm = Me
        Me.txtAgencyNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtAgencyNumber.Size = New System.Drawing.Size(214, 22)
        Me.txtAgencyNumber.SuDataControl = Me.dcMainDataControl
        Me.txtAgencyNumber.TabIndex = 0
        Me.txtAgencyNumber.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtCalendarYear
        '
        Me.txtCalendarYear.AllowComma = False
        Me.txtCalendarYear.AllowDecimals = False
        Me.txtCalendarYear.AllowNegatives = False
        Me.txtCalendarYear.AllowNulls = False
        Me.txtCalendarYear.AllowZeros = False
        Me.txtCalendarYear.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtCalendarYear.EditType = JalnoRen.SasControls.EditTypes.Alphanumeric
        Me.txtCalendarYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCalendarYear.LabelText = "Calendar Year"
        Me.txtCalendarYear.Location = New System.Drawing.Point(25, 41)
        Me.txtCalendarYear.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtCalendarYear.MaxLength = 4
        Me.txtCalendarYear.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtCalendarYear.Name = "txtCalendarYear"
        Me.txtCalendarYear.Required = True
        Me.txtCalendarYear.SasForm = Me
        Me.txtCalendarYear.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtCalendarYear.Size = New System.Drawing.Size(204, 22)
        Me.txtCalendarYear.SuDataControl = Me.dcMainDataControl
        Me.txtCalendarYear.TabIndex = 1
        Me.txtCalendarYear.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtDeptDefault
        '
        Me.txtDeptDefault.DataFieldName = NortaNix.SU.Fields.fsETL_DEPT_DEFAULT
        Me.txtDeptDefault.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtDeptDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeptDefault.LabelText = "Default"
        Me.txtDeptDefault.Location = New System.Drawing.Point(421, 159)
        Me.txtDeptDefault.MaxLength = 2
        Me.txtDeptDefault.Name = "txtDeptDefault"
        Me.txtDeptDefault.SasForm = Me
        Me.txtDeptDefault.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDeptDefault.Size = New System.Drawing.Size(114, 22)
        Me.txtDeptDefault.SuDataControl = Me.dcMainDataControl
        Me.txtDeptDefault.TabIndex = 4
        Me.txtDeptDefault.TextBoxLocation = New System.Drawing.Point(60, 0)
        Me.txtDeptDefault.ValidationMask = "0123456789"
        '
        'txtTermDefault
        '
        Me.txtTermDefault.DataFieldName = NortaNix.SU.Fields.fsETL_TERMINATION_DEFAULT
        Me.txtTermDefault.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtTermDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTermDefault.LabelText = "Default"
        Me.txtTermDefault.Location = New System.Drawing.Point(421, 183)
        Me.txtTermDefault.MaxLength = 1
        Me.txtTermDefault.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtTermDefault.Name = "txtTermDefault"
        Me.txtTermDefault.Required = True
        Me.txtTermDefault.SasForm = Me
        Me.txtTermDefault.Size = New System.Drawing.Size(131, 24)
        Me.txtTermDefault.SuDataControl = Me.dcMainDataControl
        Me.txtTermDefault.TabIndex = 6
        Me.txtTermDefault.TextBoxLocation = New System.Drawing.Point(60, 0)
        Me.txtTermDefault.txtEntryValue = CType(resources.GetObject("txtTermDefault.txtEntryValue"), Object)
        '
        'txtBeginningDate
        '
        Me.txtBeginningDate.DataFieldName = NortaNix.SU.Fields.fsEMP_EMPLOYMENT_BEGIN_DATE
        Me.txtBeginningDate.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtBeginningDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBeginningDate.LabelText = "Beginning Date"
        Me.txtBeginningDate.Location = New System.Drawing.Point(25, 63)
        Me.txtBeginningDate.Name = "txtBeginningDate"
        Me.txtBeginningDate.SasForm = Me
        Me.txtBeginningDate.SearchAddButton = False
        Me.txtBeginningDate.SearchEditButton = False
        Me.txtBeginningDate.Size = New System.Drawing.Size(396, 24)
        Me.txtBeginningDate.SuDataControl = Me.dcMainDataControl
        Me.txtBeginningDate.TabIndex = 2
        Me.txtBeginningDate.Tag = "EmplDate"
        Me.txtBeginningDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtBeginningDate.txtEntryValue = CType(resources.GetObject("txtBeginningDate.txtEntryValue"), Object)
        '
        'txtEndingDate
        '
        Me.txtEndingDate.DataFieldName = NortaNix.SU.Fields.fsEMP_EMPLOYMENT_END_DATE
        Me.txtEndingDate.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtEndingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingDate.LabelText = "Ending Date"
        Me.txtEndingDate.Location = New System.Drawing.Point(25, 87)
        Me.txtEndingDate.Name = "txtEndingDate"
        Me.txtEndingDate.SasForm = Me
        Me.txtEndingDate.SearchAddButton = False
        Me.txtEndingDate.SearchEditButton = False
        Me.txtEndingDate.Size = New System.Drawing.Size(396, 24)
        Me.txtEndingDate.SuDataControl = Me.dcMainDataControl
        Me.txtEndingDate.TabIndex = 7
        Me.txtEndingDate.Tag = "EmplDate"
        Me.txtEndingDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtEndingDate.txtEntryValue = CType(resources.GetObject("txtEndingDate.txtEntryValue"), Object)
        '
        'txtBuybackEndingDate
        '
        Me.txtBuybackEndingDate.DataFieldName = NortaNix.SU.Fields.fsETL_BUYBACK_FINAL_DATE
        Me.txtBuybackEndingDate.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtBuybackEndingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuybackEndingDate.LabelText = "Buyback Ending Date"
        Me.txtBuybackEndingDate.Location = New System.Drawing.Point(25, 135)
        Me.txtBuybackEndingDate.Name = "txtBuybackEndingDate"
        Me.txtBuybackEndingDate.SasForm = Me
        Me.txtBuybackEndingDate.SearchAddButton = False
        Me.txtBuybackEndingDate.SearchEditButton = False
        Me.txtBuybackEndingDate.Size = New System.Drawing.Size(396, 24)
        Me.txtBuybackEndingDate.SuDataControl = Me.dcMainDataControl
        Me.txtBuybackEndingDate.TabIndex = 9
        Me.txtBuybackEndingDate.Tag = "EmplDate"
        Me.txtBuybackEndingDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtBuybackEndingDate.txtEntryValue = CType(resources.GetObject("txtBuybackEndingDate.txtEntryValue"), Object)
        '
        'txtBuybackBeginningDate
        '
        Me.txtBuybackBeginningDate.DataFieldName = NortaNix.SU.Fields.fsETL_BUYBACK_INITIAL_DATE
        Me.txtBuybackBeginningDate.DataTableName = NortaNix.SU.Tables.tsDET_DETAIL
        Me.txtBuybackBeginningDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuybackBeginningDate.LabelText = "Buyback Beginning Date"
        Me.txtBuybackBeginningDate.Location = New System.Drawing.Point(25, 111)
        Me.txtBuybackBeginningDate.Name = "txtBuybackBeginningDate"
        Me.txtBuybackBeginningDate.SasForm = Me
        Me.txtBuybackBeginningDate.SearchAddButton = False
        Me.txtBuybackBeginningDate.SearchEditButton = False
        Me.txtBuybackBeginningDate.Size = New System.Drawing.Size(396, 24)
        Me.txtBuybackBeginningDate.SuDataControl = Me.dcMainDataControl
        Me.txtBuybackBeginningDate.TabIndex = 8
        Me.txtBuybackBeginningDate.Tag = "EmplDate"
        Me.txtBuybackBeginningDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtBuybackBeginningDate.txtEntryValue = CType(resources.GetObject("txtBuybackBeginningDate.txtEntryValue"), Object)
        '
        'frmPrStateReportsKSRet
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsKSRet"
        Me.Text = "Kansas Annual Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCalendarYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTerminationReasonCode As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDepartmentSort As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAgencyNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDeptDefault As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTermDefault As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBeginningDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEndingDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBuybackEndingDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBuybackBeginningDate As JalnoRen.SasControls.SuComboEntry
End Class
