<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPrSystem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrSystem))
        Dim appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtTimeCardTimeDisplay = New JalnoRen.SasControls.SuComboEntry
        Me.lblTimeCardRange = New System.Windows.Forms.Label
        Me.txtTo = New JalnoRen.SasControls.SUEntry
        Me.txtFrom = New JalnoRen.SasControls.SUEntry
        Me.txtTimeCardOvertimeCalculation = New JalnoRen.SasControls.SuComboEntry
        Me.btnTest = New System.Windows.Forms.Button
        Me.txtEmailMessage = New JalnoRen.SasControls.SUEntry
        Me.txtEmailSubject = New JalnoRen.SasControls.SUEntry
        Me.chkEmailDirectDepositStubs = New JalnoRen.SasControls.SuCheckBox
        Me.txtFromDisplayName = New JalnoRen.SasControls.SUEntry
        Me.grpMaskAccountInformation = New System.Windows.Forms.GroupBox
        Me.txtBenefitsPayable = New JalnoRen.SasControls.SUEntry
        Me.txtSalariesPayable = New JalnoRen.SasControls.SUEntry
        Me.txtFromEmailAddress = New JalnoRen.SasControls.SUEntry
        Me.chkShowInactiveOnEmployeeFileSearch = New JalnoRen.SasControls.SuCheckBox
        Me.chkCompleteScheduleB = New JalnoRen.SasControls.SuCheckBox
        Me.chkPostDetailToGeneralLedger = New JalnoRen.SasControls.SuCheckBox
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCurrentFiscalYear = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkEmailDirectDepositStubs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMaskAccountInformation.SuspendLayout()
        CType(Me.chkShowInactiveOnEmployeeFileSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCompleteScheduleB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPostDetailToGeneralLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'panInner
        '
        Me.panInner.AutoSize = True
        Me.panInner.Controls.Add(Me.txtTimeCardTimeDisplay)
        Me.panInner.Controls.Add(Me.lblTimeCardRange)
        Me.panInner.Controls.Add(Me.txtTo)
        Me.panInner.Controls.Add(Me.txtFrom)
        Me.panInner.Controls.Add(Me.txtTimeCardOvertimeCalculation)
        Me.panInner.Controls.Add(Me.btnTest)
        Me.panInner.Controls.Add(Me.txtEmailMessage)
        Me.panInner.Controls.Add(Me.txtEmailSubject)
        Me.panInner.Controls.Add(Me.chkEmailDirectDepositStubs)
        Me.panInner.Controls.Add(Me.txtFromDisplayName)
        Me.panInner.Controls.Add(Me.grpMaskAccountInformation)
        Me.panInner.Controls.Add(Me.txtFromEmailAddress)
        Me.panInner.Controls.Add(Me.chkShowInactiveOnEmployeeFileSearch)
        Me.panInner.Controls.Add(Me.chkCompleteScheduleB)
        Me.panInner.Controls.Add(Me.chkPostDetailToGeneralLedger)
        Me.panInner.Controls.Add(Me.txtVendorKey)
        Me.panInner.Controls.Add(Me.txtCurrentFiscalYear)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 0
        '
        'txtTimeCardTimeDisplay
        '
        Me.txtTimeCardTimeDisplay.IgnoreAddNew = True
        Me.txtTimeCardTimeDisplay.IgnoreEdit = True
        Me.txtTimeCardTimeDisplay.IgnoreSave = True
        Me.txtTimeCardTimeDisplay.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTimeCardTimeDisplay.LabelText = "Time Card Time Display"
        Me.txtTimeCardTimeDisplay.Location = New System.Drawing.Point(16, 87)
        Me.txtTimeCardTimeDisplay.MaxLength = 15
        Me.txtTimeCardTimeDisplay.Name = "txtTimeCardTimeDisplay"
        Me.txtTimeCardTimeDisplay.Processing = False
        Me.txtTimeCardTimeDisplay.Required = True
        Me.txtTimeCardTimeDisplay.SasForm = Me
        Me.txtTimeCardTimeDisplay.Size = New System.Drawing.Size(380, 24)
        Me.txtTimeCardTimeDisplay.SuDataControl = Me.dcMainDataControl
        Me.txtTimeCardTimeDisplay.TabIndex = 3
        Me.txtTimeCardTimeDisplay.TextBoxLocation = New System.Drawing.Point(218, 0)
        Me.txtTimeCardTimeDisplay.txtEntryValue = CType(resources.GetObject("txtTimeCardTimeDisplay.txtEntryValue"), Object)
        '
        'lblTimeCardRange
        '
        Me.lblTimeCardRange.AutoSize = True
        Me.lblTimeCardRange.Location = New System.Drawing.Point(16, 115)
        Me.lblTimeCardRange.Name = "lblTimeCardRange"
        Me.lblTimeCardRange.Size = New System.Drawing.Size(109, 13)
        Me.lblTimeCardRange.TabIndex = 15
        Me.lblTimeCardRange.Text = "Time Card AM Range"
        '
        'txtTo
        '
        Me.txtTo.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtTo.EditType = JalnoRen.SasControls.EditTypes.TwentyFourHourTime
        Me.txtTo.IgnoreAddNew = True
        Me.txtTo.IgnoreEdit = True
        Me.txtTo.IgnoreSave = True
        Me.txtTo.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTo.LabelText = "To"
        Me.txtTo.Location = New System.Drawing.Point(303, 111)
        Me.txtTo.MaxLength = 5
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Processing = False
        Me.txtTo.Required = True
        Me.txtTo.SasForm = Me
        Me.txtTo.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtTo.Size = New System.Drawing.Size(108, 22)
        Me.txtTo.SuDataControl = Me.dcMainDataControl
        Me.txtTo.TabIndex = 5
        Me.txtTo.TextBoxLocation = New System.Drawing.Point(40, 0)
        '
        'txtFrom
        '
        Me.txtFrom.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtFrom.EditType = JalnoRen.SasControls.EditTypes.TwentyFourHourTime
        Me.txtFrom.IgnoreAddNew = True
        Me.txtFrom.IgnoreEdit = True
        Me.txtFrom.IgnoreSave = True
        Me.txtFrom.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFrom.LabelText = "From"
        Me.txtFrom.Location = New System.Drawing.Point(193, 111)
        Me.txtFrom.MaxLength = 5
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Processing = False
        Me.txtFrom.Required = True
        Me.txtFrom.SasForm = Me
        Me.txtFrom.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtFrom.Size = New System.Drawing.Size(108, 22)
        Me.txtFrom.SuDataControl = Me.dcMainDataControl
        Me.txtFrom.TabIndex = 4
        Me.txtFrom.TextBoxLocation = New System.Drawing.Point(40, 0)
        '
        'txtTimeCardOvertimeCalculation
        '
        Me.txtTimeCardOvertimeCalculation.DataFieldName = NortaNix.SU.Fields.PAYROLL_TIMECARD_OVERTIME_CALCULATION
        Me.txtTimeCardOvertimeCalculation.IgnoreAddNew = True
        Me.txtTimeCardOvertimeCalculation.IgnoreEdit = True
        Me.txtTimeCardOvertimeCalculation.IgnoreSave = True
        Me.txtTimeCardOvertimeCalculation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTimeCardOvertimeCalculation.LabelText = "Time Card Overtime Calculation "
        Me.txtTimeCardOvertimeCalculation.Location = New System.Drawing.Point(16, 63)
        Me.txtTimeCardOvertimeCalculation.MaxLength = 15
        Me.txtTimeCardOvertimeCalculation.Name = "txtTimeCardOvertimeCalculation"
        Me.txtTimeCardOvertimeCalculation.Processing = False
        Me.txtTimeCardOvertimeCalculation.Required = True
        Me.txtTimeCardOvertimeCalculation.SasForm = Me
        Me.txtTimeCardOvertimeCalculation.Size = New System.Drawing.Size(380, 24)
        Me.txtTimeCardOvertimeCalculation.SuDataControl = Me.dcMainDataControl
        Me.txtTimeCardOvertimeCalculation.TabIndex = 2
        Me.txtTimeCardOvertimeCalculation.TextBoxLocation = New System.Drawing.Point(218, 0)
        Me.txtTimeCardOvertimeCalculation.txtEntryValue = CType(resources.GetObject("txtTimeCardOvertimeCalculation.txtEntryValue"), Object)
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(664, 306)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(75, 23)
        Me.btnTest.TabIndex = 15
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'txtEmailMessage
        '
        Me.txtEmailMessage.AllowComma = False
        Me.txtEmailMessage.AllowDecimals = False
        Me.txtEmailMessage.AllowNegatives = False
        Me.txtEmailMessage.AllowZeros = False
        Me.txtEmailMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailMessage.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtEmailMessage.IgnoreAddNew = True
        Me.txtEmailMessage.IgnoreEdit = True
        Me.txtEmailMessage.IgnoreSave = True
        Me.txtEmailMessage.LabelLocation = New System.Drawing.Point(0, 4)
        Me.txtEmailMessage.LabelText = "Email Message"
        Me.txtEmailMessage.LabelTextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtEmailMessage.Location = New System.Drawing.Point(16, 372)
        Me.txtEmailMessage.MaxLength = 1000
        Me.txtEmailMessage.MultiLine = True
        Me.txtEmailMessage.Name = "txtEmailMessage"
        Me.txtEmailMessage.Processing = False
        Me.txtEmailMessage.SasForm = Me
        Me.txtEmailMessage.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtEmailMessage.Size = New System.Drawing.Size(750, 119)
        Me.txtEmailMessage.SuDataControl = Me.dcMainDataControl
        Me.txtEmailMessage.TabIndex = 14
        Me.txtEmailMessage.TextBoxLocation = New System.Drawing.Point(218, 0)
        Me.txtEmailMessage.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.AllowComma = False
        Me.txtEmailSubject.AllowDecimals = False
        Me.txtEmailSubject.AllowNegatives = False
        Me.txtEmailSubject.AllowZeros = False
        Me.txtEmailSubject.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtEmailSubject.IgnoreAddNew = True
        Me.txtEmailSubject.IgnoreEdit = True
        Me.txtEmailSubject.IgnoreSave = True
        Me.txtEmailSubject.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmailSubject.LabelText = "Email Subject"
        Me.txtEmailSubject.Location = New System.Drawing.Point(16, 350)
        Me.txtEmailSubject.MaxLength = 100
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.Processing = False
        Me.txtEmailSubject.SasForm = Me
        Me.txtEmailSubject.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtEmailSubject.Size = New System.Drawing.Size(642, 22)
        Me.txtEmailSubject.SuDataControl = Me.dcMainDataControl
        Me.txtEmailSubject.TabIndex = 13
        Me.txtEmailSubject.TextBoxLocation = New System.Drawing.Point(218, 0)
        '
        'chkEmailDirectDepositStubs
        '
        appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance4.TextHAlignAsString = "Left"
        appearance4.TextVAlignAsString = "Middle"
        Me.chkEmailDirectDepositStubs.Appearance = appearance4
        Me.chkEmailDirectDepositStubs.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.chkEmailDirectDepositStubs.IgnoreAddNew = True
        Me.chkEmailDirectDepositStubs.IgnoreEdit = True
        Me.chkEmailDirectDepositStubs.IgnoreSave = True
        Me.chkEmailDirectDepositStubs.InSystemDataChangeFunctions = False
        Me.chkEmailDirectDepositStubs.Location = New System.Drawing.Point(16, 286)
        Me.chkEmailDirectDepositStubs.Name = "chkEmailDirectDepositStubs"
        Me.chkEmailDirectDepositStubs.Size = New System.Drawing.Size(232, 20)
        Me.chkEmailDirectDepositStubs.SuDataControl = Me.dcMainDataControl
        Me.chkEmailDirectDepositStubs.TabIndex = 10
        Me.chkEmailDirectDepositStubs.Text = "Email Direct Deposit Stubs"
        Me.chkEmailDirectDepositStubs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFromDisplayName
        '
        Me.txtFromDisplayName.AllowComma = False
        Me.txtFromDisplayName.AllowDecimals = False
        Me.txtFromDisplayName.AllowNegatives = False
        Me.txtFromDisplayName.AllowZeros = False
        Me.txtFromDisplayName.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtFromDisplayName.IgnoreAddNew = True
        Me.txtFromDisplayName.IgnoreEdit = True
        Me.txtFromDisplayName.IgnoreSave = True
        Me.txtFromDisplayName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDisplayName.LabelText = "From Display Name"
        Me.txtFromDisplayName.Location = New System.Drawing.Point(16, 328)
        Me.txtFromDisplayName.MaxLength = 100
        Me.txtFromDisplayName.Name = "txtFromDisplayName"
        Me.txtFromDisplayName.Processing = False
        Me.txtFromDisplayName.SasForm = Me
        Me.txtFromDisplayName.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtFromDisplayName.Size = New System.Drawing.Size(642, 22)
        Me.txtFromDisplayName.SuDataControl = Me.dcMainDataControl
        Me.txtFromDisplayName.TabIndex = 12
        Me.txtFromDisplayName.TextBoxLocation = New System.Drawing.Point(218, 0)
        '
        'grpMaskAccountInformation
        '
        Me.grpMaskAccountInformation.Controls.Add(Me.txtBenefitsPayable)
        Me.grpMaskAccountInformation.Controls.Add(Me.txtSalariesPayable)
        Me.grpMaskAccountInformation.Location = New System.Drawing.Point(8, 201)
        Me.grpMaskAccountInformation.Name = "grpMaskAccountInformation"
        Me.grpMaskAccountInformation.Size = New System.Drawing.Size(745, 79)
        Me.grpMaskAccountInformation.TabIndex = 9
        Me.grpMaskAccountInformation.TabStop = False
        Me.grpMaskAccountInformation.Text = "Mask Account Information"
        '
        'txtBenefitsPayable
        '
        Me.txtBenefitsPayable.AllowComma = False
        Me.txtBenefitsPayable.AllowDecimals = False
        Me.txtBenefitsPayable.AllowNegatives = False
        Me.txtBenefitsPayable.AllowZeros = False
        Me.txtBenefitsPayable.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBenefitsPayable.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtBenefitsPayable.IgnoreAddNew = True
        Me.txtBenefitsPayable.IgnoreEdit = True
        Me.txtBenefitsPayable.IgnoreSave = True
        Me.txtBenefitsPayable.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitsPayable.LabelText = "Benefits Payable"
        Me.txtBenefitsPayable.Location = New System.Drawing.Point(6, 41)
        Me.txtBenefitsPayable.MaxLength = 36
        Me.txtBenefitsPayable.Name = "txtBenefitsPayable"
        Me.txtBenefitsPayable.Processing = False
        Me.txtBenefitsPayable.SasForm = Me
        Me.txtBenefitsPayable.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtBenefitsPayable.Size = New System.Drawing.Size(506, 22)
        Me.txtBenefitsPayable.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitsPayable.TabIndex = 1
        Me.txtBenefitsPayable.TextBoxLocation = New System.Drawing.Point(218, 0)
        Me.txtBenefitsPayable.ValidationMask = "0123456789 X"
        '
        'txtSalariesPayable
        '
        Me.txtSalariesPayable.AllowComma = False
        Me.txtSalariesPayable.AllowDecimals = False
        Me.txtSalariesPayable.AllowNegatives = False
        Me.txtSalariesPayable.AllowZeros = False
        Me.txtSalariesPayable.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSalariesPayable.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtSalariesPayable.IgnoreAddNew = True
        Me.txtSalariesPayable.IgnoreEdit = True
        Me.txtSalariesPayable.IgnoreSave = True
        Me.txtSalariesPayable.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSalariesPayable.LabelText = "Salaries Payable"
        Me.txtSalariesPayable.Location = New System.Drawing.Point(6, 19)
        Me.txtSalariesPayable.MaxLength = 36
        Me.txtSalariesPayable.Name = "txtSalariesPayable"
        Me.txtSalariesPayable.Processing = False
        Me.txtSalariesPayable.SasForm = Me
        Me.txtSalariesPayable.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSalariesPayable.Size = New System.Drawing.Size(506, 22)
        Me.txtSalariesPayable.SuDataControl = Me.dcMainDataControl
        Me.txtSalariesPayable.TabIndex = 0
        Me.txtSalariesPayable.TextBoxLocation = New System.Drawing.Point(218, 0)
        Me.txtSalariesPayable.ValidationMask = "0123456789 X"
        '
        'txtFromEmailAddress
        '
        Me.txtFromEmailAddress.AllowComma = False
        Me.txtFromEmailAddress.AllowDecimals = False
        Me.txtFromEmailAddress.AllowNegatives = False
        Me.txtFromEmailAddress.AllowZeros = False
        Me.txtFromEmailAddress.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtFromEmailAddress.EditType = JalnoRen.SasControls.EditTypes.EMail
        Me.txtFromEmailAddress.IgnoreAddNew = True
        Me.txtFromEmailAddress.IgnoreEdit = True
        Me.txtFromEmailAddress.IgnoreSave = True
        Me.txtFromEmailAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromEmailAddress.LabelText = "From Email Address"
        Me.txtFromEmailAddress.Location = New System.Drawing.Point(16, 306)
        Me.txtFromEmailAddress.MaxLength = 100
        Me.txtFromEmailAddress.Name = "txtFromEmailAddress"
        Me.txtFromEmailAddress.Processing = False
        Me.txtFromEmailAddress.SasForm = Me
        Me.txtFromEmailAddress.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtFromEmailAddress.Size = New System.Drawing.Size(642, 22)
        Me.txtFromEmailAddress.SuDataControl = Me.dcMainDataControl
        Me.txtFromEmailAddress.TabIndex = 11
        Me.txtFromEmailAddress.TextBoxLocation = New System.Drawing.Point(218, 0)
        '
        'chkShowInactiveOnEmployeeFileSearch
        '
        appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance5.TextHAlignAsString = "Left"
        appearance5.TextVAlignAsString = "Middle"
        Me.chkShowInactiveOnEmployeeFileSearch.Appearance = appearance5
        Me.chkShowInactiveOnEmployeeFileSearch.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.chkShowInactiveOnEmployeeFileSearch.IgnoreAddNew = True
        Me.chkShowInactiveOnEmployeeFileSearch.IgnoreEdit = True
        Me.chkShowInactiveOnEmployeeFileSearch.IgnoreSave = True
        Me.chkShowInactiveOnEmployeeFileSearch.InSystemDataChangeFunctions = False
        Me.chkShowInactiveOnEmployeeFileSearch.Location = New System.Drawing.Point(16, 173)
        Me.chkShowInactiveOnEmployeeFileSearch.Name = "chkShowInactiveOnEmployeeFileSearch"
        Me.chkShowInactiveOnEmployeeFileSearch.Size = New System.Drawing.Size(232, 20)
        Me.chkShowInactiveOnEmployeeFileSearch.SuDataControl = Me.dcMainDataControl
        Me.chkShowInactiveOnEmployeeFileSearch.TabIndex = 8
        Me.chkShowInactiveOnEmployeeFileSearch.Text = "Show Inactive on Employee File Search"
        Me.chkShowInactiveOnEmployeeFileSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCompleteScheduleB
        '
        appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance6.TextHAlignAsString = "Left"
        appearance6.TextVAlignAsString = "Middle"
        Me.chkCompleteScheduleB.Appearance = appearance6
        Me.chkCompleteScheduleB.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.chkCompleteScheduleB.IgnoreAddNew = True
        Me.chkCompleteScheduleB.IgnoreEdit = True
        Me.chkCompleteScheduleB.IgnoreSave = True
        Me.chkCompleteScheduleB.InSystemDataChangeFunctions = False
        Me.chkCompleteScheduleB.Location = New System.Drawing.Point(16, 153)
        Me.chkCompleteScheduleB.Name = "chkCompleteScheduleB"
        Me.chkCompleteScheduleB.Size = New System.Drawing.Size(232, 20)
        Me.chkCompleteScheduleB.SuDataControl = Me.dcMainDataControl
        Me.chkCompleteScheduleB.TabIndex = 7
        Me.chkCompleteScheduleB.Text = "Complete Schedule B"
        Me.chkCompleteScheduleB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPostDetailToGeneralLedger
        '
        appearance7.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance7.TextHAlignAsString = "Left"
        appearance7.TextVAlignAsString = "Middle"
        Me.chkPostDetailToGeneralLedger.Appearance = appearance7
        Me.chkPostDetailToGeneralLedger.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.chkPostDetailToGeneralLedger.IgnoreAddNew = True
        Me.chkPostDetailToGeneralLedger.IgnoreEdit = True
        Me.chkPostDetailToGeneralLedger.IgnoreSave = True
        Me.chkPostDetailToGeneralLedger.InSystemDataChangeFunctions = False
        Me.chkPostDetailToGeneralLedger.Location = New System.Drawing.Point(16, 133)
        Me.chkPostDetailToGeneralLedger.Name = "chkPostDetailToGeneralLedger"
        Me.chkPostDetailToGeneralLedger.Size = New System.Drawing.Size(232, 20)
        Me.chkPostDetailToGeneralLedger.SuDataControl = Me.dcMainDataControl
        Me.chkPostDetailToGeneralLedger.TabIndex = 6
        Me.chkPostDetailToGeneralLedger.Text = "Post Detail to General Ledger"
        Me.chkPostDetailToGeneralLedger.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVendorKey
        '
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.VEN_KY
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.AccountNumberKeyWithLookUp
        Me.txtVendorKey.IgnoreAddNew = True
        Me.txtVendorKey.IgnoreEdit = True
        Me.txtVendorKey.IgnoreSave = True
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Payroll Purchase Order Vendor"
        Me.txtVendorKey.Location = New System.Drawing.Point(16, 39)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.Processing = False
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(380, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 1
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(218, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), Object)
        '
        'txtCurrentFiscalYear
        '
        Me.txtCurrentFiscalYear.AllowComma = False
        Me.txtCurrentFiscalYear.AllowDecimals = False
        Me.txtCurrentFiscalYear.AllowNegatives = False
        Me.txtCurrentFiscalYear.AllowZeros = False
        Me.txtCurrentFiscalYear.DataTableName = NortaNix.SU.Tables.PRSYSTEM
        Me.txtCurrentFiscalYear.EditType = JalnoRen.SasControls.EditTypes.Year
        Me.txtCurrentFiscalYear.IgnoreAddNew = True
        Me.txtCurrentFiscalYear.IgnoreEdit = True
        Me.txtCurrentFiscalYear.IgnoreSave = True
        Me.txtCurrentFiscalYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCurrentFiscalYear.LabelText = "Current Fiscal Year End"
        Me.txtCurrentFiscalYear.Location = New System.Drawing.Point(16, 17)
        Me.txtCurrentFiscalYear.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtCurrentFiscalYear.MaxLength = 4
        Me.txtCurrentFiscalYear.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtCurrentFiscalYear.Name = "txtCurrentFiscalYear"
        Me.txtCurrentFiscalYear.Processing = False
        Me.txtCurrentFiscalYear.Required = True
        Me.txtCurrentFiscalYear.SasForm = Me
        Me.txtCurrentFiscalYear.SearchImage = JalnoRen.SasControls.SearchImages.Calendar
        Me.txtCurrentFiscalYear.Size = New System.Drawing.Size(313, 22)
        Me.txtCurrentFiscalYear.SuDataControl = Me.dcMainDataControl
        Me.txtCurrentFiscalYear.TabIndex = 0
        Me.txtCurrentFiscalYear.TextBoxLocation = New System.Drawing.Point(218, 0)
        '
        'frmPrSystem
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmPrSystem"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].PROVEPA
        Me.ShowRepeatBar = False
        Me.Text = "Payroll System File"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.panInner.PerformLayout()
        CType(Me.chkEmailDirectDepositStubs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMaskAccountInformation.ResumeLayout(False)
        CType(Me.chkShowInactiveOnEmployeeFileSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCompleteScheduleB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPostDetailToGeneralLedger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCurrentFiscalYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkShowInactiveOnEmployeeFileSearch As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkCompleteScheduleB As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPostDetailToGeneralLedger As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpMaskAccountInformation As System.Windows.Forms.GroupBox
    Friend WithEvents txtSalariesPayable As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBenefitsPayable As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkEmailDirectDepositStubs As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFromEmailAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmailSubject As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromDisplayName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmailMessage As JalnoRen.SasControls.SUEntry
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents txtTimeCardOvertimeCalculation As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents lblTimeCardRange As System.Windows.Forms.Label
    Friend WithEvents txtTo As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFrom As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTimeCardTimeDisplay As JalnoRen.SasControls.SuComboEntry

End Class
