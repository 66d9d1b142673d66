Option Strict Off
Option Explicit On

Imports NortaNix.IO
Imports NortaNix.DateUtils
Imports NortaNix.LookUp
Imports NortaNix.SystemClass
Imports NortaNix.SystemClass.Fields
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports NortaNix.BaseClass

Partial Class frmPrW22011
   Inherits frmPrMaint
#Region "Windows Form Designer generated code "
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrW22011))
      Dim Appearance161 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim Appearance160 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim Appearance162 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
      Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
      Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
      Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Me.tpW2s = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
      Me.panInner = New System.Windows.Forms.Panel
      Me.lbl457 = New System.Windows.Forms.Label
      Me.lblNot457 = New System.Windows.Forms.Label
      Me.txtBox11bAmount = New JalnoRen.SasControls.suFormEntry
      Me.txtYear = New System.Windows.Forms.TextBox
      Me.grpBox12 = New System.Windows.Forms.GroupBox
      Me.grdBox12 = New JalnoRen.SasControls.SuGrid
      Me.btnBox12 = New System.Windows.Forms.Button
      Me.grpBox14 = New System.Windows.Forms.GroupBox
      Me.grdBox14 = New JalnoRen.SasControls.SuGrid
      Me.btnBox14 = New System.Windows.Forms.Button
      Me.txtOrg = New JalnoRen.SasControls.suFormEntry
      Me.txtEIN = New JalnoRen.SasControls.suFormEntry
      Me.txtLIT2Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtLIT1Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtLIT2Gross = New JalnoRen.SasControls.suFormEntry
      Me.txtLIT1Gross = New JalnoRen.SasControls.suFormEntry
      Me.txtSIT2Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtSIT1Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtSIT2Gross = New JalnoRen.SasControls.suFormEntry
      Me.txtSIT1Gross = New JalnoRen.SasControls.suFormEntry
      Me.txtSIT2StateID = New JalnoRen.SasControls.suFormEntry
      Me.txtSIT1StateID = New JalnoRen.SasControls.suFormEntry
      Me.txtLIT2Key = New JalnoRen.SasControls.suFormComboEntry
      Me.txtLIT1Key = New JalnoRen.SasControls.suFormComboEntry
      Me.txtSIT2Key = New JalnoRen.SasControls.suFormComboEntry
      Me.txtAddress = New JalnoRen.SasControls.suFormEntry
      Me.txtSuffix = New JalnoRen.SasControls.suFormEntry
      Me.txtLastName = New JalnoRen.SasControls.suFormEntry
      Me.txtFirstName = New JalnoRen.SasControls.suFormEntry
      Me.txtControlNumber = New JalnoRen.SasControls.suFormComboEntry
      Me.txtSIT1Key = New JalnoRen.SasControls.suFormComboEntry
      Me.chkSickPay = New JalnoRen.SasControls.SuCheckBox
      Me.chkRetirement = New JalnoRen.SasControls.SuCheckBox
      Me.chkStatuatory = New JalnoRen.SasControls.SuCheckBox
      Me.txtBox11Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox10Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox9Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox8Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox7Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox6Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox5Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox4Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox3Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox2Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtBox1Amount = New JalnoRen.SasControls.suFormEntry
      Me.txtFederalID = New JalnoRen.SasControls.suFormEntry
      Me.picW2 = New System.Windows.Forms.PictureBox
      Me.tpFile = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
      Me.splFile = New JalnoRen.SasControls.suSplitter
      Me.panFileTop = New System.Windows.Forms.Panel
      Me.txtFile3rdPart = New JalnoRen.SasControls.SUEntry
      Me.txtFileCityKey = New JalnoRen.SasControls.SuComboEntry
      Me.dcFile = New JalnoRen.SasControls.SuDataControl
      Me.txtFileStateProvinceKey = New JalnoRen.SasControls.SuComboEntry
      Me.txtFileState = New JalnoRen.SasControls.SUEntry
      Me.txtFileReportType = New JalnoRen.SasControls.SuComboEntry
      Me.txtFileKindOfEmployer = New JalnoRen.SasControls.SuComboEntry
      Me.txtFileOtherEIN = New JalnoRen.SasControls.SUEntry
      Me.chkFileTerminatingBusiness = New JalnoRen.SasControls.SuCheckBox
      Me.txtFilePreparerCode = New JalnoRen.SasControls.SuComboEntry
      Me.txtFileContactPhoneExtension = New JalnoRen.SasControls.SUEntry
      Me.txtFileContactName = New JalnoRen.SasControls.SUEntry
      Me.txtFileResubTLCN = New JalnoRen.SasControls.SUEntry
      Me.txtFileUserID = New JalnoRen.SasControls.SUEntry
      Me.txtFileEIN = New JalnoRen.SasControls.SUEntry
      Me.txtFileEmailAddress = New JalnoRen.SasControls.SUEntry
      Me.txtFileContactPhone = New JalnoRen.SasControls.SUEntry
      Me.txtFileFaxNumber = New JalnoRen.SasControls.SUEntry
      Me.txtFileZipCode = New JalnoRen.SasControls.SUEntry
      Me.txtFileCity = New JalnoRen.SasControls.SUEntry
      Me.txtFileDeliveryAddress = New JalnoRen.SasControls.SUEntry
      Me.txtFileLocationAddress = New JalnoRen.SasControls.SUEntry
      Me.txtFileCompanyName = New JalnoRen.SasControls.SUEntry
      Me.Panel2 = New System.Windows.Forms.Panel
      Me.tsFileSelect = New System.Windows.Forms.ToolStrip
      Me.tsbFileSelectAll = New System.Windows.Forms.ToolStripButton
      Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
      Me.tsbFileUnselectAll = New System.Windows.Forms.ToolStripButton
      Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
      Me.tsbFileClearAll = New System.Windows.Forms.ToolStripButton
      Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
      Me.grdFileEmployees = New JalnoRen.SasControls.SuGrid
      Me.tpPrint = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
      Me.splPrint = New JalnoRen.SasControls.suSplitter
      Me.panPrint = New System.Windows.Forms.Panel
      Me.chkReissue = New JalnoRen.SasControls.SuCheckBox
      Me.dcPrint = New JalnoRen.SasControls.SuDataControl
      Me.txtSortField = New JalnoRen.SasControls.SuComboEntry
      Me.txtMarginTop = New JalnoRen.SasControls.SUEntry
      Me.txtMarginLeft = New JalnoRen.SasControls.SUEntry
      Me.grpCopies = New System.Windows.Forms.GroupBox
      Me.txtCopyD = New JalnoRen.SasControls.SUEntry
      Me.txtCopyC = New JalnoRen.SasControls.SUEntry
      Me.txtCopyB = New JalnoRen.SasControls.SUEntry
      Me.txtCopy2 = New JalnoRen.SasControls.SUEntry
      Me.chkPrintControlNumber = New JalnoRen.SasControls.SuCheckBox
      Me.chk4onaPage = New JalnoRen.SasControls.SuCheckBox
      Me.chkPreprintedForms = New JalnoRen.SasControls.SuCheckBox
      Me.txtReport = New JalnoRen.SasControls.SuComboEntry
      Me.panW2Selection = New System.Windows.Forms.Panel
      Me.tsPrintSelect = New System.Windows.Forms.ToolStrip
      Me.tsbPrintSelectAll = New System.Windows.Forms.ToolStripButton
      Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
      Me.tsbPrintUnselectAll = New System.Windows.Forms.ToolStripButton
      Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
      Me.tsbPrintClearAll = New System.Windows.Forms.ToolStripButton
      Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
      Me.grdPrintEmployees = New JalnoRen.SasControls.SuGrid
      Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
      Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
      Me.dlgReportToDisk = New System.Windows.Forms.SaveFileDialog
      Me.chkPrintInstructions = New JalnoRen.SasControls.SuCheckBox
      Me.tpW2s.SuspendLayout()
      Me.panInner.SuspendLayout()
      Me.grpBox12.SuspendLayout()
      CType(Me.grdBox12, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.grpBox14.SuspendLayout()
      CType(Me.grdBox14, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.chkSickPay, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.chkRetirement, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.chkStatuatory, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.picW2, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.tpFile.SuspendLayout()
      Me.splFile.Panel1.SuspendLayout()
      Me.splFile.Panel2.SuspendLayout()
      Me.splFile.SuspendLayout()
      Me.panFileTop.SuspendLayout()
      CType(Me.chkFileTerminatingBusiness, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.Panel2.SuspendLayout()
      Me.tsFileSelect.SuspendLayout()
      CType(Me.grdFileEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.tpPrint.SuspendLayout()
      Me.splPrint.Panel1.SuspendLayout()
      Me.splPrint.Panel2.SuspendLayout()
      Me.splPrint.SuspendLayout()
      Me.panPrint.SuspendLayout()
      CType(Me.chkReissue, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.grpCopies.SuspendLayout()
      CType(Me.chkPrintControlNumber, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.chk4onaPage, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.chkPreprintedForms, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.panW2Selection.SuspendLayout()
      Me.tsPrintSelect.SuspendLayout()
      CType(Me.grdPrintEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.tcMain.SuspendLayout()
      CType(Me.chkPrintInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'dcMainDataControl
      '
      Me.dcMainDataControl.DataGroup = "W2s"
      Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.Normal
      Me.dcMainDataControl.MainDataGroup = "W2s"
      Me.dcMainDataControl.ReloadOnSave = True
      '
      'lblSuToolTip
      '
      Me.lblSuToolTip.Location = New System.Drawing.Point(802, 533)
      Me.lblSuToolTip.TabIndex = 0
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
      'tpW2s
      '
      Me.tpW2s.Controls.Add(Me.panInner)
      Me.tpW2s.Location = New System.Drawing.Point(-10000, -10000)
      Me.tpW2s.Name = "tpW2s"
      Me.tpW2s.Size = New System.Drawing.Size(1004, 634)
      '
      'panInner
      '
      Me.panInner.AutoScroll = True
      Me.panInner.AutoScrollMinSize = New System.Drawing.Size(961, 483)
      Me.panInner.Controls.Add(Me.lbl457)
      Me.panInner.Controls.Add(Me.lblNot457)
      Me.panInner.Controls.Add(Me.txtBox11bAmount)
      Me.panInner.Controls.Add(Me.txtYear)
      Me.panInner.Controls.Add(Me.grpBox12)
      Me.panInner.Controls.Add(Me.grpBox14)
      Me.panInner.Controls.Add(Me.txtOrg)
      Me.panInner.Controls.Add(Me.txtEIN)
      Me.panInner.Controls.Add(Me.txtLIT2Amount)
      Me.panInner.Controls.Add(Me.txtLIT1Amount)
      Me.panInner.Controls.Add(Me.txtLIT2Gross)
      Me.panInner.Controls.Add(Me.txtLIT1Gross)
      Me.panInner.Controls.Add(Me.txtSIT2Amount)
      Me.panInner.Controls.Add(Me.txtSIT1Amount)
      Me.panInner.Controls.Add(Me.txtSIT2Gross)
      Me.panInner.Controls.Add(Me.txtSIT1Gross)
      Me.panInner.Controls.Add(Me.txtSIT2StateID)
      Me.panInner.Controls.Add(Me.txtSIT1StateID)
      Me.panInner.Controls.Add(Me.txtLIT2Key)
      Me.panInner.Controls.Add(Me.txtLIT1Key)
      Me.panInner.Controls.Add(Me.txtSIT2Key)
      Me.panInner.Controls.Add(Me.txtAddress)
      Me.panInner.Controls.Add(Me.txtSuffix)
      Me.panInner.Controls.Add(Me.txtLastName)
      Me.panInner.Controls.Add(Me.txtFirstName)
      Me.panInner.Controls.Add(Me.txtControlNumber)
      Me.panInner.Controls.Add(Me.txtSIT1Key)
      Me.panInner.Controls.Add(Me.chkSickPay)
      Me.panInner.Controls.Add(Me.chkRetirement)
      Me.panInner.Controls.Add(Me.chkStatuatory)
      Me.panInner.Controls.Add(Me.txtBox11Amount)
      Me.panInner.Controls.Add(Me.txtBox10Amount)
      Me.panInner.Controls.Add(Me.txtBox9Amount)
      Me.panInner.Controls.Add(Me.txtBox8Amount)
      Me.panInner.Controls.Add(Me.txtBox7Amount)
      Me.panInner.Controls.Add(Me.txtBox6Amount)
      Me.panInner.Controls.Add(Me.txtBox5Amount)
      Me.panInner.Controls.Add(Me.txtBox4Amount)
      Me.panInner.Controls.Add(Me.txtBox3Amount)
      Me.panInner.Controls.Add(Me.txtBox2Amount)
      Me.panInner.Controls.Add(Me.txtBox1Amount)
      Me.panInner.Controls.Add(Me.txtFederalID)
      Me.panInner.Controls.Add(Me.picW2)
      Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
      Me.panInner.Location = New System.Drawing.Point(0, 0)
      Me.panInner.Name = "panInner"
      Me.panInner.Size = New System.Drawing.Size(1004, 634)
      Me.panInner.TabIndex = 0
      '
      'lbl457
      '
      Me.lbl457.BackColor = System.Drawing.Color.White
      Me.lbl457.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lbl457.Location = New System.Drawing.Point(632, 235)
      Me.lbl457.Name = "lbl457"
      Me.lbl457.Size = New System.Drawing.Size(80, 13)
      Me.lbl457.TabIndex = 76
      Me.lbl457.Text = "Nonqualified 457"
      '
      'lblNot457
      '
      Me.lblNot457.BackColor = System.Drawing.Color.White
      Me.lblNot457.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblNot457.Location = New System.Drawing.Point(532, 235)
      Me.lblNot457.Name = "lblNot457"
      Me.lblNot457.Size = New System.Drawing.Size(100, 13)
      Me.lblNot457.TabIndex = 73
      Me.lblNot457.Text = "Nonqualified not 457"
      '
      'txtBox11bAmount
      '
      Me.txtBox11bAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox11bAmount.AllowNegatives = False
      Me.txtBox11bAmount.BackColor = System.Drawing.Color.White
      Me.txtBox11bAmount.DataFieldName = NortaNix.SU.Fields.W2_IC_Nonqualified_457
      Me.txtBox11bAmount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox11bAmount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox11bAmount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox11bAmount.Location = New System.Drawing.Point(613, 252)
      Me.txtBox11bAmount.MaxLength = 14
      Me.txtBox11bAmount.Name = "txtBox11bAmount"
      Me.txtBox11bAmount.SasForm = Me
      Me.txtBox11bAmount.Size = New System.Drawing.Size(100, 17)
      Me.txtBox11bAmount.SuDataControl = Me.dcMainDataControl
      Me.txtBox11bAmount.TabIndex = 12
      Me.txtBox11bAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox11bAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtBox11bAmount.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
      '
      'txtYear
      '
      Me.txtYear.BackColor = System.Drawing.Color.White
      Me.txtYear.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtYear.Font = New System.Drawing.Font("Times New Roman", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtYear.Location = New System.Drawing.Point(65, 5)
      Me.txtYear.Name = "txtYear"
      Me.txtYear.ReadOnly = True
      Me.txtYear.Size = New System.Drawing.Size(68, 34)
      Me.txtYear.TabIndex = 71
      Me.txtYear.TabStop = False
      Me.txtYear.Text = "2011"
      '
      'grpBox12
      '
      Me.grpBox12.Controls.Add(Me.grdBox12)
      Me.grpBox12.Controls.Add(Me.btnBox12)
      Me.grpBox12.Location = New System.Drawing.Point(715, 233)
      Me.grpBox12.Name = "grpBox12"
      Me.grpBox12.Size = New System.Drawing.Size(207, 171)
      Me.grpBox12.TabIndex = 12
      Me.grpBox12.TabStop = False
      '
      'grdBox12
      '
      Me.grdBox12.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.grdBox12.AllowFiltering = True
      Me.grdBox12.AllowUserSort = False
      Me.grdBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.grdBox12.DataTableName = NortaNix.SU.Tables.W2Box12
      Me.grdBox12.DataView = Nothing
      Me.grdBox12.Location = New System.Drawing.Point(0, 0)
      Me.grdBox12.Name = "grdBox12"
      Me.grdBox12.Size = New System.Drawing.Size(207, 171)
      Me.grdBox12.SortColumns = 0
      Me.grdBox12.SuDataControl = Me.dcMainDataControl
      Me.grdBox12.TabIndex = 0
      Me.grdBox12.Text = "Box 12"
      '
      'btnBox12
      '
      Me.btnBox12.Anchor = System.Windows.Forms.AnchorStyles.Bottom
      Me.btnBox12.Location = New System.Drawing.Point(68, 141)
      Me.btnBox12.Name = "btnBox12"
      Me.btnBox12.Size = New System.Drawing.Size(75, 23)
      Me.btnBox12.TabIndex = 1
      Me.btnBox12.Text = "OK"
      Me.btnBox12.UseVisualStyleBackColor = True
      Me.btnBox12.Visible = False
      '
      'grpBox14
      '
      Me.grpBox14.Controls.Add(Me.grdBox14)
      Me.grpBox14.Controls.Add(Me.btnBox14)
      Me.grpBox14.Location = New System.Drawing.Point(506, 309)
      Me.grpBox14.Name = "grpBox14"
      Me.grpBox14.Size = New System.Drawing.Size(208, 95)
      Me.grpBox14.TabIndex = 16
      Me.grpBox14.TabStop = False
      '
      'grdBox14
      '
      Me.grdBox14.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.grdBox14.AllowFiltering = True
      Me.grdBox14.AllowUserSort = False
      Me.grdBox14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.grdBox14.DataTableName = NortaNix.SU.Tables.TaxCode
      Me.grdBox14.DataView = Nothing
      Me.grdBox14.Location = New System.Drawing.Point(0, 0)
      Me.grdBox14.Name = "grdBox14"
      Me.grdBox14.Size = New System.Drawing.Size(208, 95)
      Me.grdBox14.SortColumns = 0
      Me.grdBox14.SuDataControl = Me.dcMainDataControl
      Me.grdBox14.TabIndex = 0
      Me.grdBox14.Text = "14 Other"
      '
      'btnBox14
      '
      Me.btnBox14.Anchor = System.Windows.Forms.AnchorStyles.Bottom
      Me.btnBox14.Location = New System.Drawing.Point(63, 66)
      Me.btnBox14.Name = "btnBox14"
      Me.btnBox14.Size = New System.Drawing.Size(75, 23)
      Me.btnBox14.TabIndex = 1
      Me.btnBox14.Text = "OK"
      Me.btnBox14.UseVisualStyleBackColor = True
      Me.btnBox14.Visible = False
      '
      'txtOrg
      '
      Me.txtOrg.BackColor = System.Drawing.Color.White
      Me.txtOrg.Editable = False
      Me.txtOrg.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtOrg.Location = New System.Drawing.Point(22, 100)
      Me.txtOrg.MultiLine = True
      Me.txtOrg.Name = "txtOrg"
      Me.txtOrg.SasForm = Me
      Me.txtOrg.Size = New System.Drawing.Size(478, 86)
      Me.txtOrg.TabIndex = 70
      Me.txtOrg.TabStop = False
      Me.txtOrg.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtOrg.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtOrg.TextBoxReadOnly = True
      '
      'txtEIN
      '
      Me.txtEIN.BackColor = System.Drawing.Color.White
      Me.txtEIN.Editable = False
      Me.txtEIN.EditType = JalnoRen.SasControls.EditTypes.StreetAddress
      Me.txtEIN.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtEIN.Location = New System.Drawing.Point(22, 56)
      Me.txtEIN.Name = "txtEIN"
      Me.txtEIN.SasForm = Me
      Me.txtEIN.Size = New System.Drawing.Size(478, 17)
      Me.txtEIN.TabIndex = 66
      Me.txtEIN.TabStop = False
      Me.txtEIN.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtEIN.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtEIN.TextBoxReadOnly = True
      '
      'txtLIT2Amount
      '
      Me.txtLIT2Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtLIT2Amount.AllowNegatives = False
      Me.txtLIT2Amount.BackColor = System.Drawing.Color.White
      Me.txtLIT2Amount.DataFieldName = NortaNix.SU.Fields.W2_2011L2_LITAmount
      Me.txtLIT2Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtLIT2Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtLIT2Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtLIT2Amount.Location = New System.Drawing.Point(715, 453)
      Me.txtLIT2Amount.Name = "txtLIT2Amount"
      Me.txtLIT2Amount.SasForm = Me
      Me.txtLIT2Amount.Size = New System.Drawing.Size(118, 17)
      Me.txtLIT2Amount.SuDataControl = Me.dcMainDataControl
      Me.txtLIT2Amount.TabIndex = 27
      Me.txtLIT2Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtLIT2Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtLIT1Amount
      '
      Me.txtLIT1Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtLIT1Amount.AllowNegatives = False
      Me.txtLIT1Amount.BackColor = System.Drawing.Color.White
      Me.txtLIT1Amount.DataFieldName = NortaNix.SU.Fields.W2_2011L1_LITAmount
      Me.txtLIT1Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtLIT1Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtLIT1Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtLIT1Amount.Location = New System.Drawing.Point(715, 423)
      Me.txtLIT1Amount.Name = "txtLIT1Amount"
      Me.txtLIT1Amount.SasForm = Me
      Me.txtLIT1Amount.Size = New System.Drawing.Size(118, 17)
      Me.txtLIT1Amount.SuDataControl = Me.dcMainDataControl
      Me.txtLIT1Amount.TabIndex = 21
      Me.txtLIT1Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtLIT1Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtLIT2Gross
      '
      Me.txtLIT2Gross.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtLIT2Gross.AllowNegatives = False
      Me.txtLIT2Gross.BackColor = System.Drawing.Color.White
      Me.txtLIT2Gross.DataFieldName = NortaNix.SU.Fields.W2_2011L2_LITWageAmount
      Me.txtLIT2Gross.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtLIT2Gross.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtLIT2Gross.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtLIT2Gross.Location = New System.Drawing.Point(569, 453)
      Me.txtLIT2Gross.Name = "txtLIT2Gross"
      Me.txtLIT2Gross.SasForm = Me
      Me.txtLIT2Gross.Size = New System.Drawing.Size(128, 17)
      Me.txtLIT2Gross.SuDataControl = Me.dcMainDataControl
      Me.txtLIT2Gross.TabIndex = 26
      Me.txtLIT2Gross.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtLIT2Gross.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtLIT1Gross
      '
      Me.txtLIT1Gross.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtLIT1Gross.AllowNegatives = False
      Me.txtLIT1Gross.BackColor = System.Drawing.Color.White
      Me.txtLIT1Gross.DataFieldName = NortaNix.SU.Fields.W2_2011L1_LITWageAmount
      Me.txtLIT1Gross.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtLIT1Gross.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtLIT1Gross.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtLIT1Gross.Location = New System.Drawing.Point(569, 423)
      Me.txtLIT1Gross.Name = "txtLIT1Gross"
      Me.txtLIT1Gross.SasForm = Me
      Me.txtLIT1Gross.Size = New System.Drawing.Size(128, 17)
      Me.txtLIT1Gross.SuDataControl = Me.dcMainDataControl
      Me.txtLIT1Gross.TabIndex = 20
      Me.txtLIT1Gross.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtLIT1Gross.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtSIT2Amount
      '
      Me.txtSIT2Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSIT2Amount.AllowNegatives = False
      Me.txtSIT2Amount.BackColor = System.Drawing.Color.White
      Me.txtSIT2Amount.DataFieldName = NortaNix.SU.Fields.W2_2011S2_SITAmount
      Me.txtSIT2Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtSIT2Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtSIT2Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT2Amount.Location = New System.Drawing.Point(430, 453)
      Me.txtSIT2Amount.Name = "txtSIT2Amount"
      Me.txtSIT2Amount.SasForm = Me
      Me.txtSIT2Amount.Size = New System.Drawing.Size(118, 17)
      Me.txtSIT2Amount.SuDataControl = Me.dcMainDataControl
      Me.txtSIT2Amount.TabIndex = 25
      Me.txtSIT2Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtSIT2Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtSIT1Amount
      '
      Me.txtSIT1Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSIT1Amount.AllowNegatives = False
      Me.txtSIT1Amount.BackColor = System.Drawing.Color.White
      Me.txtSIT1Amount.DataFieldName = NortaNix.SU.Fields.W2_2011S1_SITAmount
      Me.txtSIT1Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtSIT1Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtSIT1Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT1Amount.Location = New System.Drawing.Point(430, 423)
      Me.txtSIT1Amount.Name = "txtSIT1Amount"
      Me.txtSIT1Amount.SasForm = Me
      Me.txtSIT1Amount.Size = New System.Drawing.Size(118, 17)
      Me.txtSIT1Amount.SuDataControl = Me.dcMainDataControl
      Me.txtSIT1Amount.TabIndex = 19
      Me.txtSIT1Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtSIT1Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtSIT2Gross
      '
      Me.txtSIT2Gross.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSIT2Gross.AllowNegatives = False
      Me.txtSIT2Gross.BackColor = System.Drawing.Color.White
      Me.txtSIT2Gross.DataFieldName = NortaNix.SU.Fields.W2_2011S2_SITWage
      Me.txtSIT2Gross.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtSIT2Gross.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtSIT2Gross.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT2Gross.Location = New System.Drawing.Point(284, 453)
      Me.txtSIT2Gross.Name = "txtSIT2Gross"
      Me.txtSIT2Gross.SasForm = Me
      Me.txtSIT2Gross.Size = New System.Drawing.Size(128, 17)
      Me.txtSIT2Gross.SuDataControl = Me.dcMainDataControl
      Me.txtSIT2Gross.TabIndex = 24
      Me.txtSIT2Gross.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtSIT2Gross.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtSIT1Gross
      '
      Me.txtSIT1Gross.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSIT1Gross.AllowNegatives = False
      Me.txtSIT1Gross.BackColor = System.Drawing.Color.White
      Me.txtSIT1Gross.DataFieldName = NortaNix.SU.Fields.W2_2011S1_SITWage
      Me.txtSIT1Gross.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtSIT1Gross.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtSIT1Gross.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT1Gross.Location = New System.Drawing.Point(284, 423)
      Me.txtSIT1Gross.Name = "txtSIT1Gross"
      Me.txtSIT1Gross.SasForm = Me
      Me.txtSIT1Gross.Size = New System.Drawing.Size(128, 17)
      Me.txtSIT1Gross.SuDataControl = Me.dcMainDataControl
      Me.txtSIT1Gross.TabIndex = 18
      Me.txtSIT1Gross.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtSIT1Gross.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtSIT2StateID
      '
      Me.txtSIT2StateID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSIT2StateID.BackColor = System.Drawing.Color.White
      Me.txtSIT2StateID.DataFieldName = NortaNix.SU.Fields.W2_2011S2_SITStateID
      Me.txtSIT2StateID.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtSIT2StateID.Editable = False
      Me.txtSIT2StateID.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT2StateID.Location = New System.Drawing.Point(93, 453)
      Me.txtSIT2StateID.Name = "txtSIT2StateID"
      Me.txtSIT2StateID.SasForm = Me
      Me.txtSIT2StateID.Size = New System.Drawing.Size(176, 17)
      Me.txtSIT2StateID.SuDataControl = Me.dcMainDataControl
      Me.txtSIT2StateID.TabIndex = 57
      Me.txtSIT2StateID.TabStop = False
      Me.txtSIT2StateID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtSIT2StateID.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT2StateID.TextBoxReadOnly = True
      '
      'txtSIT1StateID
      '
      Me.txtSIT1StateID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSIT1StateID.BackColor = System.Drawing.Color.White
      Me.txtSIT1StateID.DataFieldName = NortaNix.SU.Fields.W2_2011S1_SITStateID
      Me.txtSIT1StateID.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtSIT1StateID.Editable = False
      Me.txtSIT1StateID.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT1StateID.Location = New System.Drawing.Point(93, 423)
      Me.txtSIT1StateID.Name = "txtSIT1StateID"
      Me.txtSIT1StateID.SasForm = Me
      Me.txtSIT1StateID.Size = New System.Drawing.Size(176, 17)
      Me.txtSIT1StateID.SuDataControl = Me.dcMainDataControl
      Me.txtSIT1StateID.TabIndex = 56
      Me.txtSIT1StateID.TabStop = False
      Me.txtSIT1StateID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtSIT1StateID.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT1StateID.TextBoxReadOnly = True
      '
      'txtLIT2Key
      '
      Me.txtLIT2Key.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtLIT2Key.DataFieldName = NortaNix.SU.Fields.W2_2011L2_LITID
      Me.txtLIT2Key.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtLIT2Key.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtLIT2Key.Location = New System.Drawing.Point(838, 449)
      Me.txtLIT2Key.Name = "txtLIT2Key"
      Me.txtLIT2Key.SasForm = Me
      Me.txtLIT2Key.Size = New System.Drawing.Size(104, 24)
      Me.txtLIT2Key.SuDataControl = Me.dcMainDataControl
      Me.txtLIT2Key.TabIndex = 28
      Me.txtLIT2Key.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtLIT2Key.txtEntryValue = CType(resources.GetObject("txtLIT2Key.txtEntryValue"), Object)
      '
      'txtLIT1Key
      '
      Me.txtLIT1Key.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtLIT1Key.DataFieldName = NortaNix.SU.Fields.W2_2011L1_LITID
      Me.txtLIT1Key.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtLIT1Key.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtLIT1Key.Location = New System.Drawing.Point(838, 419)
      Me.txtLIT1Key.Name = "txtLIT1Key"
      Me.txtLIT1Key.SasForm = Me
      Me.txtLIT1Key.Size = New System.Drawing.Size(104, 24)
      Me.txtLIT1Key.SuDataControl = Me.dcMainDataControl
      Me.txtLIT1Key.TabIndex = 22
      Me.txtLIT1Key.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtLIT1Key.txtEntryValue = CType(resources.GetObject("txtLIT1Key.txtEntryValue"), Object)
      '
      'txtSIT2Key
      '
      Me.txtSIT2Key.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSIT2Key.DataFieldName = NortaNix.SU.Fields.W2_2011S2_SITID
      Me.txtSIT2Key.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtSIT2Key.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT2Key.Location = New System.Drawing.Point(3, 449)
      Me.txtSIT2Key.Name = "txtSIT2Key"
      Me.txtSIT2Key.SasForm = Me
      Me.txtSIT2Key.Size = New System.Drawing.Size(66, 24)
      Me.txtSIT2Key.SuDataControl = Me.dcMainDataControl
      Me.txtSIT2Key.TabIndex = 23
      Me.txtSIT2Key.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT2Key.txtEntryValue = CType(resources.GetObject("txtSIT2Key.txtEntryValue"), Object)
      '
      'txtAddress
      '
      Me.txtAddress.BackColor = System.Drawing.Color.White
      Me.txtAddress.Editable = False
      Me.txtAddress.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtAddress.Location = New System.Drawing.Point(22, 328)
      Me.txtAddress.MultiLine = True
      Me.txtAddress.Name = "txtAddress"
      Me.txtAddress.SasForm = Me
      Me.txtAddress.Size = New System.Drawing.Size(466, 58)
      Me.txtAddress.TabIndex = 52
      Me.txtAddress.TabStop = False
      Me.txtAddress.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtAddress.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtAddress.TextBoxReadOnly = True
      '
      'txtSuffix
      '
      Me.txtSuffix.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSuffix.BackColor = System.Drawing.Color.White
      Me.txtSuffix.DataFieldName = NortaNix.SU.Fields.Suffix
      Me.txtSuffix.DataTableName = NortaNix.SU.Tables.Employee2
      Me.txtSuffix.Editable = False
      Me.txtSuffix.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSuffix.Location = New System.Drawing.Point(471, 245)
      Me.txtSuffix.Name = "txtSuffix"
      Me.txtSuffix.SasForm = Me
      Me.txtSuffix.Size = New System.Drawing.Size(32, 24)
      Me.txtSuffix.SuDataControl = Me.dcMainDataControl
      Me.txtSuffix.TabIndex = 51
      Me.txtSuffix.TabStop = False
      Me.txtSuffix.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtSuffix.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtSuffix.TextBoxReadOnly = True
      '
      'txtLastName
      '
      Me.txtLastName.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtLastName.BackColor = System.Drawing.Color.White
      Me.txtLastName.DataFieldName = NortaNix.SU.Fields.LastName
      Me.txtLastName.DataTableName = NortaNix.SU.Tables.Employee2
      Me.txtLastName.Editable = False
      Me.txtLastName.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtLastName.Location = New System.Drawing.Point(239, 245)
      Me.txtLastName.Name = "txtLastName"
      Me.txtLastName.SasForm = Me
      Me.txtLastName.Size = New System.Drawing.Size(211, 24)
      Me.txtLastName.SuDataControl = Me.dcMainDataControl
      Me.txtLastName.TabIndex = 50
      Me.txtLastName.TabStop = False
      Me.txtLastName.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtLastName.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtLastName.TextBoxReadOnly = True
      '
      'txtFirstName
      '
      Me.txtFirstName.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtFirstName.BackColor = System.Drawing.Color.White
      Me.txtFirstName.DataFieldName = NortaNix.SU.Fields.FirstName
      Me.txtFirstName.DataTableName = NortaNix.SU.Tables.Employee2
      Me.txtFirstName.Editable = False
      Me.txtFirstName.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFirstName.Location = New System.Drawing.Point(22, 245)
      Me.txtFirstName.Name = "txtFirstName"
      Me.txtFirstName.SasForm = Me
      Me.txtFirstName.Size = New System.Drawing.Size(211, 24)
      Me.txtFirstName.SuDataControl = Me.dcMainDataControl
      Me.txtFirstName.TabIndex = 49
      Me.txtFirstName.TabStop = False
      Me.txtFirstName.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtFirstName.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtFirstName.TextBoxReadOnly = True
      '
      'txtControlNumber
      '
      Me.txtControlNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtControlNumber.AllowInvalidID = False
      Me.txtControlNumber.DataFieldName = NortaNix.SU.Fields.EmployeeIDNumber
      Me.txtControlNumber.DataTableName = NortaNix.SU.Tables.Employee2
      Me.txtControlNumber.EditType = JalnoRen.SasControls.EditTypes.IDField
      Me.txtControlNumber.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtControlNumber.Location = New System.Drawing.Point(3, 208)
      Me.txtControlNumber.Name = "txtControlNumber"
      Me.txtControlNumber.OverrideSearchTitle = "Employee ID Search"
      Me.txtControlNumber.SasForm = Me
      Me.txtControlNumber.Size = New System.Drawing.Size(161, 23)
      Me.txtControlNumber.SuDataControl = Me.dcMainDataControl
      Me.txtControlNumber.TabIndex = 0
      Me.txtControlNumber.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtControlNumber.txtEntryValue = CType(resources.GetObject("txtControlNumber.txtEntryValue"), Object)
      '
      'txtSIT1Key
      '
      Me.txtSIT1Key.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtSIT1Key.DataFieldName = NortaNix.SU.Fields.W2_2011S1_SITID
      Me.txtSIT1Key.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtSIT1Key.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT1Key.Location = New System.Drawing.Point(3, 419)
      Me.txtSIT1Key.Name = "txtSIT1Key"
      Me.txtSIT1Key.SasForm = Me
      Me.txtSIT1Key.Size = New System.Drawing.Size(66, 24)
      Me.txtSIT1Key.SuDataControl = Me.dcMainDataControl
      Me.txtSIT1Key.TabIndex = 17
      Me.txtSIT1Key.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtSIT1Key.txtEntryValue = CType(resources.GetObject("txtSIT1Key.txtEntryValue"), Object)
      '
      'chkSickPay
      '
      Me.chkSickPay.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.chkSickPay.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.chkSickPay.DataFieldName = NortaNix.SU.Fields.W2_IC_Third_Party_Sick_Pay
      Me.chkSickPay.DataTableName = NortaNix.SU.Tables.W2Values
      Me.chkSickPay.InSystemDataChangeFunctions = False
      Me.chkSickPay.Location = New System.Drawing.Point(654, 292)
      Me.chkSickPay.Name = "chkSickPay"
      Me.chkSickPay.Size = New System.Drawing.Size(16, 16)
      Me.chkSickPay.SuDataControl = Me.dcMainDataControl
      Me.chkSickPay.TabIndex = 15
      '
      'chkRetirement
      '
      Me.chkRetirement.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.chkRetirement.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.chkRetirement.DataFieldName = NortaNix.SU.Fields.W2_IC_Retirement_Plan
      Me.chkRetirement.DataTableName = NortaNix.SU.Tables.W2Values
      Me.chkRetirement.InSystemDataChangeFunctions = False
      Me.chkRetirement.Location = New System.Drawing.Point(593, 292)
      Me.chkRetirement.Name = "chkRetirement"
      Me.chkRetirement.Size = New System.Drawing.Size(16, 16)
      Me.chkRetirement.SuDataControl = Me.dcMainDataControl
      Me.chkRetirement.TabIndex = 14
      '
      'chkStatuatory
      '
      Me.chkStatuatory.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.chkStatuatory.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.chkStatuatory.DataFieldName = NortaNix.SU.Fields.W2_IC_StatutoryEmployee
      Me.chkStatuatory.DataTableName = NortaNix.SU.Tables.W2Values
      Me.chkStatuatory.InSystemDataChangeFunctions = False
      Me.chkStatuatory.Location = New System.Drawing.Point(537, 292)
      Me.chkStatuatory.Name = "chkStatuatory"
      Me.chkStatuatory.Size = New System.Drawing.Size(16, 16)
      Me.chkStatuatory.SuDataControl = Me.dcMainDataControl
      Me.chkStatuatory.TabIndex = 13
      '
      'txtBox11Amount
      '
      Me.txtBox11Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox11Amount.AllowNegatives = False
      Me.txtBox11Amount.BackColor = System.Drawing.Color.White
      Me.txtBox11Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_DEF_COMP
      Me.txtBox11Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox11Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox11Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox11Amount.Location = New System.Drawing.Point(509, 252)
      Me.txtBox11Amount.MaxLength = 14
      Me.txtBox11Amount.Name = "txtBox11Amount"
      Me.txtBox11Amount.SasForm = Me
      Me.txtBox11Amount.Size = New System.Drawing.Size(100, 17)
      Me.txtBox11Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox11Amount.TabIndex = 11
      Me.txtBox11Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox11Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtBox11Amount.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
      '
      'txtBox10Amount
      '
      Me.txtBox10Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox10Amount.AllowNegatives = False
      Me.txtBox10Amount.BackColor = System.Drawing.Color.White
      Me.txtBox10Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_Undesignated
      Me.txtBox10Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox10Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox10Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox10Amount.Location = New System.Drawing.Point(741, 210)
      Me.txtBox10Amount.MaxLength = 14
      Me.txtBox10Amount.Name = "txtBox10Amount"
      Me.txtBox10Amount.SasForm = Me
      Me.txtBox10Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox10Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox10Amount.TabIndex = 10
      Me.txtBox10Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox10Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox9Amount
      '
      Me.txtBox9Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox9Amount.AllowNegatives = False
      Me.txtBox9Amount.BackColor = System.Drawing.Color.White
      Me.txtBox9Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_A_POSSIBLE_DEDUCTIBLE_CLAIM
      Me.txtBox9Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox9Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox9Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox9Amount.Location = New System.Drawing.Point(531, 210)
      Me.txtBox9Amount.MaxLength = 14
      Me.txtBox9Amount.Name = "txtBox9Amount"
      Me.txtBox9Amount.SasForm = Me
      Me.txtBox9Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox9Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox9Amount.TabIndex = 9
      Me.txtBox9Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox9Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox8Amount
      '
      Me.txtBox8Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox8Amount.AllowNegatives = False
      Me.txtBox8Amount.BackColor = System.Drawing.Color.White
      Me.txtBox8Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_Tips
      Me.txtBox8Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox8Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox8Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox8Amount.Location = New System.Drawing.Point(741, 172)
      Me.txtBox8Amount.MaxLength = 14
      Me.txtBox8Amount.Name = "txtBox8Amount"
      Me.txtBox8Amount.SasForm = Me
      Me.txtBox8Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox8Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox8Amount.TabIndex = 8
      Me.txtBox8Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox8Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox7Amount
      '
      Me.txtBox7Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox7Amount.AllowNegatives = False
      Me.txtBox7Amount.BackColor = System.Drawing.Color.White
      Me.txtBox7Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_Group_Life_Ins
      Me.txtBox7Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox7Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox7Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox7Amount.Location = New System.Drawing.Point(531, 172)
      Me.txtBox7Amount.MaxLength = 14
      Me.txtBox7Amount.Name = "txtBox7Amount"
      Me.txtBox7Amount.SasForm = Me
      Me.txtBox7Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox7Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox7Amount.TabIndex = 7
      Me.txtBox7Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox7Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox6Amount
      '
      Me.txtBox6Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox6Amount.AllowNegatives = False
      Me.txtBox6Amount.BackColor = System.Drawing.Color.White
      Me.txtBox6Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_Medicare
      Me.txtBox6Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox6Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox6Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox6Amount.Location = New System.Drawing.Point(741, 134)
      Me.txtBox6Amount.MaxLength = 14
      Me.txtBox6Amount.Name = "txtBox6Amount"
      Me.txtBox6Amount.SasForm = Me
      Me.txtBox6Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox6Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox6Amount.TabIndex = 6
      Me.txtBox6Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox6Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox5Amount
      '
      Me.txtBox5Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox5Amount.AllowNegatives = False
      Me.txtBox5Amount.BackColor = System.Drawing.Color.White
      Me.txtBox5Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_Medicare_WageAmount
      Me.txtBox5Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox5Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox5Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox5Amount.Location = New System.Drawing.Point(531, 134)
      Me.txtBox5Amount.MaxLength = 14
      Me.txtBox5Amount.Name = "txtBox5Amount"
      Me.txtBox5Amount.SasForm = Me
      Me.txtBox5Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox5Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox5Amount.TabIndex = 5
      Me.txtBox5Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox5Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox4Amount
      '
      Me.txtBox4Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox4Amount.AllowNegatives = False
      Me.txtBox4Amount.BackColor = System.Drawing.Color.White
      Me.txtBox4Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_Social_Security
      Me.txtBox4Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox4Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox4Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox4Amount.Location = New System.Drawing.Point(741, 95)
      Me.txtBox4Amount.MaxLength = 14
      Me.txtBox4Amount.Name = "txtBox4Amount"
      Me.txtBox4Amount.SasForm = Me
      Me.txtBox4Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox4Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox4Amount.TabIndex = 4
      Me.txtBox4Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox4Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox3Amount
      '
      Me.txtBox3Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox3Amount.AllowNegatives = False
      Me.txtBox3Amount.BackColor = System.Drawing.Color.White
      Me.txtBox3Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_Social_Security_WageAmount
      Me.txtBox3Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox3Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox3Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox3Amount.Location = New System.Drawing.Point(531, 95)
      Me.txtBox3Amount.MaxLength = 14
      Me.txtBox3Amount.Name = "txtBox3Amount"
      Me.txtBox3Amount.SasForm = Me
      Me.txtBox3Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox3Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox3Amount.TabIndex = 3
      Me.txtBox3Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox3Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox2Amount
      '
      Me.txtBox2Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox2Amount.AllowNegatives = False
      Me.txtBox2Amount.BackColor = System.Drawing.Color.White
      Me.txtBox2Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_FEDERAL_TAX
      Me.txtBox2Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox2Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox2Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox2Amount.Location = New System.Drawing.Point(741, 56)
      Me.txtBox2Amount.MaxLength = 14
      Me.txtBox2Amount.Name = "txtBox2Amount"
      Me.txtBox2Amount.SasForm = Me
      Me.txtBox2Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox2Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox2Amount.TabIndex = 2
      Me.txtBox2Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox2Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtBox1Amount
      '
      Me.txtBox1Amount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtBox1Amount.AllowNegatives = False
      Me.txtBox1Amount.BackColor = System.Drawing.Color.White
      Me.txtBox1Amount.DataFieldName = NortaNix.SU.Fields.W2_IC_Wages
      Me.txtBox1Amount.DataTableName = NortaNix.SU.Tables.W2Values
      Me.txtBox1Amount.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtBox1Amount.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtBox1Amount.Location = New System.Drawing.Point(531, 56)
      Me.txtBox1Amount.MaxLength = 14
      Me.txtBox1Amount.Name = "txtBox1Amount"
      Me.txtBox1Amount.SasForm = Me
      Me.txtBox1Amount.Size = New System.Drawing.Size(165, 17)
      Me.txtBox1Amount.SuDataControl = Me.dcMainDataControl
      Me.txtBox1Amount.TabIndex = 1
      Me.txtBox1Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtBox1Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
      '
      'txtFederalID
      '
      Me.txtFederalID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.txtFederalID.BackColor = System.Drawing.Color.White
      Me.txtFederalID.DataFieldName = NortaNix.SU.Fields.SocialSecurityNumber
      Me.txtFederalID.DataTableName = NortaNix.SU.Tables.Employee2
      Me.txtFederalID.Editable = False
      Me.txtFederalID.EditType = JalnoRen.SasControls.EditTypes.SocialSecurityNumberWWODecimal
      Me.txtFederalID.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFederalID.Location = New System.Drawing.Point(210, 15)
      Me.txtFederalID.MaxLength = 11
      Me.txtFederalID.Name = "txtFederalID"
      Me.txtFederalID.SasForm = Me
      Me.txtFederalID.Size = New System.Drawing.Size(166, 24)
      Me.txtFederalID.SuDataControl = Me.dcMainDataControl
      Me.txtFederalID.TabIndex = 60
      Me.txtFederalID.TabStop = False
      Me.txtFederalID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
      Me.txtFederalID.TextBoxLocation = New System.Drawing.Point(0, 0)
      Me.txtFederalID.TextBoxReadOnly = True
      '
      'picW2
      '
      Me.picW2.BackgroundImage = CType(resources.GetObject("picW2.BackgroundImage"), System.Drawing.Image)
      Me.picW2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
      Me.picW2.Location = New System.Drawing.Point(0, 0)
      Me.picW2.Name = "picW2"
      Me.picW2.Size = New System.Drawing.Size(924, 482)
      Me.picW2.TabIndex = 0
      Me.picW2.TabStop = False
      '
      'tpFile
      '
      Me.tpFile.Controls.Add(Me.splFile)
      Me.tpFile.Location = New System.Drawing.Point(-10000, -10000)
      Me.tpFile.Name = "tpFile"
      Me.tpFile.Size = New System.Drawing.Size(1004, 634)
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
      Me.splFile.Size = New System.Drawing.Size(1004, 634)
      Me.splFile.SplitterDistance = 265
      Me.splFile.TabIndex = 0
      Me.splFile.TabStop = False
      '
      'panFileTop
      '
      Me.panFileTop.AutoScroll = True
      Me.panFileTop.Controls.Add(Me.txtFile3rdPart)
      Me.panFileTop.Controls.Add(Me.txtFileCityKey)
      Me.panFileTop.Controls.Add(Me.txtFileStateProvinceKey)
      Me.panFileTop.Controls.Add(Me.txtFileState)
      Me.panFileTop.Controls.Add(Me.txtFileReportType)
      Me.panFileTop.Controls.Add(Me.txtFileKindOfEmployer)
      Me.panFileTop.Controls.Add(Me.txtFileOtherEIN)
      Me.panFileTop.Controls.Add(Me.chkFileTerminatingBusiness)
      Me.panFileTop.Controls.Add(Me.txtFilePreparerCode)
      Me.panFileTop.Controls.Add(Me.txtFileContactPhoneExtension)
      Me.panFileTop.Controls.Add(Me.txtFileContactName)
      Me.panFileTop.Controls.Add(Me.txtFileResubTLCN)
      Me.panFileTop.Controls.Add(Me.txtFileUserID)
      Me.panFileTop.Controls.Add(Me.txtFileEIN)
      Me.panFileTop.Controls.Add(Me.txtFileEmailAddress)
      Me.panFileTop.Controls.Add(Me.txtFileContactPhone)
      Me.panFileTop.Controls.Add(Me.txtFileFaxNumber)
      Me.panFileTop.Controls.Add(Me.txtFileZipCode)
      Me.panFileTop.Controls.Add(Me.txtFileCity)
      Me.panFileTop.Controls.Add(Me.txtFileDeliveryAddress)
      Me.panFileTop.Controls.Add(Me.txtFileLocationAddress)
      Me.panFileTop.Controls.Add(Me.txtFileCompanyName)
      Me.panFileTop.Dock = System.Windows.Forms.DockStyle.Fill
      Me.panFileTop.Location = New System.Drawing.Point(0, 0)
      Me.panFileTop.Name = "panFileTop"
      Me.panFileTop.Size = New System.Drawing.Size(1000, 261)
      Me.panFileTop.TabIndex = 1
      '
      'txtFile3rdPart
      '
      Me.txtFile3rdPart.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFile3rdPart.AllowNegatives = False
      Me.txtFile3rdPart.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFile3rdPart.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtFile3rdPart.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFile3rdPart.LabelText = "3rd Party FIT Withheld"
      Me.txtFile3rdPart.Location = New System.Drawing.Point(580, 227)
      Me.txtFile3rdPart.MaxLength = 6
      Me.txtFile3rdPart.Name = "txtFile3rdPart"
      Me.txtFile3rdPart.SasForm = Me
      Me.txtFile3rdPart.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFile3rdPart.Size = New System.Drawing.Size(271, 22)
      Me.txtFile3rdPart.TabIndex = 21
      Me.txtFile3rdPart.TextBoxLocation = New System.Drawing.Point(180, 0)
      '
      'txtFileCityKey
      '
      Me.txtFileCityKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileCityKey.DataFieldName = NortaNix.SU.Fields.W2_2011L1_LITID
      Me.txtFileCityKey.DataTableName = NortaNix.SU.Tables.Employer
      Me.txtFileCityKey.Editable = False
      Me.txtFileCityKey.IgnoreAddNew = True
      Me.txtFileCityKey.IgnoreEdit = True
      Me.txtFileCityKey.IgnoreSave = True
      Me.txtFileCityKey.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileCityKey.LabelText = "City"
      Me.txtFileCityKey.Location = New System.Drawing.Point(580, 139)
      Me.txtFileCityKey.MaxLength = 10
      Me.txtFileCityKey.Name = "txtFileCityKey"
      Me.txtFileCityKey.Required = True
      Me.txtFileCityKey.SasForm = Me
      Me.txtFileCityKey.SearchAddButton = False
      Me.txtFileCityKey.SearchEditButton = False
      Me.txtFileCityKey.Size = New System.Drawing.Size(342, 24)
      Me.txtFileCityKey.SuDataControl = Me.dcFile
      Me.txtFileCityKey.TabIndex = 17
      Me.txtFileCityKey.TabStop = False
      Me.txtFileCityKey.TextBoxLocation = New System.Drawing.Point(180, 0)
      Me.txtFileCityKey.TextBoxReadOnly = True
      Me.txtFileCityKey.txtEntryValue = CType(resources.GetObject("txtFileCityKey.txtEntryValue"), Object)
      '
      'dcFile
      '
      Me.dcFile.DataGroup = "File"
      Me.dcFile.DataOption = JalnoRen.SasControls.DataOptions.CopyDefault
      Me.dcFile.MainDataGroup = "File"
      Me.dcFile.RedisplayAfterSave = False
      Me.dcFile.SuDataControl = Me.dcMainDataControl
      '
      'txtFileStateProvinceKey
      '
      Me.txtFileStateProvinceKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileStateProvinceKey.DataFieldName = NortaNix.SU.Fields.W2_2011S1_SITID
      Me.txtFileStateProvinceKey.DataTableName = NortaNix.SU.Tables.Employer
      Me.txtFileStateProvinceKey.Editable = False
      Me.txtFileStateProvinceKey.IgnoreAddNew = True
      Me.txtFileStateProvinceKey.IgnoreEdit = True
      Me.txtFileStateProvinceKey.IgnoreSave = True
      Me.txtFileStateProvinceKey.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileStateProvinceKey.LabelText = "State"
      Me.txtFileStateProvinceKey.Location = New System.Drawing.Point(580, 115)
      Me.txtFileStateProvinceKey.MaxLength = 10
      Me.txtFileStateProvinceKey.Name = "txtFileStateProvinceKey"
      Me.txtFileStateProvinceKey.Required = True
      Me.txtFileStateProvinceKey.SasForm = Me
      Me.txtFileStateProvinceKey.SearchAddButton = False
      Me.txtFileStateProvinceKey.SearchEditButton = False
      Me.txtFileStateProvinceKey.Size = New System.Drawing.Size(342, 24)
      Me.txtFileStateProvinceKey.SuDataControl = Me.dcFile
      Me.txtFileStateProvinceKey.TabIndex = 16
      Me.txtFileStateProvinceKey.TabStop = False
      Me.txtFileStateProvinceKey.TextBoxLocation = New System.Drawing.Point(180, 0)
      Me.txtFileStateProvinceKey.TextBoxReadOnly = True
      Me.txtFileStateProvinceKey.txtEntryValue = CType(resources.GetObject("txtFileStateProvinceKey.txtEntryValue"), Object)
      '
      'txtFileState
      '
      Me.txtFileState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileState.DataFieldName = NortaNix.SU.Fields._intState
      Me.txtFileState.Editable = False
      Me.txtFileState.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileState.LabelText = "State"
      Me.txtFileState.Location = New System.Drawing.Point(360, 87)
      Me.txtFileState.MaxLength = 22
      Me.txtFileState.Name = "txtFileState"
      Me.txtFileState.SasForm = Me
      Me.txtFileState.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileState.Size = New System.Drawing.Size(95, 22)
      Me.txtFileState.TabIndex = 4
      Me.txtFileState.TabStop = False
      Me.txtFileState.TextBoxLocation = New System.Drawing.Point(40, 0)
      Me.txtFileState.TextBoxReadOnly = True
      '
      'txtFileReportType
      '
      Me.txtFileReportType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileReportType.IgnoreAddNew = True
      Me.txtFileReportType.IgnoreEdit = True
      Me.txtFileReportType.IgnoreSave = True
      Me.txtFileReportType.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileReportType.LabelText = "Report Type"
      Me.txtFileReportType.Location = New System.Drawing.Point(580, 91)
      Me.txtFileReportType.Name = "txtFileReportType"
      Me.txtFileReportType.Required = True
      Me.txtFileReportType.SasForm = Me
      Me.txtFileReportType.SearchAddButton = False
      Me.txtFileReportType.SearchEditButton = False
      Me.txtFileReportType.Size = New System.Drawing.Size(347, 24)
      Me.txtFileReportType.SuDataControl = Me.dcFile
      Me.txtFileReportType.TabIndex = 15
      Me.txtFileReportType.TextBoxLocation = New System.Drawing.Point(180, 0)
      Me.txtFileReportType.txtEntryValue = CType(resources.GetObject("txtFileReportType.txtEntryValue"), Object)
      '
      'txtFileKindOfEmployer
      '
      Me.txtFileKindOfEmployer.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileKindOfEmployer.IgnoreAddNew = True
      Me.txtFileKindOfEmployer.IgnoreEdit = True
      Me.txtFileKindOfEmployer.IgnoreSave = True
      Me.txtFileKindOfEmployer.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileKindOfEmployer.LabelText = "Kind of Employer"
      Me.txtFileKindOfEmployer.Location = New System.Drawing.Point(580, 67)
      Me.txtFileKindOfEmployer.Name = "txtFileKindOfEmployer"
      Me.txtFileKindOfEmployer.Required = True
      Me.txtFileKindOfEmployer.SasForm = Me
      Me.txtFileKindOfEmployer.SearchAddButton = False
      Me.txtFileKindOfEmployer.SearchEditButton = False
      Me.txtFileKindOfEmployer.Size = New System.Drawing.Size(413, 24)
      Me.txtFileKindOfEmployer.SuDataControl = Me.dcFile
      Me.txtFileKindOfEmployer.TabIndex = 14
      Me.txtFileKindOfEmployer.TextBoxLocation = New System.Drawing.Point(180, 0)
      Me.txtFileKindOfEmployer.txtEntryValue = CType(resources.GetObject("txtFileKindOfEmployer.txtEntryValue"), Object)
      '
      'txtFileOtherEIN
      '
      Me.txtFileOtherEIN.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileOtherEIN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileOtherEIN.EditType = JalnoRen.SasControls.EditTypes.StreetAddress
      Me.txtFileOtherEIN.IgnoreAddNew = True
      Me.txtFileOtherEIN.IgnoreEdit = True
      Me.txtFileOtherEIN.IgnoreSave = True
      Me.txtFileOtherEIN.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileOtherEIN.LabelText = "Other EIN"
      Me.txtFileOtherEIN.Location = New System.Drawing.Point(580, 183)
      Me.txtFileOtherEIN.MaxLength = 10
      Me.txtFileOtherEIN.Name = "txtFileOtherEIN"
      Me.txtFileOtherEIN.SasForm = Me
      Me.txtFileOtherEIN.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileOtherEIN.Size = New System.Drawing.Size(282, 22)
      Me.txtFileOtherEIN.SuDataControl = Me.dcFile
      Me.txtFileOtherEIN.TabIndex = 19
      Me.txtFileOtherEIN.TextBoxLocation = New System.Drawing.Point(180, 0)
      Me.txtFileOtherEIN.ValidationMask = "1234567890-"
      '
      'chkFileTerminatingBusiness
      '
      Me.chkFileTerminatingBusiness.InSystemDataChangeFunctions = False
      Me.chkFileTerminatingBusiness.Location = New System.Drawing.Point(580, 163)
      Me.chkFileTerminatingBusiness.Name = "chkFileTerminatingBusiness"
      Me.chkFileTerminatingBusiness.Size = New System.Drawing.Size(193, 20)
      Me.chkFileTerminatingBusiness.TabIndex = 18
      Me.chkFileTerminatingBusiness.Text = "Terminating Business"
      '
      'txtFilePreparerCode
      '
      Me.txtFilePreparerCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFilePreparerCode.IgnoreAddNew = True
      Me.txtFilePreparerCode.IgnoreEdit = True
      Me.txtFilePreparerCode.IgnoreSave = True
      Me.txtFilePreparerCode.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFilePreparerCode.LabelText = "Preparer Code"
      Me.txtFilePreparerCode.Location = New System.Drawing.Point(580, 43)
      Me.txtFilePreparerCode.Name = "txtFilePreparerCode"
      Me.txtFilePreparerCode.Required = True
      Me.txtFilePreparerCode.SasForm = Me
      Me.txtFilePreparerCode.SearchAddButton = False
      Me.txtFilePreparerCode.SearchEditButton = False
      Me.txtFilePreparerCode.Size = New System.Drawing.Size(337, 24)
      Me.txtFilePreparerCode.SuDataControl = Me.dcFile
      Me.txtFilePreparerCode.TabIndex = 13
      Me.txtFilePreparerCode.TextBoxLocation = New System.Drawing.Point(180, 0)
      Me.txtFilePreparerCode.txtEntryValue = CType(resources.GetObject("txtFilePreparerCode.txtEntryValue"), Object)
      '
      'txtFileContactPhoneExtension
      '
      Me.txtFileContactPhoneExtension.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileContactPhoneExtension.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileContactPhoneExtension.DataFieldName = NortaNix.SU.Fields.ContactExt
      Me.txtFileContactPhoneExtension.IgnoreAddNew = True
      Me.txtFileContactPhoneExtension.IgnoreEdit = True
      Me.txtFileContactPhoneExtension.IgnoreSave = True
      Me.txtFileContactPhoneExtension.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileContactPhoneExtension.LabelText = "Contact Phone Extension"
      Me.txtFileContactPhoneExtension.Location = New System.Drawing.Point(294, 153)
      Me.txtFileContactPhoneExtension.MaxLength = 5
      Me.txtFileContactPhoneExtension.Name = "txtFileContactPhoneExtension"
      Me.txtFileContactPhoneExtension.SasForm = Me
      Me.txtFileContactPhoneExtension.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileContactPhoneExtension.Size = New System.Drawing.Size(161, 26)
      Me.txtFileContactPhoneExtension.SuDataControl = Me.dcFile
      Me.txtFileContactPhoneExtension.TabIndex = 8
      Me.txtFileContactPhoneExtension.TextBoxLocation = New System.Drawing.Point(90, 0)
      Me.txtFileContactPhoneExtension.ValidationMask = "0123456789"
      '
      'txtFileContactName
      '
      Me.txtFileContactName.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileContactName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileContactName.DataFieldName = NortaNix.SU.Fields.ContactName
      Me.txtFileContactName.IgnoreAddNew = True
      Me.txtFileContactName.IgnoreEdit = True
      Me.txtFileContactName.IgnoreSave = True
      Me.txtFileContactName.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileContactName.LabelText = "Contact Name"
      Me.txtFileContactName.Location = New System.Drawing.Point(19, 131)
      Me.txtFileContactName.MaxLength = 27
      Me.txtFileContactName.Name = "txtFileContactName"
      Me.txtFileContactName.Required = True
      Me.txtFileContactName.SasForm = Me
      Me.txtFileContactName.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileContactName.Size = New System.Drawing.Size(377, 22)
      Me.txtFileContactName.SuDataControl = Me.dcFile
      Me.txtFileContactName.TabIndex = 6
      Me.txtFileContactName.TextBoxLocation = New System.Drawing.Point(120, 0)
      '
      'txtFileResubTLCN
      '
      Me.txtFileResubTLCN.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileResubTLCN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileResubTLCN.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileResubTLCN.LabelText = "Resub Wage File Identifier (WFID)"
      Me.txtFileResubTLCN.Location = New System.Drawing.Point(580, 205)
      Me.txtFileResubTLCN.MaxLength = 6
      Me.txtFileResubTLCN.Name = "txtFileResubTLCN"
      Me.txtFileResubTLCN.SasForm = Me
      Me.txtFileResubTLCN.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileResubTLCN.Size = New System.Drawing.Size(271, 22)
      Me.txtFileResubTLCN.TabIndex = 20
      Me.txtFileResubTLCN.TextBoxLocation = New System.Drawing.Point(180, 0)
      '
      'txtFileUserID
      '
      Me.txtFileUserID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileUserID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileUserID.IgnoreAddNew = True
      Me.txtFileUserID.IgnoreEdit = True
      Me.txtFileUserID.IgnoreSave = True
      Me.txtFileUserID.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileUserID.LabelText = "User Identification (User ID)"
      Me.txtFileUserID.Location = New System.Drawing.Point(580, 21)
      Me.txtFileUserID.MaxLength = 8
      Me.txtFileUserID.MinLength = 8
      Me.txtFileUserID.Name = "txtFileUserID"
      Me.txtFileUserID.Required = True
      Me.txtFileUserID.SasForm = Me
      Me.txtFileUserID.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileUserID.Size = New System.Drawing.Size(273, 22)
      Me.txtFileUserID.SuDataControl = Me.dcFile
      Me.txtFileUserID.TabIndex = 12
      Me.txtFileUserID.TextBoxLocation = New System.Drawing.Point(180, 0)
      '
      'txtFileEIN
      '
      Me.txtFileEIN.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileEIN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileEIN.DataFieldName = NortaNix.SU.Fields.SocialSecurityNumber
      Me.txtFileEIN.Editable = False
      Me.txtFileEIN.EditType = JalnoRen.SasControls.EditTypes.StreetAddress
      Me.txtFileEIN.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileEIN.LabelText = "Employer Identification Number (EIN)"
      Me.txtFileEIN.Location = New System.Drawing.Point(19, 227)
      Me.txtFileEIN.MaxLength = 10
      Me.txtFileEIN.Name = "txtFileEIN"
      Me.txtFileEIN.SasForm = Me
      Me.txtFileEIN.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileEIN.Size = New System.Drawing.Size(222, 26)
      Me.txtFileEIN.TabIndex = 11
      Me.txtFileEIN.TabStop = False
      Me.txtFileEIN.TextBoxLocation = New System.Drawing.Point(120, 0)
      Me.txtFileEIN.TextBoxReadOnly = True
      Me.txtFileEIN.ValidationMask = "1234567890-"
      '
      'txtFileEmailAddress
      '
      Me.txtFileEmailAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileEmailAddress.DataFieldName = NortaNix.SU.Fields.Email_Address
      Me.txtFileEmailAddress.IgnoreAddNew = True
      Me.txtFileEmailAddress.IgnoreEdit = True
      Me.txtFileEmailAddress.IgnoreSave = True
      Me.txtFileEmailAddress.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileEmailAddress.LabelText = "Contact Email/Internet"
      Me.txtFileEmailAddress.Location = New System.Drawing.Point(19, 201)
      Me.txtFileEmailAddress.MaxLength = 40
      Me.txtFileEmailAddress.Name = "txtFileEmailAddress"
      Me.txtFileEmailAddress.Required = True
      Me.txtFileEmailAddress.SasForm = Me
      Me.txtFileEmailAddress.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileEmailAddress.Size = New System.Drawing.Size(462, 24)
      Me.txtFileEmailAddress.SuDataControl = Me.dcFile
      Me.txtFileEmailAddress.TabIndex = 10
      Me.txtFileEmailAddress.TextBoxLocation = New System.Drawing.Point(120, 0)
      '
      'txtFileContactPhone
      '
      Me.txtFileContactPhone.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileContactPhone.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileContactPhone.DataFieldName = NortaNix.SU.Fields.Phone1
      Me.txtFileContactPhone.EditType = JalnoRen.SasControls.EditTypes.TelephoneNumberWWExtension
      Me.txtFileContactPhone.IgnoreAddNew = True
      Me.txtFileContactPhone.IgnoreEdit = True
      Me.txtFileContactPhone.IgnoreSave = True
      Me.txtFileContactPhone.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileContactPhone.LabelText = "Contact Phone Number"
      Me.txtFileContactPhone.Location = New System.Drawing.Point(19, 153)
      Me.txtFileContactPhone.MaxLength = 15
      Me.txtFileContactPhone.Name = "txtFileContactPhone"
      Me.txtFileContactPhone.Required = True
      Me.txtFileContactPhone.SasForm = Me
      Me.txtFileContactPhone.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileContactPhone.Size = New System.Drawing.Size(275, 26)
      Me.txtFileContactPhone.SuDataControl = Me.dcFile
      Me.txtFileContactPhone.TabIndex = 7
      Me.txtFileContactPhone.TextBoxLocation = New System.Drawing.Point(120, 0)
      '
      'txtFileFaxNumber
      '
      Me.txtFileFaxNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileFaxNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileFaxNumber.DataFieldName = NortaNix.SU.Fields.IntFax
      Me.txtFileFaxNumber.EditType = JalnoRen.SasControls.EditTypes.TelephoneNumberWWExtension
      Me.txtFileFaxNumber.IgnoreAddNew = True
      Me.txtFileFaxNumber.IgnoreEdit = True
      Me.txtFileFaxNumber.IgnoreSave = True
      Me.txtFileFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileFaxNumber.LabelText = "Contact Fax"
      Me.txtFileFaxNumber.Location = New System.Drawing.Point(19, 179)
      Me.txtFileFaxNumber.MaxLength = 10
      Me.txtFileFaxNumber.Name = "txtFileFaxNumber"
      Me.txtFileFaxNumber.SasForm = Me
      Me.txtFileFaxNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileFaxNumber.Size = New System.Drawing.Size(275, 22)
      Me.txtFileFaxNumber.SuDataControl = Me.dcFile
      Me.txtFileFaxNumber.TabIndex = 9
      Me.txtFileFaxNumber.TextBoxLocation = New System.Drawing.Point(120, 0)
      '
      'txtFileZipCode
      '
      Me.txtFileZipCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileZipCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileZipCode.DataFieldName = NortaNix.SU.Fields.VariantZipCode
      Me.txtFileZipCode.Editable = False
      Me.txtFileZipCode.EditType = JalnoRen.SasControls.EditTypes.ZipCode
      Me.txtFileZipCode.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileZipCode.LabelText = "Zip Code"
      Me.txtFileZipCode.Location = New System.Drawing.Point(19, 109)
      Me.txtFileZipCode.MaxLength = 10
      Me.txtFileZipCode.Name = "txtFileZipCode"
      Me.txtFileZipCode.SasForm = Me
      Me.txtFileZipCode.SearchImage = JalnoRen.SasControls.SearchImages.Go
      Me.txtFileZipCode.Size = New System.Drawing.Size(242, 22)
      Me.txtFileZipCode.TabIndex = 5
      Me.txtFileZipCode.TabStop = False
      Me.txtFileZipCode.TextBoxLocation = New System.Drawing.Point(120, 0)
      Me.txtFileZipCode.TextBoxReadOnly = True
      '
      'txtFileCity
      '
      Me.txtFileCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileCity.DataFieldName = NortaNix.SU.Fields.IntCity
      Me.txtFileCity.Editable = False
      Me.txtFileCity.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileCity.LabelText = "City"
      Me.txtFileCity.Location = New System.Drawing.Point(19, 87)
      Me.txtFileCity.MaxLength = 22
      Me.txtFileCity.Name = "txtFileCity"
      Me.txtFileCity.SasForm = Me
      Me.txtFileCity.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileCity.Size = New System.Drawing.Size(341, 22)
      Me.txtFileCity.TabIndex = 3
      Me.txtFileCity.TabStop = False
      Me.txtFileCity.TextBoxLocation = New System.Drawing.Point(120, 0)
      Me.txtFileCity.TextBoxReadOnly = True
      '
      'txtFileDeliveryAddress
      '
      Me.txtFileDeliveryAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileDeliveryAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileDeliveryAddress.DataFieldName = NortaNix.SU.Fields.DeliveryAddress
      Me.txtFileDeliveryAddress.IgnoreAddNew = True
      Me.txtFileDeliveryAddress.IgnoreEdit = True
      Me.txtFileDeliveryAddress.IgnoreSave = True
      Me.txtFileDeliveryAddress.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileDeliveryAddress.LabelText = "Delivery Address"
      Me.txtFileDeliveryAddress.Location = New System.Drawing.Point(19, 65)
      Me.txtFileDeliveryAddress.MaxLength = 22
      Me.txtFileDeliveryAddress.Name = "txtFileDeliveryAddress"
      Me.txtFileDeliveryAddress.Required = True
      Me.txtFileDeliveryAddress.SasForm = Me
      Me.txtFileDeliveryAddress.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileDeliveryAddress.Size = New System.Drawing.Size(341, 22)
      Me.txtFileDeliveryAddress.SuDataControl = Me.dcFile
      Me.txtFileDeliveryAddress.TabIndex = 2
      Me.txtFileDeliveryAddress.TextBoxLocation = New System.Drawing.Point(120, 0)
      '
      'txtFileLocationAddress
      '
      Me.txtFileLocationAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileLocationAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileLocationAddress.DataFieldName = NortaNix.SU.Fields.LocationAddress
      Me.txtFileLocationAddress.IgnoreAddNew = True
      Me.txtFileLocationAddress.IgnoreEdit = True
      Me.txtFileLocationAddress.IgnoreSave = True
      Me.txtFileLocationAddress.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileLocationAddress.LabelText = "Location Address"
      Me.txtFileLocationAddress.Location = New System.Drawing.Point(19, 43)
      Me.txtFileLocationAddress.MaxLength = 22
      Me.txtFileLocationAddress.Name = "txtFileLocationAddress"
      Me.txtFileLocationAddress.Required = True
      Me.txtFileLocationAddress.SasForm = Me
      Me.txtFileLocationAddress.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileLocationAddress.Size = New System.Drawing.Size(341, 22)
      Me.txtFileLocationAddress.SuDataControl = Me.dcFile
      Me.txtFileLocationAddress.TabIndex = 1
      Me.txtFileLocationAddress.TextBoxLocation = New System.Drawing.Point(120, 0)
      '
      'txtFileCompanyName
      '
      Me.txtFileCompanyName.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CurrentRecord
      Me.txtFileCompanyName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
      Me.txtFileCompanyName.IgnoreAddNew = True
      Me.txtFileCompanyName.IgnoreEdit = True
      Me.txtFileCompanyName.IgnoreSave = True
      Me.txtFileCompanyName.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtFileCompanyName.LabelText = "Company Name"
      Me.txtFileCompanyName.Location = New System.Drawing.Point(19, 21)
      Me.txtFileCompanyName.MaxLength = 57
      Me.txtFileCompanyName.Name = "txtFileCompanyName"
      Me.txtFileCompanyName.Required = True
      Me.txtFileCompanyName.SasForm = Me
      Me.txtFileCompanyName.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtFileCompanyName.Size = New System.Drawing.Size(561, 22)
      Me.txtFileCompanyName.SuDataControl = Me.dcFile
      Me.txtFileCompanyName.TabIndex = 0
      Me.txtFileCompanyName.TextBoxLocation = New System.Drawing.Point(120, 0)
      '
      'Panel2
      '
      Me.Panel2.Controls.Add(Me.tsFileSelect)
      Me.Panel2.Controls.Add(Me.grdFileEmployees)
      Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Panel2.Location = New System.Drawing.Point(0, 0)
      Me.Panel2.Name = "Panel2"
      Me.Panel2.Size = New System.Drawing.Size(1000, 361)
      Me.Panel2.TabIndex = 0
      '
      'tsFileSelect
      '
      Me.tsFileSelect.AutoSize = False
      Me.tsFileSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFileSelectAll, Me.ToolStripSeparator2, Me.tsbFileUnselectAll, Me.ToolStripSeparator3, Me.tsbFileClearAll, Me.ToolStripSeparator4})
      Me.tsFileSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
      Me.tsFileSelect.Location = New System.Drawing.Point(0, 0)
      Me.tsFileSelect.Name = "tsFileSelect"
      Me.tsFileSelect.Size = New System.Drawing.Size(1000, 24)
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
      'grdFileEmployees
      '
      Me.grdFileEmployees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.grdFileEmployees.AllowFiltering = True
      Me.grdFileEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.grdFileEmployees.DataTableName = NortaNix.SU.Tables.Employee2
      Me.grdFileEmployees.DataView = Nothing
      Me.grdFileEmployees.DoValidate = False
      Me.grdFileEmployees.Editable = JalnoRen.SasControls.GridEditOptions.Partial
      Me.grdFileEmployees.IgnoreDataChanged = True
      Me.grdFileEmployees.ImageList = Me.imgList
      Me.grdFileEmployees.Location = New System.Drawing.Point(3, 27)
      Me.grdFileEmployees.Name = "grdFileEmployees"
      Me.grdFileEmployees.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
      Me.grdFileEmployees.SelectAllButton = Me.tsbFileSelectAll
      Me.grdFileEmployees.SelectedCheckBox = True
      Me.grdFileEmployees.Size = New System.Drawing.Size(997, 334)
      Me.grdFileEmployees.SuDataControl = Me.dcFile
      Me.grdFileEmployees.TabIndex = 1
      Me.grdFileEmployees.Text = "Employee Selection"
      Me.grdFileEmployees.UnSelectAllButton = Me.tsbFileUnselectAll
      '
      'tpPrint
      '
      Me.tpPrint.Controls.Add(Me.splPrint)
      Me.tpPrint.Location = New System.Drawing.Point(1, 23)
      Me.tpPrint.Name = "tpPrint"
      Me.tpPrint.Size = New System.Drawing.Size(1004, 634)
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
      Me.splPrint.Panel2.Controls.Add(Me.panW2Selection)
      Me.splPrint.Size = New System.Drawing.Size(1004, 634)
      Me.splPrint.SplitterDistance = 216
      Me.splPrint.TabIndex = 0
      Me.splPrint.TabStop = False
      '
      'panPrint
      '
      Me.panPrint.AutoScroll = True
      Me.panPrint.Controls.Add(Me.chkPrintInstructions)
      Me.panPrint.Controls.Add(Me.chkReissue)
      Me.panPrint.Controls.Add(Me.txtSortField)
      Me.panPrint.Controls.Add(Me.txtMarginTop)
      Me.panPrint.Controls.Add(Me.txtMarginLeft)
      Me.panPrint.Controls.Add(Me.grpCopies)
      Me.panPrint.Controls.Add(Me.chkPrintControlNumber)
      Me.panPrint.Controls.Add(Me.chk4onaPage)
      Me.panPrint.Controls.Add(Me.chkPreprintedForms)
      Me.panPrint.Controls.Add(Me.txtReport)
      Me.panPrint.Dock = System.Windows.Forms.DockStyle.Fill
      Me.panPrint.Location = New System.Drawing.Point(0, 0)
      Me.panPrint.Name = "panPrint"
      Me.panPrint.Size = New System.Drawing.Size(1000, 212)
      Me.panPrint.TabIndex = 1
      '
      'chkReissue
      '
      Appearance161.ForeColorDisabled = System.Drawing.SystemColors.WindowText
      Appearance161.TextHAlignAsString = "Left"
      Appearance161.TextVAlignAsString = "Middle"
      Me.chkReissue.Appearance = Appearance161
      Me.chkReissue.IgnoreAddNew = True
      Me.chkReissue.IgnoreEdit = True
      Me.chkReissue.IgnoreSave = True
      Me.chkReissue.InSystemDataChangeFunctions = False
      Me.chkReissue.Location = New System.Drawing.Point(12, 168)
      Me.chkReissue.Name = "chkReissue"
      Me.chkReissue.Size = New System.Drawing.Size(175, 20)
      Me.chkReissue.SuDataControl = Me.dcPrint
      Me.chkReissue.TabIndex = 7
      Me.chkReissue.Text = "Print Reissue Statement"
      Me.chkReissue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'dcPrint
      '
      Me.dcPrint.DataGroup = "Print"
      Me.dcPrint.DataOption = JalnoRen.SasControls.DataOptions.CopyDefault
      Me.dcPrint.MainDataGroup = "Print"
      Me.dcPrint.SuDataControl = Me.dcMainDataControl
      '
      'txtSortField
      '
      Me.txtSortField.DataFieldName = NortaNix.SU.Fields.DisplayOrder
      Me.txtSortField.FieldSequence = CType(8, Short)
      Me.txtSortField.IgnoreAddNew = True
      Me.txtSortField.IgnoreEdit = True
      Me.txtSortField.IgnoreSave = True
      Me.txtSortField.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtSortField.LabelText = "Sort Field"
      Me.txtSortField.Location = New System.Drawing.Point(12, 84)
      Me.txtSortField.MaxLength = 0
      Me.txtSortField.Name = "txtSortField"
      Me.txtSortField.SasForm = Me
      Me.txtSortField.Size = New System.Drawing.Size(309, 24)
      Me.txtSortField.SuDataControl = Me.dcPrint
      Me.txtSortField.TabIndex = 3
      Me.txtSortField.TextBoxLocation = New System.Drawing.Point(162, 0)
      Me.txtSortField.txtEntryValue = CType(resources.GetObject("txtSortField.txtEntryValue"), Object)
      '
      'txtMarginTop
      '
      Me.txtMarginTop.AllowComma = False
      Me.txtMarginTop.AllowNegatives = False
      Me.txtMarginTop.DataFieldName = NortaNix.SU.Fields.Top_Margin
      Me.txtMarginTop.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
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
      Me.txtMarginTop.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtMarginTop.Size = New System.Drawing.Size(241, 22)
      Me.txtMarginTop.SuDataControl = Me.dcPrint
      Me.txtMarginTop.TabIndex = 1
      Me.txtMarginTop.TextBoxLocation = New System.Drawing.Point(162, 0)
      '
      'txtMarginLeft
      '
      Me.txtMarginLeft.AllowComma = False
      Me.txtMarginLeft.AllowNegatives = False
      Me.txtMarginLeft.DataFieldName = NortaNix.SU.Fields.Left_Margin
      Me.txtMarginLeft.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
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
      Me.txtMarginLeft.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtMarginLeft.Size = New System.Drawing.Size(241, 22)
      Me.txtMarginLeft.SuDataControl = Me.dcPrint
      Me.txtMarginLeft.TabIndex = 2
      Me.txtMarginLeft.TextBoxLocation = New System.Drawing.Point(162, 0)
      '
      'grpCopies
      '
      Me.grpCopies.Controls.Add(Me.txtCopyD)
      Me.grpCopies.Controls.Add(Me.txtCopyC)
      Me.grpCopies.Controls.Add(Me.txtCopyB)
      Me.grpCopies.Controls.Add(Me.txtCopy2)
      Me.grpCopies.Location = New System.Drawing.Point(327, 50)
      Me.grpCopies.Name = "grpCopies"
      Me.grpCopies.Size = New System.Drawing.Size(389, 127)
      Me.grpCopies.TabIndex = 9
      Me.grpCopies.TabStop = False
      Me.grpCopies.Text = "Copies to Print"
      '
      'txtCopyD
      '
      Me.txtCopyD.AllowComma = False
      Me.txtCopyD.AllowDecimals = False
      Me.txtCopyD.AllowNegatives = False
      Me.txtCopyD.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtCopyD.IgnoreAddNew = True
      Me.txtCopyD.IgnoreEdit = True
      Me.txtCopyD.IgnoreSave = True
      Me.txtCopyD.Incrementable = True
      Me.txtCopyD.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtCopyD.LabelText = "Copy D--For Employer."
      Me.txtCopyD.Location = New System.Drawing.Point(16, 89)
      Me.txtCopyD.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
      Me.txtCopyD.MaxLength = 1
      Me.txtCopyD.Name = "txtCopyD"
      Me.txtCopyD.SasForm = Me
      Me.txtCopyD.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtCopyD.Size = New System.Drawing.Size(366, 22)
      Me.txtCopyD.SuDataControl = Me.dcPrint
      Me.txtCopyD.TabIndex = 3
      Me.txtCopyD.TextBoxLocation = New System.Drawing.Point(300, 0)
      '
      'txtCopyC
      '
      Me.txtCopyC.AllowComma = False
      Me.txtCopyC.AllowDecimals = False
      Me.txtCopyC.AllowNegatives = False
      Me.txtCopyC.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtCopyC.IgnoreAddNew = True
      Me.txtCopyC.IgnoreEdit = True
      Me.txtCopyC.IgnoreSave = True
      Me.txtCopyC.Incrementable = True
      Me.txtCopyC.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtCopyC.LabelText = "Copy C--For EMPLOYEE'S RECORDS"
      Me.txtCopyC.Location = New System.Drawing.Point(16, 67)
      Me.txtCopyC.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
      Me.txtCopyC.MaxLength = 1
      Me.txtCopyC.Name = "txtCopyC"
      Me.txtCopyC.SasForm = Me
      Me.txtCopyC.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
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
      Me.txtCopyB.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtCopyB.IgnoreAddNew = True
      Me.txtCopyB.IgnoreEdit = True
      Me.txtCopyB.IgnoreSave = True
      Me.txtCopyB.Incrementable = True
      Me.txtCopyB.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtCopyB.LabelText = "Copy B--To Be Filed With Employee's FEDERAL Tax Return."
      Me.txtCopyB.Location = New System.Drawing.Point(16, 45)
      Me.txtCopyB.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
      Me.txtCopyB.MaxLength = 1
      Me.txtCopyB.Name = "txtCopyB"
      Me.txtCopyB.SasForm = Me
      Me.txtCopyB.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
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
      Me.txtCopy2.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
      Me.txtCopy2.IgnoreAddNew = True
      Me.txtCopy2.IgnoreEdit = True
      Me.txtCopy2.IgnoreSave = True
      Me.txtCopy2.Incrementable = True
      Me.txtCopy2.LabelLocation = New System.Drawing.Point(0, 0)
      Me.txtCopy2.LabelText = "Copy 2--To Be Filed With Employee's State, City, or Local Income Tax Return."
      Me.txtCopy2.Location = New System.Drawing.Point(16, 19)
      Me.txtCopy2.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
      Me.txtCopy2.MaxLength = 1
      Me.txtCopy2.Name = "txtCopy2"
      Me.txtCopy2.SasForm = Me
      Me.txtCopy2.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
      Me.txtCopy2.Size = New System.Drawing.Size(366, 26)
      Me.txtCopy2.SuDataControl = Me.dcPrint
      Me.txtCopy2.TabIndex = 0
      Me.txtCopy2.TextBoxLocation = New System.Drawing.Point(300, 0)
      '
      'chkPrintControlNumber
      '
      Appearance160.ForeColorDisabled = System.Drawing.SystemColors.WindowText
      Appearance160.TextHAlignAsString = "Left"
      Appearance160.TextVAlignAsString = "Middle"
      Me.chkPrintControlNumber.Appearance = Appearance160
      Me.chkPrintControlNumber.IgnoreAddNew = True
      Me.chkPrintControlNumber.IgnoreEdit = True
      Me.chkPrintControlNumber.IgnoreSave = True
      Me.chkPrintControlNumber.InSystemDataChangeFunctions = False
      Me.chkPrintControlNumber.Location = New System.Drawing.Point(12, 148)
      Me.chkPrintControlNumber.Name = "chkPrintControlNumber"
      Me.chkPrintControlNumber.Size = New System.Drawing.Size(175, 20)
      Me.chkPrintControlNumber.SuDataControl = Me.dcPrint
      Me.chkPrintControlNumber.TabIndex = 6
      Me.chkPrintControlNumber.Text = "Print Control Number"
      Me.chkPrintControlNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'chk4onaPage
      '
      Appearance162.ForeColorDisabled = System.Drawing.SystemColors.WindowText
      Appearance162.TextHAlignAsString = "Left"
      Appearance162.TextVAlignAsString = "Middle"
      Me.chk4onaPage.Appearance = Appearance162
      Me.chk4onaPage.IgnoreAddNew = True
      Me.chk4onaPage.IgnoreEdit = True
      Me.chk4onaPage.IgnoreSave = True
      Me.chk4onaPage.InSystemDataChangeFunctions = False
      Me.chk4onaPage.Location = New System.Drawing.Point(12, 128)
      Me.chk4onaPage.Name = "chk4onaPage"
      Me.chk4onaPage.Size = New System.Drawing.Size(175, 20)
      Me.chk4onaPage.SuDataControl = Me.dcPrint
      Me.chk4onaPage.TabIndex = 5
      Me.chk4onaPage.Text = "4 on a Page"
      Me.chk4onaPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'chkPreprintedForms
      '
      appearance.ForeColorDisabled = System.Drawing.SystemColors.WindowText
      appearance.TextHAlignAsString = "Left"
      appearance.TextVAlignAsString = "Middle"
      Me.chkPreprintedForms.Appearance = appearance
      Me.chkPreprintedForms.IgnoreAddNew = True
      Me.chkPreprintedForms.IgnoreEdit = True
      Me.chkPreprintedForms.IgnoreSave = True
      Me.chkPreprintedForms.InSystemDataChangeFunctions = False
      Me.chkPreprintedForms.Location = New System.Drawing.Point(12, 108)
      Me.chkPreprintedForms.Name = "chkPreprintedForms"
      Me.chkPreprintedForms.Size = New System.Drawing.Size(175, 20)
      Me.chkPreprintedForms.SuDataControl = Me.dcPrint
      Me.chkPreprintedForms.TabIndex = 4
      Me.chkPreprintedForms.Text = "Preprinted Forms"
      Me.chkPreprintedForms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'txtReport
      '
      Me.txtReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.txtReport.DataFieldName = NortaNix.SU.Fields.RD_Program_NameKey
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
      Me.txtReport.Size = New System.Drawing.Size(979, 24)
      Me.txtReport.SuDataControl = Me.dcPrint
      Me.txtReport.TabIndex = 0
      Me.txtReport.TextBoxLocation = New System.Drawing.Point(162, 0)
      Me.txtReport.txtEntryValue = CType(resources.GetObject("txtReport.txtEntryValue"), Object)
      '
      'panW2Selection
      '
      Me.panW2Selection.Controls.Add(Me.tsPrintSelect)
      Me.panW2Selection.Controls.Add(Me.grdPrintEmployees)
      Me.panW2Selection.Dock = System.Windows.Forms.DockStyle.Fill
      Me.panW2Selection.Location = New System.Drawing.Point(0, 0)
      Me.panW2Selection.Name = "panW2Selection"
      Me.panW2Selection.Size = New System.Drawing.Size(1000, 410)
      Me.panW2Selection.TabIndex = 0
      '
      'tsPrintSelect
      '
      Me.tsPrintSelect.AutoSize = False
      Me.tsPrintSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPrintSelectAll, Me.tsSep1, Me.tsbPrintUnselectAll, Me.tsSep2, Me.tsbPrintClearAll, Me.ToolStripSeparator1})
      Me.tsPrintSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
      Me.tsPrintSelect.Location = New System.Drawing.Point(0, 0)
      Me.tsPrintSelect.Name = "tsPrintSelect"
      Me.tsPrintSelect.Size = New System.Drawing.Size(1000, 24)
      Me.tsPrintSelect.TabIndex = 0
      '
      'tsbPrintSelectAll
      '
      Me.tsbPrintSelectAll.AutoToolTip = False
      Me.tsbPrintSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
      Me.tsbPrintSelectAll.Image = CType(resources.GetObject("tsbPrintSelectAll.Image"), System.Drawing.Image)
      Me.tsbPrintSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
      Me.tsbPrintSelectAll.Name = "tsbPrintSelectAll"
      Me.tsbPrintSelectAll.Size = New System.Drawing.Size(59, 21)
      Me.tsbPrintSelectAll.Text = "Select All"
      '
      'tsSep1
      '
      Me.tsSep1.Name = "tsSep1"
      Me.tsSep1.Size = New System.Drawing.Size(6, 24)
      '
      'tsbPrintUnselectAll
      '
      Me.tsbPrintUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
      Me.tsbPrintUnselectAll.Image = CType(resources.GetObject("tsbPrintUnselectAll.Image"), System.Drawing.Image)
      Me.tsbPrintUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
      Me.tsbPrintUnselectAll.Name = "tsbPrintUnselectAll"
      Me.tsbPrintUnselectAll.Size = New System.Drawing.Size(73, 21)
      Me.tsbPrintUnselectAll.Text = "Unselect All"
      '
      'tsSep2
      '
      Me.tsSep2.Name = "tsSep2"
      Me.tsSep2.Size = New System.Drawing.Size(6, 24)
      '
      'tsbPrintClearAll
      '
      Me.tsbPrintClearAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
      Me.tsbPrintClearAll.Image = CType(resources.GetObject("tsbPrintClearAll.Image"), System.Drawing.Image)
      Me.tsbPrintClearAll.ImageTransparentColor = System.Drawing.Color.Magenta
      Me.tsbPrintClearAll.Name = "tsbPrintClearAll"
      Me.tsbPrintClearAll.Size = New System.Drawing.Size(106, 21)
      Me.tsbPrintClearAll.Text = "Clear All Selection"
      '
      'ToolStripSeparator1
      '
      Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
      Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
      '
      'grdPrintEmployees
      '
      Me.grdPrintEmployees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployerID
      Me.grdPrintEmployees.AllowFiltering = True
      Me.grdPrintEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.grdPrintEmployees.DataTableName = NortaNix.SU.Tables.Employee2
      Me.grdPrintEmployees.DataView = Nothing
      Me.grdPrintEmployees.DoValidate = False
      Me.grdPrintEmployees.Editable = JalnoRen.SasControls.GridEditOptions.Partial
      Me.grdPrintEmployees.IgnoreDataChanged = True
      Me.grdPrintEmployees.ImageList = Me.imgList
      Me.grdPrintEmployees.Location = New System.Drawing.Point(3, 27)
      Me.grdPrintEmployees.Name = "grdPrintEmployees"
      Me.grdPrintEmployees.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
      Me.grdPrintEmployees.SelectAllButton = Me.tsbPrintSelectAll
      Me.grdPrintEmployees.SelectedCheckBox = True
      Me.grdPrintEmployees.Size = New System.Drawing.Size(997, 383)
      Me.grdPrintEmployees.SuDataControl = Me.dcPrint
      Me.grdPrintEmployees.TabIndex = 1
      Me.grdPrintEmployees.Text = "Employee Selection"
      Me.grdPrintEmployees.UnSelectAllButton = Me.tsbPrintUnselectAll
      '
      'tcMain
      '
      Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
      Me.tcMain.Controls.Add(Me.tpW2s)
      Me.tcMain.Controls.Add(Me.tpFile)
      Me.tcMain.Controls.Add(Me.tpPrint)
      Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
      Me.tcMain.Location = New System.Drawing.Point(0, 22)
      Me.tcMain.Name = "tcMain"
      Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
      Me.tcMain.Size = New System.Drawing.Size(1008, 660)
      Me.tcMain.TabIndex = 0
      UltraTab2.Key = "W2s"
      UltraTab2.TabPage = Me.tpW2s
      UltraTab2.Text = "Employee W2s"
      UltraTab3.Key = "File"
      UltraTab3.TabPage = Me.tpFile
      UltraTab3.Text = "Create Electronic File"
      UltraTab4.Key = "Print"
      UltraTab4.TabPage = Me.tpPrint
      UltraTab4.Text = "Print W2s"
      Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab2, UltraTab3, UltraTab4})
      '
      'UltraTabSharedControlsPage1
      '
      Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
      Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
      Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1004, 634)
      '
      'dlgReportToDisk
      '
      Me.dlgReportToDisk.Title = "Create Report File"
      '
      'chkPrintInstructions
      '
      appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
      appearance1.TextHAlignAsString = "Left"
      appearance1.TextVAlignAsString = "Middle"
      Me.chkPrintInstructions.Appearance = appearance1
      Me.chkPrintInstructions.IgnoreAddNew = True
      Me.chkPrintInstructions.IgnoreEdit = True
      Me.chkPrintInstructions.IgnoreSave = True
      Me.chkPrintInstructions.InSystemDataChangeFunctions = False
      Me.chkPrintInstructions.Location = New System.Drawing.Point(12, 188)
      Me.chkPrintInstructions.Name = "chkPrintInstructions"
      Me.chkPrintInstructions.Size = New System.Drawing.Size(175, 20)
      Me.chkPrintInstructions.SuDataControl = Me.dcPrint
      Me.chkPrintInstructions.TabIndex = 8
      Me.chkPrintInstructions.Text = "Print Instructions for Employee"
      Me.chkPrintInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'frmPrW22011
      '
      Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.W2_Forms_2011
      Me.ClientSize = New System.Drawing.Size(1008, 730)
      Me.Controls.Add(Me.tcMain)
      Me.IdFieldName = NortaNix.SU.Fields.EmployeeID
      Me.KeyFieldName = NortaNix.SU.Fields.IntEmployeeKey
      Me.Name = "frmPrW22011"
      Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SAS_PR_Function_EY_W2_Values_E
      Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SAS_PR_Function_EY_W2_Values_S
      Me.SearchCaption = "Employee W2 Search"
      Me.ShowRepeatBar = False
      Me.Sort = "EmployeeID"
      Me.TabControl = Me.tcMain
      Me.Text = "Employee W2s"
      Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
      Me.Controls.SetChildIndex(Me.tcMain, 0)
      Me.tpW2s.ResumeLayout(False)
      Me.panInner.ResumeLayout(False)
      Me.panInner.PerformLayout()
      Me.grpBox12.ResumeLayout(False)
      CType(Me.grdBox12, System.ComponentModel.ISupportInitialize).EndInit()
      Me.grpBox14.ResumeLayout(False)
      CType(Me.grdBox14, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.chkSickPay, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.chkRetirement, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.chkStatuatory, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.picW2, System.ComponentModel.ISupportInitialize).EndInit()
      Me.tpFile.ResumeLayout(False)
      Me.splFile.Panel1.ResumeLayout(False)
      Me.splFile.Panel2.ResumeLayout(False)
      Me.splFile.ResumeLayout(False)
      Me.panFileTop.ResumeLayout(False)
      CType(Me.chkFileTerminatingBusiness, System.ComponentModel.ISupportInitialize).EndInit()
      Me.Panel2.ResumeLayout(False)
      Me.tsFileSelect.ResumeLayout(False)
      Me.tsFileSelect.PerformLayout()
      CType(Me.grdFileEmployees, System.ComponentModel.ISupportInitialize).EndInit()
      Me.tpPrint.ResumeLayout(False)
      Me.splPrint.Panel1.ResumeLayout(False)
      Me.splPrint.Panel2.ResumeLayout(False)
      Me.splPrint.ResumeLayout(False)
      Me.panPrint.ResumeLayout(False)
      CType(Me.chkReissue, System.ComponentModel.ISupportInitialize).EndInit()
      Me.grpCopies.ResumeLayout(False)
      CType(Me.chkPrintControlNumber, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.chk4onaPage, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.chkPreprintedForms, System.ComponentModel.ISupportInitialize).EndInit()
      Me.panW2Selection.ResumeLayout(False)
      Me.tsPrintSelect.ResumeLayout(False)
      Me.tsPrintSelect.PerformLayout()
      CType(Me.grdPrintEmployees, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
      Me.tcMain.ResumeLayout(False)
      CType(Me.chkPrintInstructions, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub
#End Region
End Class
