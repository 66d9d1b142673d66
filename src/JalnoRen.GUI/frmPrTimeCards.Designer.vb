<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrTimeCards
    Inherits frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrTimeCards))
        Dim Infragistics_Win_UltraWinStatusBar_UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Infragistics_Win_UltraWinStatusBar_UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Infragistics_Win_UltraWinStatusBar_UltraStatusPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Infragistics_Win_UltraWinStatusBar_UltraStatusPanel7 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Infragistics_Win_UltraWinStatusBar_UltraStatusPanel8 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Infragistics_Win_UltraWinStatusBar_UltraStatusPanel9 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Infragistics_Win_UltraWinTabControl_UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Infragistics_Win_UltraWinTabControl_UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpIndividualEntry = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splTimeCards = New JalnoRen.SasControls.suSplitter
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.txtImportOverrideExpenseAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtOvertimeHours = New JalnoRen.SasControls.SUEntry
        Me.txtHours = New JalnoRen.SasControls.SUEntry
        Me.txtBreakMinutesToSubtract = New JalnoRen.SasControls.SUEntry
        Me.txtTimeOut = New JalnoRen.SasControls.SUEntry
        Me.txtTimeIn = New JalnoRen.SasControls.SUEntry
        Me.txtDayOfWeek = New JalnoRen.SasControls.SuComboEntry
        Me.chkSubjectToOvertime = New JalnoRen.SasControls.SuCheckBox
        Me.txtPayCodeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtWeekEnding = New JalnoRen.SasControls.SuDateEntry
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.tpGridEntry = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdGridEntry = New JalnoRen.SasControls.SuGrid
        Me.sbRefs = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.sbTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.tcTimeCards = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpTimeCardsSharedControls = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpIndividualEntry.SuspendLayout()
        Me.splTimeCards.Panel1.SuspendLayout()
        Me.splTimeCards.Panel2.SuspendLayout()
        Me.splTimeCards.SuspendLayout()
        Me.panMainEntry.SuspendLayout()
        CType(Me.chkSubjectToOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGridEntry.SuspendLayout()
        CType(Me.grdGridEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbRefs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcTimeCards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcTimeCards.SuspendLayout()
        Me.tpTimeCardsSharedControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "MainEntry"
        Me.dcMainDataControl.DataOption = CType(2, JalnoRen.SasControls.DataOptions)
        Me.dcMainDataControl.MainDataGroup = "MainEntry"
        Me.dcMainDataControl.PrimaryKeyName = CType(2210, NortaNix.SU.Fields)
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
        'tpIndividualEntry
        '
        Me.tpIndividualEntry.Controls.Add(Me.splTimeCards)
        Me.tpIndividualEntry.Controls.Add(Me.sbRefs)
        Me.tpIndividualEntry.Controls.Add(Me.sbTotals)
        Me.tpIndividualEntry.Location = New System.Drawing.Point(1, 23)
        Me.tpIndividualEntry.Name = "tpIndividualEntry"
        Me.tpIndividualEntry.Size = New System.Drawing.Size(764, 359)
        '
        'splTimeCards
        '
        Me.splTimeCards.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTimeCards.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTimeCards.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTimeCards.Location = New System.Drawing.Point(0, 0)
        Me.splTimeCards.Name = "splTimeCards"
        '
        'splTimeCards.Panel1
        '
        Me.splTimeCards.Panel1.Controls.Add(Me.panMainEntry)
        '
        'splTimeCards.Panel2
        '
        Me.splTimeCards.Panel2.Controls.Add(Me.grdDetail)
        Me.splTimeCards.SasForm = Nothing
        Me.splTimeCards.Size = New System.Drawing.Size(764, 359)
        Me.splTimeCards.SplitterDistance = 328
        Me.splTimeCards.TabIndex = 0
        Me.splTimeCards.TabStop = False
        '
        'panMainEntry
        '
        Me.panMainEntry.AutoScroll = True
        Me.panMainEntry.AutoSize = True
        Me.panMainEntry.Controls.Add(Me.txtImportOverrideExpenseAccountKey)
        Me.panMainEntry.Controls.Add(Me.txtOvertimeHours)
        Me.panMainEntry.Controls.Add(Me.txtHours)
        Me.panMainEntry.Controls.Add(Me.txtBreakMinutesToSubtract)
        Me.panMainEntry.Controls.Add(Me.txtTimeOut)
        Me.panMainEntry.Controls.Add(Me.txtTimeIn)
        Me.panMainEntry.Controls.Add(Me.txtDayOfWeek)
        Me.panMainEntry.Controls.Add(Me.chkSubjectToOvertime)
        Me.panMainEntry.Controls.Add(Me.txtPayCodeKey)
        Me.panMainEntry.Controls.Add(Me.txtWeekEnding)
        Me.panMainEntry.Controls.Add(Me.txtEmployeeKey)
        Me.panMainEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(324, 355)
        Me.panMainEntry.TabIndex = 0
        '
        'txtImportOverrideExpenseAccountKey
        '
        Me.txtImportOverrideExpenseAccountKey.DataFieldName = CType(1169, NortaNix.SU.Fields)
        Me.txtImportOverrideExpenseAccountKey.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtImportOverrideExpenseAccountKey.FieldSequence = CType(11, Short)
        Me.txtImportOverrideExpenseAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtImportOverrideExpenseAccountKey.LabelPosition = CType(4, JalnoRen.SasControls.LabelPositions)
        Me.txtImportOverrideExpenseAccountKey.LabelText = "Import/Override Expense Account"
        Me.txtImportOverrideExpenseAccountKey.Location = New System.Drawing.Point(18, 241)
        Me.txtImportOverrideExpenseAccountKey.MaxLength = 36
        Me.txtImportOverrideExpenseAccountKey.Name = "txtImportOverrideExpenseAccountKey"
        Me.txtImportOverrideExpenseAccountKey.RequiresAdditionalValidation = True
        Me.txtImportOverrideExpenseAccountKey.SasForm = Me
        Me.txtImportOverrideExpenseAccountKey.Size = New System.Drawing.Size(273, 43)
        Me.txtImportOverrideExpenseAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtImportOverrideExpenseAccountKey.TabIndex = 10
        Me.txtImportOverrideExpenseAccountKey.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtImportOverrideExpenseAccountKey.txtEntryValue = CType(resources.GetObject("txtImportOverrideExpenseAccountKey.txtEntryValue"), Object)
        Me.txtImportOverrideExpenseAccountKey.ValidationMask = "0123456789 "
        '
        'txtOvertimeHours
        '
        Me.txtOvertimeHours.AllowComma = False
        Me.txtOvertimeHours.AllowNegatives = False
        Me.txtOvertimeHours.AllowNulls = False
        Me.txtOvertimeHours.DataFieldName = CType(1466, NortaNix.SU.Fields)
        Me.txtOvertimeHours.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtOvertimeHours.Decimals = CType(4, Byte)
        Me.txtOvertimeHours.Editable = False
        Me.txtOvertimeHours.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtOvertimeHours.FieldSequence = CType(10, Short)
        Me.txtOvertimeHours.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOvertimeHours.LabelText = "Overtime Hours"
        Me.txtOvertimeHours.Location = New System.Drawing.Point(18, 219)
        Me.txtOvertimeHours.MaxLength = 8
        Me.txtOvertimeHours.Name = "txtOvertimeHours"
        Me.txtOvertimeHours.SasForm = Me
        Me.txtOvertimeHours.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtOvertimeHours.Size = New System.Drawing.Size(209, 22)
        Me.txtOvertimeHours.SuDataControl = Me.dcMainDataControl
        Me.txtOvertimeHours.TabIndex = 9
        Me.txtOvertimeHours.TabStop = False
        Me.txtOvertimeHours.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtOvertimeHours.TextBoxReadOnly = True
        '
        'txtHours
        '
        Me.txtHours.AllowComma = False
        Me.txtHours.AllowNulls = False
        Me.txtHours.DataFieldName = CType(1163, NortaNix.SU.Fields)
        Me.txtHours.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtHours.Decimals = CType(4, Byte)
        Me.txtHours.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtHours.FieldSequence = CType(9, Short)
        Me.txtHours.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHours.LabelText = "Hours"
        Me.txtHours.Location = New System.Drawing.Point(18, 197)
        Me.txtHours.MaxLength = 8
        Me.txtHours.Name = "txtHours"
        Me.txtHours.SasForm = Me
        Me.txtHours.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtHours.Size = New System.Drawing.Size(209, 22)
        Me.txtHours.SuDataControl = Me.dcMainDataControl
        Me.txtHours.TabIndex = 8
        Me.txtHours.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtBreakMinutesToSubtract
        '
        Me.txtBreakMinutesToSubtract.AllowComma = False
        Me.txtBreakMinutesToSubtract.AllowDecimals = False
        Me.txtBreakMinutesToSubtract.AllowNegatives = False
        Me.txtBreakMinutesToSubtract.DataFieldName = CType(320, NortaNix.SU.Fields)
        Me.txtBreakMinutesToSubtract.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtBreakMinutesToSubtract.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtBreakMinutesToSubtract.FieldSequence = CType(8, Short)
        Me.txtBreakMinutesToSubtract.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBreakMinutesToSubtract.LabelText = "Break Minutes to Subtract"
        Me.txtBreakMinutesToSubtract.Location = New System.Drawing.Point(18, 175)
        Me.txtBreakMinutesToSubtract.MaxLength = 3
        Me.txtBreakMinutesToSubtract.Name = "txtBreakMinutesToSubtract"
        Me.txtBreakMinutesToSubtract.SasForm = Me
        Me.txtBreakMinutesToSubtract.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtBreakMinutesToSubtract.Size = New System.Drawing.Size(209, 22)
        Me.txtBreakMinutesToSubtract.SuDataControl = Me.dcMainDataControl
        Me.txtBreakMinutesToSubtract.TabIndex = 7
        Me.txtBreakMinutesToSubtract.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtTimeOut
        '
        Me.txtTimeOut.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTimeOut.DataFieldName = CType(2214, NortaNix.SU.Fields)
        Me.txtTimeOut.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtTimeOut.EditType = CType(12, JalnoRen.SasControls.EditTypes)
        Me.txtTimeOut.FieldSequence = CType(7, Short)
        Me.txtTimeOut.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTimeOut.LabelText = "Time Out"
        Me.txtTimeOut.Location = New System.Drawing.Point(18, 153)
        Me.txtTimeOut.MaxLength = 8
        Me.txtTimeOut.Name = "txtTimeOut"
        Me.txtTimeOut.SasForm = Me
        Me.txtTimeOut.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtTimeOut.Size = New System.Drawing.Size(209, 22)
        Me.txtTimeOut.SuDataControl = Me.dcMainDataControl
        Me.txtTimeOut.TabIndex = 6
        Me.txtTimeOut.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtTimeIn
        '
        Me.txtTimeIn.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTimeIn.DataFieldName = CType(2212, NortaNix.SU.Fields)
        Me.txtTimeIn.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtTimeIn.EditType = CType(12, JalnoRen.SasControls.EditTypes)
        Me.txtTimeIn.FieldSequence = CType(6, Short)
        Me.txtTimeIn.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTimeIn.LabelText = "Time In"
        Me.txtTimeIn.Location = New System.Drawing.Point(18, 131)
        Me.txtTimeIn.MaxLength = 8
        Me.txtTimeIn.Name = "txtTimeIn"
        Me.txtTimeIn.SasForm = Me
        Me.txtTimeIn.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtTimeIn.Size = New System.Drawing.Size(209, 22)
        Me.txtTimeIn.SuDataControl = Me.dcMainDataControl
        Me.txtTimeIn.TabIndex = 5
        Me.txtTimeIn.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtDayOfWeek
        '
        Me.txtDayOfWeek.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDayOfWeek.DataFieldName = CType(628, NortaNix.SU.Fields)
        Me.txtDayOfWeek.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtDayOfWeek.FieldSequence = CType(5, Short)
        Me.txtDayOfWeek.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDayOfWeek.LabelText = "Day of Week"
        Me.txtDayOfWeek.Location = New System.Drawing.Point(18, 107)
        Me.txtDayOfWeek.MaxLength = 10
        Me.txtDayOfWeek.Name = "txtDayOfWeek"
        Me.txtDayOfWeek.Required = True
        Me.txtDayOfWeek.SasForm = Me
        Me.txtDayOfWeek.SearchAddButton = False
        Me.txtDayOfWeek.SearchEditButton = False
        Me.txtDayOfWeek.Size = New System.Drawing.Size(209, 24)
        Me.txtDayOfWeek.SuDataControl = Me.dcMainDataControl
        Me.txtDayOfWeek.TabIndex = 4
        Me.txtDayOfWeek.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtDayOfWeek.txtEntryValue = CType(resources.GetObject("txtDayOfWeek.txtEntryValue"), Object)
        '
        'chkSubjectToOvertime
        '
        Me.chkSubjectToOvertime.DataFieldName = CType(2119, NortaNix.SU.Fields)
        Me.chkSubjectToOvertime.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.chkSubjectToOvertime.FieldSequence = CType(4, Short)
        Me.chkSubjectToOvertime.InSystemDataChangeFunctions = False
        Me.chkSubjectToOvertime.Location = New System.Drawing.Point(18, 87)
        Me.chkSubjectToOvertime.Name = "chkSubjectToOvertime"
        Me.chkSubjectToOvertime.Required = False
        Me.chkSubjectToOvertime.Size = New System.Drawing.Size(148, 20)
        Me.chkSubjectToOvertime.SuDataControl = Me.dcMainDataControl
        Me.chkSubjectToOvertime.TabIndex = 3
        Me.chkSubjectToOvertime.Text = "Subject to Overtime"
        '
        'txtPayCodeKey
        '
        Me.txtPayCodeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayCodeKey.DataFieldName = CType(1526, NortaNix.SU.Fields)
        Me.txtPayCodeKey.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtPayCodeKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtPayCodeKey.FieldSequence = CType(3, Short)
        Me.txtPayCodeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeKey.LabelText = "Pay Code ID"
        Me.txtPayCodeKey.Location = New System.Drawing.Point(18, 63)
        Me.txtPayCodeKey.MaxLength = 10
        Me.txtPayCodeKey.Name = "txtPayCodeKey"
        Me.txtPayCodeKey.Required = True
        Me.txtPayCodeKey.SasForm = Me
        Me.txtPayCodeKey.SearchAddButton = False
        Me.txtPayCodeKey.SearchEditButton = False
        Me.txtPayCodeKey.Size = New System.Drawing.Size(297, 24)
        Me.txtPayCodeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayCodeKey.TabIndex = 2
        Me.txtPayCodeKey.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPayCodeKey.txtEntryValue = CType(resources.GetObject("txtPayCodeKey.txtEntryValue"), Object)
        '
        'txtWeekEnding
        '
        Me.txtWeekEnding.DataFieldName = CType(2373, NortaNix.SU.Fields)
        Me.txtWeekEnding.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtWeekEnding.FieldSequence = CType(2, Short)
        Me.txtWeekEnding.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWeekEnding.LabelText = "Week Ending"
        Me.txtWeekEnding.Location = New System.Drawing.Point(18, 40)
        Me.txtWeekEnding.Name = "txtWeekEnding"
        Me.txtWeekEnding.Required = True
        Me.txtWeekEnding.SasForm = Me
        Me.txtWeekEnding.Size = New System.Drawing.Size(242, 23)
        Me.txtWeekEnding.SuDataControl = Me.dcMainDataControl
        Me.txtWeekEnding.TabIndex = 1
        Me.txtWeekEnding.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeKey.DataFieldName = CType(834, NortaNix.SU.Fields)
        Me.txtEmployeeKey.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.txtEmployeeKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtEmployeeKey.FieldSequence = CType(1, Short)
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(18, 16)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.Required = True
        Me.txtEmployeeKey.RequiresAdditionalValidation = True
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.Size = New System.Drawing.Size(297, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 0
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtEmployeeKey.txtEntryValue = CType(resources.GetObject("txtEmployeeKey.txtEntryValue"), Object)
        '
        'grdDetail
        '
        Me.grdDetail.AllowFiltering = True
        Me.grdDetail.BatchKeyFieldName = CType(236, NortaNix.SU.Fields)
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.Editable = CType(2, JalnoRen.SasControls.GridEditOptions)
        Me.grdDetail.EditableGrid = False
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryKeyFieldName = CType(2210, NortaNix.SU.Fields)
        Me.grdDetail.Size = New System.Drawing.Size(428, 355)
        Me.grdDetail.SortColumns = 0
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.TabStop = False
        Me.grdDetail.Text = "Batch Entries"
        '
        'tpGridEntry
        '
        Me.tpGridEntry.Controls.Add(Me.grdGridEntry)
        Me.tpGridEntry.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGridEntry.Name = "tpGridEntry"
        Me.tpGridEntry.Size = New System.Drawing.Size(764, 368)
        '
        'grdGridEntry
        '
        Me.grdGridEntry.AddBlankLine = True
        Me.grdGridEntry.AllowFiltering = True
        Me.grdGridEntry.BatchKeyFieldName = CType(236, NortaNix.SU.Fields)
        Me.grdGridEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdGridEntry.DataTableName = CType(279, NortaNix.SU.Tables)
        Me.grdGridEntry.DataView = Nothing
        Me.grdGridEntry.DeleteButton = True
        Me.grdGridEntry.DeleteExecute = False
        Me.grdGridEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGridEntry.ImageList = Me.imgList
        Me.grdGridEntry.Location = New System.Drawing.Point(0, 0)
        Me.grdGridEntry.Name = "grdGridEntry"
        Me.grdGridEntry.PrimaryKeyFieldName = CType(2210, NortaNix.SU.Fields)
        Me.grdGridEntry.Size = New System.Drawing.Size(764, 368)
        Me.grdGridEntry.SortColumns = 0
        Me.grdGridEntry.SuDataControl = Me.dcMainDataControl
        Me.grdGridEntry.TabIndex = 0
        Me.grdGridEntry.Text = "Batch Entries"
        '
        'sbRefs
        '
        Me.sbRefs.ImageList = Me.imgList
        Me.sbRefs.Location = New System.Drawing.Point(0, 313)
        Me.sbRefs.Name = "sbRefs"
        Me.sbRefs.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel1.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel1.Key = "EmployeeName"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel1.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel1.Text = "Employee Name:"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel1.Width = 150
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel5.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel5.Key = "PayCodeDescription"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel5.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel5.Text = "Pay Code Description:"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel5.Width = 150
        Me.sbRefs.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {Infragistics_Win_UltraWinStatusBar_UltraStatusPanel1, Infragistics_Win_UltraWinStatusBar_UltraStatusPanel5})
        Me.sbRefs.Size = New System.Drawing.Size(764, 23)
        Me.sbRefs.TabIndex = 22
        Me.sbRefs.ViewStyle = CType(1, Infragistics.Win.UltraWinStatusBar.ViewStyle)
        '
        'sbTotals
        '
        Me.sbTotals.ImageList = Me.imgList
        Me.sbTotals.Location = New System.Drawing.Point(0, 336)
        Me.sbTotals.Name = "sbTotals"
        Me.sbTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel6.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel6.Key = "TotalHours"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel6.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel6.Text = "Total Hours: 0.00"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel6.Width = 150
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel7.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel7.Key = "OvertimeHours"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel7.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel7.Text = "Overtime Hours: 0.00"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel7.Width = 150
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel8.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel8.Key = "LeaveBalance"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel8.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel8.Text = "Leave Balance:"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel8.Visible = False
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel9.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel9.Key = "MainLeaveBalance"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel9.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel9.Text = "Main Leave Balance:"
        Infragistics_Win_UltraWinStatusBar_UltraStatusPanel9.Visible = False
        Me.sbTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {Infragistics_Win_UltraWinStatusBar_UltraStatusPanel6, Infragistics_Win_UltraWinStatusBar_UltraStatusPanel7, Infragistics_Win_UltraWinStatusBar_UltraStatusPanel8, Infragistics_Win_UltraWinStatusBar_UltraStatusPanel9})
        Me.sbTotals.Size = New System.Drawing.Size(764, 23)
        Me.sbTotals.TabIndex = 21
        Me.sbTotals.ViewStyle = CType(1, Infragistics.Win.UltraWinStatusBar.ViewStyle)
        '
        'tcTimeCards
        '
        Me.tcTimeCards.Controls.Add(Me.tpTimeCardsSharedControls)
        Me.tcTimeCards.Controls.Add(Me.tpIndividualEntry)
        Me.tcTimeCards.Controls.Add(Me.tpGridEntry)
        Me.tcTimeCards.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcTimeCards.Location = New System.Drawing.Point(0, 22)
        Me.tcTimeCards.Name = "tcTimeCards"
        Me.tcTimeCards.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.sbRefs, Me.sbTotals})
        Me.tcTimeCards.SharedControlsPage = Me.tpTimeCardsSharedControls
        Me.tcTimeCards.Size = New System.Drawing.Size(768, 385)
        Me.tcTimeCards.TabIndex = 0
        Infragistics_Win_UltraWinTabControl_UltraTab3.Key = "MainEntry"
        Infragistics_Win_UltraWinTabControl_UltraTab3.TabPage = Me.tpIndividualEntry
        Infragistics_Win_UltraWinTabControl_UltraTab3.Text = "Individual Entry"
        Infragistics_Win_UltraWinTabControl_UltraTab4.Key = "GridEntry"
        Infragistics_Win_UltraWinTabControl_UltraTab4.TabPage = Me.tpGridEntry
        Infragistics_Win_UltraWinTabControl_UltraTab4.Text = "Grid Entry"
        Me.tcTimeCards.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Infragistics_Win_UltraWinTabControl_UltraTab3, Infragistics_Win_UltraWinTabControl_UltraTab4})
        Me.tcTimeCards.TabStop = False
        '
        'tpTimeCardsSharedControls
        '
        Me.tpTimeCardsSharedControls.Controls.Add(Me.sbRefs)
        Me.tpTimeCardsSharedControls.Controls.Add(Me.sbTotals)
        Me.tpTimeCardsSharedControls.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTimeCardsSharedControls.Name = "tpTimeCardsSharedControls"
        Me.tpTimeCardsSharedControls.Size = New System.Drawing.Size(764, 359)
        '
        'frmPrTimeCards
        '
        Me.BatchType = CType(580, NortaNix.SU.LookUpValues.BatchTypes)
        Me.ClientSize = New System.Drawing.Size(768, 464)
        Me.Controls.Add(Me.tcTimeCards)
        Me.FormType = CType(1, NortaNix.SU.FormTypes)
        Me.KeyFieldName = CType(2210, NortaNix.SU.Fields)
        Me.Name = "frmPrTimeCards"
        Me.NavigationGrid = Me.grdDetail
        Me.ProcedureSearch = CType(452, NortaNix.SU.Procedures.Search)
        Me.ProcedureSelect = CType(561, NortaNix.SU.Procedures.Select)
        Me.SearchCaption = "Time Cards Search"
        Me.ShowPrintGrid = True
        Me.Text = "Time Cards"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcTimeCards, 0)
        Me.tpIndividualEntry.ResumeLayout(False)
        Me.splTimeCards.Panel1.ResumeLayout(False)
        Me.splTimeCards.Panel1.PerformLayout()
        Me.splTimeCards.Panel2.ResumeLayout(False)
        Me.splTimeCards.ResumeLayout(False)
        Me.panMainEntry.ResumeLayout(False)
        CType(Me.chkSubjectToOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGridEntry.ResumeLayout(False)
        CType(Me.grdGridEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbRefs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcTimeCards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcTimeCards.ResumeLayout(False)
        Me.tpTimeCardsSharedControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panMainEntry As System.Windows.Forms.Panel
    Friend WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtWeekEnding As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDayOfWeek As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkSubjectToOvertime As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPayCodeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBreakMinutesToSubtract As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTimeOut As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTimeIn As JalnoRen.SasControls.SUEntry
    Friend WithEvents splTimeCards As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtHours As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOvertimeHours As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtImportOverrideExpenseAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents tcTimeCards As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpTimeCardsSharedControls As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpIndividualEntry As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpGridEntry As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdGridEntry As JalnoRen.SasControls.SuGrid
    Friend WithEvents sbRefs As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents sbTotals As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
