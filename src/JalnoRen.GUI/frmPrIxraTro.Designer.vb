<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrIxraTro
    Inherits JalnoRen.GUI.frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrIxraTro))
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        UltraTab9 = New Infragistics.Win.UltraWinTabControl.UltraTab()
        UltraTab6 = New Infragistics.Win.UltraWinTabControl.UltraTab()
        UltraTab8 = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tpReportOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panReportOptions = New System.Windows.Forms.Panel()
        Me.txtIEIN = New JalnoRen.SasControls.SuComboEntry()
        Me.grpFiscalYearEnd = New System.Windows.Forms.GroupBox()
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry()
        Me.grpLastGenerated = New System.Windows.Forms.GroupBox()
        Me.txtDate4 = New JalnoRen.SasControls.SuDateEntry()
        Me.txtDate3 = New JalnoRen.SasControls.SuDateEntry()
        Me.txtDate2 = New JalnoRen.SasControls.SuDateEntry()
        Me.txtDate1 = New JalnoRen.SasControls.SuDateEntry()
        Me.txtDate7 = New JalnoRen.SasControls.SuDateEntry()
        Me.txtDate5 = New JalnoRen.SasControls.SuDateEntry()
        Me.txtDate6 = New JalnoRen.SasControls.SuDateEntry()
        Me.txtGenerateOption = New JalnoRen.SasControls.SuComboEntry()
        Me.txtEmployerRCDTS = New JalnoRen.SasControls.SUEntry()
        Me.chkHide = New JalnoRen.SasControls.SuCheckBox()
        Me.txtEmploymentEndReason = New JalnoRen.SasControls.SuComboEntry()
        Me.txtRetiredEmployee = New JalnoRen.SasControls.SuComboEntry()
        Me.tpPayGroups = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tsPayGroupsSelect = New System.Windows.Forms.ToolStrip()
        Me.tsbPayGroupsSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayGroupsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPayGroupsUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayGroupsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid()
        Me.tpDeductions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdDeducts = New JalnoRen.SasControls.SuGrid()
        Me.tpPayCodes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid()
        Me.tpLeaves = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdLeaves = New JalnoRen.SasControls.SuGrid()
        Me.tpTaxes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdTaxes = New JalnoRen.SasControls.SuGrid()
        Me.tpDataElements = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panPermittedValues = New System.Windows.Forms.Panel()
        Me.txtFieldID = New JalnoRen.SasControls.SuComboEntry()
        Me.dcDataElements = New JalnoRen.SasControls.SuDataControl()
        Me.grdDataElements = New JalnoRen.SasControls.SuGrid()
        Me.tpReconcile = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdReconcile = New JalnoRen.SasControls.SuGrid()
        Me.dcReconcile = New JalnoRen.SasControls.SuDataControl()
        Me.tpEdit = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.splEdit = New JalnoRen.SasControls.suSplitter()
        Me.grdIXRATRO = New JalnoRen.SasControls.SuGrid()
        Me.dcEdit = New JalnoRen.SasControls.SuDataControl()
        Me.grdIXRATRODetails = New JalnoRen.SasControls.SuGrid()
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.tpReportOptions.SuspendLayout()
        Me.panReportOptions.SuspendLayout()
        Me.grpFiscalYearEnd.SuspendLayout()
        Me.grpLastGenerated.SuspendLayout()
        CType(Me.chkHide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayGroups.SuspendLayout()
        Me.tsPayGroupsSelect.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDeductions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayCodes.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpLeaves.SuspendLayout()
        CType(Me.grdLeaves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTaxes.SuspendLayout()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDataElements.SuspendLayout()
        Me.panPermittedValues.SuspendLayout()
        CType(Me.grdDataElements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpReconcile.SuspendLayout()
        CType(Me.grdReconcile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEdit.SuspendLayout()
        Me.splEdit.Panel1.SuspendLayout()
        Me.splEdit.Panel2.SuspendLayout()
        Me.splEdit.SuspendLayout()
        CType(Me.grdIXRATRO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIXRATRODetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.ReloadOnSave = True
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
        'tpReportOptions
        '
        Me.tpReportOptions.Controls.Add(Me.panReportOptions)
        Me.tpReportOptions.Location = New System.Drawing.Point(1, 23)
        Me.tpReportOptions.Name = "tpReportOptions"
        Me.tpReportOptions.Size = New System.Drawing.Size(837, 437)
        '
        'panReportOptions
        '
        Me.panReportOptions.Controls.Add(Me.txtIEIN)
        Me.panReportOptions.Controls.Add(Me.grpFiscalYearEnd)
        Me.panReportOptions.Controls.Add(Me.txtGenerateOption)
        Me.panReportOptions.Controls.Add(Me.txtEmployerRCDTS)
        Me.panReportOptions.Controls.Add(Me.chkHide)
        Me.panReportOptions.Controls.Add(Me.txtEmploymentEndReason)
        Me.panReportOptions.Controls.Add(Me.txtRetiredEmployee)
        Me.panReportOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panReportOptions.Location = New System.Drawing.Point(0, 0)
        Me.panReportOptions.Name = "panReportOptions"
        Me.panReportOptions.Size = New System.Drawing.Size(837, 437)
        Me.panReportOptions.TabIndex = 0
        '
        'txtIEIN
        '
        Me.txtIEIN.DataFieldName = Global.NortaNix.SU.Fields.PayrollIEIN
        Me.txtIEIN.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtIEIN.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtIEIN.LabelText = "IEIN"
        Me.txtIEIN.Location = New System.Drawing.Point(26, 137)
        Me.txtIEIN.Name = "txtIEIN"
        Me.txtIEIN.SasForm = Me
        Me.txtIEIN.SearchAddButton = False
        Me.txtIEIN.SearchEditButton = False
        Me.txtIEIN.Size = New System.Drawing.Size(460, 24)
        Me.txtIEIN.SuDataControl = Me.dcMainDataControl
        Me.txtIEIN.TabIndex = 5
        Me.txtIEIN.Tag = "EmplText"
        Me.txtIEIN.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtIEIN.txtEntryValue = CType(resources.GetObject("txtIEIN.txtEntryValue"), Object)
        '
        'grpFiscalYearEnd
        '
        Me.grpFiscalYearEnd.Controls.Add(Me.txtFiscalYearEnd)
        Me.grpFiscalYearEnd.Controls.Add(Me.grpLastGenerated)
        Me.grpFiscalYearEnd.Controls.Add(Me.txtDate7)
        Me.grpFiscalYearEnd.Controls.Add(Me.txtDate5)
        Me.grpFiscalYearEnd.Controls.Add(Me.txtDate6)
        Me.grpFiscalYearEnd.Location = New System.Drawing.Point(11, 161)
        Me.grpFiscalYearEnd.Name = "grpFiscalYearEnd"
        Me.grpFiscalYearEnd.Size = New System.Drawing.Size(491, 211)
        Me.grpFiscalYearEnd.TabIndex = 6
        Me.grpFiscalYearEnd.TabStop = False
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.txtFiscalYearEnd.DataFieldName = Global.NortaNix.SU.Fields.FiscalYearEnd
        Me.txtFiscalYearEnd.DataTableName = Global.NortaNix.SU.Tables.PayrollReportsIEIS
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(14, 19)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(302, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 1
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        '
        'grpLastGenerated
        '
        Me.grpLastGenerated.Controls.Add(Me.txtDate4)
        Me.grpLastGenerated.Controls.Add(Me.txtDate3)
        Me.grpLastGenerated.Controls.Add(Me.txtDate2)
        Me.grpLastGenerated.Controls.Add(Me.txtDate1)
        Me.grpLastGenerated.Location = New System.Drawing.Point(8, 120)
        Me.grpLastGenerated.Name = "grpLastGenerated"
        Me.grpLastGenerated.Size = New System.Drawing.Size(350, 76)
        Me.grpLastGenerated.TabIndex = 0
        Me.grpLastGenerated.TabStop = False
        Me.grpLastGenerated.Text = "Last Generated Date"
        '
        'txtDate4
        '
        Me.txtDate4.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.txtDate4.DataFieldName = Global.NortaNix.SU.Fields.DateLastDataProcessStarted
        Me.txtDate4.DataTableName = Global.NortaNix.SU.Tables.PayrollReportsIEIS
        Me.txtDate4.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.txtDate4.Editable = False
        Me.txtDate4.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDate4.LabelText = "Create Final Salary Data"
        Me.txtDate4.Location = New System.Drawing.Point(6, 91)
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.SasForm = Me
        Me.txtDate4.Size = New System.Drawing.Size(327, 24)
        Me.txtDate4.SuDataControl = Me.dcMainDataControl
        Me.txtDate4.TabIndex = 3
        Me.txtDate4.TabStop = False
        Me.txtDate4.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtDate4.TextBoxReadOnly = True
        Me.txtDate4.Visible = False
        '
        'txtDate3
        '
        Me.txtDate3.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.txtDate3.DataFieldName = Global.NortaNix.SU.Fields.DateLastSalaryPositionProcessStarted
        Me.txtDate3.DataTableName = Global.NortaNix.SU.Tables.PayrollReportsIEIS
        Me.txtDate3.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.txtDate3.Editable = False
        Me.txtDate3.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDate3.LabelText = "End of the Year All Position Data"
        Me.txtDate3.Location = New System.Drawing.Point(6, 67)
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.SasForm = Me
        Me.txtDate3.Size = New System.Drawing.Size(327, 24)
        Me.txtDate3.SuDataControl = Me.dcMainDataControl
        Me.txtDate3.TabIndex = 2
        Me.txtDate3.TabStop = False
        Me.txtDate3.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtDate3.TextBoxReadOnly = True
        Me.txtDate3.Visible = False
        '
        'txtDate2
        '
        Me.txtDate2.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.txtDate2.DataFieldName = Global.NortaNix.SU.Fields.DateLastDataUpdate
        Me.txtDate2.DataTableName = Global.NortaNix.SU.Tables.PayrollReportsIEIS
        Me.txtDate2.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.txtDate2.Editable = False
        Me.txtDate2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDate2.LabelText = "Update Employment/Position Data"
        Me.txtDate2.Location = New System.Drawing.Point(6, 43)
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.SasForm = Me
        Me.txtDate2.Size = New System.Drawing.Size(327, 24)
        Me.txtDate2.SuDataControl = Me.dcMainDataControl
        Me.txtDate2.TabIndex = 1
        Me.txtDate2.TabStop = False
        Me.txtDate2.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtDate2.TextBoxReadOnly = True
        '
        'txtDate1
        '
        Me.txtDate1.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.txtDate1.DataFieldName = Global.NortaNix.SU.Fields.DateLastDataEntry
        Me.txtDate1.DataTableName = Global.NortaNix.SU.Tables.PayrollReportsIEIS
        Me.txtDate1.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.txtDate1.Editable = False
        Me.txtDate1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDate1.LabelText = "Create Initial Employment/Position Data"
        Me.txtDate1.Location = New System.Drawing.Point(6, 19)
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.SasForm = Me
        Me.txtDate1.Size = New System.Drawing.Size(327, 24)
        Me.txtDate1.SuDataControl = Me.dcMainDataControl
        Me.txtDate1.TabIndex = 0
        Me.txtDate1.TabStop = False
        Me.txtDate1.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtDate1.TextBoxReadOnly = True
        '
        'txtDate7
        '
        Me.txtDate7.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.txtDate7.DataFieldName = Global.NortaNix.SU.Fields.PositionEndDateSummerNight
        Me.txtDate7.DataTableName = Global.NortaNix.SU.Tables.PayrollReportsIEIS
        Me.txtDate7.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDate7.LabelText = "Position End Date for Summer/Night School"
        Me.txtDate7.Location = New System.Drawing.Point(14, 89)
        Me.txtDate7.Name = "txtDate7"
        Me.txtDate7.Required = True
        Me.txtDate7.SasForm = Me
        Me.txtDate7.Size = New System.Drawing.Size(327, 23)
        Me.txtDate7.SuDataControl = Me.dcMainDataControl
        Me.txtDate7.TabIndex = 4
        Me.txtDate7.TextBoxLocation = New System.Drawing.Point(220, 0)
        '
        'txtDate5
        '
        Me.txtDate5.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.txtDate5.DataFieldName = Global.NortaNix.SU.Fields.StartDate
        Me.txtDate5.DataTableName = Global.NortaNix.SU.Tables.PayrollReportsIEIS
        Me.txtDate5.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDate5.LabelText = "Position Start Date"
        Me.txtDate5.Location = New System.Drawing.Point(14, 43)
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Required = True
        Me.txtDate5.SasForm = Me
        Me.txtDate5.Size = New System.Drawing.Size(327, 23)
        Me.txtDate5.SuDataControl = Me.dcMainDataControl
        Me.txtDate5.TabIndex = 2
        Me.txtDate5.TextBoxLocation = New System.Drawing.Point(220, 0)
        '
        'txtDate6
        '
        Me.txtDate6.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.txtDate6.DataFieldName = Global.NortaNix.SU.Fields.PositionEndDateRegular
        Me.txtDate6.DataTableName = Global.NortaNix.SU.Tables.PayrollReportsIEIS
        Me.txtDate6.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDate6.LabelText = "Position End Date for Regular"
        Me.txtDate6.Location = New System.Drawing.Point(14, 66)
        Me.txtDate6.Name = "txtDate6"
        Me.txtDate6.Required = True
        Me.txtDate6.SasForm = Me
        Me.txtDate6.Size = New System.Drawing.Size(327, 23)
        Me.txtDate6.SuDataControl = Me.dcMainDataControl
        Me.txtDate6.TabIndex = 3
        Me.txtDate6.TextBoxLocation = New System.Drawing.Point(220, 0)
        '
        'txtGenerateOption
        '
        Me.txtGenerateOption.DataFieldName = Global.NortaNix.SU.Fields.IXRATROGenerateOption
        Me.txtGenerateOption.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtGenerateOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGenerateOption.LabelText = "Generate Option"
        Me.txtGenerateOption.Location = New System.Drawing.Point(26, 65)
        Me.txtGenerateOption.Name = "txtGenerateOption"
        Me.txtGenerateOption.SasForm = Me
        Me.txtGenerateOption.SearchAddButton = False
        Me.txtGenerateOption.SearchEditButton = False
        Me.txtGenerateOption.Size = New System.Drawing.Size(611, 24)
        Me.txtGenerateOption.SuDataControl = Me.dcMainDataControl
        Me.txtGenerateOption.TabIndex = 2
        Me.txtGenerateOption.Tag = ""
        Me.txtGenerateOption.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtGenerateOption.txtEntryValue = CType(resources.GetObject("txtGenerateOption.txtEntryValue"), Object)
        '
        'txtEmployerRCDTS
        '
        Me.txtEmployerRCDTS.DataFieldName = Global.NortaNix.SU.Fields.EmplBrndid
        Me.txtEmployerRCDTS.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtEmployerRCDTS.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerRCDTS.LabelText = "Employer RCDTS"
        Me.txtEmployerRCDTS.Location = New System.Drawing.Point(26, 43)
        Me.txtEmployerRCDTS.MaxLength = 15
        Me.txtEmployerRCDTS.MinLength = 15
        Me.txtEmployerRCDTS.Name = "txtEmployerRCDTS"
        Me.txtEmployerRCDTS.Required = True
        Me.txtEmployerRCDTS.SasForm = Me
        Me.txtEmployerRCDTS.SearchImage = JalnoRen.SasControls.SearchImages.ReportNumber
        Me.txtEmployerRCDTS.Size = New System.Drawing.Size(350, 22)
        Me.txtEmployerRCDTS.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerRCDTS.TabIndex = 1
        Me.txtEmployerRCDTS.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtEmployerRCDTS.ValidationMask = "0123456789"
        '
        'chkHide
        '
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkHide.Appearance = Appearance8
        Me.chkHide.DataFieldName = Global.NortaNix.SU.Fields.HidePayFields
        Me.chkHide.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.chkHide.InSystemDataChangeFunctions = False
        Me.chkHide.Location = New System.Drawing.Point(26, 19)
        Me.chkHide.Name = "chkHide"
        Me.chkHide.Size = New System.Drawing.Size(234, 24)
        Me.chkHide.SuDataControl = Me.dcMainDataControl
        Me.chkHide.TabIndex = 0
        Me.chkHide.Text = "Hide fields in Pay Period Entries"
        '
        'txtEmploymentEndReason
        '
        Me.txtEmploymentEndReason.DataFieldName = Global.NortaNix.SU.Fields.EmploymentEndReason
        Me.txtEmploymentEndReason.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtEmploymentEndReason.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmploymentEndReason.LabelText = "Employment End Reason"
        Me.txtEmploymentEndReason.Location = New System.Drawing.Point(26, 113)
        Me.txtEmploymentEndReason.Name = "txtEmploymentEndReason"
        Me.txtEmploymentEndReason.SasForm = Me
        Me.txtEmploymentEndReason.SearchAddButton = False
        Me.txtEmploymentEndReason.SearchEditButton = False
        Me.txtEmploymentEndReason.Size = New System.Drawing.Size(460, 24)
        Me.txtEmploymentEndReason.SuDataControl = Me.dcMainDataControl
        Me.txtEmploymentEndReason.TabIndex = 4
        Me.txtEmploymentEndReason.Tag = "EmplRef"
        Me.txtEmploymentEndReason.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtEmploymentEndReason.txtEntryValue = CType(resources.GetObject("txtEmploymentEndReason.txtEntryValue"), Object)
        '
        'txtRetiredEmployee
        '
        Me.txtRetiredEmployee.DataFieldName = Global.NortaNix.SU.Fields.RetiredEmployeeYN
        Me.txtRetiredEmployee.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtRetiredEmployee.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRetiredEmployee.LabelText = "Retired Employee"
        Me.txtRetiredEmployee.Location = New System.Drawing.Point(26, 89)
        Me.txtRetiredEmployee.Name = "txtRetiredEmployee"
        Me.txtRetiredEmployee.SasForm = Me
        Me.txtRetiredEmployee.SearchAddButton = False
        Me.txtRetiredEmployee.SearchEditButton = False
        Me.txtRetiredEmployee.Size = New System.Drawing.Size(460, 24)
        Me.txtRetiredEmployee.SuDataControl = Me.dcMainDataControl
        Me.txtRetiredEmployee.TabIndex = 3
        Me.txtRetiredEmployee.Tag = "EmplRef"
        Me.txtRetiredEmployee.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtRetiredEmployee.txtEntryValue = CType(resources.GetObject("txtRetiredEmployee.txtEntryValue"), Object)
        '
        'tpPayGroups
        '
        Me.tpPayGroups.Controls.Add(Me.tsPayGroupsSelect)
        Me.tpPayGroups.Controls.Add(Me.grdPayGroups)
        Me.tpPayGroups.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayGroups.Name = "tpPayGroups"
        Me.tpPayGroups.Size = New System.Drawing.Size(837, 437)
        '
        'tsPayGroupsSelect
        '
        Me.tsPayGroupsSelect.AutoSize = False
        Me.tsPayGroupsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayGroupsSelectAll, Me.tssPayGroupsSep1, Me.tsbPayGroupsUnselectAll, Me.tssPayGroupsSep2})
        Me.tsPayGroupsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayGroupsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsPayGroupsSelect.Name = "tsPayGroupsSelect"
        Me.tsPayGroupsSelect.Size = New System.Drawing.Size(837, 25)
        Me.tsPayGroupsSelect.TabIndex = 3
        '
        'tsbPayGroupsSelectAll
        '
        Me.tsbPayGroupsSelectAll.AutoToolTip = False
        Me.tsbPayGroupsSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayGroupsSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayGroupsSelectAll.Name = "tsbPayGroupsSelectAll"
        Me.tsbPayGroupsSelectAll.Size = New System.Drawing.Size(59, 22)
        Me.tsbPayGroupsSelectAll.Text = "Select All"
        '
        'tssPayGroupsSep1
        '
        Me.tssPayGroupsSep1.Name = "tssPayGroupsSep1"
        Me.tssPayGroupsSep1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbPayGroupsUnselectAll
        '
        Me.tsbPayGroupsUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayGroupsUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayGroupsUnselectAll.Name = "tsbPayGroupsUnselectAll"
        Me.tsbPayGroupsUnselectAll.Size = New System.Drawing.Size(73, 22)
        Me.tsbPayGroupsUnselectAll.Text = "Unselect All"
        '
        'tssPayGroupsSep2
        '
        Me.tssPayGroupsSep2.Name = "tssPayGroupsSep2"
        Me.tssPayGroupsSep2.Size = New System.Drawing.Size(6, 25)
        '
        'grdPayGroups
        '
        Me.grdPayGroups.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.grdPayGroups.AllowFiltering = True
        Me.grdPayGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.DataTableName = Global.NortaNix.SU.Tables.PayGroups
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.Selection
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(0, 25)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.SelectAllButton = Me.tsbPayGroupsSelectAll
        Me.grdPayGroups.SelectedCheckBox = True
        Me.grdPayGroups.Size = New System.Drawing.Size(913, 456)
        Me.grdPayGroups.SortColumns = CType(1, Short)
        Me.grdPayGroups.SuDataControl = Me.dcMainDataControl
        Me.grdPayGroups.TabIndex = 2
        Me.grdPayGroups.Text = "Pay Groups"
        Me.grdPayGroups.UnSelectAllButton = Me.tsbPayGroupsUnselectAll
        '
        'tpDeductions
        '
        Me.tpDeductions.Controls.Add(Me.grdDeducts)
        Me.tpDeductions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDeductions.Name = "tpDeductions"
        Me.tpDeductions.Size = New System.Drawing.Size(837, 437)
        '
        'grdDeducts
        '
        Me.grdDeducts.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.grdDeducts.AllowFiltering = True
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.DataTableName = Global.NortaNix.SU.Tables.PayrollDeductions
        Me.grdDeducts.DataView = Nothing
        Me.grdDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeducts.DoValidate = False
        Me.grdDeducts.ImageList = Me.imgList
        Me.grdDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grdDeducts.Name = "grdDeducts"
        Me.grdDeducts.Size = New System.Drawing.Size(837, 437)
        Me.grdDeducts.SortColumns = CType(1, Short)
        Me.grdDeducts.SuDataControl = Me.dcMainDataControl
        Me.grdDeducts.TabIndex = 1
        Me.grdDeducts.Text = "Deductions"
        '
        'tpPayCodes
        '
        Me.tpPayCodes.Controls.Add(Me.grdPayCodes)
        Me.tpPayCodes.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayCodes.Name = "tpPayCodes"
        Me.tpPayCodes.Size = New System.Drawing.Size(837, 437)
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.DataTableName = Global.NortaNix.SU.Tables.PayCodes
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayCodes.DoValidate = False
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.Size = New System.Drawing.Size(837, 437)
        Me.grdPayCodes.SortColumns = CType(0, Short)
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 1
        Me.grdPayCodes.Text = "Pay Codes"
        '
        'tpLeaves
        '
        Me.tpLeaves.Controls.Add(Me.grdLeaves)
        Me.tpLeaves.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpLeaves.Name = "tpLeaves"
        Me.tpLeaves.Size = New System.Drawing.Size(837, 437)
        '
        'grdLeaves
        '
        Me.grdLeaves.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.grdLeaves.AllowFiltering = True
        Me.grdLeaves.DataTableName = Global.NortaNix.SU.Tables.PayrollLeaves
        Me.grdLeaves.DataView = Nothing
        Me.grdLeaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLeaves.DoValidate = False
        Me.grdLeaves.ImageList = Me.imgList
        Me.grdLeaves.Location = New System.Drawing.Point(0, 0)
        Me.grdLeaves.Name = "grdLeaves"
        Me.grdLeaves.Size = New System.Drawing.Size(837, 437)
        Me.grdLeaves.SortColumns = CType(0, Short)
        Me.grdLeaves.SuDataControl = Me.dcMainDataControl
        Me.grdLeaves.TabIndex = 0
        Me.grdLeaves.Text = "Leaves"
        '
        'tpTaxes
        '
        Me.tpTaxes.Controls.Add(Me.grdTaxes)
        Me.tpTaxes.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTaxes.Name = "tpTaxes"
        Me.tpTaxes.Size = New System.Drawing.Size(837, 437)
        '
        'grdTaxes
        '
        Me.grdTaxes.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.grdTaxes.AllowFiltering = True
        Me.grdTaxes.DataTableName = Global.NortaNix.SU.Tables.Taxes
        Me.grdTaxes.DataView = Nothing
        Me.grdTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxes.DoValidate = False
        Me.grdTaxes.ImageList = Me.imgList
        Me.grdTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxes.Name = "grdTaxes"
        Me.grdTaxes.Size = New System.Drawing.Size(837, 437)
        Me.grdTaxes.SortColumns = CType(1, Short)
        Me.grdTaxes.SuDataControl = Me.dcMainDataControl
        Me.grdTaxes.TabIndex = 0
        Me.grdTaxes.Text = "Taxes"
        '
        'tpDataElements
        '
        Me.tpDataElements.Controls.Add(Me.panPermittedValues)
        Me.tpDataElements.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDataElements.Name = "tpDataElements"
        Me.tpDataElements.Size = New System.Drawing.Size(837, 437)
        '
        'panPermittedValues
        '
        Me.panPermittedValues.Controls.Add(Me.txtFieldID)
        Me.panPermittedValues.Controls.Add(Me.grdDataElements)
        Me.panPermittedValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPermittedValues.Location = New System.Drawing.Point(0, 0)
        Me.panPermittedValues.Name = "panPermittedValues"
        Me.panPermittedValues.Size = New System.Drawing.Size(837, 437)
        Me.panPermittedValues.TabIndex = 0
        '
        'txtFieldID
        '
        Me.txtFieldID.DataFieldName = Global.NortaNix.SU.Fields.ReportFieldKey
        Me.txtFieldID.IgnoreAddNew = True
        Me.txtFieldID.IgnoreEdit = True
        Me.txtFieldID.IgnoreSave = True
        Me.txtFieldID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFieldID.LabelText = "Field Name"
        Me.txtFieldID.Location = New System.Drawing.Point(11, 26)
        Me.txtFieldID.Name = "txtFieldID"
        Me.txtFieldID.SasForm = Me
        Me.txtFieldID.SearchAddButton = False
        Me.txtFieldID.SearchEditButton = False
        Me.txtFieldID.Size = New System.Drawing.Size(290, 24)
        Me.txtFieldID.SuDataControl = Me.dcDataElements
        Me.txtFieldID.TabIndex = 0
        Me.txtFieldID.Tag = "EIS"
        Me.txtFieldID.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtFieldID.txtEntryValue = CType(resources.GetObject("txtFieldID.txtEntryValue"), Object)
        '
        'dcDataElements
        '
        Me.dcDataElements.DataGroup = "DataElements"
        Me.dcDataElements.DataOption = JalnoRen.SasControls.DataOptions.EntryGrid
        Me.dcDataElements.MainDataGroup = "DataElements"
        Me.dcDataElements.SuDataControl = Me.dcMainDataControl
        '
        'grdDataElements
        '
        Me.grdDataElements.AddBlankLine = True
        Me.grdDataElements.AllowUserPinning = True
        Me.grdDataElements.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDataElements.DataTableName = Global.NortaNix.SU.Tables.DataElements
        Me.grdDataElements.DataView = Nothing
        Me.grdDataElements.DeleteButton = True
        Me.grdDataElements.ImageList = Me.imgList
        Me.grdDataElements.Location = New System.Drawing.Point(11, 72)
        Me.grdDataElements.Name = "grdDataElements"
        Me.grdDataElements.NonDuplicableFieldName = Global.NortaNix.SU.Fields.ReportFieldValue
        Me.grdDataElements.Size = New System.Drawing.Size(831, 362)
        Me.grdDataElements.SortColumns = CType(2, Short)
        Me.grdDataElements.SuDataControl = Me.dcDataElements
        Me.grdDataElements.TabIndex = 1
        Me.grdDataElements.Text = "Data Elements"
        '
        'tpReconcile
        '
        Me.tpReconcile.Controls.Add(Me.grdReconcile)
        Me.tpReconcile.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpReconcile.Name = "tpReconcile"
        Me.tpReconcile.Size = New System.Drawing.Size(837, 437)
        '
        'grdReconcile
        '
        Me.grdReconcile.AddBlankLine = True
        Me.grdReconcile.AllowFiltering = True
        Me.grdReconcile.DataGroup = "Reconcile"
        Me.grdReconcile.DataTableName = Global.NortaNix.SU.Tables.PayrollHistory
        Me.grdReconcile.DataView = Nothing
        Me.grdReconcile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReconcile.ImageList = Me.imgList
        Me.grdReconcile.Location = New System.Drawing.Point(0, 0)
        Me.grdReconcile.Name = "grdReconcile"
        Me.grdReconcile.Size = New System.Drawing.Size(837, 437)
        Me.grdReconcile.SortColumns = CType(1, Short)
        Me.grdReconcile.SuDataControl = Me.dcReconcile
        Me.grdReconcile.TabIndex = 0
        Me.grdReconcile.Text = "Pay Period Entries"
        '
        'dcReconcile
        '
        Me.dcReconcile.DataGroup = "Reconcile"
        Me.dcReconcile.DataOption = JalnoRen.SasControls.DataOptions.HierarchicalGrid
        Me.dcReconcile.MainDataGroup = "Reconcile"
        Me.dcReconcile.SuDataControl = Me.dcMainDataControl
        '
        'tpEdit
        '
        Me.tpEdit.Controls.Add(Me.splEdit)
        Me.tpEdit.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpEdit.Name = "tpEdit"
        Me.tpEdit.Size = New System.Drawing.Size(837, 437)
        '
        'splEdit
        '
        Me.splEdit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splEdit.Location = New System.Drawing.Point(0, 0)
        Me.splEdit.Name = "splEdit"
        Me.splEdit.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splEdit.Panel1
        '
        Me.splEdit.Panel1.Controls.Add(Me.grdIXRATRO)
        '
        'splEdit.Panel2
        '
        Me.splEdit.Panel2.Controls.Add(Me.grdIXRATRODetails)
        Me.splEdit.Size = New System.Drawing.Size(837, 437)
        Me.splEdit.SplitterDistance = 218
        Me.splEdit.TabIndex = 0
        Me.splEdit.TabStop = False
        '
        'grdIXRATRO
        '
        Me.grdIXRATRO.AddBlankLine = True
        Me.grdIXRATRO.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.grdIXRATRO.AllowFiltering = True
        Me.grdIXRATRO.AllowUserPinning = True
        Me.grdIXRATRO.DataTableName = Global.NortaNix.SU.Tables.PayrollIXRATRO
        Me.grdIXRATRO.DataView = Nothing
        Me.grdIXRATRO.DeleteButton = True
        Me.grdIXRATRO.DeleteExecute = False
        Me.grdIXRATRO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdIXRATRO.ImageList = Me.imgList
        Me.grdIXRATRO.Location = New System.Drawing.Point(0, 0)
        Me.grdIXRATRO.Name = "grdIXRATRO"
        Me.grdIXRATRO.NonDuplicableFieldName = Global.NortaNix.SU.Fields.EmployeeKey
        Me.grdIXRATRO.Size = New System.Drawing.Size(833, 214)
        Me.grdIXRATRO.SortColumns = CType(1, Short)
        Me.grdIXRATRO.SuDataControl = Me.dcEdit
        Me.grdIXRATRO.TabIndex = 0
        Me.grdIXRATRO.Text = "Employment Information"
        '
        'dcEdit
        '
        Me.dcEdit.DataGroup = "Edit"
        Me.dcEdit.DataOption = JalnoRen.SasControls.DataOptions.MultipleGrids
        Me.dcEdit.MainDataGroup = "Edit"
        Me.dcEdit.RedisplayAfterSave = False
        Me.dcEdit.SuDataControl = Me.dcMainDataControl
        '
        'grdIXRATRODetails
        '
        Me.grdIXRATRODetails.AddBlankLine = True
        Me.grdIXRATRODetails.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.ActiveOnly
        Me.grdIXRATRODetails.AllowFiltering = True
        Me.grdIXRATRODetails.AllowUserPinning = True
        Me.grdIXRATRODetails.DataTableName = Global.NortaNix.SU.Tables.PayrollIXRATRODetails
        Me.grdIXRATRODetails.DataView = Nothing
        Me.grdIXRATRODetails.DeleteButton = True
        Me.grdIXRATRODetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdIXRATRODetails.ImageList = Me.imgList
        Me.grdIXRATRODetails.Location = New System.Drawing.Point(0, 0)
        Me.grdIXRATRODetails.Name = "grdIXRATRODetails"
        Me.grdIXRATRODetails.Size = New System.Drawing.Size(833, 211)
        Me.grdIXRATRODetails.SortColumns = CType(1, Short)
        Me.grdIXRATRODetails.SuDataControl = Me.dcEdit
        Me.grdIXRATRODetails.TabIndex = 0
        Me.grdIXRATRODetails.Text = "Position/Salary Detail"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpShared)
        Me.tcMain.Controls.Add(Me.tpReportOptions)
        Me.tcMain.Controls.Add(Me.tpDataElements)
        Me.tcMain.Controls.Add(Me.tpEdit)
        Me.tcMain.Controls.Add(Me.tpPayGroups)
        Me.tcMain.Controls.Add(Me.tpDeductions)
        Me.tcMain.Controls.Add(Me.tpPayCodes)
        Me.tcMain.Controls.Add(Me.tpReconcile)
        Me.tcMain.Controls.Add(Me.tpLeaves)
        Me.tcMain.Controls.Add(Me.tpTaxes)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.tpShared
        Me.tcMain.Size = New System.Drawing.Size(841, 463)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "ReportOptions"
        UltraTab1.TabPage = Me.tpReportOptions
        UltraTab1.Text = "Report Options"
        UltraTab2.Key = "PayGroups"
        UltraTab2.TabPage = Me.tpPayGroups
        UltraTab2.Text = "Pay Groups"
        UltraTab3.Key = "Deductions"
        UltraTab3.TabPage = Me.tpDeductions
        UltraTab3.Text = "Deductions"
        UltraTab4.Key = "PayCodes"
        UltraTab4.TabPage = Me.tpPayCodes
        UltraTab4.Text = "Pay Codes"
        UltraTab7.Key = "Leaves"
        UltraTab7.TabPage = Me.tpLeaves
        UltraTab7.Text = "Leaves"
        UltraTab5.Key = "Taxes"
        UltraTab5.TabPage = Me.tpTaxes
        UltraTab5.Text = "Taxes"
        UltraTab9.Key = "DataElements"
        UltraTab9.TabPage = Me.tpDataElements
        UltraTab9.Text = "Data Elements"
        UltraTab6.Key = "Reconcile"
        UltraTab6.TabPage = Me.tpReconcile
        UltraTab6.Text = "Edit Pay Period Entries"
        UltraTab8.Key = "Edit"
        UltraTab8.TabPage = Me.tpEdit
        UltraTab8.Text = "Edit Generated Data"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab7, UltraTab5, UltraTab9, UltraTab6, UltraTab8})
        Me.tcMain.TabStop = False
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(837, 437)
        '
        'dlgOpen
        '
        Me.dlgOpen.AddExtension = False
        Me.dlgOpen.DefaultExt = "csv"
        Me.dlgOpen.Filter = "Comma Separated Values|*.csv"
        Me.dlgOpen.Title = "File to Import"
        '
        'frmPrIxraTro
        '
        Me.ClientSize = New System.Drawing.Size(841, 533)
        Me.Controls.Add(Me.tcMain)
        Me.KeyFieldName = Global.NortaNix.SU.Fields.EmplKey
        Me.Name = "frmPrIxraTro"
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.PayrollReportsIEIS_Select
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcMain
        Me.Text = "Illinois Employment Information System"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.tpReportOptions.ResumeLayout(False)
        Me.panReportOptions.ResumeLayout(False)
        Me.grpFiscalYearEnd.ResumeLayout(False)
        Me.grpLastGenerated.ResumeLayout(False)
        CType(Me.chkHide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayGroups.ResumeLayout(False)
        Me.tsPayGroupsSelect.ResumeLayout(False)
        Me.tsPayGroupsSelect.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeductions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayCodes.ResumeLayout(False)
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpLeaves.ResumeLayout(False)
        CType(Me.grdLeaves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTaxes.ResumeLayout(False)
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDataElements.ResumeLayout(False)
        Me.panPermittedValues.ResumeLayout(False)
        CType(Me.grdDataElements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpReconcile.ResumeLayout(False)
        CType(Me.grdReconcile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEdit.ResumeLayout(False)
        Me.splEdit.Panel1.ResumeLayout(False)
        Me.splEdit.Panel2.ResumeLayout(False)
        Me.splEdit.ResumeLayout(False)
        CType(Me.grdIXRATRO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIXRATRODetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpReportOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panReportOptions As System.Windows.Forms.Panel
    Private WithEvents txtGenerateOption As SasControls.SuComboEntry
    Private WithEvents txtFiscalYearEnd As SasControls.SuComboEntry
    Private WithEvents txtEmployerRCDTS As SasControls.SUEntry
    Private WithEvents chkHide As SasControls.SuCheckBox
    Private WithEvents txtEmploymentEndReason As SasControls.SuComboEntry
    Private WithEvents txtRetiredEmployee As SasControls.SuComboEntry
    Friend WithEvents tpDataElements As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents panPermittedValues As System.Windows.Forms.Panel
    Private WithEvents txtFieldID As SasControls.SuComboEntry
    Private WithEvents grdDataElements As SasControls.SuGrid
    Friend WithEvents tpEdit As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdIXRATRO As SasControls.SuGrid
    Friend WithEvents tpPayGroups As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents tsPayGroupsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayGroupsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayGroupsUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents grdPayGroups As SasControls.SuGrid
    Friend WithEvents tpDeductions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdDeducts As SasControls.SuGrid
    Friend WithEvents tpPayCodes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdPayCodes As SasControls.SuGrid
    Friend WithEvents grpLastGenerated As System.Windows.Forms.GroupBox
    Friend WithEvents txtDate1 As SasControls.SuDateEntry
    Friend WithEvents txtDate4 As SasControls.SuDateEntry
    Friend WithEvents txtDate3 As SasControls.SuDateEntry
    Friend WithEvents txtDate2 As SasControls.SuDateEntry
    Friend WithEvents txtDate7 As SasControls.SuDateEntry
    Friend WithEvents txtDate6 As SasControls.SuDateEntry
    Friend WithEvents txtDate5 As SasControls.SuDateEntry
    Friend WithEvents tpReconcile As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpLeaves As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents dcDataElements As SasControls.SuDataControl
    Friend WithEvents dcEdit As SasControls.SuDataControl
    Private WithEvents grdLeaves As SasControls.SuGrid
    Friend WithEvents grpFiscalYearEnd As System.Windows.Forms.GroupBox
    Private WithEvents grdReconcile As SasControls.SuGrid
    Friend WithEvents dcReconcile As SasControls.SuDataControl
    Private WithEvents txtIEIN As SasControls.SuComboEntry
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tpTaxes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdTaxes As SasControls.SuGrid
    Friend WithEvents splEdit As SasControls.suSplitter
    Private WithEvents grdIXRATRODetails As SasControls.SuGrid
End Class
