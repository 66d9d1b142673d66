Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors

Imports JalnoRen.SasControls
Imports System.ComponentModel
Imports System.Resources


Partial Class frmAp1099s2011
    Inherits frmApMaint

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAp1099s2011))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tp1099s = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtRecipientLine2 = New JalnoRen.SasControls.suFormEntry
        Me.txtBox17Text = New JalnoRen.SasControls.suFormEntry
        Me.txtBox18Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox16Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox15bAmount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox15aAmount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox14Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox13Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtYear = New System.Windows.Forms.TextBox
        Me.txtOrg = New JalnoRen.SasControls.suFormEntry
        Me.txtEIN = New JalnoRen.SasControls.suFormEntry
        Me.txtAddress = New JalnoRen.SasControls.suFormEntry
        Me.txtRecipientLine1 = New JalnoRen.SasControls.suFormEntry
        Me.txtControlNumber = New JalnoRen.SasControls.suFormComboEntry
        Me.chkBox9 = New JalnoRen.SasControls.SuCheckBox
        Me.chkSecondTIN = New JalnoRen.SasControls.SuCheckBox
        Me.txtBox10Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox8Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox7Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox6Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox5Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox4Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox3Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox2Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtBox1Amount = New JalnoRen.SasControls.suFormEntry
        Me.txtFederalID = New JalnoRen.SasControls.suFormEntry
        Me.pic1099 = New System.Windows.Forms.PictureBox
        Me.tpFile = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splFile = New JalnoRen.SasControls.suSplitter
        Me.panFileTop = New System.Windows.Forms.Panel
        Me.txtFileStateEmployerID = New JalnoRen.SasControls.SUEntry
        Me.dcFile = New JalnoRen.SasControls.SuDataControl
        Me.chkFileCombined = New JalnoRen.SasControls.SuCheckBox
        Me.chkFilePriorYear = New JalnoRen.SasControls.SuCheckBox
        Me.chkFileTest = New JalnoRen.SasControls.SuCheckBox
        Me.txtFileNameControl = New JalnoRen.SasControls.SUEntry
        Me.txtFileMinimum = New JalnoRen.SasControls.SUEntry
        Me.txtFileStateProvinceCode = New JalnoRen.SasControls.SuComboEntry
        Me.txtFileState = New JalnoRen.SasControls.SUEntry
        Me.chkFileLastFiling = New JalnoRen.SasControls.SuCheckBox
        Me.txtFileContactName = New JalnoRen.SasControls.SUEntry
        Me.txtFileControlCode = New JalnoRen.SasControls.SUEntry
        Me.txtFileEIN = New JalnoRen.SasControls.SUEntry
        Me.txtFileEmailAddress = New JalnoRen.SasControls.SUEntry
        Me.txtFileContactPhone = New JalnoRen.SasControls.SUEntry
        Me.txtFileZipCode = New JalnoRen.SasControls.SUEntry
        Me.txtFileCity = New JalnoRen.SasControls.SUEntry
        Me.txtFileMailingAddress = New JalnoRen.SasControls.SUEntry
        Me.txtFileCompanyNameContinuation = New JalnoRen.SasControls.SUEntry
        Me.txtFileCompanyName = New JalnoRen.SasControls.SUEntry
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.tsFileSelect = New System.Windows.Forms.ToolStrip
        Me.tsbFileSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbFileUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbFileClearAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.grdFileVendors = New JalnoRen.SasControls.SuGrid
        Me.tpPrint = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splPrint = New JalnoRen.SasControls.suSplitter
        Me.panPrint = New System.Windows.Forms.Panel
        Me.chkPrintInstructions = New JalnoRen.SasControls.SuCheckBox
        Me.dcPrint = New JalnoRen.SasControls.SuDataControl
        Me.txtMinimum = New JalnoRen.SasControls.SUEntry
        Me.txtMarginTop = New JalnoRen.SasControls.SUEntry
        Me.txtMarginLeft = New JalnoRen.SasControls.SUEntry
        Me.grpCopies = New System.Windows.Forms.GroupBox
        Me.txtCopyC = New JalnoRen.SasControls.SUEntry
        Me.txtCopyB = New JalnoRen.SasControls.SUEntry
        Me.txtCopy2 = New JalnoRen.SasControls.SUEntry
        Me.chkPreprintedForms = New JalnoRen.SasControls.SuCheckBox
        Me.txtReport = New JalnoRen.SasControls.SuComboEntry
        Me.pan1099Selection = New System.Windows.Forms.Panel
        Me.tsSelect = New System.Windows.Forms.ToolStrip
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbClearAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.grdVendors = New JalnoRen.SasControls.SuGrid
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.dlgReportToDisk = New System.Windows.Forms.SaveFileDialog
        Me.tp1099s.SuspendLayout()
        Me.panInner.SuspendLayout()
        CType(Me.chkBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSecondTIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic1099, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFile.SuspendLayout()
        Me.splFile.Panel1.SuspendLayout()
        Me.splFile.Panel2.SuspendLayout()
        Me.splFile.SuspendLayout()
        Me.panFileTop.SuspendLayout()
        CType(Me.chkFileCombined, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFilePriorYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFileTest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFileLastFiling, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.tsFileSelect.SuspendLayout()
        CType(Me.grdFileVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPrint.SuspendLayout()
        Me.splPrint.Panel1.SuspendLayout()
        Me.splPrint.Panel2.SuspendLayout()
        Me.splPrint.SuspendLayout()
        Me.panPrint.SuspendLayout()
        CType(Me.chkPrintInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCopies.SuspendLayout()
        CType(Me.chkPreprintedForms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan1099Selection.SuspendLayout()
        Me.tsSelect.SuspendLayout()
        CType(Me.grdVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "1099s"
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.All
        Me.dcMainDataControl.MainDataGroup = "1099s"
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
        'tp1099s
        '
        Me.tp1099s.Controls.Add(Me.panInner)
        Me.tp1099s.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp1099s.Name = "tp1099s"
        Me.tp1099s.Size = New System.Drawing.Size(1013, 512)
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(924, 483)
        Me.panInner.Controls.Add(Me.txtRecipientLine2)
        Me.panInner.Controls.Add(Me.txtBox17Text)
        Me.panInner.Controls.Add(Me.txtBox18Amount)
        Me.panInner.Controls.Add(Me.txtBox16Amount)
        Me.panInner.Controls.Add(Me.txtBox15bAmount)
        Me.panInner.Controls.Add(Me.txtBox15aAmount)
        Me.panInner.Controls.Add(Me.txtBox14Amount)
        Me.panInner.Controls.Add(Me.txtBox13Amount)
        Me.panInner.Controls.Add(Me.txtYear)
        Me.panInner.Controls.Add(Me.txtOrg)
        Me.panInner.Controls.Add(Me.txtEIN)
        Me.panInner.Controls.Add(Me.txtAddress)
        Me.panInner.Controls.Add(Me.txtRecipientLine1)
        Me.panInner.Controls.Add(Me.txtControlNumber)
        Me.panInner.Controls.Add(Me.chkBox9)
        Me.panInner.Controls.Add(Me.chkSecondTIN)
        Me.panInner.Controls.Add(Me.txtBox10Amount)
        Me.panInner.Controls.Add(Me.txtBox8Amount)
        Me.panInner.Controls.Add(Me.txtBox7Amount)
        Me.panInner.Controls.Add(Me.txtBox6Amount)
        Me.panInner.Controls.Add(Me.txtBox5Amount)
        Me.panInner.Controls.Add(Me.txtBox4Amount)
        Me.panInner.Controls.Add(Me.txtBox3Amount)
        Me.panInner.Controls.Add(Me.txtBox2Amount)
        Me.panInner.Controls.Add(Me.txtBox1Amount)
        Me.panInner.Controls.Add(Me.txtFederalID)
        Me.panInner.Controls.Add(Me.pic1099)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(1013, 512)
        Me.panInner.TabIndex = 0
        '
        'txtRecipientLine2
        '
        Me.txtRecipientLine2.BackColor = System.Drawing.Color.White
        Me.txtRecipientLine2.Editable = False
        Me.txtRecipientLine2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRecipientLine2.Location = New System.Drawing.Point(11, 246)
        Me.txtRecipientLine2.Name = "txtRecipientLine2"
        Me.txtRecipientLine2.SasForm = Me
        Me.txtRecipientLine2.Size = New System.Drawing.Size(402, 17)
        Me.txtRecipientLine2.TabIndex = 72
        Me.txtRecipientLine2.TabStop = False
        Me.txtRecipientLine2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRecipientLine2.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtRecipientLine2.TextBoxReadOnly = True
        '
        'txtBox17Text
        '
        Me.txtBox17Text.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox17Text.BackColor = System.Drawing.Color.White
        Me.txtBox17Text.DataFieldName = NortaNix.SU.Fields.OverrideAddress
        Me.txtBox17Text.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox17Text.Editable = False
        Me.txtBox17Text.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox17Text.Location = New System.Drawing.Point(607, 428)
        Me.txtBox17Text.MaxLength = 15
        Me.txtBox17Text.Name = "txtBox17Text"
        Me.txtBox17Text.SasForm = Me
        Me.txtBox17Text.Size = New System.Drawing.Size(173, 17)
        Me.txtBox17Text.SuDataControl = Me.dcMainDataControl
        Me.txtBox17Text.TabIndex = 17
        Me.txtBox17Text.TabStop = False
        Me.txtBox17Text.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox17Text.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox17Text.TextBoxReadOnly = True
        '
        'txtBox18Amount
        '
        Me.txtBox18Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox18Amount.AllowNegatives = False
        Me.txtBox18Amount.BackColor = System.Drawing.Color.White
        Me.txtBox18Amount.DataFieldName = NortaNix.SU.Fields.AdjustmentFlag
        Me.txtBox18Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox18Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox18Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox18Amount.Location = New System.Drawing.Point(804, 428)
        Me.txtBox18Amount.MaxLength = 14
        Me.txtBox18Amount.Name = "txtBox18Amount"
        Me.txtBox18Amount.SasForm = Me
        Me.txtBox18Amount.Size = New System.Drawing.Size(117, 17)
        Me.txtBox18Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox18Amount.TabIndex = 18
        Me.txtBox18Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox18Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox16Amount
        '
        Me.txtBox16Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox16Amount.AllowNegatives = False
        Me.txtBox16Amount.BackColor = System.Drawing.Color.White
        Me.txtBox16Amount.DataFieldName = NortaNix.SU.Fields.StateIncomeTaxAmount
        Me.txtBox16Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox16Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox16Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox16Amount.Location = New System.Drawing.Point(457, 428)
        Me.txtBox16Amount.MaxLength = 14
        Me.txtBox16Amount.Name = "txtBox16Amount"
        Me.txtBox16Amount.SasForm = Me
        Me.txtBox16Amount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox16Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox16Amount.TabIndex = 16
        Me.txtBox16Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox16Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox15bAmount
        '
        Me.txtBox15bAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox15bAmount.AllowNegatives = False
        Me.txtBox15bAmount.BackColor = System.Drawing.Color.White
        Me.txtBox15bAmount.DataFieldName = NortaNix.SU.Fields.StatePayersStateNumber
        Me.txtBox15bAmount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox15bAmount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox15bAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox15bAmount.Location = New System.Drawing.Point(246, 440)
        Me.txtBox15bAmount.MaxLength = 14
        Me.txtBox15bAmount.Name = "txtBox15bAmount"
        Me.txtBox15bAmount.SasForm = Me
        Me.txtBox15bAmount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox15bAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox15bAmount.TabIndex = 15
        Me.txtBox15bAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox15bAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox15aAmount
        '
        Me.txtBox15aAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox15aAmount.AllowNegatives = False
        Me.txtBox15aAmount.BackColor = System.Drawing.Color.White
        Me.txtBox15aAmount.DataFieldName = NortaNix.SU.Fields.StatePayerNumber
        Me.txtBox15aAmount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox15aAmount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox15aAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox15aAmount.Location = New System.Drawing.Point(32, 440)
        Me.txtBox15aAmount.MaxLength = 14
        Me.txtBox15aAmount.Name = "txtBox15aAmount"
        Me.txtBox15aAmount.SasForm = Me
        Me.txtBox15aAmount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox15aAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox15aAmount.TabIndex = 14
        Me.txtBox15aAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox15aAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox14Amount
        '
        Me.txtBox14Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox14Amount.AllowNegatives = False
        Me.txtBox14Amount.BackColor = System.Drawing.Color.White
        Me.txtBox14Amount.DataFieldName = NortaNix.SU.Fields.SpecialDataEntries
        Me.txtBox14Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox14Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox14Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox14Amount.Location = New System.Drawing.Point(638, 390)
        Me.txtBox14Amount.MaxLength = 14
        Me.txtBox14Amount.Name = "txtBox14Amount"
        Me.txtBox14Amount.SasForm = Me
        Me.txtBox14Amount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox14Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox14Amount.TabIndex = 13
        Me.txtBox14Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox14Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox13Amount
        '
        Me.txtBox13Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox13Amount.AllowNegatives = False
        Me.txtBox13Amount.BackColor = System.Drawing.Color.White
        Me.txtBox13Amount.DataFieldName = NortaNix.SU.Fields.StateIncomeTaxWithheld
        Me.txtBox13Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox13Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox13Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox13Amount.Location = New System.Drawing.Point(457, 390)
        Me.txtBox13Amount.MaxLength = 14
        Me.txtBox13Amount.Name = "txtBox13Amount"
        Me.txtBox13Amount.SasForm = Me
        Me.txtBox13Amount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox13Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox13Amount.TabIndex = 12
        Me.txtBox13Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox13Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtYear
        '
        Me.txtYear.BackColor = System.Drawing.Color.White
        Me.txtYear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtYear.Font = New System.Drawing.Font("Times New Roman", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYear.Location = New System.Drawing.Point(638, 33)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.ReadOnly = True
        Me.txtYear.Size = New System.Drawing.Size(68, 34)
        Me.txtYear.TabIndex = 71
        Me.txtYear.TabStop = False
        Me.txtYear.Text = "2011"
        '
        'txtOrg
        '
        Me.txtOrg.BackColor = System.Drawing.Color.White
        Me.txtOrg.Editable = False
        Me.txtOrg.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOrg.Location = New System.Drawing.Point(11, 23)
        Me.txtOrg.MultiLine = True
        Me.txtOrg.Name = "txtOrg"
        Me.txtOrg.SasForm = Me
        Me.txtOrg.Size = New System.Drawing.Size(413, 112)
        Me.txtOrg.TabIndex = 19
        Me.txtOrg.TabStop = False
        Me.txtOrg.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrg.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtOrg.TextBoxReadOnly = True
        '
        'txtEIN
        '
        Me.txtEIN.BackColor = System.Drawing.Color.White
        Me.txtEIN.Editable = False
        Me.txtEIN.EditType = JalnoRen.SasControls.EditTypes.FedIDNumber
        Me.txtEIN.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN.Location = New System.Drawing.Point(11, 182)
        Me.txtEIN.Name = "txtEIN"
        Me.txtEIN.SasForm = Me
        Me.txtEIN.Size = New System.Drawing.Size(173, 17)
        Me.txtEIN.TabIndex = 20
        Me.txtEIN.TabStop = False
        Me.txtEIN.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN.TextBoxReadOnly = True
        '
        'txtAddress
        '
        Me.txtAddress.BackColor = System.Drawing.Color.White
        Me.txtAddress.Editable = False
        Me.txtAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress.Location = New System.Drawing.Point(11, 292)
        Me.txtAddress.MultiLine = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.SasForm = Me
        Me.txtAddress.Size = New System.Drawing.Size(413, 63)
        Me.txtAddress.TabIndex = 23
        Me.txtAddress.TabStop = False
        Me.txtAddress.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddress.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress.TextBoxReadOnly = True
        '
        'txtRecipientLine1
        '
        Me.txtRecipientLine1.BackColor = System.Drawing.Color.White
        Me.txtRecipientLine1.Editable = False
        Me.txtRecipientLine1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRecipientLine1.Location = New System.Drawing.Point(11, 229)
        Me.txtRecipientLine1.Name = "txtRecipientLine1"
        Me.txtRecipientLine1.SasForm = Me
        Me.txtRecipientLine1.Size = New System.Drawing.Size(402, 17)
        Me.txtRecipientLine1.TabIndex = 22
        Me.txtRecipientLine1.TabStop = False
        Me.txtRecipientLine1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRecipientLine1.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtRecipientLine1.TextBoxReadOnly = True
        '
        'txtControlNumber
        '
        Me.txtControlNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtControlNumber.DataFieldName = NortaNix.SU.Fields.ControlNumber1099
        Me.txtControlNumber.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtControlNumber.EditType = JalnoRen.SasControls.EditTypes.AlphaNumber
        Me.txtControlNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtControlNumber.Location = New System.Drawing.Point(11, 380)
        Me.txtControlNumber.Name = "txtControlNumber"
        Me.txtControlNumber.OverrideSearchTitle = "Vendor ID Search"
        Me.txtControlNumber.SasForm = Me
        Me.txtControlNumber.Size = New System.Drawing.Size(161, 23)
        Me.txtControlNumber.SuDataControl = Me.dcMainDataControl
        Me.txtControlNumber.TabIndex = 0
        Me.txtControlNumber.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtControlNumber.txtEntryValue = CType(resources.GetObject("txtControlNumber.txtEntryValue"), Object)
        '
        'chkBox9
        '
        Me.chkBox9.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.chkBox9.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBox9.DataFieldName = NortaNix.SU.Fields.AllocatedTipsNumber
        Me.chkBox9.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.chkBox9.InSystemDataChangeFunctions = False
        Me.chkBox9.Location = New System.Drawing.Point(582, 305)
        Me.chkBox9.Name = "chkBox9"
        Me.chkBox9.Size = New System.Drawing.Size(16, 16)
        Me.chkBox9.SuDataControl = Me.dcMainDataControl
        Me.chkBox9.TabIndex = 10
        '
        'chkSecondTIN
        '
        Me.chkSecondTIN.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.chkSecondTIN.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSecondTIN.DataFieldName = NortaNix.SU.Fields.SecondTINNotice
        Me.chkSecondTIN.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.chkSecondTIN.InSystemDataChangeFunctions = False
        Me.chkSecondTIN.Location = New System.Drawing.Point(386, 387)
        Me.chkSecondTIN.Name = "chkSecondTIN"
        Me.chkSecondTIN.Size = New System.Drawing.Size(16, 16)
        Me.chkSecondTIN.SuDataControl = Me.dcMainDataControl
        Me.chkSecondTIN.TabIndex = 1
        '
        'txtBox10Amount
        '
        Me.txtBox10Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox10Amount.AllowNegatives = False
        Me.txtBox10Amount.BackColor = System.Drawing.Color.White
        Me.txtBox10Amount.DataFieldName = NortaNix.SU.Fields.ProceedsHealthInsuranceAmount
        Me.txtBox10Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox10Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox10Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox10Amount.Location = New System.Drawing.Point(638, 304)
        Me.txtBox10Amount.MaxLength = 14
        Me.txtBox10Amount.Name = "txtBox10Amount"
        Me.txtBox10Amount.SasForm = Me
        Me.txtBox10Amount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox10Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox10Amount.TabIndex = 11
        Me.txtBox10Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox10Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox8Amount
        '
        Me.txtBox8Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox8Amount.AllowNegatives = False
        Me.txtBox8Amount.BackColor = System.Drawing.Color.White
        Me.txtBox8Amount.DataFieldName = NortaNix.SU.Fields.SalesLessThanConsumerAmount
        Me.txtBox8Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox8Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox8Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox8Amount.Location = New System.Drawing.Point(638, 252)
        Me.txtBox8Amount.MaxLength = 14
        Me.txtBox8Amount.Name = "txtBox8Amount"
        Me.txtBox8Amount.SasForm = Me
        Me.txtBox8Amount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox8Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox8Amount.TabIndex = 9
        Me.txtBox8Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox8Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox7Amount
        '
        Me.txtBox7Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox7Amount.AllowNegatives = False
        Me.txtBox7Amount.BackColor = System.Drawing.Color.White
        Me.txtBox7Amount.DataFieldName = NortaNix.SU.Fields.NonEmployeeCompensationAmount
        Me.txtBox7Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox7Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox7Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox7Amount.Location = New System.Drawing.Point(457, 252)
        Me.txtBox7Amount.MaxLength = 14
        Me.txtBox7Amount.Name = "txtBox7Amount"
        Me.txtBox7Amount.SasForm = Me
        Me.txtBox7Amount.Size = New System.Drawing.Size(141, 17)
        Me.txtBox7Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox7Amount.TabIndex = 8
        Me.txtBox7Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox7Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox6Amount
        '
        Me.txtBox6Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox6Amount.AllowNegatives = False
        Me.txtBox6Amount.BackColor = System.Drawing.Color.White
        Me.txtBox6Amount.DataFieldName = NortaNix.SU.Fields.ProceedsBoardOfDirectorsAmount
        Me.txtBox6Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox6Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox6Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox6Amount.Location = New System.Drawing.Point(638, 182)
        Me.txtBox6Amount.MaxLength = 14
        Me.txtBox6Amount.Name = "txtBox6Amount"
        Me.txtBox6Amount.SasForm = Me
        Me.txtBox6Amount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox6Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox6Amount.TabIndex = 7
        Me.txtBox6Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox6Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox5Amount
        '
        Me.txtBox5Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox5Amount.AllowNegatives = False
        Me.txtBox5Amount.BackColor = System.Drawing.Color.White
        Me.txtBox5Amount.DataFieldName = NortaNix.SU.Fields.FishPurchasesAmount
        Me.txtBox5Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox5Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox5Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5Amount.Location = New System.Drawing.Point(457, 182)
        Me.txtBox5Amount.MaxLength = 14
        Me.txtBox5Amount.Name = "txtBox5Amount"
        Me.txtBox5Amount.SasForm = Me
        Me.txtBox5Amount.Size = New System.Drawing.Size(141, 17)
        Me.txtBox5Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox5Amount.TabIndex = 6
        Me.txtBox5Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox4Amount
        '
        Me.txtBox4Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox4Amount.AllowNegatives = False
        Me.txtBox4Amount.BackColor = System.Drawing.Color.White
        Me.txtBox4Amount.DataFieldName = NortaNix.SU.Fields.BackupWithheldAmount
        Me.txtBox4Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox4Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox4Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox4Amount.Location = New System.Drawing.Point(638, 126)
        Me.txtBox4Amount.MaxLength = 14
        Me.txtBox4Amount.Name = "txtBox4Amount"
        Me.txtBox4Amount.SasForm = Me
        Me.txtBox4Amount.Size = New System.Drawing.Size(140, 17)
        Me.txtBox4Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox4Amount.TabIndex = 5
        Me.txtBox4Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox4Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox3Amount
        '
        Me.txtBox3Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox3Amount.AllowNegatives = False
        Me.txtBox3Amount.BackColor = System.Drawing.Color.White
        Me.txtBox3Amount.DataFieldName = NortaNix.SU.Fields.OtherIncomeAmount
        Me.txtBox3Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox3Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox3Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox3Amount.Location = New System.Drawing.Point(457, 126)
        Me.txtBox3Amount.MaxLength = 14
        Me.txtBox3Amount.Name = "txtBox3Amount"
        Me.txtBox3Amount.SasForm = Me
        Me.txtBox3Amount.Size = New System.Drawing.Size(141, 17)
        Me.txtBox3Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox3Amount.TabIndex = 4
        Me.txtBox3Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox3Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox2Amount
        '
        Me.txtBox2Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox2Amount.AllowNegatives = False
        Me.txtBox2Amount.BackColor = System.Drawing.Color.White
        Me.txtBox2Amount.DataFieldName = NortaNix.SU.Fields.RoyaltiesAmount
        Me.txtBox2Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox2Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox2Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox2Amount.Location = New System.Drawing.Point(457, 83)
        Me.txtBox2Amount.MaxLength = 14
        Me.txtBox2Amount.Name = "txtBox2Amount"
        Me.txtBox2Amount.SasForm = Me
        Me.txtBox2Amount.Size = New System.Drawing.Size(141, 17)
        Me.txtBox2Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox2Amount.TabIndex = 3
        Me.txtBox2Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox2Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox1Amount
        '
        Me.txtBox1Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtBox1Amount.AllowNegatives = False
        Me.txtBox1Amount.BackColor = System.Drawing.Color.White
        Me.txtBox1Amount.DataFieldName = NortaNix.SU.Fields.RentAmount
        Me.txtBox1Amount.DataTableName = NortaNix.SU.Tables.Data1099s
        Me.txtBox1Amount.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtBox1Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox1Amount.Location = New System.Drawing.Point(457, 33)
        Me.txtBox1Amount.MaxLength = 14
        Me.txtBox1Amount.Name = "txtBox1Amount"
        Me.txtBox1Amount.SasForm = Me
        Me.txtBox1Amount.Size = New System.Drawing.Size(141, 17)
        Me.txtBox1Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox1Amount.TabIndex = 2
        Me.txtBox1Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox1Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtFederalID
        '
        Me.txtFederalID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.txtFederalID.BackColor = System.Drawing.Color.White
        Me.txtFederalID.DataFieldName = NortaNix.SU.Fields.EmployerIDNumber
        Me.txtFederalID.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtFederalID.Editable = False
        Me.txtFederalID.EditType = JalnoRen.SasControls.EditTypes.TaxIDNumber
        Me.txtFederalID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFederalID.Location = New System.Drawing.Point(229, 182)
        Me.txtFederalID.MaxLength = 11
        Me.txtFederalID.Name = "txtFederalID"
        Me.txtFederalID.SasForm = Me
        Me.txtFederalID.Size = New System.Drawing.Size(173, 17)
        Me.txtFederalID.SuDataControl = Me.dcMainDataControl
        Me.txtFederalID.TabIndex = 21
        Me.txtFederalID.TabStop = False
        Me.txtFederalID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFederalID.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtFederalID.TextBoxReadOnly = True
        '
        'pic1099
        '
        Me.pic1099.BackgroundImage = CType(resources.GetObject("pic1099.BackgroundImage"), System.Drawing.Image)
        Me.pic1099.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic1099.Location = New System.Drawing.Point(-1, 0)
        Me.pic1099.Name = "pic1099"
        Me.pic1099.Size = New System.Drawing.Size(924, 482)
        Me.pic1099.TabIndex = 0
        Me.pic1099.TabStop = False
        '
        'tpFile
        '
        Me.tpFile.Controls.Add(Me.splFile)
        Me.tpFile.Location = New System.Drawing.Point(1, 23)
        Me.tpFile.Name = "tpFile"
        Me.tpFile.Size = New System.Drawing.Size(1013, 512)
        '
        'splFile
        '
        Me.splFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFile.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splFile.Location = New System.Drawing.Point(0, 0)
        Me.splFile.Name = "splFile"
        Me.splFile.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splFile.Panel1
        '
        Me.splFile.Panel1.Controls.Add(Me.panFileTop)
        '
        'splFile.Panel2
        '
        Me.splFile.Panel2.Controls.Add(Me.Panel2)
        Me.splFile.Size = New System.Drawing.Size(1013, 512)
        Me.splFile.SplitterDistance = 253
        Me.splFile.TabIndex = 0
        Me.splFile.TabStop = False
        '
        'panFileTop
        '
        Me.panFileTop.AutoScroll = True
        Me.panFileTop.Controls.Add(Me.txtFileStateEmployerID)
        Me.panFileTop.Controls.Add(Me.chkFileCombined)
        Me.panFileTop.Controls.Add(Me.chkFilePriorYear)
        Me.panFileTop.Controls.Add(Me.chkFileTest)
        Me.panFileTop.Controls.Add(Me.txtFileNameControl)
        Me.panFileTop.Controls.Add(Me.txtFileMinimum)
        Me.panFileTop.Controls.Add(Me.txtFileStateProvinceCode)
        Me.panFileTop.Controls.Add(Me.txtFileState)
        Me.panFileTop.Controls.Add(Me.chkFileLastFiling)
        Me.panFileTop.Controls.Add(Me.txtFileContactName)
        Me.panFileTop.Controls.Add(Me.txtFileControlCode)
        Me.panFileTop.Controls.Add(Me.txtFileEIN)
        Me.panFileTop.Controls.Add(Me.txtFileEmailAddress)
        Me.panFileTop.Controls.Add(Me.txtFileContactPhone)
        Me.panFileTop.Controls.Add(Me.txtFileZipCode)
        Me.panFileTop.Controls.Add(Me.txtFileCity)
        Me.panFileTop.Controls.Add(Me.txtFileMailingAddress)
        Me.panFileTop.Controls.Add(Me.txtFileCompanyNameContinuation)
        Me.panFileTop.Controls.Add(Me.txtFileCompanyName)
        Me.panFileTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panFileTop.Location = New System.Drawing.Point(0, 0)
        Me.panFileTop.Name = "panFileTop"
        Me.panFileTop.Size = New System.Drawing.Size(1009, 249)
        Me.panFileTop.TabIndex = 0
        '
        'txtFileStateEmployerID
        '
        Me.txtFileStateEmployerID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileStateEmployerID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileStateEmployerID.Editable = False
        Me.txtFileStateEmployerID.IgnoreAddNew = True
        Me.txtFileStateEmployerID.IgnoreEdit = True
        Me.txtFileStateEmployerID.IgnoreSave = True
        Me.txtFileStateEmployerID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileStateEmployerID.LabelText = "State Employer ID Number"
        Me.txtFileStateEmployerID.Location = New System.Drawing.Point(580, 191)
        Me.txtFileStateEmployerID.MaxLength = 9
        Me.txtFileStateEmployerID.Name = "txtFileStateEmployerID"
        Me.txtFileStateEmployerID.SasForm = Me
        Me.txtFileStateEmployerID.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileStateEmployerID.Size = New System.Drawing.Size(291, 22)
        Me.txtFileStateEmployerID.SuDataControl = Me.dcFile
        Me.txtFileStateEmployerID.TabIndex = 18
        Me.txtFileStateEmployerID.TabStop = False
        Me.txtFileStateEmployerID.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtFileStateEmployerID.TextBoxReadOnly = True
        Me.txtFileStateEmployerID.ValidationMask = "0123456789"
        '
        'dcFile
        '
        Me.dcFile.DataGroup = "File"
        Me.dcFile.DataOption = JalnoRen.SasControls.DataOptions.Manual
        Me.dcFile.MainDataGroup = "File"
        Me.dcFile.RedisplayAfterSave = False
        Me.dcFile.SuDataControl = Me.dcMainDataControl
        '
        'chkFileCombined
        '
        Me.chkFileCombined.IgnoreAddNew = True
        Me.chkFileCombined.IgnoreEdit = True
        Me.chkFileCombined.IgnoreSave = True
        Me.chkFileCombined.InSystemDataChangeFunctions = False
        Me.chkFileCombined.Location = New System.Drawing.Point(580, 147)
        Me.chkFileCombined.Name = "chkFileCombined"
        Me.chkFileCombined.Size = New System.Drawing.Size(193, 20)
        Me.chkFileCombined.SuDataControl = Me.dcFile
        Me.chkFileCombined.TabIndex = 16
        Me.chkFileCombined.Text = "Combined Federal and State"
        '
        'chkFilePriorYear
        '
        Me.chkFilePriorYear.IgnoreAddNew = True
        Me.chkFilePriorYear.IgnoreEdit = True
        Me.chkFilePriorYear.IgnoreSave = True
        Me.chkFilePriorYear.InSystemDataChangeFunctions = False
        Me.chkFilePriorYear.Location = New System.Drawing.Point(580, 127)
        Me.chkFilePriorYear.Name = "chkFilePriorYear"
        Me.chkFilePriorYear.Size = New System.Drawing.Size(193, 20)
        Me.chkFilePriorYear.SuDataControl = Me.dcFile
        Me.chkFilePriorYear.TabIndex = 15
        Me.chkFilePriorYear.Text = "Prior Year Data"
        '
        'chkFileTest
        '
        Me.chkFileTest.IgnoreAddNew = True
        Me.chkFileTest.IgnoreEdit = True
        Me.chkFileTest.IgnoreSave = True
        Me.chkFileTest.InSystemDataChangeFunctions = False
        Me.chkFileTest.Location = New System.Drawing.Point(580, 107)
        Me.chkFileTest.Name = "chkFileTest"
        Me.chkFileTest.Size = New System.Drawing.Size(193, 20)
        Me.chkFileTest.SuDataControl = Me.dcFile
        Me.chkFileTest.TabIndex = 14
        Me.chkFileTest.Text = "Test File"
        '
        'txtFileNameControl
        '
        Me.txtFileNameControl.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileNameControl.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileNameControl.IgnoreAddNew = True
        Me.txtFileNameControl.IgnoreEdit = True
        Me.txtFileNameControl.IgnoreSave = True
        Me.txtFileNameControl.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileNameControl.LabelText = "Name Control"
        Me.txtFileNameControl.Location = New System.Drawing.Point(580, 43)
        Me.txtFileNameControl.MaxLength = 4
        Me.txtFileNameControl.Name = "txtFileNameControl"
        Me.txtFileNameControl.SasForm = Me
        Me.txtFileNameControl.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileNameControl.Size = New System.Drawing.Size(250, 22)
        Me.txtFileNameControl.SuDataControl = Me.dcFile
        Me.txtFileNameControl.TabIndex = 11
        Me.txtFileNameControl.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtFileNameControl.ValidationMask = "ABCDEFGHIJKLMNOPQRSTUVWXYZ&-"
        '
        'txtFileMinimum
        '
        Me.txtFileMinimum.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileMinimum.AllowNegatives = False
        Me.txtFileMinimum.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileMinimum.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtFileMinimum.IgnoreAddNew = True
        Me.txtFileMinimum.IgnoreEdit = True
        Me.txtFileMinimum.IgnoreSave = True
        Me.txtFileMinimum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileMinimum.LabelText = "Minimum to Report"
        Me.txtFileMinimum.Location = New System.Drawing.Point(580, 65)
        Me.txtFileMinimum.MaxLength = 6
        Me.txtFileMinimum.Name = "txtFileMinimum"
        Me.txtFileMinimum.Required = True
        Me.txtFileMinimum.SasForm = Me
        Me.txtFileMinimum.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileMinimum.Size = New System.Drawing.Size(271, 22)
        Me.txtFileMinimum.SuDataControl = Me.dcFile
        Me.txtFileMinimum.TabIndex = 12
        Me.txtFileMinimum.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtFileStateProvinceCode
        '
        Me.txtFileStateProvinceCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileStateProvinceCode.DataFieldName = NortaNix.SU.Fields.StateProvinceCode
        Me.txtFileStateProvinceCode.Editable = False
        Me.txtFileStateProvinceCode.IgnoreAddNew = True
        Me.txtFileStateProvinceCode.IgnoreEdit = True
        Me.txtFileStateProvinceCode.IgnoreSave = True
        Me.txtFileStateProvinceCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileStateProvinceCode.LabelText = "State to Report"
        Me.txtFileStateProvinceCode.Location = New System.Drawing.Point(580, 167)
        Me.txtFileStateProvinceCode.MaxLength = 10
        Me.txtFileStateProvinceCode.Name = "txtFileStateProvinceCode"
        Me.txtFileStateProvinceCode.Required = True
        Me.txtFileStateProvinceCode.SasForm = Me
        Me.txtFileStateProvinceCode.SearchAddButton = False
        Me.txtFileStateProvinceCode.SearchEditButton = False
        Me.txtFileStateProvinceCode.Size = New System.Drawing.Size(250, 24)
        Me.txtFileStateProvinceCode.SuDataControl = Me.dcFile
        Me.txtFileStateProvinceCode.TabIndex = 17
        Me.txtFileStateProvinceCode.TabStop = False
        Me.txtFileStateProvinceCode.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtFileStateProvinceCode.TextBoxReadOnly = True
        Me.txtFileStateProvinceCode.txtEntryValue = CType(resources.GetObject("txtFileStateProvinceCode.txtEntryValue"), Object)
        '
        'txtFileState
        '
        Me.txtFileState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileState.DataFieldName = NortaNix.SU.Fields.StateCode
        Me.txtFileState.Editable = False
        Me.txtFileState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileState.LabelText = "State"
        Me.txtFileState.Location = New System.Drawing.Point(360, 91)
        Me.txtFileState.MaxLength = 22
        Me.txtFileState.Name = "txtFileState"
        Me.txtFileState.SasForm = Me
        Me.txtFileState.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileState.Size = New System.Drawing.Size(95, 22)
        Me.txtFileState.SuDataControl = Me.dcFile
        Me.txtFileState.TabIndex = 4
        Me.txtFileState.TabStop = False
        Me.txtFileState.TextBoxLocation = New System.Drawing.Point(40, 0)
        Me.txtFileState.TextBoxReadOnly = True
        '
        'chkFileLastFiling
        '
        Me.chkFileLastFiling.IgnoreAddNew = True
        Me.chkFileLastFiling.IgnoreEdit = True
        Me.chkFileLastFiling.IgnoreSave = True
        Me.chkFileLastFiling.InSystemDataChangeFunctions = False
        Me.chkFileLastFiling.Location = New System.Drawing.Point(580, 87)
        Me.chkFileLastFiling.Name = "chkFileLastFiling"
        Me.chkFileLastFiling.Size = New System.Drawing.Size(193, 20)
        Me.chkFileLastFiling.SuDataControl = Me.dcFile
        Me.chkFileLastFiling.TabIndex = 13
        Me.chkFileLastFiling.Text = "Last Filing"
        '
        'txtFileContactName
        '
        Me.txtFileContactName.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileContactName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileContactName.DataFieldName = NortaNix.SU.Fields.MasterTransmitterEmployeeName
        Me.txtFileContactName.IgnoreAddNew = True
        Me.txtFileContactName.IgnoreEdit = True
        Me.txtFileContactName.IgnoreSave = True
        Me.txtFileContactName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileContactName.LabelText = "Contact Name"
        Me.txtFileContactName.Location = New System.Drawing.Point(19, 135)
        Me.txtFileContactName.MaxLength = 40
        Me.txtFileContactName.Name = "txtFileContactName"
        Me.txtFileContactName.Required = True
        Me.txtFileContactName.SasForm = Me
        Me.txtFileContactName.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileContactName.Size = New System.Drawing.Size(508, 22)
        Me.txtFileContactName.SuDataControl = Me.dcFile
        Me.txtFileContactName.TabIndex = 6
        Me.txtFileContactName.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFileControlCode
        '
        Me.txtFileControlCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileControlCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileControlCode.IgnoreAddNew = True
        Me.txtFileControlCode.IgnoreEdit = True
        Me.txtFileControlCode.IgnoreSave = True
        Me.txtFileControlCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileControlCode.LabelText = "Transmitter Control Code"
        Me.txtFileControlCode.Location = New System.Drawing.Point(580, 21)
        Me.txtFileControlCode.MaxLength = 5
        Me.txtFileControlCode.MinLength = 5
        Me.txtFileControlCode.Name = "txtFileControlCode"
        Me.txtFileControlCode.Required = True
        Me.txtFileControlCode.SasForm = Me
        Me.txtFileControlCode.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileControlCode.Size = New System.Drawing.Size(250, 22)
        Me.txtFileControlCode.SuDataControl = Me.dcFile
        Me.txtFileControlCode.TabIndex = 10
        Me.txtFileControlCode.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtFileEIN
        '
        Me.txtFileEIN.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileEIN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileEIN.DataFieldName = NortaNix.SU.Fields.EmployerIDNumber
        Me.txtFileEIN.Editable = False
        Me.txtFileEIN.EditType = JalnoRen.SasControls.EditTypes.FedIDNumber
        Me.txtFileEIN.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileEIN.LabelText = "Employer Identification Number (EIN)"
        Me.txtFileEIN.Location = New System.Drawing.Point(19, 207)
        Me.txtFileEIN.MaxLength = 10
        Me.txtFileEIN.Name = "txtFileEIN"
        Me.txtFileEIN.SasForm = Me
        Me.txtFileEIN.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileEIN.Size = New System.Drawing.Size(222, 26)
        Me.txtFileEIN.SuDataControl = Me.dcFile
        Me.txtFileEIN.TabIndex = 9
        Me.txtFileEIN.TabStop = False
        Me.txtFileEIN.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFileEIN.TextBoxReadOnly = True
        Me.txtFileEIN.ValidationMask = "1234567890-"
        '
        'txtFileEmailAddress
        '
        Me.txtFileEmailAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileEmailAddress.DataFieldName = NortaNix.SU.Fields.ContactEmailAddress
        Me.txtFileEmailAddress.IgnoreAddNew = True
        Me.txtFileEmailAddress.IgnoreEdit = True
        Me.txtFileEmailAddress.IgnoreSave = True
        Me.txtFileEmailAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileEmailAddress.LabelText = "Contact Email Address"
        Me.txtFileEmailAddress.Location = New System.Drawing.Point(19, 183)
        Me.txtFileEmailAddress.MaxLength = 50
        Me.txtFileEmailAddress.Name = "txtFileEmailAddress"
        Me.txtFileEmailAddress.Required = True
        Me.txtFileEmailAddress.SasForm = Me
        Me.txtFileEmailAddress.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileEmailAddress.Size = New System.Drawing.Size(543, 24)
        Me.txtFileEmailAddress.SuDataControl = Me.dcFile
        Me.txtFileEmailAddress.TabIndex = 8
        Me.txtFileEmailAddress.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFileContactPhone
        '
        Me.txtFileContactPhone.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileContactPhone.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileContactPhone.DataFieldName = NortaNix.SU.Fields.MasterTransmitterPhone1099
        Me.txtFileContactPhone.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtFileContactPhone.IgnoreAddNew = True
        Me.txtFileContactPhone.IgnoreEdit = True
        Me.txtFileContactPhone.IgnoreSave = True
        Me.txtFileContactPhone.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileContactPhone.LabelText = "Contact Phone and Extension"
        Me.txtFileContactPhone.Location = New System.Drawing.Point(19, 157)
        Me.txtFileContactPhone.MaxLength = 15
        Me.txtFileContactPhone.Name = "txtFileContactPhone"
        Me.txtFileContactPhone.Required = True
        Me.txtFileContactPhone.SasForm = Me
        Me.txtFileContactPhone.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileContactPhone.Size = New System.Drawing.Size(275, 26)
        Me.txtFileContactPhone.SuDataControl = Me.dcFile
        Me.txtFileContactPhone.TabIndex = 7
        Me.txtFileContactPhone.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFileZipCode
        '
        Me.txtFileZipCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileZipCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileZipCode.DataFieldName = NortaNix.SU.Fields.NewZipCode
        Me.txtFileZipCode.Editable = False
        Me.txtFileZipCode.EditType = JalnoRen.SasControls.EditTypes.ZipCode
        Me.txtFileZipCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileZipCode.LabelText = "Zip Code"
        Me.txtFileZipCode.Location = New System.Drawing.Point(19, 113)
        Me.txtFileZipCode.MaxLength = 10
        Me.txtFileZipCode.Name = "txtFileZipCode"
        Me.txtFileZipCode.SasForm = Me
        Me.txtFileZipCode.SearchImage = JalnoRen.SasControls.SearchImages.calendar
        Me.txtFileZipCode.Size = New System.Drawing.Size(242, 22)
        Me.txtFileZipCode.SuDataControl = Me.dcFile
        Me.txtFileZipCode.TabIndex = 5
        Me.txtFileZipCode.TabStop = False
        Me.txtFileZipCode.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFileZipCode.TextBoxReadOnly = True
        '
        'txtFileCity
        '
        Me.txtFileCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileCity.DataFieldName = NortaNix.SU.Fields.TransmitterCity
        Me.txtFileCity.Editable = False
        Me.txtFileCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileCity.LabelText = "City"
        Me.txtFileCity.Location = New System.Drawing.Point(19, 91)
        Me.txtFileCity.MaxLength = 22
        Me.txtFileCity.Name = "txtFileCity"
        Me.txtFileCity.SasForm = Me
        Me.txtFileCity.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileCity.Size = New System.Drawing.Size(341, 22)
        Me.txtFileCity.SuDataControl = Me.dcFile
        Me.txtFileCity.TabIndex = 3
        Me.txtFileCity.TabStop = False
        Me.txtFileCity.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFileCity.TextBoxReadOnly = True
        '
        'txtFileMailingAddress
        '
        Me.txtFileMailingAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileMailingAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileMailingAddress.IgnoreAddNew = True
        Me.txtFileMailingAddress.IgnoreEdit = True
        Me.txtFileMailingAddress.IgnoreSave = True
        Me.txtFileMailingAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileMailingAddress.LabelText = "Mailing Address"
        Me.txtFileMailingAddress.Location = New System.Drawing.Point(19, 69)
        Me.txtFileMailingAddress.MaxLength = 40
        Me.txtFileMailingAddress.Name = "txtFileMailingAddress"
        Me.txtFileMailingAddress.Required = True
        Me.txtFileMailingAddress.SasForm = Me
        Me.txtFileMailingAddress.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileMailingAddress.Size = New System.Drawing.Size(341, 22)
        Me.txtFileMailingAddress.SuDataControl = Me.dcFile
        Me.txtFileMailingAddress.TabIndex = 2
        Me.txtFileMailingAddress.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFileCompanyNameContinuation
        '
        Me.txtFileCompanyNameContinuation.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileCompanyNameContinuation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileCompanyNameContinuation.IgnoreAddNew = True
        Me.txtFileCompanyNameContinuation.IgnoreEdit = True
        Me.txtFileCompanyNameContinuation.IgnoreSave = True
        Me.txtFileCompanyNameContinuation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileCompanyNameContinuation.LabelText = "Company Name (Continuation)"
        Me.txtFileCompanyNameContinuation.Location = New System.Drawing.Point(19, 43)
        Me.txtFileCompanyNameContinuation.MaxLength = 40
        Me.txtFileCompanyNameContinuation.Name = "txtFileCompanyNameContinuation"
        Me.txtFileCompanyNameContinuation.SasForm = Me
        Me.txtFileCompanyNameContinuation.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileCompanyNameContinuation.Size = New System.Drawing.Size(508, 26)
        Me.txtFileCompanyNameContinuation.SuDataControl = Me.dcFile
        Me.txtFileCompanyNameContinuation.TabIndex = 1
        Me.txtFileCompanyNameContinuation.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFileCompanyName
        '
        Me.txtFileCompanyName.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeFiles1099s
        Me.txtFileCompanyName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileCompanyName.IgnoreAddNew = True
        Me.txtFileCompanyName.IgnoreEdit = True
        Me.txtFileCompanyName.IgnoreSave = True
        Me.txtFileCompanyName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileCompanyName.LabelText = "Company Name"
        Me.txtFileCompanyName.Location = New System.Drawing.Point(19, 21)
        Me.txtFileCompanyName.MaxLength = 40
        Me.txtFileCompanyName.Name = "txtFileCompanyName"
        Me.txtFileCompanyName.Required = True
        Me.txtFileCompanyName.SasForm = Me
        Me.txtFileCompanyName.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtFileCompanyName.Size = New System.Drawing.Size(508, 22)
        Me.txtFileCompanyName.SuDataControl = Me.dcFile
        Me.txtFileCompanyName.TabIndex = 0
        Me.txtFileCompanyName.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tsFileSelect)
        Me.Panel2.Controls.Add(Me.grdFileVendors)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1009, 251)
        Me.Panel2.TabIndex = 0
        '
        'tsFileSelect
        '
        Me.tsFileSelect.AutoSize = False
        Me.tsFileSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFileSelectAll, Me.ToolStripSeparator2, Me.tsbFileUnselectAll, Me.ToolStripSeparator3, Me.tsbFileClearAll, Me.ToolStripSeparator4})
        Me.tsFileSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsFileSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsFileSelect.Name = "tsFileSelect"
        Me.tsFileSelect.Size = New System.Drawing.Size(1009, 24)
        Me.tsFileSelect.TabIndex = 0
        '
        'tsbFileSelectAll
        '
        Me.tsbFileSelectAll.AutoToolTip = False
        Me.tsbFileSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbFileSelectAll.Image = CType(resources.GetObject("tsbFileSelectAll.Image"), System.Drawing.Image)
        Me.tsbFileSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFileSelectAll.Name = "tsbFileSelectAll"
        Me.tsbFileSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbFileSelectAll.Text = "Select All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'tsbFileUnselectAll
        '
        Me.tsbFileUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbFileUnselectAll.Image = CType(resources.GetObject("tsbFileUnselectAll.Image"), System.Drawing.Image)
        Me.tsbFileUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFileUnselectAll.Name = "tsbFileUnselectAll"
        Me.tsbFileUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbFileUnselectAll.Text = "Unselect All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 24)
        '
        'tsbFileClearAll
        '
        Me.tsbFileClearAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbFileClearAll.Image = CType(resources.GetObject("tsbFileClearAll.Image"), System.Drawing.Image)
        Me.tsbFileClearAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFileClearAll.Name = "tsbFileClearAll"
        Me.tsbFileClearAll.Size = New System.Drawing.Size(106, 21)
        Me.tsbFileClearAll.Text = "Clear All Selection"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 24)
        '
        'grdFileVendors
        '
        Me.grdFileVendors.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.grdFileVendors.AllowFiltering = True
        Me.grdFileVendors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFileVendors.DataTableName = NortaNix.SU.Tables.Vendor
        Me.grdFileVendors.DataView = Nothing
        Me.grdFileVendors.DoValidate = False
        Me.grdFileVendors.Editable = JalnoRen.SasControls.GridEditOptions.CheckOnly
        Me.grdFileVendors.IgnoreDataChanged = True
        Me.grdFileVendors.ImageList = Me.imgList
        Me.grdFileVendors.Location = New System.Drawing.Point(3, 27)
        Me.grdFileVendors.Name = "grdFileVendors"
        Me.grdFileVendors.PrimaryKeyFieldName = NortaNix.SU.Fields.PayeeID
        Me.grdFileVendors.SelectAllButton = Me.tsbFileSelectAll
        Me.grdFileVendors.SelectedCheckBox = True
        Me.grdFileVendors.Size = New System.Drawing.Size(1006, 224)
        Me.grdFileVendors.SuDataControl = Me.dcFile
        Me.grdFileVendors.TabIndex = 1
        Me.grdFileVendors.Text = "Vendor Selection"
        Me.grdFileVendors.UnSelectAllButton = Me.tsbFileUnselectAll
        '
        'tpPrint
        '
        Me.tpPrint.Controls.Add(Me.splPrint)
        Me.tpPrint.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPrint.Name = "tpPrint"
        Me.tpPrint.Size = New System.Drawing.Size(1013, 512)
        '
        'splPrint
        '
        Me.splPrint.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPrint.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splPrint.Location = New System.Drawing.Point(0, 0)
        Me.splPrint.Name = "splPrint"
        Me.splPrint.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splPrint.Panel1
        '
        Me.splPrint.Panel1.Controls.Add(Me.panPrint)
        '
        'splPrint.Panel2
        '
        Me.splPrint.Panel2.Controls.Add(Me.pan1099Selection)
        Me.splPrint.Size = New System.Drawing.Size(1013, 512)
        Me.splPrint.SplitterDistance = 160
        Me.splPrint.TabIndex = 0
        Me.splPrint.TabStop = False
        '
        'panPrint
        '
        Me.panPrint.AutoScroll = True
        Me.panPrint.Controls.Add(Me.chkPrintInstructions)
        Me.panPrint.Controls.Add(Me.txtMinimum)
        Me.panPrint.Controls.Add(Me.txtMarginTop)
        Me.panPrint.Controls.Add(Me.txtMarginLeft)
        Me.panPrint.Controls.Add(Me.grpCopies)
        Me.panPrint.Controls.Add(Me.chkPreprintedForms)
        Me.panPrint.Controls.Add(Me.txtReport)
        Me.panPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPrint.Location = New System.Drawing.Point(0, 0)
        Me.panPrint.Name = "panPrint"
        Me.panPrint.Size = New System.Drawing.Size(1009, 156)
        Me.panPrint.TabIndex = 0
        '
        'chkPrintInstructions
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkPrintInstructions.Appearance = Appearance1
        Me.chkPrintInstructions.IgnoreAddNew = True
        Me.chkPrintInstructions.IgnoreEdit = True
        Me.chkPrintInstructions.IgnoreSave = True
        Me.chkPrintInstructions.InSystemDataChangeFunctions = False
        Me.chkPrintInstructions.Location = New System.Drawing.Point(12, 126)
        Me.chkPrintInstructions.Name = "chkPrintInstructions"
        Me.chkPrintInstructions.Size = New System.Drawing.Size(176, 20)
        Me.chkPrintInstructions.SuDataControl = Me.dcPrint
        Me.chkPrintInstructions.TabIndex = 5
        Me.chkPrintInstructions.Text = "Print Instructions for Recipient"
        Me.chkPrintInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dcPrint
        '
        Me.dcPrint.DataGroup = "Print"
        Me.dcPrint.DataOption = JalnoRen.SasControls.DataOptions.Manual
        Me.dcPrint.MainDataGroup = "Print"
        Me.dcPrint.SuDataControl = Me.dcMainDataControl
        '
        'txtMinimum
        '
        Me.txtMinimum.AllowNegatives = False
        Me.txtMinimum.DataFieldName = NortaNix.SU.Fields.Minimum1099
        Me.txtMinimum.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtMinimum.IgnoreAddNew = True
        Me.txtMinimum.IgnoreEdit = True
        Me.txtMinimum.IgnoreSave = True
        Me.txtMinimum.Incrementable = True
        Me.txtMinimum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMinimum.LabelText = "Minimum to Print"
        Me.txtMinimum.Location = New System.Drawing.Point(12, 84)
        Me.txtMinimum.MaxLength = 14
        Me.txtMinimum.Name = "txtMinimum"
        Me.txtMinimum.SasForm = Me
        Me.txtMinimum.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtMinimum.Size = New System.Drawing.Size(241, 22)
        Me.txtMinimum.SuDataControl = Me.dcPrint
        Me.txtMinimum.TabIndex = 3
        Me.txtMinimum.TextBoxLocation = New System.Drawing.Point(163, 0)
        '
        'txtMarginTop
        '
        Me.txtMarginTop.AllowComma = False
        Me.txtMarginTop.AllowNegatives = False
        Me.txtMarginTop.DataFieldName = NortaNix.SU.Fields.MarginTop1099
        Me.txtMarginTop.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtMarginTop.IgnoreAddNew = True
        Me.txtMarginTop.IgnoreEdit = True
        Me.txtMarginTop.IgnoreSave = True
        Me.txtMarginTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginTop.Incrementable = True
        Me.txtMarginTop.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginTop.LabelText = "Top Margin"
        Me.txtMarginTop.Location = New System.Drawing.Point(12, 40)
        Me.txtMarginTop.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtMarginTop.MaxLength = 4
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.SasForm = Me
        Me.txtMarginTop.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtMarginTop.Size = New System.Drawing.Size(241, 22)
        Me.txtMarginTop.SuDataControl = Me.dcPrint
        Me.txtMarginTop.TabIndex = 1
        Me.txtMarginTop.TextBoxLocation = New System.Drawing.Point(163, 0)
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.AllowComma = False
        Me.txtMarginLeft.AllowNegatives = False
        Me.txtMarginLeft.DataFieldName = NortaNix.SU.Fields.MarginLeft1099
        Me.txtMarginLeft.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtMarginLeft.IgnoreAddNew = True
        Me.txtMarginLeft.IgnoreEdit = True
        Me.txtMarginLeft.IgnoreSave = True
        Me.txtMarginLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginLeft.Incrementable = True
        Me.txtMarginLeft.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginLeft.LabelText = "Left Margin"
        Me.txtMarginLeft.Location = New System.Drawing.Point(12, 62)
        Me.txtMarginLeft.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtMarginLeft.MaxLength = 4
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.SasForm = Me
        Me.txtMarginLeft.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtMarginLeft.Size = New System.Drawing.Size(241, 22)
        Me.txtMarginLeft.SuDataControl = Me.dcPrint
        Me.txtMarginLeft.TabIndex = 2
        Me.txtMarginLeft.TextBoxLocation = New System.Drawing.Point(163, 0)
        '
        'grpCopies
        '
        Me.grpCopies.Controls.Add(Me.txtCopyC)
        Me.grpCopies.Controls.Add(Me.txtCopyB)
        Me.grpCopies.Controls.Add(Me.txtCopy2)
        Me.grpCopies.Location = New System.Drawing.Point(263, 46)
        Me.grpCopies.Name = "grpCopies"
        Me.grpCopies.Size = New System.Drawing.Size(389, 96)
        Me.grpCopies.TabIndex = 6
        Me.grpCopies.TabStop = False
        Me.grpCopies.Text = "Copies to Print"
        '
        'txtCopyC
        '
        Me.txtCopyC.AllowComma = False
        Me.txtCopyC.AllowDecimals = False
        Me.txtCopyC.AllowNegatives = False
        Me.txtCopyC.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtCopyC.IgnoreAddNew = True
        Me.txtCopyC.IgnoreEdit = True
        Me.txtCopyC.IgnoreSave = True
        Me.txtCopyC.Incrementable = True
        Me.txtCopyC.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCopyC.LabelText = "Copy C--For Payer"
        Me.txtCopyC.Location = New System.Drawing.Point(16, 67)
        Me.txtCopyC.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtCopyC.MaxLength = 1
        Me.txtCopyC.Name = "txtCopyC"
        Me.txtCopyC.OverrideHelpTopic = "CSH-AP_Vendor_1099s_Copies_to_Print_Field.htm"
        Me.txtCopyC.SasForm = Me
        Me.txtCopyC.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtCopyC.Size = New System.Drawing.Size(366, 22)
        Me.txtCopyC.SuDataControl = Me.dcPrint
        Me.txtCopyC.TabIndex = 2
        Me.txtCopyC.TextBoxLocation = New System.Drawing.Point(300, 0)
        '
        'txtCopyB
        '
        Me.txtCopyB.AllowComma = False
        Me.txtCopyB.AllowDecimals = False
        Me.txtCopyB.AllowNegatives = False
        Me.txtCopyB.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtCopyB.IgnoreAddNew = True
        Me.txtCopyB.IgnoreEdit = True
        Me.txtCopyB.IgnoreSave = True
        Me.txtCopyB.Incrementable = True
        Me.txtCopyB.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCopyB.LabelText = "Copy B--For Recipient"
        Me.txtCopyB.Location = New System.Drawing.Point(16, 45)
        Me.txtCopyB.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtCopyB.MaxLength = 1
        Me.txtCopyB.Name = "txtCopyB"
        Me.txtCopyB.OverrideHelpTopic = "CSH-AP_Vendor_1099s_Copies_to_Print_Field.htm"
        Me.txtCopyB.SasForm = Me
        Me.txtCopyB.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtCopyB.Size = New System.Drawing.Size(366, 22)
        Me.txtCopyB.SuDataControl = Me.dcPrint
        Me.txtCopyB.TabIndex = 1
        Me.txtCopyB.TextBoxLocation = New System.Drawing.Point(300, 0)
        '
        'txtCopy2
        '
        Me.txtCopy2.AllowComma = False
        Me.txtCopy2.AllowDecimals = False
        Me.txtCopy2.AllowNegatives = False
        Me.txtCopy2.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtCopy2.IgnoreAddNew = True
        Me.txtCopy2.IgnoreEdit = True
        Me.txtCopy2.IgnoreSave = True
        Me.txtCopy2.Incrementable = True
        Me.txtCopy2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCopy2.LabelText = "Copy 2--To be filed with recipient's state income tax return when required."
        Me.txtCopy2.Location = New System.Drawing.Point(16, 19)
        Me.txtCopy2.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtCopy2.MaxLength = 1
        Me.txtCopy2.Name = "txtCopy2"
        Me.txtCopy2.OverrideHelpTopic = "CSH-AP_Vendor_1099s_Copies_to_Print_Field.htm"
        Me.txtCopy2.SasForm = Me
        Me.txtCopy2.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtCopy2.Size = New System.Drawing.Size(366, 26)
        Me.txtCopy2.SuDataControl = Me.dcPrint
        Me.txtCopy2.TabIndex = 0
        Me.txtCopy2.TextBoxLocation = New System.Drawing.Point(300, 0)
        '
        'chkPreprintedForms
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkPreprintedForms.Appearance = Appearance2
        Me.chkPreprintedForms.IgnoreAddNew = True
        Me.chkPreprintedForms.IgnoreEdit = True
        Me.chkPreprintedForms.IgnoreSave = True
        Me.chkPreprintedForms.InSystemDataChangeFunctions = False
        Me.chkPreprintedForms.Location = New System.Drawing.Point(12, 106)
        Me.chkPreprintedForms.Name = "chkPreprintedForms"
        Me.chkPreprintedForms.Size = New System.Drawing.Size(176, 20)
        Me.chkPreprintedForms.SuDataControl = Me.dcPrint
        Me.chkPreprintedForms.TabIndex = 4
        Me.chkPreprintedForms.Text = "Preprinted Forms"
        Me.chkPreprintedForms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReport
        '
        Me.txtReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReport.DataFieldName = NortaNix.SU.Fields.Report1099
        Me.txtReport.IgnoreAddNew = True
        Me.txtReport.IgnoreEdit = True
        Me.txtReport.IgnoreSave = True
        Me.txtReport.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReport.LabelText = "Report"
        Me.txtReport.Location = New System.Drawing.Point(12, 16)
        Me.txtReport.MaxLength = 255
        Me.txtReport.Name = "txtReport"
        Me.txtReport.Required = True
        Me.txtReport.SasForm = Me
        Me.txtReport.Size = New System.Drawing.Size(988, 24)
        Me.txtReport.SuDataControl = Me.dcPrint
        Me.txtReport.TabIndex = 0
        Me.txtReport.TextBoxLocation = New System.Drawing.Point(163, 0)
        Me.txtReport.txtEntryValue = CType(resources.GetObject("txtReport.txtEntryValue"), Object)
        '
        'pan1099Selection
        '
        Me.pan1099Selection.Controls.Add(Me.tsSelect)
        Me.pan1099Selection.Controls.Add(Me.grdVendors)
        Me.pan1099Selection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pan1099Selection.Location = New System.Drawing.Point(0, 0)
        Me.pan1099Selection.Name = "pan1099Selection"
        Me.pan1099Selection.Size = New System.Drawing.Size(1009, 344)
        Me.pan1099Selection.TabIndex = 0
        '
        'tsSelect
        '
        Me.tsSelect.AutoSize = False
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.tsSep1, Me.btnUnselectAll, Me.tsSep2, Me.tsbClearAll, Me.ToolStripSeparator1})
        Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(1009, 24)
        Me.tsSelect.TabIndex = 0
        '
        'btnSelectAll
        '
        Me.btnSelectAll.AutoToolTip = False
        Me.btnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSelectAll.Image = CType(resources.GetObject("btnSelectAll.Image"), System.Drawing.Image)
        Me.btnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.btnSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'btnUnselectAll
        '
        Me.btnUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAll.Image = CType(resources.GetObject("btnUnselectAll.Image"), System.Drawing.Image)
        Me.btnUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.btnUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'tsbClearAll
        '
        Me.tsbClearAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbClearAll.Image = CType(resources.GetObject("tsbClearAll.Image"), System.Drawing.Image)
        Me.tsbClearAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClearAll.Name = "tsbClearAll"
        Me.tsbClearAll.Size = New System.Drawing.Size(106, 21)
        Me.tsbClearAll.Text = "Clear All Selection"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'grdVendors
        '
        Me.grdVendors.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeData1099s
        Me.grdVendors.AllowFiltering = True
        Me.grdVendors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVendors.DataTableName = NortaNix.SU.Tables.Vendor
        Me.grdVendors.DataView = Nothing
        Me.grdVendors.DoValidate = False
        Me.grdVendors.Editable = JalnoRen.SasControls.GridEditOptions.CheckOnly
        Me.grdVendors.ImageList = Me.imgList
        Me.grdVendors.Location = New System.Drawing.Point(3, 27)
        Me.grdVendors.Name = "grdVendors"
        Me.grdVendors.PrimaryKeyFieldName = NortaNix.SU.Fields.PayeeID
        Me.grdVendors.SelectAllButton = Me.btnSelectAll
        Me.grdVendors.SelectedCheckBox = True
        Me.grdVendors.Size = New System.Drawing.Size(1006, 317)
        Me.grdVendors.SuDataControl = Me.dcPrint
        Me.grdVendors.TabIndex = 1
        Me.grdVendors.Text = "Vendor Selection"
        Me.grdVendors.UnSelectAllButton = Me.btnUnselectAll
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcMain.Controls.Add(Me.tp1099s)
        Me.tcMain.Controls.Add(Me.tpFile)
        Me.tcMain.Controls.Add(Me.tpPrint)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcMain.Size = New System.Drawing.Size(1017, 538)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "1099s"
        UltraTab1.TabPage = Me.tp1099s
        UltraTab1.Text = "Vendor 1099s"
        UltraTab2.Key = "File"
        UltraTab2.TabPage = Me.tpFile
        UltraTab2.Text = "Create Electronic File"
        UltraTab3.Key = "Print"
        UltraTab3.TabPage = Me.tpPrint
        UltraTab3.Text = "Print 1099s"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1013, 512)
        '
        'dlgReportToDisk
        '
        Me.dlgReportToDisk.Title = "Create Report File"
        '
        'frmAp1099s2011
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.Select1099s
        Me.ClientSize = New System.Drawing.Size(1017, 608)
        Me.Controls.Add(Me.tcMain)
        Me.IdFieldName = NortaNix.SU.Fields.TransactionID1099
        Me.KeyFieldName = NortaNix.SU.Fields.Number
        Me.Name = "frmAp1099s2011"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Search1099Vendors
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Select1099Vendors
        Me.SearchCaption = "Vendor 1099 Search"
        Me.ShowRepeatBar = False
        Me.Sort = "VendorID"
        Me.TabControl = Me.tcMain
        Me.Text = "Vendor 1099s"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.tp1099s.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.panInner.PerformLayout()
        CType(Me.chkBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSecondTIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic1099, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFile.ResumeLayout(False)
        Me.splFile.Panel1.ResumeLayout(False)
        Me.splFile.Panel2.ResumeLayout(False)
        Me.splFile.ResumeLayout(False)
        Me.panFileTop.ResumeLayout(False)
        CType(Me.chkFileCombined, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFilePriorYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFileTest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFileLastFiling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.tsFileSelect.ResumeLayout(False)
        Me.tsFileSelect.PerformLayout()
        CType(Me.grdFileVendors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPrint.ResumeLayout(False)
        Me.splPrint.Panel1.ResumeLayout(False)
        Me.splPrint.Panel2.ResumeLayout(False)
        Me.splPrint.ResumeLayout(False)
        Me.panPrint.ResumeLayout(False)
        CType(Me.chkPrintInstructions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCopies.ResumeLayout(False)
        CType(Me.chkPreprintedForms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan1099Selection.ResumeLayout(False)
        Me.tsSelect.ResumeLayout(False)
        Me.tsSelect.PerformLayout()
        CType(Me.grdVendors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
