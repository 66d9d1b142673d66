<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> <Global.System.CLSCompliant(False)> Partial Class frmNgPackage
    Inherits frmNgMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgPackage))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.chkNebraskaComparisonPackage = New JalnoRen.SasControls.SuCheckBox
        Me.txtStepOrientationLkupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtUpdatePayrollDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtEndingStep = New JalnoRen.SasControls.SUEntry
        Me.txtEndingLane = New JalnoRen.SasControls.SUEntry
        Me.txtStartingStep = New JalnoRen.SasControls.SUEntry
        Me.txtNegotiationYearEnd = New JalnoRen.SasControls.SUEntry
        Me.chkDiagonal = New JalnoRen.SasControls.SuCheckBox
        Me.txtPackageID = New JalnoRen.SasControls.SuComboEntry
        Me.txtPackageDescription = New JalnoRen.SasControls.SUEntry
        Me.txtPackageTypeLkupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtMainPackageKey = New JalnoRen.SasControls.SuComboEntry
        Me.splBottom = New JalnoRen.SasControls.suSplitter
        Me.tsPayCodes = New System.Windows.Forms.ToolStrip
        Me.tsbPCSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPCUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid
        Me.tsPayGroups = New System.Windows.Forms.ToolStrip
        Me.tspPGSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPGUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid
        Me.txtStep = New JalnoRen.SasControls.SUEntry
        Me.tcWages = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpWagesShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.chkNebraskaComparisonPackage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDiagonal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBottom.Panel1.SuspendLayout()
        Me.splBottom.Panel2.SuspendLayout()
        Me.splBottom.SuspendLayout()
        Me.tsPayCodes.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPayGroups.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcWages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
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
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 22)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.AutoScroll = True
        Me.splMain.Panel1.Controls.Add(Me.chkNebraskaComparisonPackage)
        Me.splMain.Panel1.Controls.Add(Me.txtStepOrientationLkupKey)
        Me.splMain.Panel1.Controls.Add(Me.txtUpdatePayrollDate)
        Me.splMain.Panel1.Controls.Add(Me.chkActive)
        Me.splMain.Panel1.Controls.Add(Me.txtEndingStep)
        Me.splMain.Panel1.Controls.Add(Me.txtEndingLane)
        Me.splMain.Panel1.Controls.Add(Me.txtStartingStep)
        Me.splMain.Panel1.Controls.Add(Me.txtNegotiationYearEnd)
        Me.splMain.Panel1.Controls.Add(Me.chkDiagonal)
        Me.splMain.Panel1.Controls.Add(Me.txtPackageID)
        Me.splMain.Panel1.Controls.Add(Me.txtPackageDescription)
        Me.splMain.Panel1.Controls.Add(Me.txtPackageTypeLkupKey)
        Me.splMain.Panel1.Controls.Add(Me.txtMainPackageKey)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.splBottom)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 190
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'chkNebraskaComparisonPackage
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkNebraskaComparisonPackage.Appearance = Appearance1
        Me.chkNebraskaComparisonPackage.DataFieldName = NortaNix.SU.Fields.NebraskaComparisonPackage
        Me.chkNebraskaComparisonPackage.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.chkNebraskaComparisonPackage.Editable = False
        Me.chkNebraskaComparisonPackage.Location = New System.Drawing.Point(20, 156)
        Me.chkNebraskaComparisonPackage.Name = "chkNebraskaComparisonPackage"
        Me.chkNebraskaComparisonPackage.Size = New System.Drawing.Size(134, 24)
        Me.chkNebraskaComparisonPackage.SuDataControl = Me.dcMainDataControl
        Me.chkNebraskaComparisonPackage.TabIndex = 7
        Me.chkNebraskaComparisonPackage.Text = "Nebraska Comparison Package"
        Me.chkNebraskaComparisonPackage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStepOrientationLkupKey
        '
        Me.txtStepOrientationLkupKey.DataFieldName = NortaNix.SU.Fields.StepOrientationLkupKey
        Me.txtStepOrientationLkupKey.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtStepOrientationLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStepOrientationLkupKey.LabelText = "Step Orientation"
        Me.txtStepOrientationLkupKey.Location = New System.Drawing.Point(488, 39)
        Me.txtStepOrientationLkupKey.Name = "txtStepOrientationLkupKey"
        Me.txtStepOrientationLkupKey.Required = True
        Me.txtStepOrientationLkupKey.SasForm = Me
        Me.txtStepOrientationLkupKey.Size = New System.Drawing.Size(282, 24)
        Me.txtStepOrientationLkupKey.SuDataControl = Me.dcMainDataControl
        Me.txtStepOrientationLkupKey.TabIndex = 8
        Me.txtStepOrientationLkupKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtStepOrientationLkupKey.txtEntryValue = resources.GetObject("txtStepOrientationLkupKey.txtEntryValue")
        '
        'txtUpdatePayrollDate
        '
        Me.txtUpdatePayrollDate.DataFieldName = NortaNix.SU.Fields.UpdatePayrollDate
        Me.txtUpdatePayrollDate.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtUpdatePayrollDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtUpdatePayrollDate.Editable = False
        Me.txtUpdatePayrollDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUpdatePayrollDate.LabelText = "Update Payroll Date"
        Me.txtUpdatePayrollDate.Location = New System.Drawing.Point(20, 133)
        Me.txtUpdatePayrollDate.Name = "txtUpdatePayrollDate"
        Me.txtUpdatePayrollDate.SasForm = Me
        Me.txtUpdatePayrollDate.Size = New System.Drawing.Size(227, 23)
        Me.txtUpdatePayrollDate.SuDataControl = Me.dcMainDataControl
        Me.txtUpdatePayrollDate.TabIndex = 6
        Me.txtUpdatePayrollDate.TabStop = False
        Me.txtUpdatePayrollDate.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtUpdatePayrollDate.TextBoxReadOnly = True
        '
        'chkActive
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance6
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkActive.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.chkActive.Location = New System.Drawing.Point(337, 17)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(60, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEndingStep
        '
        Me.txtEndingStep.AllowComma = False
        Me.txtEndingStep.AllowDecimals = False
        Me.txtEndingStep.AllowNegatives = False
        Me.txtEndingStep.DataFieldName = NortaNix.SU.Fields.EndingStep
        Me.txtEndingStep.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtEndingStep.EditType = JalnoRen.SasControls.EditTypes.nmTextBox
        Me.txtEndingStep.FieldSequence = CType(14, Short)
        Me.txtEndingStep.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingStep.LabelText = "Ending Step"
        Me.txtEndingStep.Location = New System.Drawing.Point(488, 85)
        Me.txtEndingStep.MaxLength = 3
        Me.txtEndingStep.Name = "txtEndingStep"
        Me.txtEndingStep.Required = True
        Me.txtEndingStep.SasForm = Me
        Me.txtEndingStep.SearchImage = JalnoRen.SasControls.SearchImages.CalculatorImage
        Me.txtEndingStep.Size = New System.Drawing.Size(182, 22)
        Me.txtEndingStep.SuDataControl = Me.dcMainDataControl
        Me.txtEndingStep.TabIndex = 10
        Me.txtEndingStep.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtEndingLane
        '
        Me.txtEndingLane.AllowComma = False
        Me.txtEndingLane.AllowDecimals = False
        Me.txtEndingLane.AllowNegatives = False
        Me.txtEndingLane.AllowZeros = False
        Me.txtEndingLane.DataFieldName = NortaNix.SU.Fields.EndingLane
        Me.txtEndingLane.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtEndingLane.EditType = JalnoRen.SasControls.EditTypes.nmTextBox
        Me.txtEndingLane.FieldSequence = CType(14, Short)
        Me.txtEndingLane.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingLane.LabelText = "Ending Lane"
        Me.txtEndingLane.Location = New System.Drawing.Point(488, 107)
        Me.txtEndingLane.MaxLength = 3
        Me.txtEndingLane.Name = "txtEndingLane"
        Me.txtEndingLane.Required = True
        Me.txtEndingLane.SasForm = Me
        Me.txtEndingLane.SearchImage = JalnoRen.SasControls.SearchImages.CalculatorImage
        Me.txtEndingLane.Size = New System.Drawing.Size(182, 22)
        Me.txtEndingLane.SuDataControl = Me.dcMainDataControl
        Me.txtEndingLane.TabIndex = 11
        Me.txtEndingLane.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtStartingStep
        '
        Me.txtStartingStep.AllowComma = False
        Me.txtStartingStep.AllowDecimals = False
        Me.txtStartingStep.AllowNegatives = False
        Me.txtStartingStep.DataFieldName = NortaNix.SU.Fields.StartingStep
        Me.txtStartingStep.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtStartingStep.EditType = JalnoRen.SasControls.EditTypes.nmTextBox
        Me.txtStartingStep.FieldSequence = CType(14, Short)
        Me.txtStartingStep.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingStep.LabelText = "Starting Step"
        Me.txtStartingStep.Location = New System.Drawing.Point(488, 63)
        Me.txtStartingStep.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtStartingStep.MaxLength = 1
        Me.txtStartingStep.Name = "txtStartingStep"
        Me.txtStartingStep.Required = True
        Me.txtStartingStep.SasForm = Me
        Me.txtStartingStep.SearchImage = JalnoRen.SasControls.SearchImages.CalculatorImage
        Me.txtStartingStep.Size = New System.Drawing.Size(182, 22)
        Me.txtStartingStep.SuDataControl = Me.dcMainDataControl
        Me.txtStartingStep.TabIndex = 9
        Me.txtStartingStep.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtNegotiationYearEnd
        '
        Me.txtNegotiationYearEnd.AllowComma = False
        Me.txtNegotiationYearEnd.AllowDecimals = False
        Me.txtNegotiationYearEnd.AllowNegatives = False
        Me.txtNegotiationYearEnd.AllowZeros = False
        Me.txtNegotiationYearEnd.CompositeKey = True
        Me.txtNegotiationYearEnd.DataFieldName = NortaNix.SU.Fields.NegotiationYearEnd
        Me.txtNegotiationYearEnd.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtNegotiationYearEnd.EditType = JalnoRen.SasControls.EditTypes.nmTextBox
        Me.txtNegotiationYearEnd.IDColumn = True
        Me.txtNegotiationYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNegotiationYearEnd.LabelText = "Negotiation Year End"
        Me.txtNegotiationYearEnd.Location = New System.Drawing.Point(20, 111)
        Me.txtNegotiationYearEnd.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtNegotiationYearEnd.MaxLength = 4
        Me.txtNegotiationYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtNegotiationYearEnd.Name = "txtNegotiationYearEnd"
        Me.txtNegotiationYearEnd.Required = True
        Me.txtNegotiationYearEnd.SasForm = Me
        Me.txtNegotiationYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.CalculatorImage
        Me.txtNegotiationYearEnd.Size = New System.Drawing.Size(188, 22)
        Me.txtNegotiationYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtNegotiationYearEnd.TabIndex = 5
        Me.txtNegotiationYearEnd.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'chkDiagonal
        '
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.chkDiagonal.Appearance = Appearance8
        Me.chkDiagonal.DataFieldName = NortaNix.SU.Fields.DiagonalCheck
        Me.chkDiagonal.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.chkDiagonal.Location = New System.Drawing.Point(488, 129)
        Me.chkDiagonal.Name = "chkDiagonal"
        Me.chkDiagonal.Size = New System.Drawing.Size(134, 20)
        Me.chkDiagonal.SuDataControl = Me.dcMainDataControl
        Me.chkDiagonal.TabIndex = 12
        Me.chkDiagonal.Text = "Diagonal"
        Me.chkDiagonal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPackageID
        '
        Me.txtPackageID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPackageID.DataFieldName = NortaNix.SU.Fields.PackageID
        Me.txtPackageID.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtPackageID.EditType = JalnoRen.SasControls.EditTypes.cmComboEntry
        Me.txtPackageID.IDColumn = True
        Me.txtPackageID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageID.LabelText = "Package ID"
        Me.txtPackageID.Location = New System.Drawing.Point(20, 17)
        Me.txtPackageID.MaxLength = 10
        Me.txtPackageID.Name = "txtPackageID"
        Me.txtPackageID.SasForm = Me
        Me.txtPackageID.SearchImage = JalnoRen.SasControls.SearchImages.LargeImageLookup
        Me.txtPackageID.SearchPerform = False
        Me.txtPackageID.Size = New System.Drawing.Size(302, 24)
        Me.txtPackageID.SuDataControl = Me.dcMainDataControl
        Me.txtPackageID.TabIndex = 0
        Me.txtPackageID.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtPackageID.txtEntryValue = resources.GetObject("txtPackageID.txtEntryValue")
        '
        'txtPackageDescription
        '
        Me.txtPackageDescription.DataFieldName = NortaNix.SU.Fields.PackageDescription
        Me.txtPackageDescription.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtPackageDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageDescription.LabelText = "Package Description"
        Me.txtPackageDescription.Location = New System.Drawing.Point(20, 41)
        Me.txtPackageDescription.MaxLength = 40
        Me.txtPackageDescription.Name = "txtPackageDescription"
        Me.txtPackageDescription.Required = True
        Me.txtPackageDescription.SasForm = Me
        Me.txtPackageDescription.SearchImage = JalnoRen.SasControls.SearchImages.CalculatorImage
        Me.txtPackageDescription.Size = New System.Drawing.Size(447, 22)
        Me.txtPackageDescription.SuDataControl = Me.dcMainDataControl
        Me.txtPackageDescription.TabIndex = 2
        Me.txtPackageDescription.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPackageTypeLkupKey
        '
        Me.txtPackageTypeLkupKey.DataFieldName = NortaNix.SU.Fields.PackageTypeLkupKey
        Me.txtPackageTypeLkupKey.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtPackageTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageTypeLkupKey.LabelText = "Package Type"
        Me.txtPackageTypeLkupKey.Location = New System.Drawing.Point(20, 63)
        Me.txtPackageTypeLkupKey.Name = "txtPackageTypeLkupKey"
        Me.txtPackageTypeLkupKey.Required = True
        Me.txtPackageTypeLkupKey.SasForm = Me
        Me.txtPackageTypeLkupKey.Size = New System.Drawing.Size(282, 24)
        Me.txtPackageTypeLkupKey.SuDataControl = Me.dcMainDataControl
        Me.txtPackageTypeLkupKey.TabIndex = 3
        Me.txtPackageTypeLkupKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtPackageTypeLkupKey.txtEntryValue = resources.GetObject("txtPackageTypeLkupKey.txtEntryValue")
        '
        'txtMainPackageKey
        '
        Me.txtMainPackageKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMainPackageKey.DataFieldName = NortaNix.SU.Fields.MainPackageKey
        Me.txtMainPackageKey.DataTableName = NortaNix.SU.Tables.NG_Package
        Me.txtMainPackageKey.EditType = JalnoRen.SasControls.EditTypes.cmComboEntry
        Me.txtMainPackageKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMainPackageKey.LabelText = "Main Package ID"
        Me.txtMainPackageKey.Location = New System.Drawing.Point(20, 87)
        Me.txtMainPackageKey.MaxLength = 10
        Me.txtMainPackageKey.Name = "txtMainPackageKey"
        Me.txtMainPackageKey.RequiresAdditionalValidation = True
        Me.txtMainPackageKey.SasForm = Me
        Me.txtMainPackageKey.Size = New System.Drawing.Size(282, 24)
        Me.txtMainPackageKey.SuDataControl = Me.dcMainDataControl
        Me.txtMainPackageKey.TabIndex = 4
        Me.txtMainPackageKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtMainPackageKey.txtEntryValue = resources.GetObject("txtMainPackageKey.txtEntryValue")
        Me.txtMainPackageKey.UpdateReferences = False
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Name = "splBottom"
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.tsPayCodes)
        Me.splBottom.Panel1.Controls.Add(Me.grdPayCodes)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.tsPayGroups)
        Me.splBottom.Panel2.Controls.Add(Me.grdPayGroups)
        Me.splBottom.Size = New System.Drawing.Size(784, 300)
        Me.splBottom.SplitterDistance = 470
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'tsPayCodes
        '
        Me.tsPayCodes.AutoSize = False
        Me.tsPayCodes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPCSelectAll, Me.tsSep1, Me.tsbPCUnselectAll, Me.tsSep2})
        Me.tsPayCodes.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.tsPayCodes.Name = "tsPayCodes"
        Me.tsPayCodes.Size = New System.Drawing.Size(466, 24)
        Me.tsPayCodes.TabIndex = 1
        '
        'tsbPCSelectAll
        '
        Me.tsbPCSelectAll.AutoToolTip = False
        Me.tsbPCSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPCSelectAll.Image = CType(resources.GetObject("tsbPCSelectAll.Image"), System.Drawing.Image)
        Me.tsbPCSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPCSelectAll.Name = "tsbPCSelectAll"
        Me.tsbPCSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbPCSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbPCUnselectAll
        '
        Me.tsbPCUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPCUnselectAll.Image = CType(resources.GetObject("tsbPCUnselectAll.Image"), System.Drawing.Image)
        Me.tsbPCUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPCUnselectAll.Name = "tsbPCUnselectAll"
        Me.tsbPCUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbPCUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CheckBox
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayCodes.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdPayCodes.DataTableName = NortaNix.SU.Tables.NG_PackagePayCode
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Editable = JalnoRen.SasControls.GridEditOptions.AllowAddNewAndDelete
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(1, 25)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.SelectAllButton = Me.tsbPCSelectAll
        Me.grdPayCodes.SelectedCheckBox = True
        Me.grdPayCodes.Size = New System.Drawing.Size(467, 270)
        Me.grdPayCodes.SortSelected = True
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 0
        Me.grdPayCodes.Text = "Pay Codes"
        Me.grdPayCodes.UnSelectAllButton = Me.tsbPCUnselectAll
        '
        'tsPayGroups
        '
        Me.tsPayGroups.AutoSize = False
        Me.tsPayGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspPGSelectAll, Me.ToolStripSeparator1, Me.tsbPGUnselectAll, Me.ToolStripSeparator2})
        Me.tsPayGroups.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayGroups.Location = New System.Drawing.Point(0, 0)
        Me.tsPayGroups.Name = "tsPayGroups"
        Me.tsPayGroups.Size = New System.Drawing.Size(306, 24)
        Me.tsPayGroups.TabIndex = 1
        '
        'tspPGSelectAll
        '
        Me.tspPGSelectAll.AutoToolTip = False
        Me.tspPGSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tspPGSelectAll.Image = CType(resources.GetObject("tspPGSelectAll.Image"), System.Drawing.Image)
        Me.tspPGSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tspPGSelectAll.Name = "tspPGSelectAll"
        Me.tspPGSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tspPGSelectAll.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbPGUnselectAll
        '
        Me.tsbPGUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPGUnselectAll.Image = CType(resources.GetObject("tsbPGUnselectAll.Image"), System.Drawing.Image)
        Me.tsbPGUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPGUnselectAll.Name = "tsbPGUnselectAll"
        Me.tsbPGUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbPGUnselectAll.Text = "Unselect All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdPayGroups
        '
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.CheckBox
        Me.grdPayGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.NG_PackagePayGroup
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.AllowAddNewAndDelete
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(-2, 25)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.SelectAllButton = Me.tspPGSelectAll
        Me.grdPayGroups.SelectedCheckBox = True
        Me.grdPayGroups.Size = New System.Drawing.Size(311, 270)
        Me.grdPayGroups.SortSelected = True
        Me.grdPayGroups.SuDataControl = Me.dcMainDataControl
        Me.grdPayGroups.TabIndex = 0
        Me.grdPayGroups.Text = "Pay Groups"
        Me.grdPayGroups.UnSelectAllButton = Me.tsbPGUnselectAll
        '
        'txtStep
        '
        Me.txtStep.DataFieldName = NortaNix.SU.Fields.[Step]
        Me.txtStep.DataTableName = NortaNix.SU.Tables.NG_NGPackagePayCodePayGroupStep
        Me.txtStep.EditType = JalnoRen.SasControls.EditTypes.nmTextBox
        Me.txtStep.FieldSequence = CType(14, Short)
        Me.txtStep.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStep.LabelText = "Step"
        Me.txtStep.Location = New System.Drawing.Point(19, 145)
        Me.txtStep.MaxLength = 14
        Me.txtStep.Name = "txtStep"
        Me.txtStep.SearchImage = JalnoRen.SasControls.SearchImages.CalculatorImage
        Me.txtStep.Size = New System.Drawing.Size(253, 22)
        Me.txtStep.TabIndex = 6
        Me.txtStep.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'tcWages
        '
        Me.tcWages.Location = New System.Drawing.Point(0, 0)
        Me.tcWages.Name = "tcWages"
        Me.tcWages.SharedControlsPage = Me.tpWagesShared
        Me.tcWages.Size = New System.Drawing.Size(200, 100)
        Me.tcWages.TabIndex = 0
        '
        'tpWagesShared
        '
        Me.tpWagesShared.Location = New System.Drawing.Point(1, 20)
        Me.tpWagesShared.Name = "tpWagesShared"
        Me.tpWagesShared.Size = New System.Drawing.Size(196, 77)
        '
        'frmNgPackage
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.DescriptionFieldName = NortaNix.SU.Fields.PackageDescription
        Me.IdFieldName = NortaNix.SU.Fields.PackageID
        Me.KeyFieldName = NortaNix.SU.Fields.PackageKey
        Me.Name = "frmNgPackage"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.NG_SEARCH_Package
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].NG_SELECT_Package
        Me.SearchCaption = "Packages Search"
        Me.Sort = "PackageID"
        Me.Text = "Packages"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.chkNebraskaComparisonPackage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDiagonal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBottom.Panel1.ResumeLayout(False)
        Me.splBottom.Panel2.ResumeLayout(False)
        Me.splBottom.ResumeLayout(False)
        Me.tsPayCodes.ResumeLayout(False)
        Me.tsPayCodes.PerformLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPayGroups.ResumeLayout(False)
        Me.tsPayGroups.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtPackageID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPackageDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPackageTypeLkupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtMainPackageKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkDiagonal As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtStep As JalnoRen.SasControls.SUEntry
    Friend WithEvents tcWages As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpWagesShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents txtEndingLane As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtStartingStep As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNegotiationYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingStep As JalnoRen.SasControls.SUEntry
    Friend WithEvents tsPayCodes As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPCSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPCUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsPayGroups As System.Windows.Forms.ToolStrip
    Friend WithEvents tspPGSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPGUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtUpdatePayrollDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtStepOrientationLkupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkNebraskaComparisonPackage As JalnoRen.SasControls.SuCheckBox

End Class
