Imports JalnoRen.SasControls

Partial Class frmSuWizardBaseForm
    Inherits JalnoRen.GUI.frmSuWizardBaseFunction

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuWizardBaseForm))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim tpChecks As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim tpFieldSelection As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim tpSortAndGroup As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.splMainReport = New JalnoRen.SasControls.suSplitter
        Me.panMainReporFields = New System.Windows.Forms.Panel
        Me.grdWizardReport = New JalnoRen.SasControls.SuGrid
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panGeneral = New System.Windows.Forms.Panel
        Me.grpPage = New System.Windows.Forms.GroupBox
        Me.txtOrientation = New JalnoRen.SasControls.SuComboEntry
        Me.txtMarginTop = New JalnoRen.SasControls.SUEntry
        Me.txtMarginBottom = New JalnoRen.SasControls.SUEntry
        Me.txtMarginLeft = New JalnoRen.SasControls.SUEntry
        Me.txtMarginRight = New JalnoRen.SasControls.SUEntry
        Me.chkAutospace = New JalnoRen.SasControls.SuCheckBox
        Me.chkGrandTotal = New JalnoRen.SasControls.SuCheckBox
        Me.txtDetailFont = New JalnoRen.SasControls.SUEntry
        Me.txtHeaderFont = New JalnoRen.SasControls.SUEntry
        Me.tpChecks = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panChecks = New System.Windows.Forms.Panel
        Me.panCheckPositions = New System.Windows.Forms.Panel
        Me.chkDisplayDollarSign = New JalnoRen.SasControls.SuCheckBox
        Me.lblWidth = New System.Windows.Forms.Label
        Me.txtNameWidth = New JalnoRen.SasControls.SUEntry
        Me.txtNumbersWidth = New JalnoRen.SasControls.SUEntry
        Me.txtWordsWidth = New JalnoRen.SasControls.SUEntry
        Me.txtDateWidth = New JalnoRen.SasControls.SUEntry
        Me.txtNameLeft = New JalnoRen.SasControls.SUEntry
        Me.txtNumbersLeft = New JalnoRen.SasControls.SUEntry
        Me.txtWordsLeft = New JalnoRen.SasControls.SUEntry
        Me.lblLeft = New System.Windows.Forms.Label
        Me.txtDateLeft = New JalnoRen.SasControls.SUEntry
        Me.lblTop = New System.Windows.Forms.Label
        Me.txtNameTop = New JalnoRen.SasControls.SUEntry
        Me.txtNumbersTop = New JalnoRen.SasControls.SUEntry
        Me.txtWordsTop = New JalnoRen.SasControls.SUEntry
        Me.txtDateTop = New JalnoRen.SasControls.SUEntry
        Me.grpSignatureImages = New System.Windows.Forms.GroupBox
        Me.txtSignatureImageHeight2 = New JalnoRen.SasControls.SUEntry
        Me.lblSigHeight = New System.Windows.Forms.Label
        Me.txtSignatureImageHeight1 = New JalnoRen.SasControls.SUEntry
        Me.txtSignatureImageWidth2 = New JalnoRen.SasControls.SUEntry
        Me.lblSigWidth = New System.Windows.Forms.Label
        Me.txtSignatureImageWidth1 = New JalnoRen.SasControls.SUEntry
        Me.txtSignatureImagePath2 = New JalnoRen.SasControls.SUEntry
        Me.txtSignatureImageLeft2 = New JalnoRen.SasControls.SUEntry
        Me.txtSignatureImageTop2 = New JalnoRen.SasControls.SUEntry
        Me.lblImagePath = New System.Windows.Forms.Label
        Me.txtSignatureImagePath1 = New JalnoRen.SasControls.SUEntry
        Me.lblSigLeft = New System.Windows.Forms.Label
        Me.txtSignatureImageLeft1 = New JalnoRen.SasControls.SUEntry
        Me.lblSigTop = New System.Windows.Forms.Label
        Me.txtSignatureImageTop1 = New JalnoRen.SasControls.SUEntry
        Me.tpFieldSelection = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panFieldSlection = New System.Windows.Forms.Panel
        Me.lblFieldSelection = New System.Windows.Forms.Label
        Me.tpSortingAndGrouping = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panSortingAndGrouping = New System.Windows.Forms.Panel
        Me.lblSortingAndGrouping = New System.Windows.Forms.Label
        Me.panInner = New System.Windows.Forms.Panel
        Me.tcWizard = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpWizardShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.dlgSignature = New System.Windows.Forms.OpenFileDialog
        Me.splMainReport.Panel1.SuspendLayout()
        Me.splMainReport.Panel2.SuspendLayout()
        Me.splMainReport.SuspendLayout()
        CType(Me.grdWizardReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGeneral.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        Me.grpPage.SuspendLayout()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpChecks.SuspendLayout()
        Me.panChecks.SuspendLayout()
        Me.panCheckPositions.SuspendLayout()
        CType(Me.chkDisplayDollarSign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSignatureImages.SuspendLayout()
        Me.tpFieldSelection.SuspendLayout()
        Me.panFieldSlection.SuspendLayout()
        Me.tpSortingAndGrouping.SuspendLayout()
        Me.panSortingAndGrouping.SuspendLayout()
        Me.panInner.SuspendLayout()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcWizard.SuspendLayout()
        Me.tpWizardShared.SuspendLayout()
        Me.SuspendLayout()
        'imgList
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
        'splMainReport
        Me.splMainReport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splMainReport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMainReport.Location = New System.Drawing.Point(1, 20)
        Me.splMainReport.Name = "splMainReport"
        'splMainReport.Panel1
        Me.splMainReport.Panel1.Controls.Add(Me.panMainReporFields)
        'splMainReport.Panel2
        Me.splMainReport.Panel2.Controls.Add(Me.grdWizardReport)
        Me.splMainReport.Size = New System.Drawing.Size(782, 453)
        Me.splMainReport.SplitterDistance = 313
        Me.splMainReport.TabIndex = 0
        Me.splMainReport.TabStop = False
        'panMainReporFields
        Me.panMainReporFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainReporFields.Location = New System.Drawing.Point(0, 0)
        Me.panMainReporFields.Name = "panMainReporFields"
        Me.panMainReporFields.Size = New System.Drawing.Size(309, 449)
        Me.panMainReporFields.TabIndex = 0
        'grdWizardReport
        Me.grdWizardReport.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.grdWizardReport.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdWizardReport.AllowUserSort = False
        Me.grdWizardReport.DataTableName = NortaNix.SU.Tables.ReportWizardFields
        Me.grdWizardReport.DataView = Nothing
        Me.grdWizardReport.DeleteButton = True
        Me.grdWizardReport.DeleteExecute = False
        Me.grdWizardReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWizardReport.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        Me.grdWizardReport.ImageList = Me.imgList
        Me.grdWizardReport.Location = New System.Drawing.Point(0, 0)
        Me.grdWizardReport.Name = "grdWizardReport"
        Me.grdWizardReport.Size = New System.Drawing.Size(461, 449)
        Me.grdWizardReport.SuDataControl = Me.dcMainFields
        Me.grdWizardReport.TabIndex = 2
        Me.grdWizardReport.Text = "Report Layout"
        Me.grdWizardReport.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnRowChangeOrLostFocus
        'tpGeneral
        Me.tpGeneral.Controls.Add(Me.panGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(780, 468)
        'panGeneral
        Me.panGeneral.AutoScroll = True
        Me.panGeneral.Controls.Add(Me.grpPage)
        Me.panGeneral.Controls.Add(Me.chkAutospace)
        Me.panGeneral.Controls.Add(Me.chkGrandTotal)
        Me.panGeneral.Controls.Add(Me.txtDetailFont)
        Me.panGeneral.Controls.Add(Me.txtHeaderFont)
        Me.panGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGeneral.Location = New System.Drawing.Point(0, 0)
        Me.panGeneral.Name = "panGeneral"
        Me.panGeneral.Size = New System.Drawing.Size(780, 468)
        Me.panGeneral.TabIndex = 0
        'grpPage
        Me.grpPage.Controls.Add(Me.txtOrientation)
        Me.grpPage.Controls.Add(Me.txtMarginTop)
        Me.grpPage.Controls.Add(Me.txtMarginBottom)
        Me.grpPage.Controls.Add(Me.txtMarginLeft)
        Me.grpPage.Controls.Add(Me.txtMarginRight)
        Me.grpPage.Location = New System.Drawing.Point(11, 58)
        Me.grpPage.Name = "grpPage"
        Me.grpPage.Size = New System.Drawing.Size(277, 137)
        Me.grpPage.TabIndex = 0
        Me.grpPage.TabStop = False
        Me.grpPage.Text = "Page Settings"
        'txtOrientation
        Me.txtOrientation.DataFieldName = NortaNix.SU.Fields.Orientation
        Me.txtOrientation.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.txtOrientation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOrientation.LabelText = "Orientation"
        Me.txtOrientation.Location = New System.Drawing.Point(6, 19)
        Me.txtOrientation.MaxLength = 0
        Me.txtOrientation.Name = "txtOrientation"
        Me.txtOrientation.Processing = False
        Me.txtOrientation.Required = True
        Me.txtOrientation.SasForm = Me
        Me.txtOrientation.SearchAddButton = False
        Me.txtOrientation.SearchEditButton = False
        Me.txtOrientation.Size = New System.Drawing.Size(270, 24)
        Me.txtOrientation.SuDataControl = Me.dcMainDataControl
        Me.txtOrientation.TabIndex = 0
        Me.txtOrientation.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtOrientation.txtEntryValue = CType(resources.GetObject("txtOrientation.txtEntryValue"), Object)
        'txtMarginTop
        Me.txtMarginTop.AllowComma = False
        Me.txtMarginTop.AllowNegatives = False
        Me.txtMarginTop.DataFieldName = NortaNix.SU.Fields.MarginTop
        Me.txtMarginTop.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.txtMarginTop.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtMarginTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginTop.Incrementable = True
        Me.txtMarginTop.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginTop.LabelText = "Top Margin"
        Me.txtMarginTop.Location = New System.Drawing.Point(6, 43)
        Me.txtMarginTop.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtMarginTop.MaxLength = 4
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.Processing = False
        Me.txtMarginTop.SasForm = Me
        Me.txtMarginTop.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtMarginTop.Size = New System.Drawing.Size(199, 22)
        Me.txtMarginTop.SuDataControl = Me.dcMainDataControl
        Me.txtMarginTop.TabIndex = 1
        Me.txtMarginTop.TextBoxLocation = New System.Drawing.Point(120, 0)
        'txtMarginBottom
        Me.txtMarginBottom.AllowComma = False
        Me.txtMarginBottom.AllowNegatives = False
        Me.txtMarginBottom.DataFieldName = NortaNix.SU.Fields.MarginBottom
        Me.txtMarginBottom.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.txtMarginBottom.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtMarginBottom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginBottom.Incrementable = True
        Me.txtMarginBottom.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginBottom.LabelText = "Bottom Margin"
        Me.txtMarginBottom.Location = New System.Drawing.Point(6, 65)
        Me.txtMarginBottom.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtMarginBottom.MaxLength = 4
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.Processing = False
        Me.txtMarginBottom.SasForm = Me
        Me.txtMarginBottom.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtMarginBottom.Size = New System.Drawing.Size(199, 22)
        Me.txtMarginBottom.SuDataControl = Me.dcMainDataControl
        Me.txtMarginBottom.TabIndex = 2
        Me.txtMarginBottom.TextBoxLocation = New System.Drawing.Point(120, 0)
        'txtMarginLeft
        Me.txtMarginLeft.AllowComma = False
        Me.txtMarginLeft.AllowNegatives = False
        Me.txtMarginLeft.DataFieldName = NortaNix.SU.Fields.MarginLeft
        Me.txtMarginLeft.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.txtMarginLeft.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtMarginLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginLeft.Incrementable = True
        Me.txtMarginLeft.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginLeft.LabelText = "Left Margin"
        Me.txtMarginLeft.Location = New System.Drawing.Point(6, 87)
        Me.txtMarginLeft.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtMarginLeft.MaxLength = 4
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.Processing = False
        Me.txtMarginLeft.SasForm = Me
        Me.txtMarginLeft.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtMarginLeft.Size = New System.Drawing.Size(199, 22)
        Me.txtMarginLeft.SuDataControl = Me.dcMainDataControl
        Me.txtMarginLeft.TabIndex = 3
        Me.txtMarginLeft.TextBoxLocation = New System.Drawing.Point(120, 0)
        'txtMarginRight
        Me.txtMarginRight.AllowComma = False
        Me.txtMarginRight.AllowNegatives = False
        Me.txtMarginRight.DataFieldName = NortaNix.SU.Fields.MarginRight
        Me.txtMarginRight.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.txtMarginRight.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtMarginRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginRight.Incrementable = True
        Me.txtMarginRight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginRight.LabelText = "Right Margin"
        Me.txtMarginRight.Location = New System.Drawing.Point(6, 109)
        Me.txtMarginRight.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtMarginRight.MaxLength = 4
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.Processing = False
        Me.txtMarginRight.SasForm = Me
        Me.txtMarginRight.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtMarginRight.Size = New System.Drawing.Size(199, 22)
        Me.txtMarginRight.SuDataControl = Me.dcMainDataControl
        Me.txtMarginRight.TabIndex = 4
        Me.txtMarginRight.TextBoxLocation = New System.Drawing.Point(120, 0)
        'chkAutospace
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkAutospace.Appearance = Appearance1
        Me.chkAutospace.DataFieldName = NortaNix.SU.Fields.Autospace
        Me.chkAutospace.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.chkAutospace.InSystemDataChangeFunctions = False
        Me.chkAutospace.Location = New System.Drawing.Point(17, 230)
        Me.chkAutospace.Name = "chkAutospace"
        Me.chkAutospace.Size = New System.Drawing.Size(135, 20)
        Me.chkAutospace.SuDataControl = Me.dcMainDataControl
        Me.chkAutospace.TabIndex = 2
        Me.chkAutospace.Text = "Auto Adjust Fields"
        'chkGrandTotal
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkGrandTotal.Appearance = Appearance2
        Me.chkGrandTotal.DataFieldName = NortaNix.SU.Fields.GrandTotal
        Me.chkGrandTotal.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.chkGrandTotal.InSystemDataChangeFunctions = False
        Me.chkGrandTotal.Location = New System.Drawing.Point(17, 210)
        Me.chkGrandTotal.Name = "chkGrandTotal"
        Me.chkGrandTotal.Size = New System.Drawing.Size(135, 20)
        Me.chkGrandTotal.SuDataControl = Me.dcMainDataControl
        Me.chkGrandTotal.TabIndex = 1
        Me.chkGrandTotal.Text = "Grand Total"
        'txtDetailFont
        Me.txtDetailFont.AllowComma = False
        Me.txtDetailFont.AllowNegatives = False
        Me.txtDetailFont.DataFieldName = NortaNix.SU.Fields.DetailFont
        Me.txtDetailFont.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.txtDetailFont.EditType = JalnoRen.SasControls.EditTypes.String
        Me.txtDetailFont.Incrementable = True
        Me.txtDetailFont.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDetailFont.LabelText = "Detail Font"
        Me.txtDetailFont.LabelTextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtDetailFont.Location = New System.Drawing.Point(293, 98)
        Me.txtDetailFont.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtDetailFont.MaxLength = 50
        Me.txtDetailFont.Name = "txtDetailFont"
        Me.txtDetailFont.Processing = False
        Me.txtDetailFont.SasForm = Me
        Me.txtDetailFont.Size = New System.Drawing.Size(455, 33)
        Me.txtDetailFont.SuDataControl = Me.dcMainDataControl
        Me.txtDetailFont.TabIndex = 4
        Me.txtDetailFont.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDetailFont.TextBoxReadOnly = True
        'txtHeaderFont
        Me.txtHeaderFont.AllowComma = False
        Me.txtHeaderFont.AllowNegatives = False
        Me.txtHeaderFont.DataFieldName = NortaNix.SU.Fields.HeaderFont
        Me.txtHeaderFont.DataTableName = NortaNix.SU.Tables.ReportWizard
        Me.txtHeaderFont.EditType = JalnoRen.SasControls.EditTypes.String
        Me.txtHeaderFont.Incrementable = True
        Me.txtHeaderFont.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHeaderFont.LabelText = "Group Header Font"
        Me.txtHeaderFont.LabelTextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtHeaderFont.Location = New System.Drawing.Point(293, 60)
        Me.txtHeaderFont.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtHeaderFont.MaxLength = 50
        Me.txtHeaderFont.Name = "txtHeaderFont"
        Me.txtHeaderFont.Processing = False
        Me.txtHeaderFont.SasForm = Me
        Me.txtHeaderFont.Size = New System.Drawing.Size(455, 33)
        Me.txtHeaderFont.SuDataControl = Me.dcMainDataControl
        Me.txtHeaderFont.TabIndex = 3
        Me.txtHeaderFont.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtHeaderFont.TextBoxReadOnly = True
        'tpChecks
        Me.tpChecks.Controls.Add(Me.panChecks)
        Me.tpChecks.Location = New System.Drawing.Point(1, 23)
        Me.tpChecks.Name = "tpChecks"
        Me.tpChecks.Size = New System.Drawing.Size(780, 468)
        'panChecks
        Me.panChecks.AutoSize = True
        Me.panChecks.Controls.Add(Me.panCheckPositions)
        Me.panChecks.Controls.Add(Me.grpSignatureImages)
        Me.panChecks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panChecks.Location = New System.Drawing.Point(0, 0)
        Me.panChecks.Name = "panChecks"
        Me.panChecks.Size = New System.Drawing.Size(780, 468)
        Me.panChecks.TabIndex = 0
        'panCheckPositions
        Me.panCheckPositions.Controls.Add(Me.chkDisplayDollarSign)
        Me.panCheckPositions.Controls.Add(Me.lblWidth)
        Me.panCheckPositions.Controls.Add(Me.txtNameWidth)
        Me.panCheckPositions.Controls.Add(Me.txtNumbersWidth)
        Me.panCheckPositions.Controls.Add(Me.txtWordsWidth)
        Me.panCheckPositions.Controls.Add(Me.txtDateWidth)
        Me.panCheckPositions.Controls.Add(Me.txtNameLeft)
        Me.panCheckPositions.Controls.Add(Me.txtNumbersLeft)
        Me.panCheckPositions.Controls.Add(Me.txtWordsLeft)
        Me.panCheckPositions.Controls.Add(Me.lblLeft)
        Me.panCheckPositions.Controls.Add(Me.txtDateLeft)
        Me.panCheckPositions.Controls.Add(Me.lblTop)
        Me.panCheckPositions.Controls.Add(Me.txtNameTop)
        Me.panCheckPositions.Controls.Add(Me.txtNumbersTop)
        Me.panCheckPositions.Controls.Add(Me.txtWordsTop)
        Me.panCheckPositions.Controls.Add(Me.txtDateTop)
        Me.panCheckPositions.Location = New System.Drawing.Point(20, 34)
        Me.panCheckPositions.Name = "panCheckPositions"
        Me.panCheckPositions.Size = New System.Drawing.Size(425, 120)
        Me.panCheckPositions.TabIndex = 0
        'chkDisplayDollarSign
        Me.chkDisplayDollarSign.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkDisplayDollarSign.Appearance = Appearance3
        Me.chkDisplayDollarSign.DataFieldName = NortaNix.SU.Fields.DisplayDollarSign
        Me.chkDisplayDollarSign.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.chkDisplayDollarSign.InSystemDataChangeFunctions = False
        Me.chkDisplayDollarSign.Location = New System.Drawing.Point(303, 64)
        Me.chkDisplayDollarSign.Name = "chkDisplayDollarSign"
        Me.chkDisplayDollarSign.Size = New System.Drawing.Size(118, 20)
        Me.chkDisplayDollarSign.SuDataControl = Me.dcMainDataControl
        Me.chkDisplayDollarSign.TabIndex = 9
        Me.chkDisplayDollarSign.Text = "Display Dollar Sign"
        'lblWidth
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(244, 2)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblWidth.TabIndex = 14
        Me.lblWidth.Text = "Width"
        'txtNameWidth
        Me.txtNameWidth.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtNameWidth.AllowNegatives = False
        Me.txtNameWidth.DataFieldName = NortaNix.SU.Fields.NameWidth
        Me.txtNameWidth.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtNameWidth.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtNameWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtNameWidth.Incrementable = True
        Me.txtNameWidth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNameWidth.Location = New System.Drawing.Point(241, 84)
        Me.txtNameWidth.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtNameWidth.MaxLength = 5
        Me.txtNameWidth.Name = "txtNameWidth"
        Me.txtNameWidth.OverrideHelpTopic = "CSH-SAS_Check_Setup_Name_&_Address_Top,_Left,_and_Width_Fields.htm"
        Me.txtNameWidth.Processing = False
        Me.txtNameWidth.RequiresAdditionalValidation = True
        Me.txtNameWidth.SasForm = Me
        Me.txtNameWidth.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtNameWidth.Size = New System.Drawing.Size(62, 22)
        Me.txtNameWidth.SuDataControl = Me.dcMainDataControl
        Me.txtNameWidth.TabIndex = 12
        Me.txtNameWidth.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtNumbersWidth
        Me.txtNumbersWidth.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtNumbersWidth.AllowNegatives = False
        Me.txtNumbersWidth.DataFieldName = NortaNix.SU.Fields.NumbersWidth
        Me.txtNumbersWidth.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtNumbersWidth.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtNumbersWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtNumbersWidth.Incrementable = True
        Me.txtNumbersWidth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumbersWidth.Location = New System.Drawing.Point(241, 62)
        Me.txtNumbersWidth.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtNumbersWidth.MaxLength = 5
        Me.txtNumbersWidth.Name = "txtNumbersWidth"
        Me.txtNumbersWidth.OverrideHelpTopic = "CSH-SAS_Check_Setup_Amount_(Numbers)_Top,_Left,_and_Width_Fields.htm"
        Me.txtNumbersWidth.Processing = False
        Me.txtNumbersWidth.RequiresAdditionalValidation = True
        Me.txtNumbersWidth.SasForm = Me
        Me.txtNumbersWidth.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtNumbersWidth.Size = New System.Drawing.Size(62, 22)
        Me.txtNumbersWidth.SuDataControl = Me.dcMainDataControl
        Me.txtNumbersWidth.TabIndex = 8
        Me.txtNumbersWidth.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtWordsWidth
        Me.txtWordsWidth.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtWordsWidth.AllowNegatives = False
        Me.txtWordsWidth.DataFieldName = NortaNix.SU.Fields.WordsWidth
        Me.txtWordsWidth.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtWordsWidth.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtWordsWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtWordsWidth.Incrementable = True
        Me.txtWordsWidth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWordsWidth.Location = New System.Drawing.Point(241, 40)
        Me.txtWordsWidth.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtWordsWidth.MaxLength = 5
        Me.txtWordsWidth.Name = "txtWordsWidth"
        Me.txtWordsWidth.OverrideHelpTopic = "CSH-SAS_Check_Setup_Amount_(Words)_Top,_Left,_and_Width_Fields.htm"
        Me.txtWordsWidth.Processing = False
        Me.txtWordsWidth.RequiresAdditionalValidation = True
        Me.txtWordsWidth.SasForm = Me
        Me.txtWordsWidth.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtWordsWidth.Size = New System.Drawing.Size(62, 22)
        Me.txtWordsWidth.SuDataControl = Me.dcMainDataControl
        Me.txtWordsWidth.TabIndex = 5
        Me.txtWordsWidth.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtDateWidth
        Me.txtDateWidth.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDateWidth.AllowNegatives = False
        Me.txtDateWidth.DataFieldName = NortaNix.SU.Fields.DateWidth
        Me.txtDateWidth.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtDateWidth.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtDateWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDateWidth.Incrementable = True
        Me.txtDateWidth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateWidth.Location = New System.Drawing.Point(241, 18)
        Me.txtDateWidth.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtDateWidth.MaxLength = 5
        Me.txtDateWidth.Name = "txtDateWidth"
        Me.txtDateWidth.OverrideHelpTopic = "CSH-SAS_Check_Setup_Date_Top,_Left,_and_Width_Fields.htm"
        Me.txtDateWidth.Processing = False
        Me.txtDateWidth.RequiresAdditionalValidation = True
        Me.txtDateWidth.SasForm = Me
        Me.txtDateWidth.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDateWidth.Size = New System.Drawing.Size(62, 22)
        Me.txtDateWidth.SuDataControl = Me.dcMainDataControl
        Me.txtDateWidth.TabIndex = 2
        Me.txtDateWidth.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtNameLeft
        Me.txtNameLeft.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtNameLeft.AllowNegatives = False
        Me.txtNameLeft.DataFieldName = NortaNix.SU.Fields.NameLeft
        Me.txtNameLeft.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtNameLeft.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtNameLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtNameLeft.Incrementable = True
        Me.txtNameLeft.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNameLeft.Location = New System.Drawing.Point(179, 84)
        Me.txtNameLeft.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtNameLeft.MaxLength = 5
        Me.txtNameLeft.Name = "txtNameLeft"
        Me.txtNameLeft.OverrideHelpTopic = "CSH-SAS_Check_Setup_Name_&_Address_Top,_Left,_and_Width_Fields.htm"
        Me.txtNameLeft.Processing = False
        Me.txtNameLeft.RequiresAdditionalValidation = True
        Me.txtNameLeft.SasForm = Me
        Me.txtNameLeft.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtNameLeft.Size = New System.Drawing.Size(62, 22)
        Me.txtNameLeft.SuDataControl = Me.dcMainDataControl
        Me.txtNameLeft.TabIndex = 11
        Me.txtNameLeft.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtNumbersLeft
        Me.txtNumbersLeft.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtNumbersLeft.AllowNegatives = False
        Me.txtNumbersLeft.DataFieldName = NortaNix.SU.Fields.NumbersLeft
        Me.txtNumbersLeft.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtNumbersLeft.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtNumbersLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtNumbersLeft.Incrementable = True
        Me.txtNumbersLeft.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumbersLeft.Location = New System.Drawing.Point(179, 62)
        Me.txtNumbersLeft.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtNumbersLeft.MaxLength = 5
        Me.txtNumbersLeft.Name = "txtNumbersLeft"
        Me.txtNumbersLeft.OverrideHelpTopic = "CSH-SAS_Check_Setup_Amount_(Numbers)_Top,_Left,_and_Width_Fields.htm"
        Me.txtNumbersLeft.Processing = False
        Me.txtNumbersLeft.RequiresAdditionalValidation = True
        Me.txtNumbersLeft.SasForm = Me
        Me.txtNumbersLeft.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtNumbersLeft.Size = New System.Drawing.Size(62, 22)
        Me.txtNumbersLeft.SuDataControl = Me.dcMainDataControl
        Me.txtNumbersLeft.TabIndex = 7
        Me.txtNumbersLeft.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtWordsLeft
        Me.txtWordsLeft.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtWordsLeft.AllowNegatives = False
        Me.txtWordsLeft.DataFieldName = NortaNix.SU.Fields.WordsLeft
        Me.txtWordsLeft.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtWordsLeft.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtWordsLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtWordsLeft.Incrementable = True
        Me.txtWordsLeft.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWordsLeft.Location = New System.Drawing.Point(179, 40)
        Me.txtWordsLeft.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtWordsLeft.MaxLength = 5
        Me.txtWordsLeft.Name = "txtWordsLeft"
        Me.txtWordsLeft.OverrideHelpTopic = "CSH-SAS_Check_Setup_Amount_(Words)_Top,_Left,_and_Width_Fields.htm"
        Me.txtWordsLeft.Processing = False
        Me.txtWordsLeft.RequiresAdditionalValidation = True
        Me.txtWordsLeft.SasForm = Me
        Me.txtWordsLeft.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtWordsLeft.Size = New System.Drawing.Size(62, 22)
        Me.txtWordsLeft.SuDataControl = Me.dcMainDataControl
        Me.txtWordsLeft.TabIndex = 4
        Me.txtWordsLeft.TextBoxLocation = New System.Drawing.Point(0, 0)
        'lblLeft
        Me.lblLeft.AutoSize = True
        Me.lblLeft.Location = New System.Drawing.Point(187, 2)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(25, 13)
        Me.lblLeft.TabIndex = 6
        Me.lblLeft.Text = "Left"
        'txtDateLeft
        Me.txtDateLeft.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDateLeft.AllowNegatives = False
        Me.txtDateLeft.DataFieldName = NortaNix.SU.Fields.DateLeft
        Me.txtDateLeft.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtDateLeft.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtDateLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDateLeft.Incrementable = True
        Me.txtDateLeft.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateLeft.Location = New System.Drawing.Point(179, 18)
        Me.txtDateLeft.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtDateLeft.MaxLength = 5
        Me.txtDateLeft.Name = "txtDateLeft"
        Me.txtDateLeft.OverrideHelpTopic = "CSH-SAS_Check_Setup_Date_Top,_Left,_and_Width_Fields.htm"
        Me.txtDateLeft.Processing = False
        Me.txtDateLeft.RequiresAdditionalValidation = True
        Me.txtDateLeft.SasForm = Me
        Me.txtDateLeft.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDateLeft.Size = New System.Drawing.Size(62, 22)
        Me.txtDateLeft.SuDataControl = Me.dcMainDataControl
        Me.txtDateLeft.TabIndex = 1
        Me.txtDateLeft.TextBoxLocation = New System.Drawing.Point(0, 0)
        'lblTop
        Me.lblTop.AutoSize = True
        Me.lblTop.Location = New System.Drawing.Point(125, 2)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(26, 13)
        Me.lblTop.TabIndex = 4
        Me.lblTop.Text = "Top"
        'txtNameTop
        Me.txtNameTop.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtNameTop.AllowNegatives = False
        Me.txtNameTop.DataFieldName = NortaNix.SU.Fields.NameTop
        Me.txtNameTop.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtNameTop.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtNameTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtNameTop.Incrementable = True
        Me.txtNameTop.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNameTop.LabelText = "Name && Address"
        Me.txtNameTop.Location = New System.Drawing.Point(11, 84)
        Me.txtNameTop.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtNameTop.MaxLength = 5
        Me.txtNameTop.Name = "txtNameTop"
        Me.txtNameTop.OverrideHelpTopic = "CSH-SAS_Check_Setup_Name_&_Address_Top,_Left,_and_Width_Fields.htm"
        Me.txtNameTop.Processing = False
        Me.txtNameTop.RequiresAdditionalValidation = True
        Me.txtNameTop.SasForm = Me
        Me.txtNameTop.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtNameTop.Size = New System.Drawing.Size(168, 22)
        Me.txtNameTop.SuDataControl = Me.dcMainDataControl
        Me.txtNameTop.TabIndex = 10
        Me.txtNameTop.TextBoxLocation = New System.Drawing.Point(105, 0)
        'txtNumbersTop
        Me.txtNumbersTop.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtNumbersTop.AllowNegatives = False
        Me.txtNumbersTop.DataFieldName = NortaNix.SU.Fields.NumbersTop
        Me.txtNumbersTop.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtNumbersTop.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtNumbersTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtNumbersTop.Incrementable = True
        Me.txtNumbersTop.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumbersTop.LabelText = "Amount (Numbers)"
        Me.txtNumbersTop.Location = New System.Drawing.Point(11, 62)
        Me.txtNumbersTop.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtNumbersTop.MaxLength = 5
        Me.txtNumbersTop.Name = "txtNumbersTop"
        Me.txtNumbersTop.OverrideHelpTopic = "CSH-SAS_Check_Setup_Amount_(Numbers)_Top,_Left,_and_Width_Fields.htm"
        Me.txtNumbersTop.Processing = False
        Me.txtNumbersTop.RequiresAdditionalValidation = True
        Me.txtNumbersTop.SasForm = Me
        Me.txtNumbersTop.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtNumbersTop.Size = New System.Drawing.Size(168, 22)
        Me.txtNumbersTop.SuDataControl = Me.dcMainDataControl
        Me.txtNumbersTop.TabIndex = 6
        Me.txtNumbersTop.TextBoxLocation = New System.Drawing.Point(105, 0)
        'txtWordsTop
        Me.txtWordsTop.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtWordsTop.AllowNegatives = False
        Me.txtWordsTop.DataFieldName = NortaNix.SU.Fields.WordsTop
        Me.txtWordsTop.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtWordsTop.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtWordsTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtWordsTop.Incrementable = True
        Me.txtWordsTop.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWordsTop.LabelText = "Amount (Words)"
        Me.txtWordsTop.Location = New System.Drawing.Point(11, 40)
        Me.txtWordsTop.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtWordsTop.MaxLength = 5
        Me.txtWordsTop.Name = "txtWordsTop"
        Me.txtWordsTop.OverrideHelpTopic = "CSH-SAS_Check_Setup_Amount_(Words)_Top,_Left,_and_Width_Fields.htm"
        Me.txtWordsTop.Processing = False
        Me.txtWordsTop.RequiresAdditionalValidation = True
        Me.txtWordsTop.SasForm = Me
        Me.txtWordsTop.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtWordsTop.Size = New System.Drawing.Size(168, 22)
        Me.txtWordsTop.SuDataControl = Me.dcMainDataControl
        Me.txtWordsTop.TabIndex = 3
        Me.txtWordsTop.TextBoxLocation = New System.Drawing.Point(105, 0)
        'txtDateTop
        Me.txtDateTop.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDateTop.AllowNegatives = False
        Me.txtDateTop.DataFieldName = NortaNix.SU.Fields.DateTop
        Me.txtDateTop.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtDateTop.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtDateTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDateTop.Incrementable = True
        Me.txtDateTop.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateTop.LabelText = "Date"
        Me.txtDateTop.Location = New System.Drawing.Point(11, 18)
        Me.txtDateTop.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtDateTop.MaxLength = 5
        Me.txtDateTop.Name = "txtDateTop"
        Me.txtDateTop.OverrideHelpTopic = "CSH-SAS_Check_Setup_Date_Top,_Left,_and_Width_Fields.htm"
        Me.txtDateTop.Processing = False
        Me.txtDateTop.RequiresAdditionalValidation = True
        Me.txtDateTop.SasForm = Me
        Me.txtDateTop.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDateTop.Size = New System.Drawing.Size(168, 22)
        Me.txtDateTop.SuDataControl = Me.dcMainDataControl
        Me.txtDateTop.TabIndex = 0
        Me.txtDateTop.TextBoxLocation = New System.Drawing.Point(105, 0)
        'grpSignatureImages
        Me.grpSignatureImages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImageHeight2)
        Me.grpSignatureImages.Controls.Add(Me.lblSigHeight)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImageHeight1)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImageWidth2)
        Me.grpSignatureImages.Controls.Add(Me.lblSigWidth)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImageWidth1)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImagePath2)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImageLeft2)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImageTop2)
        Me.grpSignatureImages.Controls.Add(Me.lblImagePath)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImagePath1)
        Me.grpSignatureImages.Controls.Add(Me.lblSigLeft)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImageLeft1)
        Me.grpSignatureImages.Controls.Add(Me.lblSigTop)
        Me.grpSignatureImages.Controls.Add(Me.txtSignatureImageTop1)
        Me.grpSignatureImages.Location = New System.Drawing.Point(20, 160)
        Me.grpSignatureImages.Name = "grpSignatureImages"
        Me.grpSignatureImages.Size = New System.Drawing.Size(751, 97)
        Me.grpSignatureImages.TabIndex = 2
        Me.grpSignatureImages.TabStop = False
        Me.grpSignatureImages.Text = "Signature Images"
        'txtSignatureImageHeight2
        Me.txtSignatureImageHeight2.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImageHeight2.AllowNegatives = False
        Me.txtSignatureImageHeight2.DataFieldName = NortaNix.SU.Fields.SignatureImageHeight2
        Me.txtSignatureImageHeight2.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImageHeight2.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtSignatureImageHeight2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtSignatureImageHeight2.Incrementable = True
        Me.txtSignatureImageHeight2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImageHeight2.Location = New System.Drawing.Point(303, 57)
        Me.txtSignatureImageHeight2.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtSignatureImageHeight2.MaxLength = 5
        Me.txtSignatureImageHeight2.Name = "txtSignatureImageHeight2"
        Me.txtSignatureImageHeight2.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_2_Fields.htm"
        Me.txtSignatureImageHeight2.Processing = False
        Me.txtSignatureImageHeight2.RequiresAdditionalValidation = True
        Me.txtSignatureImageHeight2.SasForm = Me
        Me.txtSignatureImageHeight2.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSignatureImageHeight2.Size = New System.Drawing.Size(62, 22)
        Me.txtSignatureImageHeight2.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImageHeight2.TabIndex = 8
        Me.txtSignatureImageHeight2.TextBoxLocation = New System.Drawing.Point(0, 0)
        'lblSigHeight
        Me.lblSigHeight.AutoSize = True
        Me.lblSigHeight.Location = New System.Drawing.Point(305, 17)
        Me.lblSigHeight.Name = "lblSigHeight"
        Me.lblSigHeight.Size = New System.Drawing.Size(38, 13)
        Me.lblSigHeight.TabIndex = 20
        Me.lblSigHeight.Text = "Height"
        'txtSignatureImageHeight1
        Me.txtSignatureImageHeight1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImageHeight1.AllowNegatives = False
        Me.txtSignatureImageHeight1.DataFieldName = NortaNix.SU.Fields.SignatureImageHeight1
        Me.txtSignatureImageHeight1.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImageHeight1.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtSignatureImageHeight1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtSignatureImageHeight1.Incrementable = True
        Me.txtSignatureImageHeight1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImageHeight1.Location = New System.Drawing.Point(303, 35)
        Me.txtSignatureImageHeight1.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtSignatureImageHeight1.MaxLength = 5
        Me.txtSignatureImageHeight1.Name = "txtSignatureImageHeight1"
        Me.txtSignatureImageHeight1.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_1_Fields.htm"
        Me.txtSignatureImageHeight1.Processing = False
        Me.txtSignatureImageHeight1.RequiresAdditionalValidation = True
        Me.txtSignatureImageHeight1.SasForm = Me
        Me.txtSignatureImageHeight1.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSignatureImageHeight1.Size = New System.Drawing.Size(62, 22)
        Me.txtSignatureImageHeight1.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImageHeight1.TabIndex = 3
        Me.txtSignatureImageHeight1.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtSignatureImageWidth2
        Me.txtSignatureImageWidth2.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImageWidth2.AllowNegatives = False
        Me.txtSignatureImageWidth2.DataFieldName = NortaNix.SU.Fields.SignatureImageWidth2
        Me.txtSignatureImageWidth2.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImageWidth2.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtSignatureImageWidth2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtSignatureImageWidth2.Incrementable = True
        Me.txtSignatureImageWidth2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImageWidth2.Location = New System.Drawing.Point(241, 57)
        Me.txtSignatureImageWidth2.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtSignatureImageWidth2.MaxLength = 5
        Me.txtSignatureImageWidth2.Name = "txtSignatureImageWidth2"
        Me.txtSignatureImageWidth2.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_2_Fields.htm"
        Me.txtSignatureImageWidth2.Processing = False
        Me.txtSignatureImageWidth2.RequiresAdditionalValidation = True
        Me.txtSignatureImageWidth2.SasForm = Me
        Me.txtSignatureImageWidth2.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSignatureImageWidth2.Size = New System.Drawing.Size(62, 22)
        Me.txtSignatureImageWidth2.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImageWidth2.TabIndex = 7
        Me.txtSignatureImageWidth2.TextBoxLocation = New System.Drawing.Point(0, 0)
        'lblSigWidth
        Me.lblSigWidth.AutoSize = True
        Me.lblSigWidth.Location = New System.Drawing.Point(244, 17)
        Me.lblSigWidth.Name = "lblSigWidth"
        Me.lblSigWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblSigWidth.TabIndex = 17
        Me.lblSigWidth.Text = "Width"
        'txtSignatureImageWidth1
        Me.txtSignatureImageWidth1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImageWidth1.AllowNegatives = False
        Me.txtSignatureImageWidth1.DataFieldName = NortaNix.SU.Fields.SignatureImageWidth1
        Me.txtSignatureImageWidth1.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImageWidth1.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtSignatureImageWidth1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtSignatureImageWidth1.Incrementable = True
        Me.txtSignatureImageWidth1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImageWidth1.Location = New System.Drawing.Point(241, 35)
        Me.txtSignatureImageWidth1.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtSignatureImageWidth1.MaxLength = 5
        Me.txtSignatureImageWidth1.Name = "txtSignatureImageWidth1"
        Me.txtSignatureImageWidth1.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_1_Fields.htm"
        Me.txtSignatureImageWidth1.Processing = False
        Me.txtSignatureImageWidth1.RequiresAdditionalValidation = True
        Me.txtSignatureImageWidth1.SasForm = Me
        Me.txtSignatureImageWidth1.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSignatureImageWidth1.Size = New System.Drawing.Size(62, 22)
        Me.txtSignatureImageWidth1.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImageWidth1.TabIndex = 2
        Me.txtSignatureImageWidth1.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtSignatureImagePath2
        Me.txtSignatureImagePath2.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImagePath2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSignatureImagePath2.DataFieldName = NortaNix.SU.Fields.SignatureImagePath2
        Me.txtSignatureImagePath2.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImagePath2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImagePath2.Location = New System.Drawing.Point(365, 57)
        Me.txtSignatureImagePath2.MaxLength = 150
        Me.txtSignatureImagePath2.Name = "txtSignatureImagePath2"
        Me.txtSignatureImagePath2.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_2_Fields.htm"
        Me.txtSignatureImagePath2.Processing = False
        Me.txtSignatureImagePath2.RequiresAdditionalValidation = True
        Me.txtSignatureImagePath2.SasForm = Me
        Me.txtSignatureImagePath2.SearchPerform = False
        Me.txtSignatureImagePath2.Size = New System.Drawing.Size(355, 22)
        Me.txtSignatureImagePath2.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImagePath2.TabIndex = 9
        Me.txtSignatureImagePath2.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtSignatureImageLeft2
        Me.txtSignatureImageLeft2.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImageLeft2.AllowNegatives = False
        Me.txtSignatureImageLeft2.DataFieldName = NortaNix.SU.Fields.SignatureImageLeft2
        Me.txtSignatureImageLeft2.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImageLeft2.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtSignatureImageLeft2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtSignatureImageLeft2.Incrementable = True
        Me.txtSignatureImageLeft2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImageLeft2.Location = New System.Drawing.Point(179, 57)
        Me.txtSignatureImageLeft2.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtSignatureImageLeft2.MaxLength = 5
        Me.txtSignatureImageLeft2.Name = "txtSignatureImageLeft2"
        Me.txtSignatureImageLeft2.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_2_Fields.htm"
        Me.txtSignatureImageLeft2.Processing = False
        Me.txtSignatureImageLeft2.RequiresAdditionalValidation = True
        Me.txtSignatureImageLeft2.SasForm = Me
        Me.txtSignatureImageLeft2.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSignatureImageLeft2.Size = New System.Drawing.Size(62, 22)
        Me.txtSignatureImageLeft2.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImageLeft2.TabIndex = 6
        Me.txtSignatureImageLeft2.TextBoxLocation = New System.Drawing.Point(0, 0)
        'txtSignatureImageTop2
        Me.txtSignatureImageTop2.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImageTop2.AllowNegatives = False
        Me.txtSignatureImageTop2.DataFieldName = NortaNix.SU.Fields.SignatureImageTop2
        Me.txtSignatureImageTop2.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImageTop2.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtSignatureImageTop2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtSignatureImageTop2.Incrementable = True
        Me.txtSignatureImageTop2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImageTop2.LabelText = "Signature Image 2"
        Me.txtSignatureImageTop2.Location = New System.Drawing.Point(11, 57)
        Me.txtSignatureImageTop2.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtSignatureImageTop2.MaxLength = 5
        Me.txtSignatureImageTop2.Name = "txtSignatureImageTop2"
        Me.txtSignatureImageTop2.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_2_Fields.htm"
        Me.txtSignatureImageTop2.Processing = False
        Me.txtSignatureImageTop2.RequiresAdditionalValidation = True
        Me.txtSignatureImageTop2.SasForm = Me
        Me.txtSignatureImageTop2.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSignatureImageTop2.Size = New System.Drawing.Size(168, 22)
        Me.txtSignatureImageTop2.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImageTop2.TabIndex = 5
        Me.txtSignatureImageTop2.TextBoxLocation = New System.Drawing.Point(105, 0)
        'lblImagePath
        Me.lblImagePath.AutoSize = True
        Me.lblImagePath.Location = New System.Drawing.Point(364, 17)
        Me.lblImagePath.Name = "lblImagePath"
        Me.lblImagePath.Size = New System.Drawing.Size(61, 13)
        Me.lblImagePath.TabIndex = 12
        Me.lblImagePath.Text = "Image Path"
        'txtSignatureImagePath1
        Me.txtSignatureImagePath1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImagePath1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSignatureImagePath1.DataFieldName = NortaNix.SU.Fields.SignatureImagePath1
        Me.txtSignatureImagePath1.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImagePath1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImagePath1.Location = New System.Drawing.Point(365, 35)
        Me.txtSignatureImagePath1.MaxLength = 150
        Me.txtSignatureImagePath1.Name = "txtSignatureImagePath1"
        Me.txtSignatureImagePath1.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_1_Fields.htm"
        Me.txtSignatureImagePath1.Processing = False
        Me.txtSignatureImagePath1.RequiresAdditionalValidation = True
        Me.txtSignatureImagePath1.SasForm = Me
        Me.txtSignatureImagePath1.SearchPerform = False
        Me.txtSignatureImagePath1.Size = New System.Drawing.Size(355, 22)
        Me.txtSignatureImagePath1.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImagePath1.TabIndex = 4
        Me.txtSignatureImagePath1.TextBoxLocation = New System.Drawing.Point(0, 0)
        'lblSigLeft
        Me.lblSigLeft.AutoSize = True
        Me.lblSigLeft.Location = New System.Drawing.Point(187, 17)
        Me.lblSigLeft.Name = "lblSigLeft"
        Me.lblSigLeft.Size = New System.Drawing.Size(25, 13)
        Me.lblSigLeft.TabIndex = 10
        Me.lblSigLeft.Text = "Left"
        'txtSignatureImageLeft1
        Me.txtSignatureImageLeft1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImageLeft1.AllowNegatives = False
        Me.txtSignatureImageLeft1.DataFieldName = NortaNix.SU.Fields.SignatureImageLeft1
        Me.txtSignatureImageLeft1.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImageLeft1.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtSignatureImageLeft1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtSignatureImageLeft1.Incrementable = True
        Me.txtSignatureImageLeft1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImageLeft1.Location = New System.Drawing.Point(179, 35)
        Me.txtSignatureImageLeft1.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtSignatureImageLeft1.MaxLength = 5
        Me.txtSignatureImageLeft1.Name = "txtSignatureImageLeft1"
        Me.txtSignatureImageLeft1.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_1_Fields.htm"
        Me.txtSignatureImageLeft1.Processing = False
        Me.txtSignatureImageLeft1.RequiresAdditionalValidation = True
        Me.txtSignatureImageLeft1.SasForm = Me
        Me.txtSignatureImageLeft1.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSignatureImageLeft1.Size = New System.Drawing.Size(62, 22)
        Me.txtSignatureImageLeft1.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImageLeft1.TabIndex = 1
        Me.txtSignatureImageLeft1.TextBoxLocation = New System.Drawing.Point(0, 0)
        'lblSigTop
        Me.lblSigTop.AutoSize = True
        Me.lblSigTop.Location = New System.Drawing.Point(125, 17)
        Me.lblSigTop.Name = "lblSigTop"
        Me.lblSigTop.Size = New System.Drawing.Size(26, 13)
        Me.lblSigTop.TabIndex = 8
        Me.lblSigTop.Text = "Top"
        'txtSignatureImageTop1
        Me.txtSignatureImageTop1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtSignatureImageTop1.AllowNegatives = False
        Me.txtSignatureImageTop1.DataFieldName = NortaNix.SU.Fields.SignatureImageTop1
        Me.txtSignatureImageTop1.DataTableName = NortaNix.SU.Tables.CheckSetup
        Me.txtSignatureImageTop1.EditType = JalnoRen.SasControls.EditTypes.SignedNumber
        Me.txtSignatureImageTop1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtSignatureImageTop1.Incrementable = True
        Me.txtSignatureImageTop1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureImageTop1.LabelText = "Signature Image 1"
        Me.txtSignatureImageTop1.Location = New System.Drawing.Point(11, 35)
        Me.txtSignatureImageTop1.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtSignatureImageTop1.MaxLength = 5
        Me.txtSignatureImageTop1.Name = "txtSignatureImageTop1"
        Me.txtSignatureImageTop1.OverrideHelpTopic = "CSH-SAS_Check_Setup_Signature_Image_1_Fields.htm"
        Me.txtSignatureImageTop1.Processing = False
        Me.txtSignatureImageTop1.RequiresAdditionalValidation = True
        Me.txtSignatureImageTop1.SasForm = Me
        Me.txtSignatureImageTop1.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSignatureImageTop1.Size = New System.Drawing.Size(168, 22)
        Me.txtSignatureImageTop1.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureImageTop1.TabIndex = 0
        Me.txtSignatureImageTop1.TextBoxLocation = New System.Drawing.Point(105, 0)
        'tpFieldSelection
        Me.tpFieldSelection.Controls.Add(Me.panFieldSlection)
        Me.tpFieldSelection.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpFieldSelection.Name = "tpFieldSelection"
        Me.tpFieldSelection.Size = New System.Drawing.Size(780, 468)
        'panFieldSlection
        Me.panFieldSlection.Controls.Add(Me.lblFieldSelection)
        Me.panFieldSlection.Dock = System.Windows.Forms.DockStyle.Top
        Me.panFieldSlection.Location = New System.Drawing.Point(0, 0)
        Me.panFieldSlection.Name = "panFieldSlection"
        Me.panFieldSlection.Size = New System.Drawing.Size(780, 19)
        Me.panFieldSlection.TabIndex = 1
        'lblFieldSelection
        Me.lblFieldSelection.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFieldSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFieldSelection.Location = New System.Drawing.Point(0, 0)
        Me.lblFieldSelection.Name = "lblFieldSelection"
        Me.lblFieldSelection.Size = New System.Drawing.Size(780, 17)
        Me.lblFieldSelection.TabIndex = 0
        Me.lblFieldSelection.Text = "Field Selection"
        Me.lblFieldSelection.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'tpSortingAndGrouping
        Me.tpSortingAndGrouping.Controls.Add(Me.panSortingAndGrouping)
        Me.tpSortingAndGrouping.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSortingAndGrouping.Name = "tpSortingAndGrouping"
        Me.tpSortingAndGrouping.Size = New System.Drawing.Size(780, 468)
        'panSortingAndGrouping
        Me.panSortingAndGrouping.Controls.Add(Me.lblSortingAndGrouping)
        Me.panSortingAndGrouping.Dock = System.Windows.Forms.DockStyle.Top
        Me.panSortingAndGrouping.Location = New System.Drawing.Point(0, 0)
        Me.panSortingAndGrouping.Name = "panSortingAndGrouping"
        Me.panSortingAndGrouping.Size = New System.Drawing.Size(780, 19)
        Me.panSortingAndGrouping.TabIndex = 1
        'lblSortingAndGrouping
        Me.lblSortingAndGrouping.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSortingAndGrouping.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSortingAndGrouping.Location = New System.Drawing.Point(0, 0)
        Me.lblSortingAndGrouping.Name = "lblSortingAndGrouping"
        Me.lblSortingAndGrouping.Size = New System.Drawing.Size(780, 17)
        Me.lblSortingAndGrouping.TabIndex = 1
        Me.lblSortingAndGrouping.Text = "Sorting and Grouping"
        Me.lblSortingAndGrouping.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'panInner
        Me.panInner.Controls.Add(Me.tcWizard)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 0
        'tcWizard
        Me.tcWizard.Controls.Add(Me.tpFieldSelection)
        Me.tcWizard.Controls.Add(Me.tpSortingAndGrouping)
        Me.tcWizard.Controls.Add(Me.tpGeneral)
        Me.tcWizard.Controls.Add(Me.tpChecks)
        Me.tcWizard.Controls.Add(Me.tpWizardShared)
        Me.tcWizard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcWizard.Location = New System.Drawing.Point(0, 0)
        Me.tcWizard.Name = "tcWizard"
        Me.tcWizard.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.splMainReport})
        Me.tcWizard.SharedControlsPage = Me.tpWizardShared
        Me.tcWizard.Size = New System.Drawing.Size(784, 494)
        Me.tcWizard.TabIndex = 1
        tpGeneral.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.splMainReport})
        tpGeneral.Key = "General"
        tpGeneral.TabPage = Me.tpGeneral
        tpGeneral.Text = "General"
        tpChecks.Key = "Checks"
        tpChecks.TabPage = Me.tpChecks
        tpChecks.Text = "Check Print Positions"
        tpChecks.Visible = False
        tpFieldSelection.Key = "FieldSelection"
        tpFieldSelection.TabPage = Me.tpFieldSelection
        tpFieldSelection.Text = "Field Selection"
        tpSortAndGroup.Key = "SortingAndGrouping"
        tpSortAndGroup.TabPage = Me.tpSortingAndGrouping
        tpSortAndGroup.Text = "Sorting and Grouping"
        Me.tcWizard.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {tpGeneral, tpChecks, tpFieldSelection, tpSortAndGroup})
        Me.tcWizard.TabStop = False
        'tpWizardShared
        Me.tpWizardShared.Controls.Add(Me.splMainReport)
        Me.tpWizardShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpWizardShared.Name = "tpWizardShared"
        Me.tpWizardShared.Size = New System.Drawing.Size(780, 468)
        'dlgSignature
        Me.dlgSignature.FileName = "Wizard.xml"
        'frmSuWizardBaseForm
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmSuWizardBaseForm"
        Me.PrintableGrid = Me.grdWizardReport
        Me.Text = "Report Wizard"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMainReport.Panel1.ResumeLayout(False)
        Me.splMainReport.Panel2.ResumeLayout(False)
        Me.splMainReport.ResumeLayout(False)
        CType(Me.grdWizardReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGeneral.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        Me.grpPage.ResumeLayout(False)
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpChecks.ResumeLayout(False)
        Me.tpChecks.PerformLayout()
        Me.panChecks.ResumeLayout(False)
        Me.panCheckPositions.ResumeLayout(False)
        Me.panCheckPositions.PerformLayout()
        CType(Me.chkDisplayDollarSign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSignatureImages.ResumeLayout(False)
        Me.grpSignatureImages.PerformLayout()
        Me.tpFieldSelection.ResumeLayout(False)
        Me.panFieldSlection.ResumeLayout(False)
        Me.tpSortingAndGrouping.ResumeLayout(False)
        Me.panSortingAndGrouping.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcWizard.ResumeLayout(False)
        Me.tpWizardShared.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
