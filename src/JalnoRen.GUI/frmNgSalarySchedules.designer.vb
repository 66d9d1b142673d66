Partial Class frmNgSalarySchedules
    Inherits frmNgMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("Numeric")
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgSalarySchedules))
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("Text")
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("Percent")
        Dim PercentCellType2 As FarPoint.Win.Spread.CellType.PercentCellType = New FarPoint.Win.Spread.CellType.PercentCellType
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(True)
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(True)
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpAmounts = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdRecalcAmts = New JalnoRen.SasControls.SuGrid
        Me.dcRecalcAmounts = New JalnoRen.SasControls.SuDataControl
        Me.tpPercents = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdRecalatePercents = New JalnoRen.SasControls.SuGrid
        Me.dcRecalcPcts = New JalnoRen.SasControls.SuDataControl
        Me.tpFTEHours = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panFTE = New System.Windows.Forms.Panel
        Me.chkPostLaneChangesToPR = New JalnoRen.SasControls.SuCheckBox
        Me.dcRecalcFTE = New JalnoRen.SasControls.SuDataControl
        Me.chkUpdateLanesFromHR = New JalnoRen.SasControls.SuCheckBox
        Me.chkResetEmployeeStepsAndLanes = New JalnoRen.SasControls.SuCheckBox
        Me.tpSalaryTotals = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdRecalcSalaryTots = New JalnoRen.SasControls.SuGrid
        Me.dcRecalcSalaryTotals = New JalnoRen.SasControls.SuDataControl
        Me.tpBenefitTotals = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panBenefitTotals = New System.Windows.Forms.Panel
        Me.txtPayPeriodsPerYear = New JalnoRen.SasControls.SUEntry
        Me.dcRecalcBenefitTotals = New JalnoRen.SasControls.SuDataControl
        Me.tpSalarySchedules = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.sprSalarySchedules = New FarPoint.Win.Spread.FpSpread
        Me.sprSalarySchedules_Amounts = New FarPoint.Win.Spread.SheetView
        Me.sprSalarySchedules_Percents = New FarPoint.Win.Spread.SheetView
        Me.sprSalarySchedules_FteHours = New FarPoint.Win.Spread.SheetView
        Me.sprSalarySchedules_SalaryTotals = New FarPoint.Win.Spread.SheetView
        Me.sprSalarySchedules_BenefitTotals = New FarPoint.Win.Spread.SheetView
        Me.txtPackageKey = New JalnoRen.SasControls.SuComboEntry
        Me.tpEdit = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panEdit = New System.Windows.Forms.Panel
        Me.grdEmployees = New JalnoRen.SasControls.SuGrid
        Me.dcEdit = New JalnoRen.SasControls.SuDataControl
        Me.txtStepDescription = New JalnoRen.SasControls.SUEntry
        Me.txtLaneDescription = New JalnoRen.SasControls.SUEntry
        Me.chkClosed = New JalnoRen.SasControls.SuCheckBox
        Me.txtDollarIncrease = New JalnoRen.SasControls.SUEntry
        Me.txtPercentIncrease = New JalnoRen.SasControls.SUEntry
        Me.txtDollarsperAdditionalDegreeHour = New JalnoRen.SasControls.SUEntry
        Me.txtAdditionalDollars = New JalnoRen.SasControls.SUEntry
        Me.txtPercentOfBase = New JalnoRen.SasControls.SUEntry
        Me.txtTotalBenefits = New JalnoRen.SasControls.SUEntry
        Me.txtTotalSalaries = New JalnoRen.SasControls.SUEntry
        Me.txtHours = New JalnoRen.SasControls.SUEntry
        Me.txtFTE = New JalnoRen.SasControls.SUEntry
        Me.txtSalary = New JalnoRen.SasControls.SUEntry
        Me.txtStep = New JalnoRen.SasControls.SuComboEntry
        Me.txtLane = New JalnoRen.SasControls.SuComboEntry
        Me.tpRecalculate = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tcRecalculate = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpSalarySchedulesShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpImport = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panImport = New System.Windows.Forms.Panel
        Me.grdImportDetails = New JalnoRen.SasControls.SuGrid
        Me.dcImport = New JalnoRen.SasControls.SuDataControl
        Me.txtStartingLaneDescriptionCell = New JalnoRen.SasControls.SUEntry
        Me.txtStartingStepDescriptionCell = New JalnoRen.SasControls.SUEntry
        Me.txtRowsToSkip = New JalnoRen.SasControls.SUEntry
        Me.txtColumnsToSkip = New JalnoRen.SasControls.SUEntry
        Me.txtImportStepOrientationLkupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtWorksheetNumber = New JalnoRen.SasControls.SUEntry
        Me.txtFileName = New JalnoRen.SasControls.SUEntry
        Me.tpCopyTable = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panCopyTable = New System.Windows.Forms.Panel
        Me.chkBenefitTotals = New JalnoRen.SasControls.SuCheckBox
        Me.dcCopy = New JalnoRen.SasControls.SuDataControl
        Me.chkSalaryTotals = New JalnoRen.SasControls.SuCheckBox
        Me.chkHours = New JalnoRen.SasControls.SuCheckBox
        Me.chkFTE = New JalnoRen.SasControls.SuCheckBox
        Me.chkSalaryPercents = New JalnoRen.SasControls.SuCheckBox
        Me.chkSalaryAmounts = New JalnoRen.SasControls.SuCheckBox
        Me.txtPackageToCopy = New JalnoRen.SasControls.SuComboEntry
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.sbTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.tpAmounts.SuspendLayout()
        CType(Me.grdRecalcAmts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPercents.SuspendLayout()
        CType(Me.grdRecalatePercents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFTEHours.SuspendLayout()
        Me.panFTE.SuspendLayout()
        CType(Me.chkPostLaneChangesToPR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUpdateLanesFromHR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkResetEmployeeStepsAndLanes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSalaryTotals.SuspendLayout()
        CType(Me.grdRecalcSalaryTots, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBenefitTotals.SuspendLayout()
        Me.panBenefitTotals.SuspendLayout()
        Me.tpSalarySchedules.SuspendLayout()
        CType(Me.sprSalarySchedules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprSalarySchedules_Amounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprSalarySchedules_Percents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprSalarySchedules_FteHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprSalarySchedules_SalaryTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprSalarySchedules_BenefitTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEdit.SuspendLayout()
        Me.panEdit.SuspendLayout()
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpRecalculate.SuspendLayout()
        CType(Me.tcRecalculate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcRecalculate.SuspendLayout()
        Me.tpImport.SuspendLayout()
        Me.panImport.SuspendLayout()
        CType(Me.grdImportDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCopyTable.SuspendLayout()
        Me.panCopyTable.SuspendLayout()
        CType(Me.chkBenefitTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSalaryTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFTE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSalaryPercents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSalaryAmounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "SalarySchedules"
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.Edit
        Me.dcMainDataControl.MainDataGroup = "SalarySchedules"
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
        '
        'tpAmounts
        '
        Me.tpAmounts.Controls.Add(Me.grdRecalcAmts)
        Me.tpAmounts.Location = New System.Drawing.Point(2, 24)
        Me.tpAmounts.Name = "tpAmounts"
        Me.tpAmounts.Size = New System.Drawing.Size(669, 391)
        Me.tpAmounts.Tag = ""
        '
        'grdRecalcAmts
        '
        Me.grdRecalcAmts.AddBlankLine = True
        Me.grdRecalcAmts.DataTableName = NortaNix.SU.Tables.RecalculateAmounts
        Me.grdRecalcAmts.DataView = Nothing
        Me.grdRecalcAmts.DeleteButton = True
        Me.grdRecalcAmts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRecalcAmts.ImageList = Me.imgList
        Me.grdRecalcAmts.Location = New System.Drawing.Point(0, 0)
        Me.grdRecalcAmts.Name = "grdRecalcAmts"
        Me.grdRecalcAmts.Size = New System.Drawing.Size(669, 391)
        Me.grdRecalcAmts.SuDataControl = Me.dcRecalcAmounts
        Me.grdRecalcAmts.TabIndex = 1
        Me.grdRecalcAmts.Text = "Salary Schedule - Amounts Recalculate Options"
        '
        'dcRecalcAmounts
        '
        Me.dcRecalcAmounts.BatchKeyName = NortaNix.SU.Fields.Package_Key
        Me.dcRecalcAmounts.DataGroup = "Amounts"
        Me.dcRecalcAmounts.DataOption = JalnoRen.SasControls.DataOptions.Grid
        Me.dcRecalcAmounts.MainDataGroup = "Amounts"
        Me.dcRecalcAmounts.ProcedureSelect = NortaNix.SU.Procedures.spG_Rc_Salary_Schedule_Amounts_Get
        Me.dcRecalcAmounts.SuDataControl = Me.dcMainDataControl
        '
        'tpPercents
        '
        Me.tpPercents.Controls.Add(Me.grdRecalatePercents)
        Me.tpPercents.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPercents.Name = "tpPercents"
        Me.tpPercents.Size = New System.Drawing.Size(669, 391)
        Me.tpPercents.Tag = ""
        '
        'grdRecalatePercents
        '
        Me.grdRecalatePercents.AddBlankLine = True
        Me.grdRecalatePercents.DataTableName = NortaNix.SU.Tables.RecalculatePercents
        Me.grdRecalatePercents.DataView = Nothing
        Me.grdRecalatePercents.DeleteButton = True
        Me.grdRecalatePercents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRecalatePercents.ImageList = Me.imgList
        Me.grdRecalatePercents.Location = New System.Drawing.Point(0, 0)
        Me.grdRecalatePercents.Name = "grdRecalatePercents"
        Me.grdRecalatePercents.Size = New System.Drawing.Size(669, 391)
        Me.grdRecalatePercents.SuDataControl = Me.dcRecalcPcts
        Me.grdRecalatePercents.TabIndex = 0
        Me.grdRecalatePercents.Text = "Salary Schedule - Percents Recalculate Options"
        '
        'dcRecalcPcts
        '
        Me.dcRecalcPcts.BatchKeyName = NortaNix.SU.Fields.Package_Key
        Me.dcRecalcPcts.DataGroup = "Percents"
        Me.dcRecalcPcts.DataOption = JalnoRen.SasControls.DataOptions.Grid
        Me.dcRecalcPcts.MainDataGroup = "Percents"
        Me.dcRecalcPcts.ProcedureSelect = NortaNix.SU.Procedures.spG_Rc_Salary_Schedule_Percents_Get
        Me.dcRecalcPcts.SuDataControl = Me.dcMainDataControl
        '
        'tpFTEHours
        '
        Me.tpFTEHours.Controls.Add(Me.panFTE)
        Me.tpFTEHours.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpFTEHours.Name = "tpFTEHours"
        Me.tpFTEHours.Size = New System.Drawing.Size(669, 391)
        Me.tpFTEHours.Tag = ""
        '
        'panFTE
        '
        Me.panFTE.AutoScroll = True
        Me.panFTE.Controls.Add(Me.chkPostLaneChangesToPR)
        Me.panFTE.Controls.Add(Me.chkUpdateLanesFromHR)
        Me.panFTE.Controls.Add(Me.chkResetEmployeeStepsAndLanes)
        Me.panFTE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panFTE.Location = New System.Drawing.Point(0, 0)
        Me.panFTE.Name = "panFTE"
        Me.panFTE.Size = New System.Drawing.Size(669, 391)
        Me.panFTE.TabIndex = 0
        '
        'chkPostLaneChangesToPR
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkPostLaneChangesToPR.Appearance = Appearance1
        Me.chkPostLaneChangesToPR.DataFieldName = NortaNix.SU.Fields.Post_Lane_Changes_To_Pr_FFlag
        Me.chkPostLaneChangesToPR.DataTableName = NortaNix.SU.Tables.package
        Me.chkPostLaneChangesToPR.Location = New System.Drawing.Point(20, 64)
        Me.chkPostLaneChangesToPR.Name = "chkPostLaneChangesToPR"
        Me.chkPostLaneChangesToPR.Size = New System.Drawing.Size(218, 20)
        Me.chkPostLaneChangesToPR.SuDataControl = Me.dcRecalcFTE
        Me.chkPostLaneChangesToPR.TabIndex = 2
        Me.chkPostLaneChangesToPR.Text = "Post Lane Changes to Payroll"
        Me.chkPostLaneChangesToPR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dcRecalcFTE
        '
        Me.dcRecalcFTE.BatchKeyName = NortaNix.SU.Fields.Package_Key
        Me.dcRecalcFTE.DataGroup = "FteHours"
        Me.dcRecalcFTE.MainDataGroup = "FteHours"
        Me.dcRecalcFTE.ProcedureSelect = NortaNix.SU.Procedures.spG_Rc_Salary_Schedule_FTE_Hours_Get
        Me.dcRecalcFTE.SuDataControl = Me.dcMainDataControl
        '
        'chkUpdateLanesFromHR
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkUpdateLanesFromHR.Appearance = Appearance2
        Me.chkUpdateLanesFromHR.DataFieldName = NortaNix.SU.Fields.Update_Lanes_From_Hr_FFlag
        Me.chkUpdateLanesFromHR.DataTableName = NortaNix.SU.Tables.package
        Me.chkUpdateLanesFromHR.Location = New System.Drawing.Point(20, 44)
        Me.chkUpdateLanesFromHR.Name = "chkUpdateLanesFromHR"
        Me.chkUpdateLanesFromHR.Size = New System.Drawing.Size(218, 20)
        Me.chkUpdateLanesFromHR.SuDataControl = Me.dcRecalcFTE
        Me.chkUpdateLanesFromHR.TabIndex = 1
        Me.chkUpdateLanesFromHR.Text = "Update Lanes from Human Resources"
        Me.chkUpdateLanesFromHR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkResetEmployeeStepsAndLanes
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkResetEmployeeStepsAndLanes.Appearance = Appearance3
        Me.chkResetEmployeeStepsAndLanes.DataFieldName = NortaNix.SU.Fields.Reset_Employee_Steps_Lanes_Flag
        Me.chkResetEmployeeStepsAndLanes.DataTableName = NortaNix.SU.Tables.package
        Me.chkResetEmployeeStepsAndLanes.Location = New System.Drawing.Point(20, 24)
        Me.chkResetEmployeeStepsAndLanes.Name = "chkResetEmployeeStepsAndLanes"
        Me.chkResetEmployeeStepsAndLanes.Size = New System.Drawing.Size(218, 20)
        Me.chkResetEmployeeStepsAndLanes.SuDataControl = Me.dcRecalcFTE
        Me.chkResetEmployeeStepsAndLanes.TabIndex = 0
        Me.chkResetEmployeeStepsAndLanes.Text = "Reset Employee Steps and Lanes"
        Me.chkResetEmployeeStepsAndLanes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpSalaryTotals
        '
        Me.tpSalaryTotals.Controls.Add(Me.grdRecalcSalaryTots)
        Me.tpSalaryTotals.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSalaryTotals.Name = "tpSalaryTotals"
        Me.tpSalaryTotals.Size = New System.Drawing.Size(669, 391)
        Me.tpSalaryTotals.Tag = ""
        '
        'grdRecalcSalaryTots
        '
        Me.grdRecalcSalaryTots.AddBlankLine = True
        Me.grdRecalcSalaryTots.DataTableName = NortaNix.SU.Tables.RecalculateSalaryTotals
        Me.grdRecalcSalaryTots.DataView = Nothing
        Me.grdRecalcSalaryTots.DeleteButton = True
        Me.grdRecalcSalaryTots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRecalcSalaryTots.ImageList = Me.imgList
        Me.grdRecalcSalaryTots.Location = New System.Drawing.Point(0, 0)
        Me.grdRecalcSalaryTots.Name = "grdRecalcSalaryTots"
        Me.grdRecalcSalaryTots.Size = New System.Drawing.Size(669, 391)
        Me.grdRecalcSalaryTots.SuDataControl = Me.dcRecalcSalaryTotals
        Me.grdRecalcSalaryTots.TabIndex = 2
        Me.grdRecalcSalaryTots.Text = "Salary Totals Recalculate Options"
        '
        'dcRecalcSalaryTotals
        '
        Me.dcRecalcSalaryTotals.BatchKeyName = NortaNix.SU.Fields.Package_Key
        Me.dcRecalcSalaryTotals.DataGroup = "SalaryTotals"
        Me.dcRecalcSalaryTotals.DataOption = JalnoRen.SasControls.DataOptions.Grid
        Me.dcRecalcSalaryTotals.MainDataGroup = "SalaryTotals"
        Me.dcRecalcSalaryTotals.ProcedureSelect = NortaNix.SU.Procedures.spG_Rc_Salary_Schedule_Salary_Totals_Get
        Me.dcRecalcSalaryTotals.SuDataControl = Me.dcMainDataControl
        '
        'tpBenefitTotals
        '
        Me.tpBenefitTotals.Controls.Add(Me.panBenefitTotals)
        Me.tpBenefitTotals.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpBenefitTotals.Name = "tpBenefitTotals"
        Me.tpBenefitTotals.Size = New System.Drawing.Size(669, 391)
        Me.tpBenefitTotals.Tag = ""
        '
        'panBenefitTotals
        '
        Me.panBenefitTotals.Controls.Add(Me.txtPayPeriodsPerYear)
        Me.panBenefitTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBenefitTotals.Location = New System.Drawing.Point(0, 0)
        Me.panBenefitTotals.Name = "panBenefitTotals"
        Me.panBenefitTotals.Size = New System.Drawing.Size(669, 391)
        Me.panBenefitTotals.TabIndex = 0
        '
        'txtPayPeriodsPerYear
        '
        Me.txtPayPeriodsPerYear.AllowComma = False
        Me.txtPayPeriodsPerYear.AllowNegatives = False
        Me.txtPayPeriodsPerYear.DataFieldName = NortaNix.SU.Fields.Pay_Periods_Per_Year
        Me.txtPayPeriodsPerYear.DataTableName = NortaNix.SU.Tables.package
        Me.txtPayPeriodsPerYear.Decimals = CType(0, Byte)
        Me.txtPayPeriodsPerYear.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtPayPeriodsPerYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayPeriodsPerYear.LabelText = "Pay Periods Per Year"
        Me.txtPayPeriodsPerYear.Location = New System.Drawing.Point(18, 19)
        Me.txtPayPeriodsPerYear.MaxLength = 2
        Me.txtPayPeriodsPerYear.Name = "txtPayPeriodsPerYear"
        Me.txtPayPeriodsPerYear.SasForm = Me
        Me.txtPayPeriodsPerYear.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtPayPeriodsPerYear.Size = New System.Drawing.Size(181, 22)
        Me.txtPayPeriodsPerYear.SuDataControl = Me.dcRecalcBenefitTotals
        Me.txtPayPeriodsPerYear.TabIndex = 0
        Me.txtPayPeriodsPerYear.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'dcRecalcBenefitTotals
        '
        Me.dcRecalcBenefitTotals.BatchKeyName = NortaNix.SU.Fields.Package_Key
        Me.dcRecalcBenefitTotals.DataGroup = "BenefitTotals"
        Me.dcRecalcBenefitTotals.DataOption = JalnoRen.SasControls.DataOptions.Details
        Me.dcRecalcBenefitTotals.MainDataGroup = "BenefitTotals"
        Me.dcRecalcBenefitTotals.ProcedureSelect = NortaNix.SU.Procedures.spG_Rc_Salary_Schedule_Benefit_Totals_Get
        Me.dcRecalcBenefitTotals.SuDataControl = Me.dcMainDataControl
        '
        'tpSalarySchedules
        '
        Me.tpSalarySchedules.Controls.Add(Me.sprSalarySchedules)
        Me.tpSalarySchedules.Controls.Add(Me.txtPackageKey)
        Me.tpSalarySchedules.Location = New System.Drawing.Point(1, 23)
        Me.tpSalarySchedules.Name = "tpSalarySchedules"
        Me.tpSalarySchedules.Size = New System.Drawing.Size(673, 417)
        '
        'sprSalarySchedules
        '
        Me.sprSalarySchedules.AccessibleDescription = "sprSalarySchedules, Salary Schedule - Percents, Row 0, Column 0, "
        Me.sprSalarySchedules.CellNoteIndicatorVisible = False
        Me.sprSalarySchedules.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprSalarySchedules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprSalarySchedules.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprSalarySchedules.Location = New System.Drawing.Point(0, 0)
        Me.sprSalarySchedules.Name = "sprSalarySchedules"
        NumberCellType1.MaximumValue = 99999999999990.0
        NumberCellType1.MinimumValue = -9999999999.99
        NamedStyle1.CellType = NumberCellType1
        NamedStyle1.Renderer = NumberCellType1
        TextCellType1.ReadOnly = True
        TextCellType1.WordWrap = True
        NamedStyle3.CellType = TextCellType1
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.Locked = True
        NamedStyle3.NoteStyle = FarPoint.Win.Spread.NoteStyle.PopupNote
        NamedStyle3.Renderer = TextCellType1
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        PercentCellType2.PercentSign = "%"
        NamedStyle4.CellType = PercentCellType2
        NamedStyle4.Renderer = PercentCellType2
        Me.sprSalarySchedules.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle3, NamedStyle4})
        Me.sprSalarySchedules.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprSalarySchedules.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprSalarySchedules_Amounts, Me.sprSalarySchedules_Percents, Me.sprSalarySchedules_FteHours, Me.sprSalarySchedules_SalaryTotals, Me.sprSalarySchedules_BenefitTotals})
        Me.sprSalarySchedules.Size = New System.Drawing.Size(673, 417)
        Me.sprSalarySchedules.TabIndex = 0
        Me.sprSalarySchedules.TabStrip.ButtonPolicy = FarPoint.Win.Spread.TabStripButtonPolicy.Always
        Me.sprSalarySchedules.TabStripInsertTab = False
        Me.sprSalarySchedules.TabStripPlacement = FarPoint.Win.Spread.TabStripPlacement.Bottom
        Me.sprSalarySchedules.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprSalarySchedules.ActiveSheetIndex = 4
        '
        'sprSalarySchedules_Amounts
        '
        Me.sprSalarySchedules_Amounts.Reset()
        Me.sprSalarySchedules_Amounts.SheetName = "Salary Schedule - Amounts"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprSalarySchedules_Amounts.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprSalarySchedules_Amounts.AllowNoteEdit = True
        Me.sprSalarySchedules_Amounts.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprSalarySchedules_Percents
        '
        Me.sprSalarySchedules_Percents.Reset()
        Me.sprSalarySchedules_Percents.SheetName = "Salary Schedule - Percents"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprSalarySchedules_Percents.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprSalarySchedules_Percents.AllowNoteEdit = True
        Me.sprSalarySchedules_Percents.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprSalarySchedules_FteHours
        '
        Me.sprSalarySchedules_FteHours.Reset()
        Me.sprSalarySchedules_FteHours.SheetName = "FTE/Hours"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprSalarySchedules_FteHours.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprSalarySchedules_FteHours.AllowNoteEdit = True
        Me.sprSalarySchedules_FteHours.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprSalarySchedules_SalaryTotals
        '
        Me.sprSalarySchedules_SalaryTotals.Reset()
        Me.sprSalarySchedules_SalaryTotals.SheetName = "Salary Totals"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprSalarySchedules_SalaryTotals.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprSalarySchedules_SalaryTotals.AllowNoteEdit = True
        Me.sprSalarySchedules_SalaryTotals.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprSalarySchedules_BenefitTotals
        '
        Me.sprSalarySchedules_BenefitTotals.Reset()
        Me.sprSalarySchedules_BenefitTotals.SheetName = "Benefit Totals"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprSalarySchedules_BenefitTotals.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprSalarySchedules_BenefitTotals.AllowNoteEdit = True
        Me.sprSalarySchedules_BenefitTotals.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'txtPackageKey
        '
        Me.txtPackageKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPackageKey.DataFieldName = NortaNix.SU.Fields.Package_Key
        Me.txtPackageKey.DataTableName = NortaNix.SU.Tables.package
        Me.txtPackageKey.EditType = JalnoRen.SasControls.EditTypes.LkUp
        Me.txtPackageKey.IDColumn = True
        Me.txtPackageKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageKey.LabelText = "Package ID"
        Me.txtPackageKey.Location = New System.Drawing.Point(527, 26)
        Me.txtPackageKey.MaxLength = 10
        Me.txtPackageKey.Name = "txtPackageKey"
        Me.txtPackageKey.SasForm = Me
        Me.txtPackageKey.SearchImage = JalnoRen.SasControls.SearchImages.LookUp
        Me.txtPackageKey.Size = New System.Drawing.Size(252, 24)
        Me.txtPackageKey.SuDataControl = Me.dcMainDataControl
        Me.txtPackageKey.TabIndex = 19
        Me.txtPackageKey.TabStop = False
        Me.txtPackageKey.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtPackageKey.txtEntryValue = CType(resources.GetObject("txtPackageKey.txtEntryValue"), Object)
        '
        'tpEdit
        '
        Me.tpEdit.Controls.Add(Me.panEdit)
        Me.tpEdit.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpEdit.Name = "tpEdit"
        Me.tpEdit.Size = New System.Drawing.Size(673, 417)
        '
        'panEdit
        '
        Me.panEdit.AutoScroll = True
        Me.panEdit.Controls.Add(Me.grdEmployees)
        Me.panEdit.Controls.Add(Me.txtStepDescription)
        Me.panEdit.Controls.Add(Me.txtLaneDescription)
        Me.panEdit.Controls.Add(Me.chkClosed)
        Me.panEdit.Controls.Add(Me.txtDollarIncrease)
        Me.panEdit.Controls.Add(Me.txtPercentIncrease)
        Me.panEdit.Controls.Add(Me.txtDollarsperAdditionalDegreeHour)
        Me.panEdit.Controls.Add(Me.txtAdditionalDollars)
        Me.panEdit.Controls.Add(Me.txtPercentOfBase)
        Me.panEdit.Controls.Add(Me.txtTotalBenefits)
        Me.panEdit.Controls.Add(Me.txtTotalSalaries)
        Me.panEdit.Controls.Add(Me.txtHours)
        Me.panEdit.Controls.Add(Me.txtFTE)
        Me.panEdit.Controls.Add(Me.txtSalary)
        Me.panEdit.Controls.Add(Me.txtStep)
        Me.panEdit.Controls.Add(Me.txtLane)
        Me.panEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panEdit.Location = New System.Drawing.Point(0, 0)
        Me.panEdit.Name = "panEdit"
        Me.panEdit.Size = New System.Drawing.Size(673, 417)
        Me.panEdit.TabIndex = 0
        '
        'grdEmployees
        '
        Me.grdEmployees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.grdEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmployees.DataTableName = NortaNix.SU.Tables.salary_schedule_employee
        Me.grdEmployees.DataView = Nothing
        Me.grdEmployees.Editable = JalnoRen.SasControls.GridEditOptions.AllowEditNoNew
        Me.grdEmployees.EditableGrid = False
        Me.grdEmployees.ImageList = Me.imgList
        Me.grdEmployees.Location = New System.Drawing.Point(253, 76)
        Me.grdEmployees.Name = "grdEmployees"
        Me.grdEmployees.Size = New System.Drawing.Size(417, 338)
        Me.grdEmployees.SuDataControl = Me.dcEdit
        Me.grdEmployees.TabIndex = 15
        Me.grdEmployees.Text = "Employees"
        '
        'dcEdit
        '
        Me.dcEdit.BatchKeyName = NortaNix.SU.Fields.Package_Key
        Me.dcEdit.DataGroup = "Edit"
        Me.dcEdit.DataOption = JalnoRen.SasControls.DataOptions.All
        Me.dcEdit.MainDataGroup = "Edit"
        Me.dcEdit.PrimaryKeyName = NortaNix.SU.Fields.Salary_Schedule_Lane_Key
        Me.dcEdit.ProcedureSearch = NortaNix.SU.Procedures.spG_R_Salary_Schedule_Lane_Lkup
        Me.dcEdit.ProcedureSelect = NortaNix.SU.Procedures.spG_R_Salary_Schedule_Lane
        Me.dcEdit.SuDataControl = Me.dcMainDataControl
        '
        'txtStepDescription
        '
        Me.txtStepDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtStepDescription.DataFieldName = NortaNix.SU.Fields.Step_Description
        Me.txtStepDescription.DataTableName = NortaNix.SU.Tables.salary_schedule_description
        Me.txtStepDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStepDescription.LabelText = "Step Description"
        Me.txtStepDescription.Location = New System.Drawing.Point(253, 15)
        Me.txtStepDescription.MaxLength = 40
        Me.txtStepDescription.Name = "txtStepDescription"
        Me.txtStepDescription.SasForm = Me
        Me.txtStepDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtStepDescription.Size = New System.Drawing.Size(381, 22)
        Me.txtStepDescription.SuDataControl = Me.dcEdit
        Me.txtStepDescription.TabIndex = 1
        Me.txtStepDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtLaneDescription
        '
        Me.txtLaneDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtLaneDescription.DataFieldName = NortaNix.SU.Fields.Lane_Description
        Me.txtLaneDescription.DataTableName = NortaNix.SU.Tables.salary_schedule
        Me.txtLaneDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLaneDescription.LabelText = "Lane Description"
        Me.txtLaneDescription.Location = New System.Drawing.Point(253, 39)
        Me.txtLaneDescription.MaxLength = 40
        Me.txtLaneDescription.Name = "txtLaneDescription"
        Me.txtLaneDescription.SasForm = Me
        Me.txtLaneDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtLaneDescription.Size = New System.Drawing.Size(381, 22)
        Me.txtLaneDescription.SuDataControl = Me.dcEdit
        Me.txtLaneDescription.TabIndex = 3
        Me.txtLaneDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'chkClosed
        '
        Me.chkClosed.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.chkClosed.DataFieldName = NortaNix.SU.Fields.closed_FFlag
        Me.chkClosed.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.chkClosed.Location = New System.Drawing.Point(17, 287)
        Me.chkClosed.Name = "chkClosed"
        Me.chkClosed.Size = New System.Drawing.Size(129, 20)
        Me.chkClosed.SuDataControl = Me.dcEdit
        Me.chkClosed.TabIndex = 14
        Me.chkClosed.Text = "Closed"
        '
        'txtDollarIncrease
        '
        Me.txtDollarIncrease.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtDollarIncrease.DataFieldName = NortaNix.SU.Fields.Dollar_Increase
        Me.txtDollarIncrease.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtDollarIncrease.Decimals = CType(4, Byte)
        Me.txtDollarIncrease.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtDollarIncrease.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDollarIncrease.LabelText = "Dollar Increase"
        Me.txtDollarIncrease.Location = New System.Drawing.Point(17, 265)
        Me.txtDollarIncrease.MaxLength = 14
        Me.txtDollarIncrease.Name = "txtDollarIncrease"
        Me.txtDollarIncrease.SasForm = Me
        Me.txtDollarIncrease.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtDollarIncrease.Size = New System.Drawing.Size(230, 22)
        Me.txtDollarIncrease.SuDataControl = Me.dcEdit
        Me.txtDollarIncrease.TabIndex = 13
        Me.txtDollarIncrease.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPercentIncrease
        '
        Me.txtPercentIncrease.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtPercentIncrease.DataFieldName = NortaNix.SU.Fields.Percent_Increase
        Me.txtPercentIncrease.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtPercentIncrease.Decimals = CType(6, Byte)
        Me.txtPercentIncrease.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtPercentIncrease.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPercentIncrease.LabelText = "Percent Increase"
        Me.txtPercentIncrease.Location = New System.Drawing.Point(17, 243)
        Me.txtPercentIncrease.MaxLength = 12
        Me.txtPercentIncrease.Name = "txtPercentIncrease"
        Me.txtPercentIncrease.SasForm = Me
        Me.txtPercentIncrease.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtPercentIncrease.Size = New System.Drawing.Size(230, 22)
        Me.txtPercentIncrease.SuDataControl = Me.dcEdit
        Me.txtPercentIncrease.TabIndex = 12
        Me.txtPercentIncrease.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtDollarsperAdditionalDegreeHour
        '
        Me.txtDollarsperAdditionalDegreeHour.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtDollarsperAdditionalDegreeHour.DataFieldName = NortaNix.SU.Fields.Dollars_Per_Additional_Degree_Hr
        Me.txtDollarsperAdditionalDegreeHour.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtDollarsperAdditionalDegreeHour.Decimals = CType(4, Byte)
        Me.txtDollarsperAdditionalDegreeHour.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtDollarsperAdditionalDegreeHour.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDollarsperAdditionalDegreeHour.LabelText = "Dollars Per Additional Degree Hour"
        Me.txtDollarsperAdditionalDegreeHour.Location = New System.Drawing.Point(17, 217)
        Me.txtDollarsperAdditionalDegreeHour.MaxLength = 14
        Me.txtDollarsperAdditionalDegreeHour.Name = "txtDollarsperAdditionalDegreeHour"
        Me.txtDollarsperAdditionalDegreeHour.SasForm = Me
        Me.txtDollarsperAdditionalDegreeHour.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtDollarsperAdditionalDegreeHour.Size = New System.Drawing.Size(230, 26)
        Me.txtDollarsperAdditionalDegreeHour.SuDataControl = Me.dcEdit
        Me.txtDollarsperAdditionalDegreeHour.TabIndex = 11
        Me.txtDollarsperAdditionalDegreeHour.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAdditionalDollars
        '
        Me.txtAdditionalDollars.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtAdditionalDollars.DataFieldName = NortaNix.SU.Fields.Additional_Dollars_Flag
        Me.txtAdditionalDollars.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtAdditionalDollars.Decimals = CType(4, Byte)
        Me.txtAdditionalDollars.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtAdditionalDollars.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdditionalDollars.LabelText = "Additional Dollars"
        Me.txtAdditionalDollars.Location = New System.Drawing.Point(17, 195)
        Me.txtAdditionalDollars.MaxLength = 14
        Me.txtAdditionalDollars.Name = "txtAdditionalDollars"
        Me.txtAdditionalDollars.SasForm = Me
        Me.txtAdditionalDollars.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtAdditionalDollars.Size = New System.Drawing.Size(230, 22)
        Me.txtAdditionalDollars.SuDataControl = Me.dcEdit
        Me.txtAdditionalDollars.TabIndex = 10
        Me.txtAdditionalDollars.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPercentOfBase
        '
        Me.txtPercentOfBase.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtPercentOfBase.DataFieldName = NortaNix.SU.Fields.Percent_Of_Base
        Me.txtPercentOfBase.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtPercentOfBase.Decimals = CType(6, Byte)
        Me.txtPercentOfBase.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtPercentOfBase.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPercentOfBase.LabelText = "Percent of Base"
        Me.txtPercentOfBase.Location = New System.Drawing.Point(17, 173)
        Me.txtPercentOfBase.MaxLength = 12
        Me.txtPercentOfBase.Name = "txtPercentOfBase"
        Me.txtPercentOfBase.SasForm = Me
        Me.txtPercentOfBase.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtPercentOfBase.Size = New System.Drawing.Size(230, 22)
        Me.txtPercentOfBase.SuDataControl = Me.dcEdit
        Me.txtPercentOfBase.TabIndex = 9
        Me.txtPercentOfBase.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTotalBenefits
        '
        Me.txtTotalBenefits.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtTotalBenefits.DataFieldName = NortaNix.SU.Fields.Total_Benefits
        Me.txtTotalBenefits.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtTotalBenefits.Decimals = CType(4, Byte)
        Me.txtTotalBenefits.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtTotalBenefits.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalBenefits.LabelText = "Total Benefits"
        Me.txtTotalBenefits.Location = New System.Drawing.Point(17, 151)
        Me.txtTotalBenefits.MaxLength = 14
        Me.txtTotalBenefits.Name = "txtTotalBenefits"
        Me.txtTotalBenefits.SasForm = Me
        Me.txtTotalBenefits.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtTotalBenefits.Size = New System.Drawing.Size(230, 22)
        Me.txtTotalBenefits.SuDataControl = Me.dcEdit
        Me.txtTotalBenefits.TabIndex = 8
        Me.txtTotalBenefits.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTotalSalaries
        '
        Me.txtTotalSalaries.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtTotalSalaries.DataFieldName = NortaNix.SU.Fields.Total_Salaries
        Me.txtTotalSalaries.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtTotalSalaries.Decimals = CType(4, Byte)
        Me.txtTotalSalaries.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtTotalSalaries.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalSalaries.LabelText = "Total Salaries"
        Me.txtTotalSalaries.Location = New System.Drawing.Point(17, 129)
        Me.txtTotalSalaries.MaxLength = 14
        Me.txtTotalSalaries.Name = "txtTotalSalaries"
        Me.txtTotalSalaries.SasForm = Me
        Me.txtTotalSalaries.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtTotalSalaries.Size = New System.Drawing.Size(230, 22)
        Me.txtTotalSalaries.SuDataControl = Me.dcEdit
        Me.txtTotalSalaries.TabIndex = 7
        Me.txtTotalSalaries.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtHours
        '
        Me.txtHours.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtHours.DataFieldName = NortaNix.SU.Fields.Hours
        Me.txtHours.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtHours.Decimals = CType(4, Byte)
        Me.txtHours.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtHours.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHours.LabelText = "Hours"
        Me.txtHours.Location = New System.Drawing.Point(17, 107)
        Me.txtHours.MaxLength = 14
        Me.txtHours.Name = "txtHours"
        Me.txtHours.SasForm = Me
        Me.txtHours.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtHours.Size = New System.Drawing.Size(230, 22)
        Me.txtHours.SuDataControl = Me.dcEdit
        Me.txtHours.TabIndex = 6
        Me.txtHours.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFTE
        '
        Me.txtFTE.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtFTE.DataFieldName = NortaNix.SU.Fields.FTE
        Me.txtFTE.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtFTE.Decimals = CType(4, Byte)
        Me.txtFTE.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtFTE.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFTE.LabelText = "FTE"
        Me.txtFTE.Location = New System.Drawing.Point(17, 85)
        Me.txtFTE.MaxLength = 6
        Me.txtFTE.Name = "txtFTE"
        Me.txtFTE.SasForm = Me
        Me.txtFTE.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtFTE.Size = New System.Drawing.Size(230, 22)
        Me.txtFTE.SuDataControl = Me.dcEdit
        Me.txtFTE.TabIndex = 5
        Me.txtFTE.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtSalary
        '
        Me.txtSalary.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtSalary.DataFieldName = NortaNix.SU.Fields.Salary
        Me.txtSalary.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtSalary.Decimals = CType(4, Byte)
        Me.txtSalary.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtSalary.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSalary.LabelText = "Salary"
        Me.txtSalary.Location = New System.Drawing.Point(17, 63)
        Me.txtSalary.MaxLength = 14
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.SasForm = Me
        Me.txtSalary.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtSalary.Size = New System.Drawing.Size(230, 22)
        Me.txtSalary.SuDataControl = Me.dcEdit
        Me.txtSalary.TabIndex = 4
        Me.txtSalary.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtStep
        '
        Me.txtStep.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtStep.AllowLookUpNotFound = True
        Me.txtStep.CompositeKey = True
        Me.txtStep.DataFieldName = NortaNix.SU.Fields.Step_Key
        Me.txtStep.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtStep.Decimals = CType(4, Byte)
        Me.txtStep.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtStep.IDColumn = True
        Me.txtStep.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStep.LabelText = "Step"
        Me.txtStep.Location = New System.Drawing.Point(17, 15)
        Me.txtStep.MaxLength = 8
        Me.txtStep.Name = "txtStep"
        Me.txtStep.SasForm = Me
        Me.txtStep.Size = New System.Drawing.Size(230, 24)
        Me.txtStep.SuDataControl = Me.dcEdit
        Me.txtStep.TabIndex = 0
        Me.txtStep.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtStep.txtEntryValue = CType(resources.GetObject("txtStep.txtEntryValue"), Object)
        '
        'txtLane
        '
        Me.txtLane.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.txtLane.AllowDecimals = False
        Me.txtLane.CompositeKey = True
        Me.txtLane.DataFieldName = NortaNix.SU.Fields.Lane_Key
        Me.txtLane.DataTableName = NortaNix.SU.Tables.salary_schedule_lane
        Me.txtLane.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtLane.IDColumn = True
        Me.txtLane.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLane.LabelText = "Lane"
        Me.txtLane.Location = New System.Drawing.Point(17, 39)
        Me.txtLane.MaxLength = 3
        Me.txtLane.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLane.Name = "txtLane"
        Me.txtLane.SasForm = Me
        Me.txtLane.Size = New System.Drawing.Size(230, 24)
        Me.txtLane.SuDataControl = Me.dcEdit
        Me.txtLane.TabIndex = 2
        Me.txtLane.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtLane.txtEntryValue = CType(resources.GetObject("txtLane.txtEntryValue"), Object)
        '
        'tpRecalculate
        '
        Me.tpRecalculate.Controls.Add(Me.tcRecalculate)
        Me.tpRecalculate.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpRecalculate.Name = "tpRecalculate"
        Me.tpRecalculate.Size = New System.Drawing.Size(673, 417)
        '
        'tcRecalculate
        '
        Me.tcRecalculate.Controls.Add(Me.tpSalarySchedulesShared)
        Me.tcRecalculate.Controls.Add(Me.tpPercents)
        Me.tcRecalculate.Controls.Add(Me.tpAmounts)
        Me.tcRecalculate.Controls.Add(Me.tpFTEHours)
        Me.tcRecalculate.Controls.Add(Me.tpSalaryTotals)
        Me.tcRecalculate.Controls.Add(Me.tpBenefitTotals)
        Me.tcRecalculate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcRecalculate.Location = New System.Drawing.Point(0, 0)
        Me.tcRecalculate.Name = "tcRecalculate"
        Me.tcRecalculate.SharedControlsPage = Me.tpSalarySchedulesShared
        Me.tcRecalculate.Size = New System.Drawing.Size(673, 417)
        Me.tcRecalculate.TabIndex = 0
        UltraTab1.Key = "Amounts"
        UltraTab1.TabPage = Me.tpAmounts
        UltraTab1.Text = "Salary Schedule - Amounts"
        UltraTab2.Key = "Percents"
        UltraTab2.TabPage = Me.tpPercents
        UltraTab2.Text = "Salary Schedule - Percents"
        UltraTab3.Key = "FteHours"
        UltraTab3.TabPage = Me.tpFTEHours
        UltraTab3.Text = "FTE/Hours"
        UltraTab4.Key = "SalaryTotals"
        UltraTab4.TabPage = Me.tpSalaryTotals
        UltraTab4.Text = "Salary Totals"
        UltraTab5.Key = "BenefitTotals"
        UltraTab5.TabPage = Me.tpBenefitTotals
        UltraTab5.Text = "Benefit Totals"
        Me.tcRecalculate.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5})
        Me.tcRecalculate.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Standard
        '
        'tpSalarySchedulesShared
        '
        Me.tpSalarySchedulesShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSalarySchedulesShared.Name = "tpSalarySchedulesShared"
        Me.tpSalarySchedulesShared.Size = New System.Drawing.Size(669, 391)
        '
        'tpImport
        '
        Me.tpImport.Controls.Add(Me.panImport)
        Me.tpImport.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpImport.Name = "tpImport"
        Me.tpImport.Size = New System.Drawing.Size(673, 417)
        '
        'panImport
        '
        Me.panImport.AutoScroll = True
        Me.panImport.AutoScrollMinSize = New System.Drawing.Size(494, 266)
        Me.panImport.Controls.Add(Me.grdImportDetails)
        Me.panImport.Controls.Add(Me.txtStartingLaneDescriptionCell)
        Me.panImport.Controls.Add(Me.txtStartingStepDescriptionCell)
        Me.panImport.Controls.Add(Me.txtRowsToSkip)
        Me.panImport.Controls.Add(Me.txtColumnsToSkip)
        Me.panImport.Controls.Add(Me.txtImportStepOrientationLkupKey)
        Me.panImport.Controls.Add(Me.txtWorksheetNumber)
        Me.panImport.Controls.Add(Me.txtFileName)
        Me.panImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panImport.Location = New System.Drawing.Point(0, 0)
        Me.panImport.Name = "panImport"
        Me.panImport.Size = New System.Drawing.Size(673, 417)
        Me.panImport.TabIndex = 0
        '
        'grdImportDetails
        '
        Me.grdImportDetails.AddBlankLine = True
        Me.grdImportDetails.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ControlsDefaultValue
        Me.grdImportDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdImportDetails.DataTableName = NortaNix.SU.Tables.borang_text
        Me.grdImportDetails.DataView = Nothing
        Me.grdImportDetails.DeleteButton = True
        Me.grdImportDetails.ImageList = Me.imgList
        Me.grdImportDetails.Location = New System.Drawing.Point(2, 181)
        Me.grdImportDetails.Name = "grdImportDetails"
        Me.grdImportDetails.PrimaryKeyFieldName = NortaNix.SU.Fields.Package_Key
        Me.grdImportDetails.Size = New System.Drawing.Size(668, 233)
        Me.grdImportDetails.SuDataControl = Me.dcImport
        Me.grdImportDetails.TabIndex = 16
        Me.grdImportDetails.Text = "Import Details"
        '
        'dcImport
        '
        Me.dcImport.DataGroup = "Import"
        Me.dcImport.MainDataGroup = "Import"
        Me.dcImport.PrimaryKeyName = NortaNix.SU.Fields.Package_Key
        Me.dcImport.ProcedureSelect = NortaNix.SU.Procedures.spG_R_Package_Import_Get
        Me.dcImport.SuDataControl = Me.dcMainDataControl
        '
        'txtStartingLaneDescriptionCell
        '
        Me.txtStartingLaneDescriptionCell.DataFieldName = NortaNix.SU.Fields.Starting_Lane_Description_Cell
        Me.txtStartingLaneDescriptionCell.DataTableName = NortaNix.SU.Tables.package
        Me.txtStartingLaneDescriptionCell.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingLaneDescriptionCell.LabelText = "Starting Lane Description Cell"
        Me.txtStartingLaneDescriptionCell.Location = New System.Drawing.Point(12, 153)
        Me.txtStartingLaneDescriptionCell.MaxLength = 10
        Me.txtStartingLaneDescriptionCell.Name = "txtStartingLaneDescriptionCell"
        Me.txtStartingLaneDescriptionCell.SasForm = Me
        Me.txtStartingLaneDescriptionCell.SearchPerform = False
        Me.txtStartingLaneDescriptionCell.Size = New System.Drawing.Size(282, 22)
        Me.txtStartingLaneDescriptionCell.SuDataControl = Me.dcImport
        Me.txtStartingLaneDescriptionCell.TabIndex = 6
        Me.txtStartingLaneDescriptionCell.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtStartingStepDescriptionCell
        '
        Me.txtStartingStepDescriptionCell.DataFieldName = NortaNix.SU.Fields.Starting_Step_Description_Cell
        Me.txtStartingStepDescriptionCell.DataTableName = NortaNix.SU.Tables.package
        Me.txtStartingStepDescriptionCell.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingStepDescriptionCell.LabelText = "Starting Step Description Cell"
        Me.txtStartingStepDescriptionCell.Location = New System.Drawing.Point(12, 131)
        Me.txtStartingStepDescriptionCell.MaxLength = 10
        Me.txtStartingStepDescriptionCell.Name = "txtStartingStepDescriptionCell"
        Me.txtStartingStepDescriptionCell.SasForm = Me
        Me.txtStartingStepDescriptionCell.SearchPerform = False
        Me.txtStartingStepDescriptionCell.Size = New System.Drawing.Size(283, 22)
        Me.txtStartingStepDescriptionCell.SuDataControl = Me.dcImport
        Me.txtStartingStepDescriptionCell.TabIndex = 5
        Me.txtStartingStepDescriptionCell.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtRowsToSkip
        '
        Me.txtRowsToSkip.AllowComma = False
        Me.txtRowsToSkip.AllowDecimals = False
        Me.txtRowsToSkip.AllowNegatives = False
        Me.txtRowsToSkip.DataFieldName = NortaNix.SU.Fields.Rows_To_Skip
        Me.txtRowsToSkip.DataTableName = NortaNix.SU.Tables.package
        Me.txtRowsToSkip.DefaultText = "0"
        Me.txtRowsToSkip.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtRowsToSkip.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRowsToSkip.LabelText = "Rows to Skip"
        Me.txtRowsToSkip.Location = New System.Drawing.Point(12, 87)
        Me.txtRowsToSkip.MaxLength = 2
        Me.txtRowsToSkip.Name = "txtRowsToSkip"
        Me.txtRowsToSkip.Required = True
        Me.txtRowsToSkip.SasForm = Me
        Me.txtRowsToSkip.SearchImage = JalnoRen.SasControls.SearchImages.Clear
        Me.txtRowsToSkip.SearchPerform = False
        Me.txtRowsToSkip.Size = New System.Drawing.Size(245, 22)
        Me.txtRowsToSkip.SuDataControl = Me.dcImport
        Me.txtRowsToSkip.TabIndex = 3
        Me.txtRowsToSkip.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtColumnsToSkip
        '
        Me.txtColumnsToSkip.AllowComma = False
        Me.txtColumnsToSkip.AllowDecimals = False
        Me.txtColumnsToSkip.AllowNegatives = False
        Me.txtColumnsToSkip.DataFieldName = NortaNix.SU.Fields.Columns_To_Skip
        Me.txtColumnsToSkip.DataTableName = NortaNix.SU.Tables.package
        Me.txtColumnsToSkip.DefaultText = "0"
        Me.txtColumnsToSkip.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtColumnsToSkip.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtColumnsToSkip.LabelText = "Columns to Skip"
        Me.txtColumnsToSkip.Location = New System.Drawing.Point(12, 109)
        Me.txtColumnsToSkip.MaxLength = 2
        Me.txtColumnsToSkip.Name = "txtColumnsToSkip"
        Me.txtColumnsToSkip.Required = True
        Me.txtColumnsToSkip.SasForm = Me
        Me.txtColumnsToSkip.SearchImage = JalnoRen.SasControls.SearchImages.Clear
        Me.txtColumnsToSkip.SearchPerform = False
        Me.txtColumnsToSkip.Size = New System.Drawing.Size(245, 22)
        Me.txtColumnsToSkip.SuDataControl = Me.dcImport
        Me.txtColumnsToSkip.TabIndex = 4
        Me.txtColumnsToSkip.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtImportStepOrientationLkupKey
        '
        Me.txtImportStepOrientationLkupKey.DataFieldName = NortaNix.SU.Fields.Import_Step_orientation_Lookup_Key
        Me.txtImportStepOrientationLkupKey.DataTableName = NortaNix.SU.Tables.package
        Me.txtImportStepOrientationLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtImportStepOrientationLkupKey.LabelText = "Import Step Orientation"
        Me.txtImportStepOrientationLkupKey.Location = New System.Drawing.Point(12, 63)
        Me.txtImportStepOrientationLkupKey.MaxLength = 0
        Me.txtImportStepOrientationLkupKey.Name = "txtImportStepOrientationLkupKey"
        Me.txtImportStepOrientationLkupKey.Required = True
        Me.txtImportStepOrientationLkupKey.SasForm = Me
        Me.txtImportStepOrientationLkupKey.Size = New System.Drawing.Size(317, 24)
        Me.txtImportStepOrientationLkupKey.SuDataControl = Me.dcImport
        Me.txtImportStepOrientationLkupKey.TabIndex = 2
        Me.txtImportStepOrientationLkupKey.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtImportStepOrientationLkupKey.txtEntryValue = CType(resources.GetObject("txtImportStepOrientationLkupKey.txtEntryValue"), Object)
        '
        'txtWorksheetNumber
        '
        Me.txtWorksheetNumber.AllowComma = False
        Me.txtWorksheetNumber.AllowDecimals = False
        Me.txtWorksheetNumber.AllowNegatives = False
        Me.txtWorksheetNumber.DataFieldName = NortaNix.SU.Fields.Worksheet_Number
        Me.txtWorksheetNumber.DataTableName = NortaNix.SU.Tables.package
        Me.txtWorksheetNumber.DefaultText = "0"
        Me.txtWorksheetNumber.EditType = JalnoRen.SasControls.EditTypes.Dec2
        Me.txtWorksheetNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorksheetNumber.LabelText = "Worksheet Number"
        Me.txtWorksheetNumber.Location = New System.Drawing.Point(12, 41)
        Me.txtWorksheetNumber.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.txtWorksheetNumber.MaxLength = 3
        Me.txtWorksheetNumber.Name = "txtWorksheetNumber"
        Me.txtWorksheetNumber.Required = True
        Me.txtWorksheetNumber.SasForm = Me
        Me.txtWorksheetNumber.SearchPerform = False
        Me.txtWorksheetNumber.Size = New System.Drawing.Size(245, 22)
        Me.txtWorksheetNumber.SuDataControl = Me.dcImport
        Me.txtWorksheetNumber.TabIndex = 1
        Me.txtWorksheetNumber.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.DataFieldName = NortaNix.SU.Fields.Filename
        Me.txtFileName.DataTableName = NortaNix.SU.Tables.package
        Me.txtFileName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileName.LabelText = "File Name"
        Me.txtFileName.Location = New System.Drawing.Point(12, 19)
        Me.txtFileName.MaxLength = 500
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Required = True
        Me.txtFileName.SasForm = Me
        Me.txtFileName.SearchPerform = False
        Me.txtFileName.Size = New System.Drawing.Size(652, 22)
        Me.txtFileName.SuDataControl = Me.dcImport
        Me.txtFileName.TabIndex = 0
        Me.txtFileName.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'tpCopyTable
        '
        Me.tpCopyTable.Controls.Add(Me.panCopyTable)
        Me.tpCopyTable.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpCopyTable.Name = "tpCopyTable"
        Me.tpCopyTable.Size = New System.Drawing.Size(673, 417)
        '
        'panCopyTable
        '
        Me.panCopyTable.AutoScroll = True
        Me.panCopyTable.Controls.Add(Me.chkBenefitTotals)
        Me.panCopyTable.Controls.Add(Me.chkSalaryTotals)
        Me.panCopyTable.Controls.Add(Me.chkHours)
        Me.panCopyTable.Controls.Add(Me.chkFTE)
        Me.panCopyTable.Controls.Add(Me.chkSalaryPercents)
        Me.panCopyTable.Controls.Add(Me.chkSalaryAmounts)
        Me.panCopyTable.Controls.Add(Me.txtPackageToCopy)
        Me.panCopyTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panCopyTable.Location = New System.Drawing.Point(0, 0)
        Me.panCopyTable.Name = "panCopyTable"
        Me.panCopyTable.Size = New System.Drawing.Size(673, 417)
        Me.panCopyTable.TabIndex = 0
        '
        'chkBenefitTotals
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkBenefitTotals.Appearance = Appearance4
        Me.chkBenefitTotals.Location = New System.Drawing.Point(22, 142)
        Me.chkBenefitTotals.Name = "chkBenefitTotals"
        Me.chkBenefitTotals.Size = New System.Drawing.Size(130, 20)
        Me.chkBenefitTotals.SuDataControl = Me.dcCopy
        Me.chkBenefitTotals.TabIndex = 6
        Me.chkBenefitTotals.Text = "Benefit Totals"
        Me.chkBenefitTotals.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dcCopy
        '
        Me.dcCopy.DataGroup = "CopyTable"
        Me.dcCopy.MainDataGroup = "CopyTable"
        Me.dcCopy.PrimaryKeyName = NortaNix.SU.Fields.Package_Key
        Me.dcCopy.ProcedureSelect = NortaNix.SU.Procedures.spG_Rc_Salary_Schedule_Benefit_Totals_Get
        Me.dcCopy.SuDataControl = Me.dcMainDataControl
        '
        'chkSalaryTotals
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkSalaryTotals.Appearance = Appearance5
        Me.chkSalaryTotals.Location = New System.Drawing.Point(22, 122)
        Me.chkSalaryTotals.Name = "chkSalaryTotals"
        Me.chkSalaryTotals.Size = New System.Drawing.Size(130, 20)
        Me.chkSalaryTotals.SuDataControl = Me.dcCopy
        Me.chkSalaryTotals.TabIndex = 5
        Me.chkSalaryTotals.Text = "Salary Totals"
        Me.chkSalaryTotals.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkHours
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkHours.Appearance = Appearance6
        Me.chkHours.Location = New System.Drawing.Point(22, 102)
        Me.chkHours.Name = "chkHours"
        Me.chkHours.Size = New System.Drawing.Size(130, 20)
        Me.chkHours.SuDataControl = Me.dcCopy
        Me.chkHours.TabIndex = 4
        Me.chkHours.Text = "Hours"
        Me.chkHours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFTE
        '
        Appearance7.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.chkFTE.Appearance = Appearance7
        Me.chkFTE.Location = New System.Drawing.Point(22, 82)
        Me.chkFTE.Name = "chkFTE"
        Me.chkFTE.Size = New System.Drawing.Size(130, 20)
        Me.chkFTE.SuDataControl = Me.dcCopy
        Me.chkFTE.TabIndex = 3
        Me.chkFTE.Text = "FTE"
        Me.chkFTE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSalaryPercents
        '
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.chkSalaryPercents.Appearance = Appearance8
        Me.chkSalaryPercents.Location = New System.Drawing.Point(22, 62)
        Me.chkSalaryPercents.Name = "chkSalaryPercents"
        Me.chkSalaryPercents.Size = New System.Drawing.Size(130, 20)
        Me.chkSalaryPercents.SuDataControl = Me.dcCopy
        Me.chkSalaryPercents.TabIndex = 2
        Me.chkSalaryPercents.Text = "Salary Percents"
        Me.chkSalaryPercents.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSalaryAmounts
        '
        Appearance9.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance9.TextHAlignAsString = "Left"
        Appearance9.TextVAlignAsString = "Middle"
        Me.chkSalaryAmounts.Appearance = Appearance9
        Me.chkSalaryAmounts.Location = New System.Drawing.Point(22, 42)
        Me.chkSalaryAmounts.Name = "chkSalaryAmounts"
        Me.chkSalaryAmounts.Size = New System.Drawing.Size(130, 20)
        Me.chkSalaryAmounts.SuDataControl = Me.dcCopy
        Me.chkSalaryAmounts.TabIndex = 1
        Me.chkSalaryAmounts.Text = "Salary Amounts"
        Me.chkSalaryAmounts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPackageToCopy
        '
        Me.txtPackageToCopy.AllowInvalidID = False
        Me.txtPackageToCopy.DataFieldName = NortaNix.SU.Fields.Package_Key
        Me.txtPackageToCopy.EditType = JalnoRen.SasControls.EditTypes.LkUp
        Me.txtPackageToCopy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageToCopy.LabelText = "Package ID to Copy"
        Me.txtPackageToCopy.Location = New System.Drawing.Point(22, 18)
        Me.txtPackageToCopy.MaxLength = 0
        Me.txtPackageToCopy.Name = "txtPackageToCopy"
        Me.txtPackageToCopy.Required = True
        Me.txtPackageToCopy.SasForm = Me
        Me.txtPackageToCopy.Size = New System.Drawing.Size(277, 24)
        Me.txtPackageToCopy.SuDataControl = Me.dcCopy
        Me.txtPackageToCopy.TabIndex = 0
        Me.txtPackageToCopy.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPackageToCopy.txtEntryValue = CType(resources.GetObject("txtPackageToCopy.txtEntryValue"), Object)
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcMain.Controls.Add(Me.tpSalarySchedules)
        Me.tcMain.Controls.Add(Me.tpEdit)
        Me.tcMain.Controls.Add(Me.tpRecalculate)
        Me.tcMain.Controls.Add(Me.tpImport)
        Me.tcMain.Controls.Add(Me.tpCopyTable)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcMain.Size = New System.Drawing.Size(677, 443)
        Me.tcMain.TabIndex = 0
        UltraTab8.Key = "SalarySchedules"
        UltraTab8.TabPage = Me.tpSalarySchedules
        UltraTab8.Text = "Salary Schedules"
        UltraTab9.Key = "Edit"
        UltraTab9.TabPage = Me.tpEdit
        UltraTab9.Text = "Edit"
        UltraTab10.Key = "Recalculate"
        UltraTab10.TabPage = Me.tpRecalculate
        UltraTab10.Text = "Recalculate"
        UltraTab7.Key = "Import"
        UltraTab7.TabPage = Me.tpImport
        UltraTab7.Text = "Import"
        UltraTab6.Key = "CopyTable"
        UltraTab6.TabPage = Me.tpCopyTable
        UltraTab6.Text = "Copy Table"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab8, UltraTab9, UltraTab10, UltraTab7, UltraTab6})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(673, 417)
        '
        'sbTotals
        '
        Me.sbTotals.Location = New System.Drawing.Point(0, 493)
        Me.sbTotals.Name = "sbTotals"
        Me.sbTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel1.Key = "Salary"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel1.Text = "Salary Total: 0.00"
        UltraStatusPanel1.Width = 150
        UltraStatusPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel2.Key = "Benefit"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel2.Text = "Benefit Total: 0.00"
        UltraStatusPanel2.Width = 150
        UltraStatusPanel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel3.Key = "FTE"
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel3.Text = "FTE Total: 0.00"
        UltraStatusPanel3.Width = 150
        UltraStatusPanel4.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel4.Key = "Hours"
        UltraStatusPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel4.Text = "Hours Total: 0.00"
        Me.sbTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3, UltraStatusPanel4})
        Me.sbTotals.Size = New System.Drawing.Size(677, 23)
        Me.sbTotals.TabIndex = 18
        Me.sbTotals.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Standard
        '
        'dlgOpen
        '
        Me.dlgOpen.Title = "File to Import"
        '
        'frmNgSalarySchedules
        '
        Me.ClientSize = New System.Drawing.Size(677, 536)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.sbTotals)
        Me.DescriptionFieldName = NortaNix.SU.Fields.Package_Name
        Me.IdFieldName = NortaNix.SU.Fields.Package_Id
        Me.KeyFieldName = NortaNix.SU.Fields.Package_Key
        Me.Name = "frmNgSalarySchedules"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.spG_R_Package_Lookup
        Me.ProcedureSearch = NortaNix.SU.Procedures.spG_R_Package_Lookup
        Me.ProcedureSelect = NortaNix.SU.Procedures.spG_R_Salary_Schedules
        Me.SearchCaption = "Package Search"
        Me.ShowExportGrid = True
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.ShowSearchBar = True
        Me.TabControl = Me.tcMain
        Me.Text = "Salary Schedules"
        Me.Controls.SetChildIndex(Me.sbTotals, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpAmounts.ResumeLayout(False)
        CType(Me.grdRecalcAmts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPercents.ResumeLayout(False)
        CType(Me.grdRecalatePercents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFTEHours.ResumeLayout(False)
        Me.panFTE.ResumeLayout(False)
        CType(Me.chkPostLaneChangesToPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUpdateLanesFromHR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkResetEmployeeStepsAndLanes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSalaryTotals.ResumeLayout(False)
        CType(Me.grdRecalcSalaryTots, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBenefitTotals.ResumeLayout(False)
        Me.panBenefitTotals.ResumeLayout(False)
        Me.tpSalarySchedules.ResumeLayout(False)
        CType(Me.sprSalarySchedules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprSalarySchedules_Amounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprSalarySchedules_Percents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprSalarySchedules_FteHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprSalarySchedules_SalaryTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprSalarySchedules_BenefitTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEdit.ResumeLayout(False)
        Me.panEdit.ResumeLayout(False)
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkClosed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRecalculate.ResumeLayout(False)
        CType(Me.tcRecalculate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcRecalculate.ResumeLayout(False)
        Me.tpImport.ResumeLayout(False)
        Me.panImport.ResumeLayout(False)
        CType(Me.grdImportDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCopyTable.ResumeLayout(False)
        Me.panCopyTable.ResumeLayout(False)
        CType(Me.chkBenefitTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSalaryTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFTE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSalaryPercents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSalaryAmounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
