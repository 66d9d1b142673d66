<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrDeductions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrDeductions))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splGeneral = New JalnoRen.SasControls.suSplitter
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpPayeeCheckInformation = New System.Windows.Forms.GroupBox
        Me.chkHoldCheck = New JalnoRen.SasControls.SuCheckBox
        Me.txtPayGroupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPayeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grpDeductionRegister = New System.Windows.Forms.GroupBox
        Me.chkPrintRateTableDescriptionOnCheck = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintMemberNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintEmployeeSocialSecurityNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintGrossWages = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintEmployeeID = New JalnoRen.SasControls.SuCheckBox
        Me.chkHideOnChecks = New JalnoRen.SasControls.SuCheckBox
        Me.grpW2Information = New System.Windows.Forms.GroupBox
        Me.txtShareToPrint = New JalnoRen.SasControls.SuComboEntry
        Me.txtW2Box14Description = New JalnoRen.SasControls.SUEntry
        Me.chkW2RetirementPlan = New JalnoRen.SasControls.SuCheckBox
        Me.txtW2Box = New JalnoRen.SasControls.SuComboEntry
        Me.grpGeneral = New System.Windows.Forms.GroupBox
        Me.txtExcludeAfterDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkDeclining = New JalnoRen.SasControls.SuCheckBox
        Me.txtSchoolIDNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEndDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtStartDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtRateTypeLkupKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkRetirementOnBoardShare = New JalnoRen.SasControls.SuCheckBox
        Me.chkRetirement = New JalnoRen.SasControls.SuCheckBox
        Me.chkExcludeFromExpensePR = New JalnoRen.SasControls.SuCheckBox
        Me.txtDeductionSequence = New JalnoRen.SasControls.SUEntry
        Me.txtExpenseAccountMask = New JalnoRen.SasControls.SUEntry
        Me.txtPayablesAccountMask = New JalnoRen.SasControls.SUEntry
        Me.txtCheckDescription = New JalnoRen.SasControls.SUEntry
        Me.txtDeductionTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDeductionID = New JalnoRen.SasControls.SuComboEntry
        Me.txtDeductionDescription = New JalnoRen.SasControls.SUEntry
        Me.grdXref = New JalnoRen.SasControls.SuGrid
        Me.tpRateTable = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splRateTable = New JalnoRen.SasControls.suSplitter
        Me.grdLimits = New JalnoRen.SasControls.SuGrid
        Me.grdDeductionRates = New JalnoRen.SasControls.SuGrid
        Me.tpPayables = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splPayables = New JalnoRen.SasControls.suSplitter
        Me.payPayables = New System.Windows.Forms.Panel
        Me.txtOverridePayment = New JalnoRen.SasControls.SUEntry
        Me.dcPayables = New JalnoRen.SasControls.SuDataControl
        Me.txtAmountDue = New JalnoRen.SasControls.SUEntry
        Me.txtFundKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDeductionKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdPayables = New JalnoRen.SasControls.SuGrid
        Me.tcDeductions = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpGeneral.SuspendLayout()
        Me.splGeneral.Panel1.SuspendLayout()
        Me.splGeneral.Panel2.SuspendLayout()
        Me.splGeneral.SuspendLayout()
        Me.panInner.SuspendLayout()
        Me.grpPayeeCheckInformation.SuspendLayout()
        CType(Me.chkHoldCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDeductionRegister.SuspendLayout()
        CType(Me.chkPrintRateTableDescriptionOnCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintMemberNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintEmployeeSocialSecurityNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintGrossWages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintEmployeeID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHideOnChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpW2Information.SuspendLayout()
        CType(Me.chkW2RetirementPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGeneral.SuspendLayout()
        CType(Me.chkDeclining, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRetirementOnBoardShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRetirement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExcludeFromExpensePR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdXref, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpRateTable.SuspendLayout()
        Me.splRateTable.Panel1.SuspendLayout()
        Me.splRateTable.Panel2.SuspendLayout()
        Me.splRateTable.SuspendLayout()
        CType(Me.grdLimits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeductionRates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayables.SuspendLayout()
        Me.splPayables.Panel1.SuspendLayout()
        Me.splPayables.Panel2.SuspendLayout()
        Me.splPayables.SuspendLayout()
        Me.payPayables.SuspendLayout()
        CType(Me.grdPayables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcDeductions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcDeductions.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "General"
        Me.dcMainDataControl.MainDataGroup = "General"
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
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.splGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(1, 23)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(1004, 636)
        '
        'splGeneral
        '
        Me.splGeneral.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGeneral.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGeneral.Location = New System.Drawing.Point(0, 0)
        Me.splGeneral.Name = "splGeneral"
        '
        'splGeneral.Panel1
        '
        Me.splGeneral.Panel1.Controls.Add(Me.panInner)
        '
        'splGeneral.Panel2
        '
        Me.splGeneral.Panel2.Controls.Add(Me.grdXref)
        Me.splGeneral.Size = New System.Drawing.Size(1004, 636)
        Me.splGeneral.SplitterDistance = 475
        Me.splGeneral.TabIndex = 0
        Me.splGeneral.TabStop = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grpPayeeCheckInformation)
        Me.panInner.Controls.Add(Me.grpDeductionRegister)
        Me.panInner.Controls.Add(Me.grpW2Information)
        Me.panInner.Controls.Add(Me.grpGeneral)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(471, 632)
        Me.panInner.TabIndex = 0
        '
        'grpPayeeCheckInformation
        '
        Me.grpPayeeCheckInformation.Controls.Add(Me.chkHoldCheck)
        Me.grpPayeeCheckInformation.Controls.Add(Me.txtPayGroupKey)
        Me.grpPayeeCheckInformation.Controls.Add(Me.txtPayeeKey)
        Me.grpPayeeCheckInformation.Location = New System.Drawing.Point(9, 310)
        Me.grpPayeeCheckInformation.Name = "grpPayeeCheckInformation"
        Me.grpPayeeCheckInformation.Size = New System.Drawing.Size(456, 75)
        Me.grpPayeeCheckInformation.TabIndex = 1
        Me.grpPayeeCheckInformation.TabStop = False
        Me.grpPayeeCheckInformation.Text = "Payee Check Information"
        '
        'chkHoldCheck
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkHoldCheck.Appearance = Appearance1
        Me.chkHoldCheck.DataFieldName = NortaNix.SU.Fields.HoldCheck
        Me.chkHoldCheck.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkHoldCheck.Location = New System.Drawing.Point(320, 19)
        Me.chkHoldCheck.Name = "chkHoldCheck"
        Me.chkHoldCheck.Size = New System.Drawing.Size(110, 20)
        Me.chkHoldCheck.SuDataControl = Me.dcMainDataControl
        Me.chkHoldCheck.TabIndex = 1
        Me.chkHoldCheck.Text = "Hold Check"
        Me.chkHoldCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPayGroupKey
        '
        Me.txtPayGroupKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayGroupKey.DataFieldName = NortaNix.SU.Fields.PayGroupKey
        Me.txtPayGroupKey.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtPayGroupKey.EditType = JalnoRen.SasControls.EditTypes.Search
        Me.txtPayGroupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayGroupKey.LabelText = "Pay Group ID"
        Me.txtPayGroupKey.Location = New System.Drawing.Point(6, 43)
        Me.txtPayGroupKey.MaxLength = 10
        Me.txtPayGroupKey.Name = "txtPayGroupKey"
        Me.txtPayGroupKey.SasForm = Me
        Me.txtPayGroupKey.Size = New System.Drawing.Size(332, 24)
        Me.txtPayGroupKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayGroupKey.TabIndex = 2
        Me.txtPayGroupKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayGroupKey.txtEntryValue = CType(resources.GetObject("txtPayGroupKey.txtEntryValue"), Object)
        '
        'txtPayeeKey
        '
        Me.txtPayeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayeeKey.DataFieldName = NortaNix.SU.Fields.PayeeKey
        Me.txtPayeeKey.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtPayeeKey.EditType = JalnoRen.SasControls.EditTypes.Search
        Me.txtPayeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayeeKey.LabelText = "Payee ID"
        Me.txtPayeeKey.Location = New System.Drawing.Point(6, 19)
        Me.txtPayeeKey.MaxLength = 10
        Me.txtPayeeKey.Name = "txtPayeeKey"
        Me.txtPayeeKey.SasForm = Me
        Me.txtPayeeKey.Size = New System.Drawing.Size(332, 24)
        Me.txtPayeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayeeKey.TabIndex = 0
        Me.txtPayeeKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayeeKey.txtEntryValue = CType(resources.GetObject("txtPayeeKey.txtEntryValue"), Object)
        '
        'grpDeductionRegister
        '
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintRateTableDescriptionOnCheck)
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintMemberNumber)
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintEmployeeSocialSecurityNumber)
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintGrossWages)
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintEmployeeID)
        Me.grpDeductionRegister.Controls.Add(Me.chkHideOnChecks)
        Me.grpDeductionRegister.Location = New System.Drawing.Point(9, 497)
        Me.grpDeductionRegister.Name = "grpDeductionRegister"
        Me.grpDeductionRegister.Size = New System.Drawing.Size(455, 95)
        Me.grpDeductionRegister.TabIndex = 3
        Me.grpDeductionRegister.TabStop = False
        Me.grpDeductionRegister.Text = "Report Options"
        '
        'chkPrintRateTableDescriptionOnCheck
        '
        Appearance17.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance17.TextHAlignAsString = "Left"
        Appearance17.TextVAlignAsString = "Middle"
        Me.chkPrintRateTableDescriptionOnCheck.Appearance = Appearance17
        Me.chkPrintRateTableDescriptionOnCheck.DataFieldName = NortaNix.SU.Fields.PrintRateTableDescriptionOnCheck
        Me.chkPrintRateTableDescriptionOnCheck.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkPrintRateTableDescriptionOnCheck.Location = New System.Drawing.Point(199, 61)
        Me.chkPrintRateTableDescriptionOnCheck.Name = "chkPrintRateTableDescriptionOnCheck"
        Me.chkPrintRateTableDescriptionOnCheck.Size = New System.Drawing.Size(236, 21)
        Me.chkPrintRateTableDescriptionOnCheck.SuDataControl = Me.dcMainDataControl
        Me.chkPrintRateTableDescriptionOnCheck.TabIndex = 5
        Me.chkPrintRateTableDescriptionOnCheck.Text = "Print Rate Table Description on Check"
        Me.chkPrintRateTableDescriptionOnCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintMemberNumber
        '
        Appearance24.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance24.TextHAlignAsString = "Left"
        Appearance24.TextVAlignAsString = "Middle"
        Me.chkPrintMemberNumber.Appearance = Appearance24
        Me.chkPrintMemberNumber.DataFieldName = NortaNix.SU.Fields.PrintMemberNumber
        Me.chkPrintMemberNumber.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkPrintMemberNumber.Location = New System.Drawing.Point(199, 40)
        Me.chkPrintMemberNumber.Name = "chkPrintMemberNumber"
        Me.chkPrintMemberNumber.Size = New System.Drawing.Size(236, 21)
        Me.chkPrintMemberNumber.SuDataControl = Me.dcMainDataControl
        Me.chkPrintMemberNumber.TabIndex = 3
        Me.chkPrintMemberNumber.Text = "Print Member Number"
        Me.chkPrintMemberNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintEmployeeSocialSecurityNumber
        '
        Appearance25.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance25.TextHAlignAsString = "Left"
        Appearance25.TextVAlignAsString = "Middle"
        Me.chkPrintEmployeeSocialSecurityNumber.Appearance = Appearance25
        Me.chkPrintEmployeeSocialSecurityNumber.DataFieldName = NortaNix.SU.Fields.PrintEmployeeSocialSecurityNumber
        Me.chkPrintEmployeeSocialSecurityNumber.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkPrintEmployeeSocialSecurityNumber.Location = New System.Drawing.Point(199, 19)
        Me.chkPrintEmployeeSocialSecurityNumber.Name = "chkPrintEmployeeSocialSecurityNumber"
        Me.chkPrintEmployeeSocialSecurityNumber.Size = New System.Drawing.Size(236, 21)
        Me.chkPrintEmployeeSocialSecurityNumber.SuDataControl = Me.dcMainDataControl
        Me.chkPrintEmployeeSocialSecurityNumber.TabIndex = 1
        Me.chkPrintEmployeeSocialSecurityNumber.Text = "Print Employee Social Security Number"
        Me.chkPrintEmployeeSocialSecurityNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintGrossWages
        '
        Appearance26.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance26.TextHAlignAsString = "Left"
        Appearance26.TextVAlignAsString = "Middle"
        Me.chkPrintGrossWages.Appearance = Appearance26
        Me.chkPrintGrossWages.DataFieldName = NortaNix.SU.Fields.PrintGrossWages
        Me.chkPrintGrossWages.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkPrintGrossWages.Location = New System.Drawing.Point(13, 19)
        Me.chkPrintGrossWages.Name = "chkPrintGrossWages"
        Me.chkPrintGrossWages.Size = New System.Drawing.Size(156, 21)
        Me.chkPrintGrossWages.SuDataControl = Me.dcMainDataControl
        Me.chkPrintGrossWages.TabIndex = 0
        Me.chkPrintGrossWages.Text = "Print Gross Wages"
        Me.chkPrintGrossWages.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintEmployeeID
        '
        Appearance27.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance27.TextHAlignAsString = "Left"
        Appearance27.TextVAlignAsString = "Middle"
        Me.chkPrintEmployeeID.Appearance = Appearance27
        Me.chkPrintEmployeeID.DataFieldName = NortaNix.SU.Fields.PrintEmployeeID
        Me.chkPrintEmployeeID.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkPrintEmployeeID.Location = New System.Drawing.Point(13, 40)
        Me.chkPrintEmployeeID.Name = "chkPrintEmployeeID"
        Me.chkPrintEmployeeID.Size = New System.Drawing.Size(156, 21)
        Me.chkPrintEmployeeID.SuDataControl = Me.dcMainDataControl
        Me.chkPrintEmployeeID.TabIndex = 2
        Me.chkPrintEmployeeID.Text = "Print Employee ID"
        Me.chkPrintEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkHideOnChecks
        '
        Appearance28.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance28.TextHAlignAsString = "Left"
        Appearance28.TextVAlignAsString = "Middle"
        Me.chkHideOnChecks.Appearance = Appearance28
        Me.chkHideOnChecks.DataFieldName = NortaNix.SU.Fields.HideOnChecks
        Me.chkHideOnChecks.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkHideOnChecks.Location = New System.Drawing.Point(13, 61)
        Me.chkHideOnChecks.Name = "chkHideOnChecks"
        Me.chkHideOnChecks.Size = New System.Drawing.Size(156, 20)
        Me.chkHideOnChecks.SuDataControl = Me.dcMainDataControl
        Me.chkHideOnChecks.TabIndex = 4
        Me.chkHideOnChecks.Text = "Hide on Check"
        Me.chkHideOnChecks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpW2Information
        '
        Me.grpW2Information.Controls.Add(Me.txtShareToPrint)
        Me.grpW2Information.Controls.Add(Me.txtW2Box14Description)
        Me.grpW2Information.Controls.Add(Me.chkW2RetirementPlan)
        Me.grpW2Information.Controls.Add(Me.txtW2Box)
        Me.grpW2Information.Location = New System.Drawing.Point(9, 396)
        Me.grpW2Information.Name = "grpW2Information"
        Me.grpW2Information.Size = New System.Drawing.Size(455, 100)
        Me.grpW2Information.TabIndex = 2
        Me.grpW2Information.TabStop = False
        Me.grpW2Information.Text = "W2 Information"
        '
        'txtShareToPrint
        '
        Me.txtShareToPrint.DataFieldName = NortaNix.SU.Fields.W2ShareToPrint
        Me.txtShareToPrint.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtShareToPrint.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShareToPrint.LabelText = "Share to Print"
        Me.txtShareToPrint.Location = New System.Drawing.Point(6, 65)
        Me.txtShareToPrint.MaxLength = 10
        Me.txtShareToPrint.Name = "txtShareToPrint"
        Me.txtShareToPrint.SasForm = Me
        Me.txtShareToPrint.Size = New System.Drawing.Size(290, 24)
        Me.txtShareToPrint.SuDataControl = Me.dcMainDataControl
        Me.txtShareToPrint.TabIndex = 3
        Me.txtShareToPrint.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtShareToPrint.txtEntryValue = CType(resources.GetObject("txtShareToPrint.txtEntryValue"), Object)
        '
        'txtW2Box14Description
        '
        Me.txtW2Box14Description.DataFieldName = NortaNix.SU.Fields.W2Box14Description
        Me.txtW2Box14Description.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtW2Box14Description.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtW2Box14Description.LabelText = "Box 14 Description"
        Me.txtW2Box14Description.Location = New System.Drawing.Point(6, 43)
        Me.txtW2Box14Description.MaxLength = 15
        Me.txtW2Box14Description.Name = "txtW2Box14Description"
        Me.txtW2Box14Description.SasForm = Me
        Me.txtW2Box14Description.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtW2Box14Description.Size = New System.Drawing.Size(311, 22)
        Me.txtW2Box14Description.SuDataControl = Me.dcMainDataControl
        Me.txtW2Box14Description.TabIndex = 2
        Me.txtW2Box14Description.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'chkW2RetirementPlan
        '
        Appearance29.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance29.TextHAlignAsString = "Left"
        Appearance29.TextVAlignAsString = "Middle"
        Me.chkW2RetirementPlan.Appearance = Appearance29
        Me.chkW2RetirementPlan.DataFieldName = NortaNix.SU.Fields.W2RetirementPlan
        Me.chkW2RetirementPlan.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkW2RetirementPlan.Location = New System.Drawing.Point(320, 19)
        Me.chkW2RetirementPlan.Name = "chkW2RetirementPlan"
        Me.chkW2RetirementPlan.Size = New System.Drawing.Size(115, 24)
        Me.chkW2RetirementPlan.SuDataControl = Me.dcMainDataControl
        Me.chkW2RetirementPlan.TabIndex = 1
        Me.chkW2RetirementPlan.Text = "Retirement Plan (Box 13)"
        Me.chkW2RetirementPlan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtW2Box
        '
        Me.txtW2Box.DataFieldName = NortaNix.SU.Fields.FederalFormBoxKey
        Me.txtW2Box.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtW2Box.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtW2Box.LabelText = "Federal Form Box ID"
        Me.txtW2Box.Location = New System.Drawing.Point(6, 19)
        Me.txtW2Box.MaxLength = 10
        Me.txtW2Box.Name = "txtW2Box"
        Me.txtW2Box.RequiresAdditionalValidation = True
        Me.txtW2Box.SasForm = Me
        Me.txtW2Box.Size = New System.Drawing.Size(332, 24)
        Me.txtW2Box.SuDataControl = Me.dcMainDataControl
        Me.txtW2Box.TabIndex = 0
        Me.txtW2Box.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtW2Box.txtEntryValue = CType(resources.GetObject("txtW2Box.txtEntryValue"), Object)
        '
        'grpGeneral
        '
        Me.grpGeneral.Controls.Add(Me.txtExcludeAfterDate)
        Me.grpGeneral.Controls.Add(Me.chkDeclining)
        Me.grpGeneral.Controls.Add(Me.txtSchoolIDNumber)
        Me.grpGeneral.Controls.Add(Me.txtEndDate)
        Me.grpGeneral.Controls.Add(Me.txtStartDate)
        Me.grpGeneral.Controls.Add(Me.chkActive)
        Me.grpGeneral.Controls.Add(Me.txtRateTypeLkupKey)
        Me.grpGeneral.Controls.Add(Me.chkRetirementOnBoardShare)
        Me.grpGeneral.Controls.Add(Me.chkRetirement)
        Me.grpGeneral.Controls.Add(Me.chkExcludeFromExpensePR)
        Me.grpGeneral.Controls.Add(Me.txtDeductionSequence)
        Me.grpGeneral.Controls.Add(Me.txtExpenseAccountMask)
        Me.grpGeneral.Controls.Add(Me.txtPayablesAccountMask)
        Me.grpGeneral.Controls.Add(Me.txtCheckDescription)
        Me.grpGeneral.Controls.Add(Me.txtDeductionTypeLkUpKey)
        Me.grpGeneral.Controls.Add(Me.txtDeductionID)
        Me.grpGeneral.Controls.Add(Me.txtDeductionDescription)
        Me.grpGeneral.Location = New System.Drawing.Point(9, 3)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(456, 306)
        Me.grpGeneral.TabIndex = 0
        Me.grpGeneral.TabStop = False
        Me.grpGeneral.Text = "General Information"
        '
        'txtExcludeAfterDate
        '
        Me.txtExcludeAfterDate.DataFieldName = NortaNix.SU.Fields.ExcludeAfterDate
        Me.txtExcludeAfterDate.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtExcludeAfterDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExcludeAfterDate.LabelText = "Exclude After Date"
        Me.txtExcludeAfterDate.Location = New System.Drawing.Point(240, 275)
        Me.txtExcludeAfterDate.Name = "txtExcludeAfterDate"
        Me.txtExcludeAfterDate.SasForm = Me
        Me.txtExcludeAfterDate.Size = New System.Drawing.Size(212, 23)
        Me.txtExcludeAfterDate.SuDataControl = Me.dcMainDataControl
        Me.txtExcludeAfterDate.TabIndex = 16
        Me.txtExcludeAfterDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'chkDeclining
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkDeclining.Appearance = Appearance2
        Me.chkDeclining.DataFieldName = NortaNix.SU.Fields.Declining
        Me.chkDeclining.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkDeclining.Location = New System.Drawing.Point(320, 199)
        Me.chkDeclining.Name = "chkDeclining"
        Me.chkDeclining.Size = New System.Drawing.Size(110, 20)
        Me.chkDeclining.SuDataControl = Me.dcMainDataControl
        Me.chkDeclining.TabIndex = 10
        Me.chkDeclining.Text = "Declining"
        Me.chkDeclining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSchoolIDNumber
        '
        Me.txtSchoolIDNumber.DataFieldName = NortaNix.SU.Fields.SchoolIDNumber
        Me.txtSchoolIDNumber.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtSchoolIDNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSchoolIDNumber.LabelText = "School ID Number"
        Me.txtSchoolIDNumber.Location = New System.Drawing.Point(6, 111)
        Me.txtSchoolIDNumber.MaxLength = 20
        Me.txtSchoolIDNumber.Name = "txtSchoolIDNumber"
        Me.txtSchoolIDNumber.SasForm = Me
        Me.txtSchoolIDNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSchoolIDNumber.Size = New System.Drawing.Size(349, 22)
        Me.txtSchoolIDNumber.SuDataControl = Me.dcMainDataControl
        Me.txtSchoolIDNumber.TabIndex = 5
        Me.txtSchoolIDNumber.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtEndDate
        '
        Me.txtEndDate.DataFieldName = NortaNix.SU.Fields.EndDate
        Me.txtEndDate.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndDate.LabelText = "End Date"
        Me.txtEndDate.Location = New System.Drawing.Point(240, 252)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.RequiresAdditionalValidation = True
        Me.txtEndDate.SasForm = Me
        Me.txtEndDate.Size = New System.Drawing.Size(212, 23)
        Me.txtEndDate.SuDataControl = Me.dcMainDataControl
        Me.txtEndDate.TabIndex = 14
        Me.txtEndDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtStartDate
        '
        Me.txtStartDate.DataFieldName = NortaNix.SU.Fields.StartDate
        Me.txtStartDate.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartDate.LabelText = "Start Date"
        Me.txtStartDate.Location = New System.Drawing.Point(6, 252)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.RequiresAdditionalValidation = True
        Me.txtStartDate.SasForm = Me
        Me.txtStartDate.Size = New System.Drawing.Size(229, 23)
        Me.txtStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtStartDate.TabIndex = 13
        Me.txtStartDate.TextBoxLocation = New System.Drawing.Point(122, 0)
        '
        'chkActive
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance3
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.ActiveYN
        Me.chkActive.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkActive.Location = New System.Drawing.Point(364, 19)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(68, 24)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRateTypeLkupKey
        '
        Me.txtRateTypeLkupKey.DataFieldName = NortaNix.SU.Fields.RateTypeLkupKey
        Me.txtRateTypeLkupKey.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtRateTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRateTypeLkupKey.LabelText = "Rate Type"
        Me.txtRateTypeLkupKey.Location = New System.Drawing.Point(6, 199)
        Me.txtRateTypeLkupKey.Name = "txtRateTypeLkupKey"
        Me.txtRateTypeLkupKey.RequiresAdditionalValidation = True
        Me.txtRateTypeLkupKey.SasForm = Me
        Me.txtRateTypeLkupKey.Size = New System.Drawing.Size(309, 24)
        Me.txtRateTypeLkupKey.SuDataControl = Me.dcMainDataControl
        Me.txtRateTypeLkupKey.TabIndex = 9
        Me.txtRateTypeLkupKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtRateTypeLkupKey.txtEntryValue = CType(resources.GetObject("txtRateTypeLkupKey.txtEntryValue"), Object)
        '
        'chkRetirementOnBoardShare
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkRetirementOnBoardShare.Appearance = Appearance4
        Me.chkRetirementOnBoardShare.DataFieldName = NortaNix.SU.Fields.RetirementOnBoardShare
        Me.chkRetirementOnBoardShare.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkRetirementOnBoardShare.Location = New System.Drawing.Point(240, 225)
        Me.chkRetirementOnBoardShare.Name = "chkRetirementOnBoardShare"
        Me.chkRetirementOnBoardShare.Size = New System.Drawing.Size(190, 29)
        Me.chkRetirementOnBoardShare.SuDataControl = Me.dcMainDataControl
        Me.chkRetirementOnBoardShare.TabIndex = 12
        Me.chkRetirementOnBoardShare.Text = "Retirement on Board's Share    (IL and MO only)"
        Me.chkRetirementOnBoardShare.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRetirement
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkRetirement.Appearance = Appearance5
        Me.chkRetirement.DataFieldName = NortaNix.SU.Fields.StateRetirement
        Me.chkRetirement.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkRetirement.Location = New System.Drawing.Point(6, 223)
        Me.chkRetirement.Name = "chkRetirement"
        Me.chkRetirement.Size = New System.Drawing.Size(207, 29)
        Me.chkRetirement.SuDataControl = Me.dcMainDataControl
        Me.chkRetirement.TabIndex = 11
        Me.chkRetirement.Text = "State Retirement System Deduction"
        Me.chkRetirement.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkExcludeFromExpensePR
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkExcludeFromExpensePR.Appearance = Appearance6
        Me.chkExcludeFromExpensePR.DataFieldName = NortaNix.SU.Fields.ExcludeFromExpensePR
        Me.chkExcludeFromExpensePR.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkExcludeFromExpensePR.Location = New System.Drawing.Point(6, 276)
        Me.chkExcludeFromExpensePR.Name = "chkExcludeFromExpensePR"
        Me.chkExcludeFromExpensePR.Size = New System.Drawing.Size(207, 20)
        Me.chkExcludeFromExpensePR.SuDataControl = Me.dcMainDataControl
        Me.chkExcludeFromExpensePR.TabIndex = 15
        Me.chkExcludeFromExpensePR.Text = "Exclude from Expense Payroll"
        Me.chkExcludeFromExpensePR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDeductionSequence
        '
        Me.txtDeductionSequence.AllowComma = False
        Me.txtDeductionSequence.AllowDecimals = False
        Me.txtDeductionSequence.AllowNegatives = False
        Me.txtDeductionSequence.AllowZeros = False
        Me.txtDeductionSequence.DataFieldName = NortaNix.SU.Fields.DeductionSequence
        Me.txtDeductionSequence.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDeductionSequence.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtDeductionSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionSequence.LabelText = "Deduction Sequence"
        Me.txtDeductionSequence.Location = New System.Drawing.Point(6, 177)
        Me.txtDeductionSequence.MaxLength = 3
        Me.txtDeductionSequence.Name = "txtDeductionSequence"
        Me.txtDeductionSequence.Required = True
        Me.txtDeductionSequence.SasForm = Me
        Me.txtDeductionSequence.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDeductionSequence.Size = New System.Drawing.Size(243, 22)
        Me.txtDeductionSequence.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionSequence.TabIndex = 8
        Me.txtDeductionSequence.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtExpenseAccountMask
        '
        Me.txtExpenseAccountMask.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtExpenseAccountMask.DataFieldName = NortaNix.SU.Fields.ExpenseAccountMask
        Me.txtExpenseAccountMask.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtExpenseAccountMask.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExpenseAccountMask.LabelText = "Expense Mask"
        Me.txtExpenseAccountMask.Location = New System.Drawing.Point(6, 155)
        Me.txtExpenseAccountMask.MaxLength = 36
        Me.txtExpenseAccountMask.Name = "txtExpenseAccountMask"
        Me.txtExpenseAccountMask.SasForm = Me
        Me.txtExpenseAccountMask.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtExpenseAccountMask.Size = New System.Drawing.Size(417, 22)
        Me.txtExpenseAccountMask.SuDataControl = Me.dcMainDataControl
        Me.txtExpenseAccountMask.TabIndex = 7
        Me.txtExpenseAccountMask.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtExpenseAccountMask.ValidationMask = "1234567890 X"
        '
        'txtPayablesAccountMask
        '
        Me.txtPayablesAccountMask.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayablesAccountMask.DataFieldName = NortaNix.SU.Fields.PayablesAccountMask
        Me.txtPayablesAccountMask.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtPayablesAccountMask.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayablesAccountMask.LabelText = "Payables Mask"
        Me.txtPayablesAccountMask.Location = New System.Drawing.Point(6, 133)
        Me.txtPayablesAccountMask.MaxLength = 36
        Me.txtPayablesAccountMask.Name = "txtPayablesAccountMask"
        Me.txtPayablesAccountMask.RequiresAdditionalValidation = True
        Me.txtPayablesAccountMask.SasForm = Me
        Me.txtPayablesAccountMask.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtPayablesAccountMask.Size = New System.Drawing.Size(417, 22)
        Me.txtPayablesAccountMask.SuDataControl = Me.dcMainDataControl
        Me.txtPayablesAccountMask.TabIndex = 6
        Me.txtPayablesAccountMask.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayablesAccountMask.ValidationMask = "1234567890 X"
        '
        'txtCheckDescription
        '
        Me.txtCheckDescription.DataFieldName = NortaNix.SU.Fields.DeductionCheckDescription
        Me.txtCheckDescription.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtCheckDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDescription.LabelText = "Deduction Check Description"
        Me.txtCheckDescription.Location = New System.Drawing.Point(6, 89)
        Me.txtCheckDescription.MaxLength = 15
        Me.txtCheckDescription.Name = "txtCheckDescription"
        Me.txtCheckDescription.Required = True
        Me.txtCheckDescription.SasForm = Me
        Me.txtCheckDescription.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtCheckDescription.Size = New System.Drawing.Size(309, 22)
        Me.txtCheckDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDescription.TabIndex = 4
        Me.txtCheckDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtDeductionTypeLkUpKey
        '
        Me.txtDeductionTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.DeductionTypeLkUpKey
        Me.txtDeductionTypeLkUpKey.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDeductionTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionTypeLkUpKey.LabelText = "Deduction Type"
        Me.txtDeductionTypeLkUpKey.Location = New System.Drawing.Point(6, 65)
        Me.txtDeductionTypeLkUpKey.Name = "txtDeductionTypeLkUpKey"
        Me.txtDeductionTypeLkUpKey.Required = True
        Me.txtDeductionTypeLkUpKey.SasForm = Me
        Me.txtDeductionTypeLkUpKey.Size = New System.Drawing.Size(449, 24)
        Me.txtDeductionTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionTypeLkUpKey.TabIndex = 3
        Me.txtDeductionTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtDeductionTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtDeductionTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtDeductionID
        '
        Me.txtDeductionID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDeductionID.DataFieldName = NortaNix.SU.Fields.DeductionID
        Me.txtDeductionID.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDeductionID.EditType = JalnoRen.SasControls.EditTypes.Search
        Me.txtDeductionID.IDColumn = True
        Me.txtDeductionID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionID.LabelText = "Deduction ID"
        Me.txtDeductionID.Location = New System.Drawing.Point(6, 19)
        Me.txtDeductionID.MaxLength = 10
        Me.txtDeductionID.Name = "txtDeductionID"
        Me.txtDeductionID.SasForm = Me
        Me.txtDeductionID.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDeductionID.SearchPerform = False
        Me.txtDeductionID.Size = New System.Drawing.Size(352, 24)
        Me.txtDeductionID.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionID.TabIndex = 0
        Me.txtDeductionID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtDeductionID.txtEntryValue = CType(resources.GetObject("txtDeductionID.txtEntryValue"), Object)
        '
        'txtDeductionDescription
        '
        Me.txtDeductionDescription.DataFieldName = NortaNix.SU.Fields.DeductionDescription
        Me.txtDeductionDescription.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDeductionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionDescription.LabelText = "Deduction Description"
        Me.txtDeductionDescription.Location = New System.Drawing.Point(6, 43)
        Me.txtDeductionDescription.MaxLength = 40
        Me.txtDeductionDescription.Name = "txtDeductionDescription"
        Me.txtDeductionDescription.Required = True
        Me.txtDeductionDescription.SasForm = Me
        Me.txtDeductionDescription.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDeductionDescription.Size = New System.Drawing.Size(449, 22)
        Me.txtDeductionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionDescription.TabIndex = 2
        Me.txtDeductionDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'grdXref
        '
        Me.grdXref.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.All
        Me.grdXref.AllowFiltering = True
        Me.grdXref.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdXref.DataTableName = NortaNix.SU.Tables.DeductionXreference
        Me.grdXref.DataView = Nothing
        Me.grdXref.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdXref.DoValidate = False
        Me.grdXref.ImageList = Me.imgList
        Me.grdXref.Location = New System.Drawing.Point(0, 0)
        Me.grdXref.Name = "grdXref"
        Me.grdXref.SearchPerform = False
        Me.grdXref.SetToTop = False
        Me.grdXref.Size = New System.Drawing.Size(521, 632)
        Me.grdXref.SortColumns = 0
        Me.grdXref.SuDataControl = Me.dcMainDataControl
        Me.grdXref.TabIndex = 0
        Me.grdXref.Text = "Cross References"
        Me.grdXref.ValidateColumnType = False
        '
        'tpRateTable
        '
        Me.tpRateTable.Controls.Add(Me.splRateTable)
        Me.tpRateTable.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpRateTable.Name = "tpRateTable"
        Me.tpRateTable.Size = New System.Drawing.Size(1004, 636)
        '
        'splRateTable
        '
        Me.splRateTable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splRateTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRateTable.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splRateTable.Location = New System.Drawing.Point(0, 0)
        Me.splRateTable.Name = "splRateTable"
        Me.splRateTable.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splRateTable.Panel1
        '
        Me.splRateTable.Panel1.Controls.Add(Me.grdLimits)
        '
        'splRateTable.Panel2
        '
        Me.splRateTable.Panel2.Controls.Add(Me.grdDeductionRates)
        Me.splRateTable.Size = New System.Drawing.Size(1004, 636)
        Me.splRateTable.SplitterDistance = 183
        Me.splRateTable.TabIndex = 0
        Me.splRateTable.TabStop = False
        '
        'grdLimits
        '
        Me.grdLimits.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.All
        Me.grdLimits.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdLimits.AllowUserSort = False
        Me.grdLimits.DataTableName = NortaNix.SU.Tables.DeductionLimits
        Me.grdLimits.DataView = Nothing
        Me.grdLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLimits.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Maintenance
        Me.grdLimits.ImageList = Me.imgList
        Me.grdLimits.Location = New System.Drawing.Point(0, 0)
        Me.grdLimits.Name = "grdLimits"
        Me.grdLimits.Size = New System.Drawing.Size(1000, 179)
        Me.grdLimits.SortColumns = 0
        Me.grdLimits.SuDataControl = Me.dcMainDataControl
        Me.grdLimits.TabIndex = 0
        Me.grdLimits.Text = "Limits"
        '
        'grdDeductionRates
        '
        Me.grdDeductionRates.AddBlankLine = True
        Me.grdDeductionRates.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.All
        Me.grdDeductionRates.DataTableName = NortaNix.SU.Tables.DeductionRates
        Me.grdDeductionRates.DataView = Nothing
        Me.grdDeductionRates.DeleteButton = True
        Me.grdDeductionRates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeductionRates.ImageList = Me.imgList
        Me.grdDeductionRates.Location = New System.Drawing.Point(0, 0)
        Me.grdDeductionRates.Name = "grdDeductionRates"
        Me.grdDeductionRates.NonDuplicableFieldName = NortaNix.SU.Fields.RateChangeDate
        Me.grdDeductionRates.PrimaryKeyFieldName = NortaNix.SU.Fields.DeductionRateKey
        Me.grdDeductionRates.Size = New System.Drawing.Size(1000, 445)
        Me.grdDeductionRates.SortColumns = 0
        Me.grdDeductionRates.SuDataControl = Me.dcMainDataControl
        Me.grdDeductionRates.TabIndex = 0
        Me.grdDeductionRates.Text = "Deduction Rates"
        '
        'tpPayables
        '
        Me.tpPayables.Controls.Add(Me.splPayables)
        Me.tpPayables.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayables.Name = "tpPayables"
        Me.tpPayables.Size = New System.Drawing.Size(1004, 636)
        '
        'splPayables
        '
        Me.splPayables.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splPayables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPayables.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splPayables.Location = New System.Drawing.Point(0, 0)
        Me.splPayables.Name = "splPayables"
        Me.splPayables.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splPayables.Panel1
        '
        Me.splPayables.Panel1.Controls.Add(Me.payPayables)
        '
        'splPayables.Panel2
        '
        Me.splPayables.Panel2.Controls.Add(Me.grdPayables)
        Me.splPayables.Size = New System.Drawing.Size(1004, 636)
        Me.splPayables.SplitterDistance = 160
        Me.splPayables.TabIndex = 0
        Me.splPayables.TabStop = False
        '
        'payPayables
        '
        Me.payPayables.Controls.Add(Me.txtOverridePayment)
        Me.payPayables.Controls.Add(Me.txtAmountDue)
        Me.payPayables.Controls.Add(Me.txtFundKey)
        Me.payPayables.Controls.Add(Me.txtCheckingAccountKey)
        Me.payPayables.Controls.Add(Me.txtDeductionKey)
        Me.payPayables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.payPayables.Location = New System.Drawing.Point(0, 0)
        Me.payPayables.Name = "payPayables"
        Me.payPayables.Size = New System.Drawing.Size(1000, 156)
        Me.payPayables.TabIndex = 0
        '
        'txtOverridePayment
        '
        Me.txtOverridePayment.DataFieldName = NortaNix.SU.Fields.OverridePayment
        Me.txtOverridePayment.DataTableName = NortaNix.SU.Tables.DeductionPayables
        Me.txtOverridePayment.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtOverridePayment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOverridePayment.LabelText = "Override Payment"
        Me.txtOverridePayment.Location = New System.Drawing.Point(18, 112)
        Me.txtOverridePayment.MaxLength = 14
        Me.txtOverridePayment.Name = "txtOverridePayment"
        Me.txtOverridePayment.SasForm = Me
        Me.txtOverridePayment.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtOverridePayment.Size = New System.Drawing.Size(239, 22)
        Me.txtOverridePayment.SuDataControl = Me.dcPayables
        Me.txtOverridePayment.TabIndex = 4
        Me.txtOverridePayment.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'dcPayables
        '
        Me.dcPayables.DataGroup = "Payables"
        Me.dcPayables.DataOption = JalnoRen.SasControls.DataOptions.AddDelete
        Me.dcPayables.MainDataGroup = "Payables"
        Me.dcPayables.PrimaryKeyName = NortaNix.SU.Fields.DeductionPayableKey
        Me.dcPayables.ProcedureSearch = NortaNix.SU.Procedures.Search.DeductionAccountsPayable
        Me.dcPayables.ProcedureSelect = NortaNix.SU.Procedures.Select.DeductionAccountsPayable
        Me.dcPayables.SuDataControl = Me.dcMainDataControl
        '
        'txtAmountDue
        '
        Me.txtAmountDue.DataFieldName = NortaNix.SU.Fields.AmountDue
        Me.txtAmountDue.DataTableName = NortaNix.SU.Tables.DeductionPayables
        Me.txtAmountDue.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtAmountDue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAmountDue.LabelText = "Amount Due"
        Me.txtAmountDue.Location = New System.Drawing.Point(18, 90)
        Me.txtAmountDue.MaxLength = 14
        Me.txtAmountDue.Name = "txtAmountDue"
        Me.txtAmountDue.SasForm = Me
        Me.txtAmountDue.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtAmountDue.Size = New System.Drawing.Size(239, 22)
        Me.txtAmountDue.SuDataControl = Me.dcPayables
        Me.txtAmountDue.TabIndex = 3
        Me.txtAmountDue.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFundKey
        '
        Me.txtFundKey.AllowInvalidID = False
        Me.txtFundKey.CompositeKey = True
        Me.txtFundKey.DataFieldName = NortaNix.SU.Fields.FundKey
        Me.txtFundKey.DataTableName = NortaNix.SU.Tables.DeductionPayables
        Me.txtFundKey.IDColumn = True
        Me.txtFundKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFundKey.LabelText = "Fund Number"
        Me.txtFundKey.Location = New System.Drawing.Point(18, 66)
        Me.txtFundKey.MaxLength = 0
        Me.txtFundKey.Name = "txtFundKey"
        Me.txtFundKey.Required = True
        Me.txtFundKey.SasForm = Me
        Me.txtFundKey.Size = New System.Drawing.Size(277, 24)
        Me.txtFundKey.SuDataControl = Me.dcPayables
        Me.txtFundKey.TabIndex = 2
        Me.txtFundKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtFundKey.txtEntryValue = CType(resources.GetObject("txtFundKey.txtEntryValue"), Object)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.AllowInvalidID = False
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.DeductionPayables
        Me.txtCheckingAccountKey.IDColumn = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(18, 42)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcPayables
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtDeductionKey
        '
        Me.txtDeductionKey.AllowInvalidID = False
        Me.txtDeductionKey.CompositeKey = True
        Me.txtDeductionKey.DataFieldName = NortaNix.SU.Fields.DeductionKey
        Me.txtDeductionKey.DataTableName = NortaNix.SU.Tables.DeductionPayables
        Me.txtDeductionKey.IDColumn = True
        Me.txtDeductionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionKey.LabelText = "Deduction ID"
        Me.txtDeductionKey.Location = New System.Drawing.Point(18, 18)
        Me.txtDeductionKey.MaxLength = 0
        Me.txtDeductionKey.Name = "txtDeductionKey"
        Me.txtDeductionKey.Required = True
        Me.txtDeductionKey.SasForm = Me
        Me.txtDeductionKey.SearchAddButton = False
        Me.txtDeductionKey.SearchEditButton = False
        Me.txtDeductionKey.Size = New System.Drawing.Size(277, 24)
        Me.txtDeductionKey.SuDataControl = Me.dcPayables
        Me.txtDeductionKey.TabIndex = 0
        Me.txtDeductionKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtDeductionKey.txtEntryValue = CType(resources.GetObject("txtDeductionKey.txtEntryValue"), Object)
        '
        'grdPayables
        '
        Me.grdPayables.AllowFiltering = True
        Me.grdPayables.DataTableName = NortaNix.SU.Tables.DeductionPayables
        Me.grdPayables.DataView = Nothing
        Me.grdPayables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayables.Editable = JalnoRen.SasControls.GridEditOptions.Update
        Me.grdPayables.EditableGrid = False
        Me.grdPayables.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.DoubleSidePanels
        Me.grdPayables.ImageList = Me.imgList
        Me.grdPayables.Location = New System.Drawing.Point(0, 0)
        Me.grdPayables.Name = "grdPayables"
        Me.grdPayables.PrimaryKeyFieldName = NortaNix.SU.Fields.DeductionPayableKey
        Me.grdPayables.Size = New System.Drawing.Size(1000, 468)
        Me.grdPayables.SuDataControl = Me.dcPayables
        Me.grdPayables.TabIndex = 0
        Me.grdPayables.Text = "Deductions Payable"
        '
        'tcDeductions
        '
        Me.tcDeductions.Controls.Add(Me.tpShared)
        Me.tcDeductions.Controls.Add(Me.tpGeneral)
        Me.tcDeductions.Controls.Add(Me.tpRateTable)
        Me.tcDeductions.Controls.Add(Me.tpPayables)
        Me.tcDeductions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcDeductions.Location = New System.Drawing.Point(0, 22)
        Me.tcDeductions.Name = "tcDeductions"
        Me.tcDeductions.SharedControlsPage = Me.tpShared
        Me.tcDeductions.Size = New System.Drawing.Size(1008, 662)
        Me.tcDeductions.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        UltraTab2.Key = "RateTable"
        UltraTab2.TabPage = Me.tpRateTable
        UltraTab2.Text = "Rate Table"
        UltraTab3.Key = "Payables"
        UltraTab3.TabPage = Me.tpPayables
        UltraTab3.Text = "Deductions Payable"
        Me.tcDeductions.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.tcDeductions.TabStop = False
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(1004, 636)
        '
        'frmPrDeductions
        '
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.tcDeductions)
        Me.DescriptionFieldName = NortaNix.SU.Fields.DeductionDescription
        Me.IdFieldName = NortaNix.SU.Fields.DeductionID
        Me.KeyFieldName = NortaNix.SU.Fields.DeductionKey
        Me.Name = "frmPrDeductions"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.DeductionIdList
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Deductions
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Deductions
        Me.SearchCaption = "Deductions Search"
        Me.ShowPrintGrid = True
        Me.ShowSearchBar = True
        Me.TabControl = Me.tcDeductions
        Me.Text = "Deductions"
        Me.Controls.SetChildIndex(Me.tcDeductions, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpGeneral.ResumeLayout(False)
        Me.splGeneral.Panel1.ResumeLayout(False)
        Me.splGeneral.Panel2.ResumeLayout(False)
        Me.splGeneral.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.grpPayeeCheckInformation.ResumeLayout(False)
        CType(Me.chkHoldCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDeductionRegister.ResumeLayout(False)
        CType(Me.chkPrintRateTableDescriptionOnCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintMemberNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintEmployeeSocialSecurityNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintGrossWages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintEmployeeID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHideOnChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpW2Information.ResumeLayout(False)
        CType(Me.chkW2RetirementPlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGeneral.ResumeLayout(False)
        CType(Me.chkDeclining, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRetirementOnBoardShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRetirement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExcludeFromExpensePR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdXref, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRateTable.ResumeLayout(False)
        Me.splRateTable.Panel1.ResumeLayout(False)
        Me.splRateTable.Panel2.ResumeLayout(False)
        Me.splRateTable.ResumeLayout(False)
        CType(Me.grdLimits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeductionRates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayables.ResumeLayout(False)
        Me.splPayables.Panel1.ResumeLayout(False)
        Me.splPayables.Panel2.ResumeLayout(False)
        Me.splPayables.ResumeLayout(False)
        Me.payPayables.ResumeLayout(False)
        CType(Me.grdPayables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcDeductions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcDeductions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcDeductions As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpRateTable As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpPayables As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grpGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents txtDeductionID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDeductionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdXref As JalnoRen.SasControls.SuGrid
    Friend WithEvents splGeneral As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtDeductionTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPayeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtExpenseAccountMask As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPayablesAccountMask As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDeductionSequence As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkRetirement As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkExcludeFromExpensePR As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkHideOnChecks As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkRetirementOnBoardShare As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpW2Information As System.Windows.Forms.GroupBox
    Friend WithEvents txtW2Box14Description As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkW2RetirementPlan As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtW2Box As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtShareToPrint As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpDeductionRegister As System.Windows.Forms.GroupBox
    Friend WithEvents txtRateTypeLkupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtSchoolIDNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtStartDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkPrintMemberNumber As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPrintEmployeeSocialSecurityNumber As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPrintGrossWages As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPrintEmployeeID As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpPayeeCheckInformation As System.Windows.Forms.GroupBox
    Friend WithEvents splRateTable As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdLimits As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkHoldCheck As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPayGroupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdDeductionRates As JalnoRen.SasControls.SuGrid
    Friend WithEvents splPayables As JalnoRen.SasControls.suSplitter
    Friend WithEvents payPayables As System.Windows.Forms.Panel
    Friend WithEvents grdPayables As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcPayables As JalnoRen.SasControls.SuDataControl
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDeductionKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFundKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAmountDue As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOverridePayment As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkPrintRateTableDescriptionOnCheck As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDeclining As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtExcludeAfterDate As JalnoRen.SasControls.SuDateEntry
End Class
