Partial Public Class frmPr941Base
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr941Base))
        Me.tpPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panPage1 = New System.Windows.Forms.Panel()
        Me.txtBox5dCalcNew = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5dAmountNew = New JalnoRen.SasControls.suFormEntry()
        Me.bntNext = New System.Windows.Forms.Button()
        Me.chkSendARefund = New JalnoRen.SasControls.SuCheckBox()
        Me.chkApplyToNextReturn = New JalnoRen.SasControls.SuCheckBox()
        Me.txtBox15Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox14Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox13Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox12bAmount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox12aAmount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox11Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox10Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox9Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox8Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox7Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox6eAmount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5eAmount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5dAmount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5cCalc = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5bCalc = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5aCalc = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5cAmount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5bAmount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox5aAmount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox3Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox2Amount = New JalnoRen.SasControls.suFormEntry()
        Me.txtBox1Count = New JalnoRen.SasControls.suFormEntry()
        Me.txtZipCode = New JalnoRen.SasControls.suFormEntry()
        Me.txtState = New JalnoRen.SasControls.suFormEntry()
        Me.txtCity = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN9 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN8 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN7 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN6 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN5 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN4 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN3 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN1 = New JalnoRen.SasControls.suFormEntry()
        Me.chk4 = New JalnoRen.SasControls.SuCheckBox()
        Me.chk3 = New JalnoRen.SasControls.SuCheckBox()
        Me.chk2 = New JalnoRen.SasControls.SuCheckBox()
        Me.chk1 = New JalnoRen.SasControls.SuCheckBox()
        Me.chkCheckAndGo = New JalnoRen.SasControls.SuCheckBox()
        Me.txtAddress = New JalnoRen.SasControls.suFormEntry()
        Me.txtName = New JalnoRen.SasControls.suFormEntry()
        Me.picPage1 = New System.Windows.Forms.PictureBox()
        Me.tpPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panPage2 = New System.Windows.Forms.Panel()
        Me.txtPreparerStateKey = New JalnoRen.SasControls.suFormComboEntry()
        Me.txtPreparerZip = New JalnoRen.SasControls.suFormEntry()
        Me.txtPreparerPhone = New JalnoRen.SasControls.suFormEntry()
        Me.txtPreparerEIN = New JalnoRen.SasControls.suFormEntry()
        Me.txtPreparedDate = New JalnoRen.SasControls.SuFormDateEntry()
        Me.txtPreparerPTIN = New JalnoRen.SasControls.suFormEntry()
        Me.txtPreparerCity = New JalnoRen.SasControls.suFormEntry()
        Me.txtPreparerAddress = New JalnoRen.SasControls.suFormEntry()
        Me.txtPreparerFirm = New JalnoRen.SasControls.suFormEntry()
        Me.txtPreparerName = New JalnoRen.SasControls.suFormEntry()
        Me.chkPreparerSelfEmployed = New JalnoRen.SasControls.SuCheckBox()
        Me.txtSignatureDate = New JalnoRen.SasControls.SuFormDateEntry()
        Me.txtSignaturePhone = New JalnoRen.SasControls.suFormEntry()
        Me.txtSignatureTitle = New JalnoRen.SasControls.suFormEntry()
        Me.txtSignatureName = New JalnoRen.SasControls.suFormEntry()
        Me.txtDesigneePin5 = New JalnoRen.SasControls.suFormEntry()
        Me.txtDesigneePin4 = New JalnoRen.SasControls.suFormEntry()
        Me.txtDesigneePin3 = New JalnoRen.SasControls.suFormEntry()
        Me.txtDesigneePin2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtDesigneePin1 = New JalnoRen.SasControls.suFormEntry()
        Me.txtDesigneePhone = New JalnoRen.SasControls.suFormEntry()
        Me.txtDesigneeName = New JalnoRen.SasControls.suFormEntry()
        Me.chkNoDesignee = New JalnoRen.SasControls.SuCheckBox()
        Me.chkAllowDesignee = New JalnoRen.SasControls.SuCheckBox()
        Me.txtFinalWageDate = New JalnoRen.SasControls.SuFormDateEntry()
        Me.chkSeasonalEmployer = New JalnoRen.SasControls.SuCheckBox()
        Me.chkBusinessClosed = New JalnoRen.SasControls.SuCheckBox()
        Me.txtNamePage2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtEIN = New JalnoRen.SasControls.suFormEntry()
        Me.txtTotalLiability = New JalnoRen.SasControls.suFormEntry()
        Me.txtMonth3 = New JalnoRen.SasControls.suFormEntry()
        Me.txtMonth2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtMonth1 = New JalnoRen.SasControls.suFormEntry()
        Me.chkSemiWeekly = New JalnoRen.SasControls.SuCheckBox()
        Me.chkMonthly = New JalnoRen.SasControls.SuCheckBox()
        Me.chkLessThan2500 = New JalnoRen.SasControls.SuCheckBox()
        Me.picPage2 = New System.Windows.Forms.PictureBox()
        Me.tpScheduleB = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panScheduleB = New System.Windows.Forms.Panel()
        Me.txtTotal = New JalnoRen.SasControls.suFormEntry()
        Me.txtTotalC = New JalnoRen.SasControls.suFormEntry()
        Me.txtC24 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC16 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC8 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC31 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC23 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC15 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC7 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC30 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC22 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC14 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC6 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC29 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC21 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC13 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC5 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC28 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC20 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC12 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC4 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC27 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC19 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC11 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC3 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC26 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC18 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC10 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC25 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC17 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC9 = New JalnoRen.SasControls.suFormEntry()
        Me.txtC1 = New JalnoRen.SasControls.suFormEntry()
        Me.txtTotalB = New JalnoRen.SasControls.suFormEntry()
        Me.txtB24 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB16 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB8 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB31 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB23 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB15 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB7 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB30 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB22 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB14 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB6 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB29 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB21 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB13 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB5 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB28 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB20 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB12 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB4 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB27 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB19 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB11 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB3 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB26 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB18 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB10 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB25 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB17 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB9 = New JalnoRen.SasControls.suFormEntry()
        Me.txtB1 = New JalnoRen.SasControls.suFormEntry()
        Me.txtTotalA = New JalnoRen.SasControls.suFormEntry()
        Me.txtA24 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA16 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA8 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA31 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA23 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA15 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA7 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA30 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA22 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA14 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA6 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA29 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA21 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA13 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA5 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA28 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA20 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA12 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA4 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA27 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA19 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA11 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA3 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA26 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA18 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA10 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA25 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA17 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA9 = New JalnoRen.SasControls.suFormEntry()
        Me.txtA1 = New JalnoRen.SasControls.suFormEntry()
        Me.txtYear4 = New JalnoRen.SasControls.suFormEntry()
        Me.txtYear3 = New JalnoRen.SasControls.suFormEntry()
        Me.txtYear2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtYear1 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN9 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN8 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN7 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN6 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN5 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN4 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN3 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN2 = New JalnoRen.SasControls.suFormEntry()
        Me.txtSBEIN1 = New JalnoRen.SasControls.suFormEntry()
        Me.chkSB4 = New JalnoRen.SasControls.SuCheckBox()
        Me.chkSB3 = New JalnoRen.SasControls.SuCheckBox()
        Me.chkSB2 = New JalnoRen.SasControls.SuCheckBox()
        Me.chkSB1 = New JalnoRen.SasControls.SuCheckBox()
        Me.txtSBName = New JalnoRen.SasControls.suFormEntry()
        Me.picScheduleB = New System.Windows.Forms.PictureBox()
        Me.tc941 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.tpShared941 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.tpPage1.SuspendLayout()
        Me.panPage1.SuspendLayout()
        CType(Me.chkSendARefund, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkApplyToNextReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCheckAndGo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPage2.SuspendLayout()
        Me.panPage2.SuspendLayout()
        CType(Me.chkPreparerSelfEmployed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNoDesignee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowDesignee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSeasonalEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBusinessClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSemiWeekly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMonthly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLessThan2500, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPage2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpScheduleB.SuspendLayout()
        Me.panScheduleB.SuspendLayout()
        CType(Me.chkSB4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSB3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSB2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSB1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScheduleB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tc941, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc941.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "Page1"
        Me.dcMainDataControl.MainDataGroup = "Page1"
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.Location = New System.Drawing.Point(880, 650)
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
        'tpPage1
        '
        Me.tpPage1.Controls.Add(Me.panPage1)
        Me.tpPage1.Location = New System.Drawing.Point(1, 23)
        Me.tpPage1.Name = "tpPage1"
        Me.tpPage1.Size = New System.Drawing.Size(960, 599)
        '
        'panPage1
        '
        Me.panPage1.AutoScroll = True
        Me.panPage1.Controls.Add(Me.txtBox5dCalcNew)
        Me.panPage1.Controls.Add(Me.txtBox5dAmountNew)
        Me.panPage1.Controls.Add(Me.bntNext)
        Me.panPage1.Controls.Add(Me.chkSendARefund)
        Me.panPage1.Controls.Add(Me.chkApplyToNextReturn)
        Me.panPage1.Controls.Add(Me.txtBox15Amount)
        Me.panPage1.Controls.Add(Me.txtBox14Amount)
        Me.panPage1.Controls.Add(Me.txtBox13Amount)
        Me.panPage1.Controls.Add(Me.txtBox12bAmount)
        Me.panPage1.Controls.Add(Me.txtBox12aAmount)
        Me.panPage1.Controls.Add(Me.txtBox11Amount)
        Me.panPage1.Controls.Add(Me.txtBox10Amount)
        Me.panPage1.Controls.Add(Me.txtBox9Amount)
        Me.panPage1.Controls.Add(Me.txtBox8Amount)
        Me.panPage1.Controls.Add(Me.txtBox7Amount)
        Me.panPage1.Controls.Add(Me.txtBox6eAmount)
        Me.panPage1.Controls.Add(Me.txtBox5eAmount)
        Me.panPage1.Controls.Add(Me.txtBox5dAmount)
        Me.panPage1.Controls.Add(Me.txtBox5cCalc)
        Me.panPage1.Controls.Add(Me.txtBox5bCalc)
        Me.panPage1.Controls.Add(Me.txtBox5aCalc)
        Me.panPage1.Controls.Add(Me.txtBox5cAmount)
        Me.panPage1.Controls.Add(Me.txtBox5bAmount)
        Me.panPage1.Controls.Add(Me.txtBox5aAmount)
        Me.panPage1.Controls.Add(Me.txtBox3Amount)
        Me.panPage1.Controls.Add(Me.txtBox2Amount)
        Me.panPage1.Controls.Add(Me.txtBox1Count)
        Me.panPage1.Controls.Add(Me.txtZipCode)
        Me.panPage1.Controls.Add(Me.txtState)
        Me.panPage1.Controls.Add(Me.txtCity)
        Me.panPage1.Controls.Add(Me.txtEIN9)
        Me.panPage1.Controls.Add(Me.txtEIN8)
        Me.panPage1.Controls.Add(Me.txtEIN7)
        Me.panPage1.Controls.Add(Me.txtEIN6)
        Me.panPage1.Controls.Add(Me.txtEIN5)
        Me.panPage1.Controls.Add(Me.txtEIN4)
        Me.panPage1.Controls.Add(Me.txtEIN3)
        Me.panPage1.Controls.Add(Me.txtEIN2)
        Me.panPage1.Controls.Add(Me.txtEIN1)
        Me.panPage1.Controls.Add(Me.chk4)
        Me.panPage1.Controls.Add(Me.chk3)
        Me.panPage1.Controls.Add(Me.chk2)
        Me.panPage1.Controls.Add(Me.chk1)
        Me.panPage1.Controls.Add(Me.chkCheckAndGo)
        Me.panPage1.Controls.Add(Me.txtAddress)
        Me.panPage1.Controls.Add(Me.txtName)
        Me.panPage1.Controls.Add(Me.picPage1)
        Me.panPage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPage1.Location = New System.Drawing.Point(0, 0)
        Me.panPage1.Name = "panPage1"
        Me.panPage1.Size = New System.Drawing.Size(960, 599)
        Me.panPage1.TabIndex = 0
        '
        'txtBox5dCalcNew
        '
        Me.txtBox5dCalcNew.AllowNegatives = False
        Me.txtBox5dCalcNew.BackColor = System.Drawing.Color.White
        Me.txtBox5dCalcNew.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines307
        Me.txtBox5dCalcNew.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox5dCalcNew.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox5dCalcNew.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5dCalcNew.Location = New System.Drawing.Point(518, 563)
        Me.txtBox5dCalcNew.MaxLength = 14
        Me.txtBox5dCalcNew.Name = "txtBox5dCalcNew"
        Me.txtBox5dCalcNew.SasForm = Me
        Me.txtBox5dCalcNew.Size = New System.Drawing.Size(145, 21)
        Me.txtBox5dCalcNew.SuDataControl = Me.dcMainDataControl
        Me.txtBox5dCalcNew.TabIndex = 29
        Me.txtBox5dCalcNew.TabStop = False
        Me.txtBox5dCalcNew.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5dCalcNew.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5dCalcNew.TextBoxReadOnly = True
        Me.txtBox5dCalcNew.Visible = False
        '
        'txtBox5dAmountNew
        '
        Me.txtBox5dAmountNew.AllowNegatives = False
        Me.txtBox5dAmountNew.BackColor = System.Drawing.Color.White
        Me.txtBox5dAmountNew.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines306
        Me.txtBox5dAmountNew.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox5dAmountNew.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox5dAmountNew.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5dAmountNew.Location = New System.Drawing.Point(291, 563)
        Me.txtBox5dAmountNew.MaxLength = 14
        Me.txtBox5dAmountNew.Name = "txtBox5dAmountNew"
        Me.txtBox5dAmountNew.SasForm = Me
        Me.txtBox5dAmountNew.Size = New System.Drawing.Size(145, 21)
        Me.txtBox5dAmountNew.SuDataControl = Me.dcMainDataControl
        Me.txtBox5dAmountNew.TabIndex = 28
        Me.txtBox5dAmountNew.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5dAmountNew.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5dAmountNew.Visible = False
        '
        'bntNext
        '
        Me.bntNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bntNext.Image = My.Resources.Resources._Next
        Me.bntNext.Location = New System.Drawing.Point(851, 1115)
        Me.bntNext.Name = "bntNext"
        Me.bntNext.Size = New System.Drawing.Size(52, 17)
        Me.bntNext.TabIndex = 45
        Me.bntNext.UseVisualStyleBackColor = True
        '
        'chkSendARefund
        '
        Me.chkSendARefund.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSendARefund.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_ScheduleD2SendNextReturn
        Me.chkSendARefund.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.chkSendARefund.InSystemDataChangeFunctions = False
        Me.chkSendARefund.Location = New System.Drawing.Point(806, 1076)
        Me.chkSendARefund.Name = "chkSendARefund"
        Me.chkSendARefund.Size = New System.Drawing.Size(21, 24)
        Me.chkSendARefund.SuDataControl = Me.dcMainDataControl
        Me.chkSendARefund.TabIndex = 44
        '
        'chkApplyToNextReturn
        '
        Me.chkApplyToNextReturn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkApplyToNextReturn.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_ApplyToNextReturn
        Me.chkApplyToNextReturn.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.chkApplyToNextReturn.InSystemDataChangeFunctions = False
        Me.chkApplyToNextReturn.Location = New System.Drawing.Point(687, 1076)
        Me.chkApplyToNextReturn.Name = "chkApplyToNextReturn"
        Me.chkApplyToNextReturn.Size = New System.Drawing.Size(21, 24)
        Me.chkApplyToNextReturn.SuDataControl = Me.dcMainDataControl
        Me.chkApplyToNextReturn.TabIndex = 43
        '
        'txtBox15Amount
        '
        Me.txtBox15Amount.AllowNegatives = False
        Me.txtBox15Amount.BackColor = System.Drawing.Color.White
        Me.txtBox15Amount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines287
        Me.txtBox15Amount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox15Amount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox15Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox15Amount.Location = New System.Drawing.Point(457, 1076)
        Me.txtBox15Amount.MaxLength = 14
        Me.txtBox15Amount.Name = "txtBox15Amount"
        Me.txtBox15Amount.SasForm = Me
        Me.txtBox15Amount.Size = New System.Drawing.Size(145, 21)
        Me.txtBox15Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox15Amount.TabIndex = 42
        Me.txtBox15Amount.TabStop = False
        Me.txtBox15Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox15Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox15Amount.TextBoxReadOnly = True
        '
        'txtBox14Amount
        '
        Me.txtBox14Amount.AllowNegatives = False
        Me.txtBox14Amount.BackColor = System.Drawing.Color.White
        Me.txtBox14Amount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines285
        Me.txtBox14Amount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox14Amount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox14Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox14Amount.Location = New System.Drawing.Point(700, 1045)
        Me.txtBox14Amount.MaxLength = 14
        Me.txtBox14Amount.Name = "txtBox14Amount"
        Me.txtBox14Amount.SasForm = Me
        Me.txtBox14Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox14Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox14Amount.TabIndex = 41
        Me.txtBox14Amount.TabStop = False
        Me.txtBox14Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox14Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox14Amount.TextBoxReadOnly = True
        '
        'txtBox13Amount
        '
        Me.txtBox13Amount.AllowNegatives = False
        Me.txtBox13Amount.BackColor = System.Drawing.Color.White
        Me.txtBox13Amount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines284
        Me.txtBox13Amount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox13Amount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox13Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox13Amount.Location = New System.Drawing.Point(700, 1016)
        Me.txtBox13Amount.MaxLength = 14
        Me.txtBox13Amount.Name = "txtBox13Amount"
        Me.txtBox13Amount.SasForm = Me
        Me.txtBox13Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox13Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox13Amount.TabIndex = 40
        Me.txtBox13Amount.TabStop = False
        Me.txtBox13Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox13Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox13Amount.TextBoxReadOnly = True
        '
        'txtBox12bAmount
        '
        Me.txtBox12bAmount.AllowDecimals = False
        Me.txtBox12bAmount.AllowNegatives = False
        Me.txtBox12bAmount.BackColor = System.Drawing.Color.White
        Me.txtBox12bAmount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines283
        Me.txtBox12bAmount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox12bAmount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox12bAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox12bAmount.Location = New System.Drawing.Point(518, 986)
        Me.txtBox12bAmount.MaxLength = 14
        Me.txtBox12bAmount.Name = "txtBox12bAmount"
        Me.txtBox12bAmount.SasForm = Me
        Me.txtBox12bAmount.Size = New System.Drawing.Size(145, 21)
        Me.txtBox12bAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox12bAmount.TabIndex = 39
        Me.txtBox12bAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox12bAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox12aAmount
        '
        Me.txtBox12aAmount.AllowNegatives = False
        Me.txtBox12aAmount.BackColor = System.Drawing.Color.White
        Me.txtBox12aAmount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines282
        Me.txtBox12aAmount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox12aAmount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox12aAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox12aAmount.Location = New System.Drawing.Point(700, 955)
        Me.txtBox12aAmount.MaxLength = 14
        Me.txtBox12aAmount.Name = "txtBox12aAmount"
        Me.txtBox12aAmount.SasForm = Me
        Me.txtBox12aAmount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox12aAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox12aAmount.TabIndex = 38
        Me.txtBox12aAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox12aAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox11Amount
        '
        Me.txtBox11Amount.AllowNegatives = False
        Me.txtBox11Amount.BackColor = System.Drawing.Color.White
        Me.txtBox11Amount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines280
        Me.txtBox11Amount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox11Amount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox11Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox11Amount.Location = New System.Drawing.Point(700, 927)
        Me.txtBox11Amount.MaxLength = 14
        Me.txtBox11Amount.Name = "txtBox11Amount"
        Me.txtBox11Amount.SasForm = Me
        Me.txtBox11Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox11Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox11Amount.TabIndex = 37
        Me.txtBox11Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox11Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox10Amount
        '
        Me.txtBox10Amount.AllowNegatives = False
        Me.txtBox10Amount.BackColor = System.Drawing.Color.White
        Me.txtBox10Amount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines279
        Me.txtBox10Amount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox10Amount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox10Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox10Amount.Location = New System.Drawing.Point(700, 897)
        Me.txtBox10Amount.MaxLength = 14
        Me.txtBox10Amount.Name = "txtBox10Amount"
        Me.txtBox10Amount.SasForm = Me
        Me.txtBox10Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox10Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox10Amount.TabIndex = 36
        Me.txtBox10Amount.TabStop = False
        Me.txtBox10Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox10Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox10Amount.TextBoxReadOnly = True
        '
        'txtBox9Amount
        '
        Me.txtBox9Amount.BackColor = System.Drawing.Color.White
        Me.txtBox9Amount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines313
        Me.txtBox9Amount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox9Amount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox9Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox9Amount.Location = New System.Drawing.Point(700, 865)
        Me.txtBox9Amount.MaxLength = 14
        Me.txtBox9Amount.Name = "txtBox9Amount"
        Me.txtBox9Amount.SasForm = Me
        Me.txtBox9Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox9Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox9Amount.TabIndex = 35
        Me.txtBox9Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox9Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox8Amount
        '
        Me.txtBox8Amount.BackColor = System.Drawing.Color.White
        Me.txtBox8Amount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines312
        Me.txtBox8Amount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox8Amount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox8Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox8Amount.Location = New System.Drawing.Point(700, 834)
        Me.txtBox8Amount.MaxLength = 14
        Me.txtBox8Amount.Name = "txtBox8Amount"
        Me.txtBox8Amount.SasForm = Me
        Me.txtBox8Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox8Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox8Amount.TabIndex = 34
        Me.txtBox8Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox8Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox7Amount
        '
        Me.txtBox7Amount.BackColor = System.Drawing.Color.White
        Me.txtBox7Amount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines311
        Me.txtBox7Amount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox7Amount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox7Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox7Amount.Location = New System.Drawing.Point(700, 807)
        Me.txtBox7Amount.MaxLength = 14
        Me.txtBox7Amount.Name = "txtBox7Amount"
        Me.txtBox7Amount.SasForm = Me
        Me.txtBox7Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox7Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox7Amount.TabIndex = 33
        Me.txtBox7Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox7Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox6eAmount
        '
        Me.txtBox6eAmount.AllowNegatives = False
        Me.txtBox6eAmount.BackColor = System.Drawing.Color.White
        Me.txtBox6eAmount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines310
        Me.txtBox6eAmount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox6eAmount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox6eAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox6eAmount.Location = New System.Drawing.Point(700, 777)
        Me.txtBox6eAmount.MaxLength = 14
        Me.txtBox6eAmount.Name = "txtBox6eAmount"
        Me.txtBox6eAmount.SasForm = Me
        Me.txtBox6eAmount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox6eAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox6eAmount.TabIndex = 32
        Me.txtBox6eAmount.TabStop = False
        Me.txtBox6eAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox6eAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox6eAmount.TextBoxReadOnly = True
        '
        'txtBox5eAmount
        '
        Me.txtBox5eAmount.AllowNegatives = False
        Me.txtBox5eAmount.BackColor = System.Drawing.Color.White
        Me.txtBox5eAmount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines308
        Me.txtBox5eAmount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox5eAmount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox5eAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5eAmount.Location = New System.Drawing.Point(700, 626)
        Me.txtBox5eAmount.MaxLength = 14
        Me.txtBox5eAmount.Name = "txtBox5eAmount"
        Me.txtBox5eAmount.SasForm = Me
        Me.txtBox5eAmount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox5eAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox5eAmount.TabIndex = 31
        Me.txtBox5eAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5eAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox5dAmount
        '
        Me.txtBox5dAmount.AllowNegatives = False
        Me.txtBox5dAmount.BackColor = System.Drawing.Color.White
        Me.txtBox5dAmount.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines305
        Me.txtBox5dAmount.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox5dAmount.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox5dAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5dAmount.Location = New System.Drawing.Point(700, 586)
        Me.txtBox5dAmount.MaxLength = 14
        Me.txtBox5dAmount.Name = "txtBox5dAmount"
        Me.txtBox5dAmount.SasForm = Me
        Me.txtBox5dAmount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox5dAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox5dAmount.TabIndex = 30
        Me.txtBox5dAmount.TabStop = False
        Me.txtBox5dAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5dAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5dAmount.TextBoxReadOnly = True
        '
        'txtBox5cCalc
        '
        Me.txtBox5cCalc.AllowNegatives = False
        Me.txtBox5cCalc.BackColor = System.Drawing.Color.White
        Me.txtBox5cCalc.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines304
        Me.txtBox5cCalc.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox5cCalc.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox5cCalc.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5cCalc.Location = New System.Drawing.Point(518, 536)
        Me.txtBox5cCalc.MaxLength = 14
        Me.txtBox5cCalc.Name = "txtBox5cCalc"
        Me.txtBox5cCalc.SasForm = Me
        Me.txtBox5cCalc.Size = New System.Drawing.Size(145, 21)
        Me.txtBox5cCalc.SuDataControl = Me.dcMainDataControl
        Me.txtBox5cCalc.TabIndex = 27
        Me.txtBox5cCalc.TabStop = False
        Me.txtBox5cCalc.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5cCalc.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5cCalc.TextBoxReadOnly = True
        '
        'txtBox5bCalc
        '
        Me.txtBox5bCalc.AllowNegatives = False
        Me.txtBox5bCalc.BackColor = System.Drawing.Color.White
        Me.txtBox5bCalc.DataFieldName = NortaNix.SU.Fields.f_SCREEN218_Lines302
        Me.txtBox5bCalc.DataTableName = NortaNix.SU.Tables.SCREEN218
        Me.txtBox5bCalc.EditType = JalnoRen.SasControls.EditTypes.Dollars
        Me.txtBox5bCalc.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5bCalc.Location = New System.Drawing.Point(518, 505)
        Me.txtBox5bCalc.MaxLength = 14
        Me.txtBox5bCalc.Name = "txtBox5bCalc"
        Me.txtBox5bCalc.SasForm = Me
        Me.txtBox5bCalc.Size = New System.Drawing.Size(145, 21)
        Me.txtBox5bCalc.SuDataControl = Me.dcMainDataControl
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
