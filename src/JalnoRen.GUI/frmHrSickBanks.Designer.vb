<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrSickBanks
    Inherits JalnoRen.GUI.frmHrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrSickBanks))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab14 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tpSickBanks = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.chkCreatePayCode = New JalnoRen.SasControls.SuCheckBox()
        Me.txtTotalBalance = New JalnoRen.SasControls.SUEntry()
        Me.txtPostedBalance = New JalnoRen.SasControls.SUEntry()
        Me.txtComments = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankWithdrawalMaximum = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankWithdrawalMinimum = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankDepositMaximum = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankDepositMinimum = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankUpperLimit = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankLowerLimit = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankInitialBalance = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankEndingDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtSickBankStartingDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtMainLeaveKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtSickBankDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtSickBankID = New JalnoRen.SasControls.SuComboEntry()
        Me.tpDeposits = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdDeposits = New JalnoRen.SasControls.SuGrid()
        Me.dcDeposits = New JalnoRen.SasControls.SuDataControl()
        Me.tpWithdrawals = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdWithdrawals = New JalnoRen.SasControls.SuGrid()
        Me.dcWithdrawals = New JalnoRen.SasControls.SuDataControl()
        Me.tcSickBanks = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.tpSickBanks.SuspendLayout()
        Me.panInner.SuspendLayout()
        CType(Me.chkCreatePayCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDeposits.SuspendLayout()
        CType(Me.grdDeposits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpWithdrawals.SuspendLayout()
        CType(Me.grdWithdrawals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcSickBanks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcSickBanks.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "SickBanks"
        Me.dcMainDataControl.MainDataGroup = "SickBanks"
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
        '
        'tpSickBanks
        '
        Me.tpSickBanks.Controls.Add(Me.panInner)
        Me.tpSickBanks.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSickBanks.Name = "tpSickBanks"
        Me.tpSickBanks.Size = New System.Drawing.Size(623, 320)
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.chkCreatePayCode)
        Me.panInner.Controls.Add(Me.txtTotalBalance)
        Me.panInner.Controls.Add(Me.txtPostedBalance)
        Me.panInner.Controls.Add(Me.txtComments)
        Me.panInner.Controls.Add(Me.txtSickBankWithdrawalMaximum)
        Me.panInner.Controls.Add(Me.txtSickBankWithdrawalMinimum)
        Me.panInner.Controls.Add(Me.txtSickBankDepositMaximum)
        Me.panInner.Controls.Add(Me.txtSickBankDepositMinimum)
        Me.panInner.Controls.Add(Me.txtSickBankUpperLimit)
        Me.panInner.Controls.Add(Me.txtSickBankLowerLimit)
        Me.panInner.Controls.Add(Me.txtSickBankInitialBalance)
        Me.panInner.Controls.Add(Me.txtSickBankEndingDate)
        Me.panInner.Controls.Add(Me.txtSickBankStartingDate)
        Me.panInner.Controls.Add(Me.txtMainLeaveKey)
        Me.panInner.Controls.Add(Me.txtSickBankDescription)
        Me.panInner.Controls.Add(Me.txtSickBankID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(623, 320)
        Me.panInner.TabIndex = 0
        '
        'chkCreatePayCode
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkCreatePayCode.Appearance = Appearance1
        Me.chkCreatePayCode.IgnoreEdit = True
        Me.chkCreatePayCode.IgnoreSave = True
        Me.chkCreatePayCode.IgnoreValidate = True
        Me.chkCreatePayCode.Location = New System.Drawing.Point(12, 268)
        Me.chkCreatePayCode.Name = "chkCreatePayCode"
        Me.chkCreatePayCode.Size = New System.Drawing.Size(178, 20)
        Me.chkCreatePayCode.SuDataControl = Me.dcMainDataControl
        Me.chkCreatePayCode.TabIndex = 15
        Me.chkCreatePayCode.Text = "Create Pay Code"
        '
        'txtTotalBalance
        '
        Me.txtTotalBalance.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtTotalBalance.Enabled = False
        Me.txtTotalBalance.FieldSequence = CType(5, Short)
        Me.txtTotalBalance.IgnoreValidate = True
        Me.txtTotalBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalBalance.LabelText = "Total Balance"
        Me.txtTotalBalance.Location = New System.Drawing.Point(396, 34)
        Me.txtTotalBalance.MaxLength = 14
        Me.txtTotalBalance.Name = "txtTotalBalance"
        Me.txtTotalBalance.SasForm = Me
        Me.txtTotalBalance.SearchImage = Global.JalnoRen.SasControls.SearchImages.ImageMoney
        Me.txtTotalBalance.Size = New System.Drawing.Size(221, 22)
        Me.txtTotalBalance.SuDataControl = Me.dcMainDataControl
        Me.txtTotalBalance.TabIndex = 14
        Me.txtTotalBalance.TabStop = False
        Me.txtTotalBalance.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtTotalBalance.TextBoxReadOnly = True
        '
        'txtPostedBalance
        '
        Me.txtPostedBalance.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtPostedBalance.Enabled = False
        Me.txtPostedBalance.FieldSequence = CType(5, Short)
        Me.txtPostedBalance.IgnoreValidate = True
        Me.txtPostedBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostedBalance.LabelText = "Posted Balance"
        Me.txtPostedBalance.Location = New System.Drawing.Point(396, 12)
        Me.txtPostedBalance.MaxLength = 14
        Me.txtPostedBalance.Name = "txtPostedBalance"
        Me.txtPostedBalance.SasForm = Me
        Me.txtPostedBalance.SearchImage = Global.JalnoRen.SasControls.SearchImages.ImageMoney
        Me.txtPostedBalance.Size = New System.Drawing.Size(221, 22)
        Me.txtPostedBalance.SuDataControl = Me.dcMainDataControl
        Me.txtPostedBalance.TabIndex = 13
        Me.txtPostedBalance.TabStop = False
        Me.txtPostedBalance.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtPostedBalance.TextBoxReadOnly = True
        '
        'txtComments
        '
        Me.txtComments.DataFieldName = Global.NortaNix.SU.Fields.CnvrsnNts
        Me.txtComments.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtComments.FieldSequence = CType(12, Short)
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(12, 198)
        Me.txtComments.MaxLength = 1000
        Me.txtComments.MultiLine = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = Global.JalnoRen.SasControls.SearchImages.Paper
        Me.txtComments.Size = New System.Drawing.Size(599, 70)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 12
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtSickBankWithdrawalMaximum
        '
        Me.txtSickBankWithdrawalMaximum.DataFieldName = Global.NortaNix.SU.Fields.SckBnkWthdrwlMx
        Me.txtSickBankWithdrawalMaximum.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankWithdrawalMaximum.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtSickBankWithdrawalMaximum.FieldSequence = CType(11, Short)
        Me.txtSickBankWithdrawalMaximum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankWithdrawalMaximum.LabelText = "Sick Bank Withdrawal Maximum"
        Me.txtSickBankWithdrawalMaximum.Location = New System.Drawing.Point(314, 176)
        Me.txtSickBankWithdrawalMaximum.MaxLength = 14
        Me.txtSickBankWithdrawalMaximum.Name = "txtSickBankWithdrawalMaximum"
        Me.txtSickBankWithdrawalMaximum.RequiresAdditionalValidation = True
        Me.txtSickBankWithdrawalMaximum.SasForm = Me
        Me.txtSickBankWithdrawalMaximum.SearchImage = Global.JalnoRen.SasControls.SearchImages.Paper
        Me.txtSickBankWithdrawalMaximum.Size = New System.Drawing.Size(297, 22)
        Me.txtSickBankWithdrawalMaximum.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankWithdrawalMaximum.TabIndex = 11
        Me.txtSickBankWithdrawalMaximum.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankWithdrawalMinimum
        '
        Me.txtSickBankWithdrawalMinimum.DataFieldName = Global.NortaNix.SU.Fields.SckBnkWthdrwlMn
        Me.txtSickBankWithdrawalMinimum.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankWithdrawalMinimum.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtSickBankWithdrawalMinimum.FieldSequence = CType(10, Short)
        Me.txtSickBankWithdrawalMinimum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankWithdrawalMinimum.LabelText = "Sick Bank Withdrawal Minimum"
        Me.txtSickBankWithdrawalMinimum.Location = New System.Drawing.Point(12, 176)
        Me.txtSickBankWithdrawalMinimum.MaxLength = 14
        Me.txtSickBankWithdrawalMinimum.Name = "txtSickBankWithdrawalMinimum"
        Me.txtSickBankWithdrawalMinimum.RequiresAdditionalValidation = True
        Me.txtSickBankWithdrawalMinimum.SasForm = Me
        Me.txtSickBankWithdrawalMinimum.SearchImage = Global.JalnoRen.SasControls.SearchImages.Paper
        Me.txtSickBankWithdrawalMinimum.Size = New System.Drawing.Size(302, 22)
        Me.txtSickBankWithdrawalMinimum.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankWithdrawalMinimum.TabIndex = 10
        Me.txtSickBankWithdrawalMinimum.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankDepositMaximum
        '
        Me.txtSickBankDepositMaximum.DataFieldName = Global.NortaNix.SU.Fields.SckBnkDpstMx
        Me.txtSickBankDepositMaximum.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankDepositMaximum.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtSickBankDepositMaximum.FieldSequence = CType(9, Short)
        Me.txtSickBankDepositMaximum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankDepositMaximum.LabelText = "Sick Bank Deposit Maximum"
        Me.txtSickBankDepositMaximum.Location = New System.Drawing.Point(314, 154)
        Me.txtSickBankDepositMaximum.MaxLength = 14
        Me.txtSickBankDepositMaximum.Name = "txtSickBankDepositMaximum"
        Me.txtSickBankDepositMaximum.RequiresAdditionalValidation = True
        Me.txtSickBankDepositMaximum.SasForm = Me
        Me.txtSickBankDepositMaximum.SearchImage = Global.JalnoRen.SasControls.SearchImages.Paper
        Me.txtSickBankDepositMaximum.Size = New System.Drawing.Size(297, 22)
        Me.txtSickBankDepositMaximum.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankDepositMaximum.TabIndex = 9
        Me.txtSickBankDepositMaximum.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankDepositMinimum
        '
        Me.txtSickBankDepositMinimum.DataFieldName = Global.NortaNix.SU.Fields.SckBnkDpstMn
        Me.txtSickBankDepositMinimum.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankDepositMinimum.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtSickBankDepositMinimum.FieldSequence = CType(8, Short)
        Me.txtSickBankDepositMinimum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankDepositMinimum.LabelText = "Sick Bank Deposit Minimum"
        Me.txtSickBankDepositMinimum.Location = New System.Drawing.Point(12, 154)
        Me.txtSickBankDepositMinimum.MaxLength = 14
        Me.txtSickBankDepositMinimum.Name = "txtSickBankDepositMinimum"
        Me.txtSickBankDepositMinimum.RequiresAdditionalValidation = True
        Me.txtSickBankDepositMinimum.SasForm = Me
        Me.txtSickBankDepositMinimum.SearchImage = Global.JalnoRen.SasControls.SearchImages.Paper
        Me.txtSickBankDepositMinimum.Size = New System.Drawing.Size(302, 22)
        Me.txtSickBankDepositMinimum.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankDepositMinimum.TabIndex = 8
        Me.txtSickBankDepositMinimum.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankUpperLimit
        '
        Me.txtSickBankUpperLimit.DataFieldName = Global.NortaNix.SU.Fields.SckBnkUpprLmt
        Me.txtSickBankUpperLimit.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankUpperLimit.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtSickBankUpperLimit.FieldSequence = CType(7, Short)
        Me.txtSickBankUpperLimit.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankUpperLimit.LabelText = "Sick Bank Upper Limit"
        Me.txtSickBankUpperLimit.Location = New System.Drawing.Point(314, 132)
        Me.txtSickBankUpperLimit.MaxLength = 14
        Me.txtSickBankUpperLimit.Name = "txtSickBankUpperLimit"
        Me.txtSickBankUpperLimit.RequiresAdditionalValidation = True
        Me.txtSickBankUpperLimit.SasForm = Me
        Me.txtSickBankUpperLimit.SearchImage = Global.JalnoRen.SasControls.SearchImages.Paper
        Me.txtSickBankUpperLimit.Size = New System.Drawing.Size(297, 22)
        Me.txtSickBankUpperLimit.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankUpperLimit.TabIndex = 7
        Me.txtSickBankUpperLimit.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankLowerLimit
        '
        Me.txtSickBankLowerLimit.DataFieldName = Global.NortaNix.SU.Fields.SckBnkLwrLmt
        Me.txtSickBankLowerLimit.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankLowerLimit.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtSickBankLowerLimit.FieldSequence = CType(6, Short)
        Me.txtSickBankLowerLimit.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankLowerLimit.LabelText = "Sick Bank Lower Limit"
        Me.txtSickBankLowerLimit.Location = New System.Drawing.Point(12, 132)
        Me.txtSickBankLowerLimit.MaxLength = 14
        Me.txtSickBankLowerLimit.Name = "txtSickBankLowerLimit"
        Me.txtSickBankLowerLimit.RequiresAdditionalValidation = True
        Me.txtSickBankLowerLimit.SasForm = Me
        Me.txtSickBankLowerLimit.SearchImage = Global.JalnoRen.SasControls.SearchImages.Paper
        Me.txtSickBankLowerLimit.Size = New System.Drawing.Size(302, 22)
        Me.txtSickBankLowerLimit.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankLowerLimit.TabIndex = 6
        Me.txtSickBankLowerLimit.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankInitialBalance
        '
        Me.txtSickBankInitialBalance.DataFieldName = Global.NortaNix.SU.Fields.SckBnkInlBlnc
        Me.txtSickBankInitialBalance.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankInitialBalance.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtSickBankInitialBalance.FieldSequence = CType(5, Short)
        Me.txtSickBankInitialBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankInitialBalance.LabelText = "Sick Bank Initial Balance"
        Me.txtSickBankInitialBalance.Location = New System.Drawing.Point(12, 110)
        Me.txtSickBankInitialBalance.MaxLength = 14
        Me.txtSickBankInitialBalance.Name = "txtSickBankInitialBalance"
        Me.txtSickBankInitialBalance.SasForm = Me
        Me.txtSickBankInitialBalance.SearchImage = Global.JalnoRen.SasControls.SearchImages.Paper
        Me.txtSickBankInitialBalance.Size = New System.Drawing.Size(302, 22)
        Me.txtSickBankInitialBalance.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankInitialBalance.TabIndex = 5
        Me.txtSickBankInitialBalance.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankEndingDate
        '
        Me.txtSickBankEndingDate.DataFieldName = Global.NortaNix.SU.Fields.SckBnkEndDt
        Me.txtSickBankEndingDate.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankEndingDate.FieldSequence = CType(4, Short)
        Me.txtSickBankEndingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankEndingDate.LabelText = "Sick Bank Ending Date"
        Me.txtSickBankEndingDate.Location = New System.Drawing.Point(314, 87)
        Me.txtSickBankEndingDate.Name = "txtSickBankEndingDate"
        Me.txtSickBankEndingDate.RequiresAdditionalValidation = True
        Me.txtSickBankEndingDate.SasForm = Me
        Me.txtSickBankEndingDate.Size = New System.Drawing.Size(290, 23)
        Me.txtSickBankEndingDate.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankEndingDate.TabIndex = 4
        Me.txtSickBankEndingDate.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankStartingDate
        '
        Me.txtSickBankStartingDate.DataFieldName = Global.NortaNix.SU.Fields.SckBnkStrtDt
        Me.txtSickBankStartingDate.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankStartingDate.FieldSequence = CType(3, Short)
        Me.txtSickBankStartingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankStartingDate.LabelText = "Sick Bank Starting Date"
        Me.txtSickBankStartingDate.Location = New System.Drawing.Point(12, 87)
        Me.txtSickBankStartingDate.Name = "txtSickBankStartingDate"
        Me.txtSickBankStartingDate.RequiresAdditionalValidation = True
        Me.txtSickBankStartingDate.SasForm = Me
        Me.txtSickBankStartingDate.Size = New System.Drawing.Size(284, 23)
        Me.txtSickBankStartingDate.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankStartingDate.TabIndex = 3
        Me.txtSickBankStartingDate.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtMainLeaveKey
        '
        Me.txtMainLeaveKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMainLeaveKey.DataFieldName = Global.NortaNix.SU.Fields.MainLvKy
        Me.txtMainLeaveKey.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtMainLeaveKey.EditType = JalnoRen.SasControls.EditTypes.ComboBox
        Me.txtMainLeaveKey.FieldSequence = CType(2, Short)
        Me.txtMainLeaveKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMainLeaveKey.LabelText = "Main Leave ID"
        Me.txtMainLeaveKey.Location = New System.Drawing.Point(12, 63)
        Me.txtMainLeaveKey.MaxLength = 10
        Me.txtMainLeaveKey.Name = "txtMainLeaveKey"
        Me.txtMainLeaveKey.Required = True
        Me.txtMainLeaveKey.SasForm = Me
        Me.txtMainLeaveKey.Size = New System.Drawing.Size(327, 24)
        Me.txtMainLeaveKey.SuDataControl = Me.dcMainDataControl
        Me.txtMainLeaveKey.TabIndex = 2
        Me.txtMainLeaveKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtMainLeaveKey.txtEntryValue = CType(resources.GetObject("txtMainLeaveKey.txtEntryValue"), Object)
        '
        'txtSickBankDescription
        '
        Me.txtSickBankDescription.DataFieldName = Global.NortaNix.SU.Fields.SckBnkDscrptn
        Me.txtSickBankDescription.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankDescription.FieldSequence = CType(1, Short)
        Me.txtSickBankDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankDescription.LabelText = "Sick Bank Description"
        Me.txtSickBankDescription.Location = New System.Drawing.Point(12, 41)
        Me.txtSickBankDescription.MaxLength = 30
        Me.txtSickBankDescription.Name = "txtSickBankDescription"
        Me.txtSickBankDescription.Required = True
        Me.txtSickBankDescription.SasForm = Me
        Me.txtSickBankDescription.SearchImage = Global.JalnoRen.SasControls.SearchImages.ImageMoney
        Me.txtSickBankDescription.Size = New System.Drawing.Size(386, 22)
        Me.txtSickBankDescription.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankDescription.TabIndex = 1
        Me.txtSickBankDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankID
        '
        Me.txtSickBankID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSickBankID.DataFieldName = Global.NortaNix.SU.Fields.SckBnkID
        Me.txtSickBankID.DataTableName = Global.NortaNix.SU.Tables.SckBnks
        Me.txtSickBankID.EditType = JalnoRen.SasControls.EditTypes.ComboBox
        Me.txtSickBankID.IDColumn = True
        Me.txtSickBankID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankID.LabelText = "Sick Bank ID"
        Me.txtSickBankID.Location = New System.Drawing.Point(12, 17)
        Me.txtSickBankID.MaxLength = 10
        Me.txtSickBankID.Name = "txtSickBankID"
        Me.txtSickBankID.SasForm = Me
        Me.txtSickBankID.SearchImage = Global.JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtSickBankID.SearchPerform = False
        Me.txtSickBankID.Size = New System.Drawing.Size(347, 24)
        Me.txtSickBankID.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankID.TabIndex = 0
        Me.txtSickBankID.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtSickBankID.txtEntryValue = CType(resources.GetObject("txtSickBankID.txtEntryValue"), Object)
        '
        'tpDeposits
        '
        Me.tpDeposits.Controls.Add(Me.grdDeposits)
        Me.tpDeposits.Location = New System.Drawing.Point(1, 23)
        Me.tpDeposits.Name = "tpDeposits"
        Me.tpDeposits.Size = New System.Drawing.Size(623, 320)
        '
        'grdDeposits
        '
        Me.grdDeposits.AllowFiltering = True
        Me.grdDeposits.BatchKeyFieldName = Global.NortaNix.SU.Fields.SckBnkKy
        Me.grdDeposits.DataView = Nothing
        Me.grdDeposits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeposits.Editable = JalnoRen.SasControls.GridEditOptions.AllowUpdate
        Me.grdDeposits.EditableGrid = False
        Me.grdDeposits.ImageList = Me.imgList
        Me.grdDeposits.Location = New System.Drawing.Point(0, 0)
        Me.grdDeposits.Name = "grdDeposits"
        Me.grdDeposits.OverrideHelpTopic = "CSH-HR_Sick_Banks_Deposit_Information_List.htm"
        Me.grdDeposits.Size = New System.Drawing.Size(623, 320)
        Me.grdDeposits.SuDataControl = Me.dcDeposits
        Me.grdDeposits.TabIndex = 0
        '
        'dcDeposits
        '
        Me.dcDeposits.AllowSaveAs = False
        Me.dcDeposits.BatchKeyName = Global.NortaNix.SU.Fields.SckBnkLnkKy
        Me.dcDeposits.DataGroup = "Deposits"
        Me.dcDeposits.DataOption = Global.JalnoRen.SasControls.DataOptions.Search
        Me.dcDeposits.IgnoreSave = True
        Me.dcDeposits.MainDataGroup = "Deposits"
        Me.dcDeposits.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.SickBanksDepositsSearch
        Me.dcDeposits.SuDataControl = Me.dcMainDataControl
        '
        'tpWithdrawals
        '
        Me.tpWithdrawals.Controls.Add(Me.grdWithdrawals)
        Me.tpWithdrawals.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpWithdrawals.Name = "tpWithdrawals"
        Me.tpWithdrawals.Size = New System.Drawing.Size(623, 320)
        '
        'grdWithdrawals
        '
        Me.grdWithdrawals.AllowFiltering = True
        Me.grdWithdrawals.BatchKeyFieldName = Global.NortaNix.SU.Fields.SckBnkKy
        Me.grdWithdrawals.DataTableName = Global.NortaNix.SU.Tables.SckBnkWthdrwls
        Me.grdWithdrawals.DataView = Nothing
        Me.grdWithdrawals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWithdrawals.Editable = JalnoRen.SasControls.GridEditOptions.AllowUpdate
        Me.grdWithdrawals.EditableGrid = False
        Me.grdWithdrawals.ImageList = Me.imgList
        Me.grdWithdrawals.Location = New System.Drawing.Point(0, 0)
        Me.grdWithdrawals.Name = "grdWithdrawals"
        Me.grdWithdrawals.OverrideHelpTopic = "CSH-HR_Sick_Banks_Withdrawal_Information_List.htm"
        Me.grdWithdrawals.Size = New System.Drawing.Size(623, 320)
        Me.grdWithdrawals.SuDataControl = Me.dcWithdrawals
        Me.grdWithdrawals.TabIndex = 0
        '
        'dcWithdrawals
        '
        Me.dcWithdrawals.AllowSaveAs = False
        Me.dcWithdrawals.BatchKeyName = Global.NortaNix.SU.Fields.SckBnkLnkKy
        Me.dcWithdrawals.DataGroup = "Withdrawals"
        Me.dcWithdrawals.DataOption = Global.JalnoRen.SasControls.DataOptions.Search
        Me.dcWithdrawals.IgnoreSave = True
        Me.dcWithdrawals.MainDataGroup = "Withdrawals"
        Me.dcWithdrawals.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.SickBanksWithdrawalsSearch
        Me.dcWithdrawals.SuDataControl = Me.dcMainDataControl
        '
        'tcSickBanks
        '
        Me.tcSickBanks.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcSickBanks.Controls.Add(Me.tpSickBanks)
        Me.tcSickBanks.Controls.Add(Me.tpDeposits)
        Me.tcSickBanks.Controls.Add(Me.tpWithdrawals)
        Me.tcSickBanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcSickBanks.Location = New System.Drawing.Point(0, 44)
        Me.tcSickBanks.Name = "tcSickBanks"
        Me.tcSickBanks.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcSickBanks.Size = New System.Drawing.Size(627, 346)
        Me.tcSickBanks.TabIndex = 0
        UltraTab12.Key = "SickBanks"
        UltraTab12.TabPage = Me.tpSickBanks
        UltraTab12.Text = "Sick Banks"
        UltraTab13.Key = "Deposits"
        UltraTab13.TabPage = Me.tpDeposits
        UltraTab13.Text = "Deposit Information"
        UltraTab14.Key = "Withdrawals"
        UltraTab14.TabPage = Me.tpWithdrawals
        UltraTab14.Text = "Withdrawal Information"
        Me.tcSickBanks.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab12, UltraTab13, UltraTab14})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(623, 320)
        '
        'frmHrSickBanks
        '
        Me.ClientSize = New System.Drawing.Size(627, 438)
        Me.Controls.Add(Me.tcSickBanks)
        Me.DescriptionFieldName = Global.NortaNix.SU.Fields.SckBnkDscrptn
        Me.IdFieldName = Global.NortaNix.SU.Fields.SckBnkID
        Me.KeyFieldName = Global.NortaNix.SU.Fields.SckBnkKy
        Me.Name = "frmHrSickBanks"
        Me.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.SickBanksSearch
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.SickBanks
        Me.SearchCaption = "Sick Banks Search"
        Me.ShowSearchBar = True
        Me.Sort = "SickBankID"
        Me.TabControl = Me.tcSickBanks
        Me.Text = "Sick Banks"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcSickBanks, 0)
        Me.tpSickBanks.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkCreatePayCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeposits.ResumeLayout(False)
        CType(Me.grdDeposits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWithdrawals.ResumeLayout(False)
        CType(Me.grdWithdrawals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcSickBanks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcSickBanks.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtSickBankDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSickBankID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtMainLeaveKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSickBankEndingDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtSickBankStartingDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtSickBankLowerLimit As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSickBankInitialBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSickBankDepositMaximum As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSickBankDepositMinimum As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSickBankUpperLimit As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSickBankWithdrawalMaximum As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSickBankWithdrawalMinimum As JalnoRen.SasControls.SUEntry
    Friend WithEvents tcSickBanks As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpSickBanks As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpDeposits As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpWithdrawals As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdDeposits As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcDeposits As JalnoRen.SasControls.SuDataControl
    Friend WithEvents grdWithdrawals As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcWithdrawals As JalnoRen.SasControls.SuDataControl
    Friend WithEvents txtComments As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPostedBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTotalBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkCreatePayCode As JalnoRen.SasControls.SuCheckBox
End Class
