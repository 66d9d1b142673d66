Imports JalnoRen.SasControls
Partial Class frmHrAddBenefitsToEmployees
    Inherits frmHrMaint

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrAddBenefitsToEmployees))
        Me.splAddBenefits = New JalnoRen.SasControls.suSplitter
        Me.panInner = New System.Windows.Forms.Panel
        Me.tsDependents = New System.Windows.Forms.ToolStrip
        Me.tsbDepSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbDepUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdDependents = New JalnoRen.SasControls.SuGrid
        Me.txtBenefitToCopy = New JalnoRen.SasControls.SuComboEntry
        Me.txtUpdateOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtWithdrawalDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtWaivedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtEnrollmentDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtCreditableCoverageDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtComments = New JalnoRen.SasControls.SUEntry
        Me.txtEmployerOverrideRate = New JalnoRen.SasControls.SUEntry
        Me.txtEmployeeOverrideRate = New JalnoRen.SasControls.SUEntry
        Me.txtBenefitLevelKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBenefitKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdEmployees = New JalnoRen.SasControls.SuGrid
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.btnUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSelect = New System.Windows.Forms.ToolStrip
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.epCreateReplace = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.splAddBenefits.Panel1.SuspendLayout()
        Me.splAddBenefits.Panel2.SuspendLayout()
        Me.splAddBenefits.SuspendLayout()
        Me.panInner.SuspendLayout()
        Me.tsDependents.SuspendLayout()
        CType(Me.grdDependents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsSelect.SuspendLayout()
        CType(Me.epCreateReplace, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'splAddBenefits
        '
        Me.splAddBenefits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splAddBenefits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splAddBenefits.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splAddBenefits.Location = New System.Drawing.Point(0, 44)
        Me.splAddBenefits.Name = "splAddBenefits"
        Me.splAddBenefits.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splAddBenefits.Panel1
        '
        Me.splAddBenefits.Panel1.Controls.Add(Me.panInner)
        '
        'splAddBenefits.Panel2
        '
        Me.splAddBenefits.Panel2.Controls.Add(Me.grdEmployees)
        Me.splAddBenefits.Panel2.Controls.Add(Me.tsSelect)
        Me.splAddBenefits.Size = New System.Drawing.Size(771, 495)
        Me.splAddBenefits.SplitterDistance = 282
        Me.splAddBenefits.TabIndex = 0
        Me.splAddBenefits.TabStop = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.tsDependents)
        Me.panInner.Controls.Add(Me.grdDependents)
        Me.panInner.Controls.Add(Me.txtBenefitToCopy)
        Me.panInner.Controls.Add(Me.txtUpdateOption)
        Me.panInner.Controls.Add(Me.txtWithdrawalDate)
        Me.panInner.Controls.Add(Me.txtWaivedDate)
        Me.panInner.Controls.Add(Me.txtEnrollmentDate)
        Me.panInner.Controls.Add(Me.txtCreditableCoverageDate)
        Me.panInner.Controls.Add(Me.txtComments)
        Me.panInner.Controls.Add(Me.txtEmployerOverrideRate)
        Me.panInner.Controls.Add(Me.txtEmployeeOverrideRate)
        Me.panInner.Controls.Add(Me.txtBenefitLevelKey)
        Me.panInner.Controls.Add(Me.txtBenefitKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(767, 278)
        Me.panInner.TabIndex = 0
        '
        'tsDependents
        '
        Me.tsDependents.AutoSize = False
        Me.tsDependents.Dock = System.Windows.Forms.DockStyle.None
        Me.tsDependents.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDepSelectAll, Me.ToolStripSeparator1, Me.tsbDepUnselectAll, Me.ToolStripSeparator2})
        Me.tsDependents.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsDependents.Location = New System.Drawing.Point(410, 70)
        Me.tsDependents.Name = "tsDependents"
        Me.tsDependents.Size = New System.Drawing.Size(350, 24)
        Me.tsDependents.TabIndex = 15
        '
        'tsbDepSelectAll
        '
        Me.tsbDepSelectAll.AutoToolTip = False
        Me.tsbDepSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbDepSelectAll.Image = CType(resources.GetObject("tsbDepSelectAll.Image"), System.Drawing.Image)
        Me.tsbDepSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDepSelectAll.Name = "tsbDepSelectAll"
        Me.tsbDepSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbDepSelectAll.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbDepUnselectAll
        '
        Me.tsbDepUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbDepUnselectAll.Image = CType(resources.GetObject("tsbDepUnselectAll.Image"), System.Drawing.Image)
        Me.tsbDepUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDepUnselectAll.Name = "tsbDepUnselectAll"
        Me.tsbDepUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbDepUnselectAll.Text = "Unselect All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdDependents
        '
        Me.grdDependents.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataFromControlParent
        Me.grdDependents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdDependents.DataTableName = NortaNix.SU.Tables.tblBenefitsDependents
        Me.grdDependents.DataView = Nothing
        Me.grdDependents.ImageList = Me.imgList
        Me.grdDependents.Location = New System.Drawing.Point(410, 94)
        Me.grdDependents.MinimumSize = New System.Drawing.Size(317, 175)
        Me.grdDependents.Name = "grdDependents"
        Me.grdDependents.PrimaryKeyFieldName = NortaNix.SU.Fields.DependentSequence
        Me.grdDependents.SelectAllButton = Me.tsbDepSelectAll
        Me.grdDependents.SelectedCheckBox = True
        Me.grdDependents.Size = New System.Drawing.Size(350, 175)
        Me.grdDependents.SuDataControl = Me.dcMainDataControl
        Me.grdDependents.TabIndex = 14
        Me.grdDependents.Text = "Dependents"
        Me.grdDependents.UnSelectAllButton = Me.tsbDepUnselectAll
        '
        'txtBenefitToCopy
        '
        Me.txtBenefitToCopy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBenefitToCopy.DataFieldName = NortaNix.SU.Fields.BenefitKey
        Me.txtBenefitToCopy.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtBenefitToCopy.Editable = False
        Me.txtBenefitToCopy.EditType = JalnoRen.SasControls.EditTypes.tInt
        Me.txtBenefitToCopy.IgnoreEdit = True
        Me.txtBenefitToCopy.IgnoreSave = True
        Me.txtBenefitToCopy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitToCopy.LabelText = "Benefit ID to Copy "
        Me.txtBenefitToCopy.Location = New System.Drawing.Point(410, 43)
        Me.txtBenefitToCopy.MaxLength = 10
        Me.txtBenefitToCopy.Name = "txtBenefitToCopy"
        Me.txtBenefitToCopy.SasForm = Me
        Me.txtBenefitToCopy.SearchAddButton = False
        Me.txtBenefitToCopy.SearchEditButton = False
        Me.txtBenefitToCopy.Size = New System.Drawing.Size(297, 24)
        Me.txtBenefitToCopy.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitToCopy.TabIndex = 13
        Me.txtBenefitToCopy.TabStop = False
        Me.txtBenefitToCopy.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtBenefitToCopy.TextBoxReadOnly = True
        Me.txtBenefitToCopy.txtEntryValue = CType(resources.GetObject("txtBenefitToCopy.txtEntryValue"), Object)
        '
        'txtUpdateOption
        '
        Me.txtUpdateOption.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtUpdateOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUpdateOption.LabelText = "Update Option"
        Me.txtUpdateOption.Location = New System.Drawing.Point(410, 19)
        Me.txtUpdateOption.Name = "txtUpdateOption"
        Me.txtUpdateOption.Required = True
        Me.txtUpdateOption.SasForm = Me
        Me.txtUpdateOption.SearchAddButton = False
        Me.txtUpdateOption.SearchEditButton = False
        Me.txtUpdateOption.Size = New System.Drawing.Size(354, 24)
        Me.txtUpdateOption.SuDataControl = Me.dcMainDataControl
        Me.txtUpdateOption.TabIndex = 12
        Me.txtUpdateOption.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtUpdateOption.txtEntryValue = CType(resources.GetObject("txtUpdateOption.txtEntryValue"), Object)
        '
        'txtWithdrawalDate
        '
        Me.txtWithdrawalDate.DataFieldName = NortaNix.SU.Fields.TerminationDate
        Me.txtWithdrawalDate.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtWithdrawalDate.FieldSequence = CType(3, Short)
        Me.txtWithdrawalDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWithdrawalDate.LabelText = "Withdrawal Date"
        Me.txtWithdrawalDate.Location = New System.Drawing.Point(20, 136)
        Me.txtWithdrawalDate.Name = "txtWithdrawalDate"
        Me.txtWithdrawalDate.SasForm = Me
        Me.txtWithdrawalDate.Size = New System.Drawing.Size(254, 23)
        Me.txtWithdrawalDate.SuDataControl = Me.dcMainDataControl
        Me.txtWithdrawalDate.TabIndex = 5
        Me.txtWithdrawalDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtWaivedDate
        '
        Me.txtWaivedDate.DataFieldName = NortaNix.SU.Fields.WaivedDate
        Me.txtWaivedDate.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtWaivedDate.FieldSequence = CType(3, Short)
        Me.txtWaivedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWaivedDate.LabelText = "Waived Date"
        Me.txtWaivedDate.Location = New System.Drawing.Point(20, 113)
        Me.txtWaivedDate.Name = "txtWaivedDate"
        Me.txtWaivedDate.SasForm = Me
        Me.txtWaivedDate.Size = New System.Drawing.Size(254, 23)
        Me.txtWaivedDate.SuDataControl = Me.dcMainDataControl
        Me.txtWaivedDate.TabIndex = 4
        Me.txtWaivedDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtEnrollmentDate
        '
        Me.txtEnrollmentDate.DataFieldName = NortaNix.SU.Fields.EnrollmentDate
        Me.txtEnrollmentDate.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtEnrollmentDate.FieldSequence = CType(3, Short)
        Me.txtEnrollmentDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEnrollmentDate.LabelText = "Enrollment Date"
        Me.txtEnrollmentDate.Location = New System.Drawing.Point(20, 90)
        Me.txtEnrollmentDate.Name = "txtEnrollmentDate"
        Me.txtEnrollmentDate.SasForm = Me
        Me.txtEnrollmentDate.Size = New System.Drawing.Size(254, 23)
        Me.txtEnrollmentDate.SuDataControl = Me.dcMainDataControl
        Me.txtEnrollmentDate.TabIndex = 3
        Me.txtEnrollmentDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtCreditableCoverageDate
        '
        Me.txtCreditableCoverageDate.DataFieldName = NortaNix.SU.Fields.CreditableCoverageDate
        Me.txtCreditableCoverageDate.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtCreditableCoverageDate.FieldSequence = CType(3, Short)
        Me.txtCreditableCoverageDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCreditableCoverageDate.LabelText = "Creditable Coverage Date"
        Me.txtCreditableCoverageDate.Location = New System.Drawing.Point(20, 67)
        Me.txtCreditableCoverageDate.Name = "txtCreditableCoverageDate"
        Me.txtCreditableCoverageDate.SasForm = Me
        Me.txtCreditableCoverageDate.Size = New System.Drawing.Size(254, 23)
        Me.txtCreditableCoverageDate.SuDataControl = Me.dcMainDataControl
        Me.txtCreditableCoverageDate.TabIndex = 2
        Me.txtCreditableCoverageDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtComments
        '
        Me.txtComments.DataFieldName = NortaNix.SU.Fields.Comments
        Me.txtComments.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtComments.FieldSequence = CType(6, Short)
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelPosition = JalnoRen.SasControls.LabelPositions.TopOfControl
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(20, 203)
        Me.txtComments.MaxLength = 255
        Me.txtComments.MultiLine = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtComments.Size = New System.Drawing.Size(383, 69)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 8
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtEmployerOverrideRate
        '
        Me.txtEmployerOverrideRate.DataFieldName = NortaNix.SU.Fields.EmployerOverrideRate
        Me.txtEmployerOverrideRate.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtEmployerOverrideRate.EditType = JalnoRen.SasControls.EditTypes.toDouble
        Me.txtEmployerOverrideRate.FieldSequence = CType(5, Short)
        Me.txtEmployerOverrideRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerOverrideRate.LabelText = "Employer Override Rate"
        Me.txtEmployerOverrideRate.Location = New System.Drawing.Point(20, 181)
        Me.txtEmployerOverrideRate.MaxLength = 14
        Me.txtEmployerOverrideRate.Name = "txtEmployerOverrideRate"
        Me.txtEmployerOverrideRate.SasForm = Me
        Me.txtEmployerOverrideRate.SearchImage = JalnoRen.SasControls.SearchImages.Calculator
        Me.txtEmployerOverrideRate.Size = New System.Drawing.Size(268, 22)
        Me.txtEmployerOverrideRate.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerOverrideRate.TabIndex = 7
        Me.txtEmployerOverrideRate.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtEmployeeOverrideRate
        '
        Me.txtEmployeeOverrideRate.DataFieldName = NortaNix.SU.Fields.EmployeeOverrideRate
        Me.txtEmployeeOverrideRate.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtEmployeeOverrideRate.EditType = JalnoRen.SasControls.EditTypes.toDouble
        Me.txtEmployeeOverrideRate.FieldSequence = CType(4, Short)
        Me.txtEmployeeOverrideRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeOverrideRate.LabelText = "Employee Override Rate"
        Me.txtEmployeeOverrideRate.Location = New System.Drawing.Point(20, 159)
        Me.txtEmployeeOverrideRate.MaxLength = 14
        Me.txtEmployeeOverrideRate.Name = "txtEmployeeOverrideRate"
        Me.txtEmployeeOverrideRate.SasForm = Me
        Me.txtEmployeeOverrideRate.SearchImage = JalnoRen.SasControls.SearchImages.Calculator
        Me.txtEmployeeOverrideRate.Size = New System.Drawing.Size(268, 22)
        Me.txtEmployeeOverrideRate.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeOverrideRate.TabIndex = 6
        Me.txtEmployeeOverrideRate.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtBenefitLevelKey
        '
        Me.txtBenefitLevelKey.DataFieldName = NortaNix.SU.Fields.BenefitDescriptionKey
        Me.txtBenefitLevelKey.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtBenefitLevelKey.FieldSequence = CType(3, Short)
        Me.txtBenefitLevelKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitLevelKey.LabelText = "Benefit Level Description"
        Me.txtBenefitLevelKey.Location = New System.Drawing.Point(20, 43)
        Me.txtBenefitLevelKey.MaxLength = 40
        Me.txtBenefitLevelKey.Name = "txtBenefitLevelKey"
        Me.txtBenefitLevelKey.SasForm = Me
        Me.txtBenefitLevelKey.Size = New System.Drawing.Size(366, 24)
        Me.txtBenefitLevelKey.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitLevelKey.TabIndex = 1
        Me.txtBenefitLevelKey.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtBenefitLevelKey.txtEntryValue = CType(resources.GetObject("txtBenefitLevelKey.txtEntryValue"), Object)
        '
        'txtBenefitKey
        '
        Me.txtBenefitKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBenefitKey.DataFieldName = NortaNix.SU.Fields.BenefitKey
        Me.txtBenefitKey.DataTableName = NortaNix.SU.Tables.tblBenefits
        Me.txtBenefitKey.EditType = JalnoRen.SasControls.EditTypes.tInt
        Me.txtBenefitKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitKey.LabelText = "Benefit ID"
        Me.txtBenefitKey.Location = New System.Drawing.Point(20, 19)
        Me.txtBenefitKey.MaxLength = 10
        Me.txtBenefitKey.Name = "txtBenefitKey"
        Me.txtBenefitKey.Required = True
        Me.txtBenefitKey.SasForm = Me
        Me.txtBenefitKey.Size = New System.Drawing.Size(297, 24)
        Me.txtBenefitKey.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitKey.TabIndex = 0
        Me.txtBenefitKey.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtBenefitKey.txtEntryValue = CType(resources.GetObject("txtBenefitKey.txtEntryValue"), Object)
        '
        'grdEmployees
        '
        Me.grdEmployees.AllowFiltering = True
        Me.grdEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmployees.DataTableName = NortaNix.SU.Tables.tblEmployeesHr
        Me.grdEmployees.DataView = Nothing
        Me.grdEmployees.DoValidate = False
        Me.grdEmployees.Editable = JalnoRen.SasControls.GridEditOptions.geModify
        Me.grdEmployees.ImageList = Me.imgList
        Me.grdEmployees.Location = New System.Drawing.Point(0, 27)
        Me.grdEmployees.Name = "grdEmployees"
        Me.grdEmployees.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.grdEmployees.SelectAllButton = Me.btnSelectAll
        Me.grdEmployees.SelectedCheckBox = True
        Me.grdEmployees.Size = New System.Drawing.Size(767, 180)
        Me.grdEmployees.TabIndex = 1
        Me.grdEmployees.Text = "Employee Selection"
        Me.grdEmployees.UnSelectAllButton = Me.btnUnselectAll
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
        'btnUnselectAll
        '
        Me.btnUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAll.Image = CType(resources.GetObject("btnUnselectAll.Image"), System.Drawing.Image)
        Me.btnUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.btnUnselectAll.Text = "Unselect All"
        '
        'tsSelect
        '
        Me.tsSelect.AutoSize = False
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.tsSep1, Me.btnUnselectAll, Me.tsSep2})
        Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(767, 24)
        Me.tsSelect.TabIndex = 0
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'epCreateReplace
        '
        Me.epCreateReplace.ContainerControl = Me
        Me.epCreateReplace.Icon = CType(resources.GetObject("epCreateReplace.Icon"), System.Drawing.Icon)
        '
        'frmHrAddBenefitsToEmployees
        '
        Me.ClientSize = New System.Drawing.Size(771, 587)
        Me.Controls.Add(Me.splAddBenefits)
        Me.Name = "frmHrAddBenefitsToEmployees"
        Me.PrintableGrid = Me.grdEmployees
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].spSELECT_AddBenefitsToEmployees
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Add Benefits to Employees"
        Me.Controls.SetChildIndex(Me.splAddBenefits, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splAddBenefits.Panel1.ResumeLayout(False)
        Me.splAddBenefits.Panel2.ResumeLayout(False)
        Me.splAddBenefits.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.tsDependents.ResumeLayout(False)
        Me.tsDependents.PerformLayout()
        CType(Me.grdDependents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsSelect.ResumeLayout(False)
        Me.tsSelect.PerformLayout()
        CType(Me.epCreateReplace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splAddBenefits As suSplitter
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEmployees As SuGrid
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtComments As SUEntry
    Friend WithEvents txtEmployerOverrideRate As SUEntry
    Friend WithEvents txtEmployeeOverrideRate As SUEntry
    Friend WithEvents txtBenefitLevelKey As SuComboEntry
    Friend WithEvents txtBenefitKey As SuComboEntry
    Friend WithEvents txtEnrollmentDate As SuDateEntry
    Friend WithEvents txtCreditableCoverageDate As SuDateEntry
    Friend WithEvents txtWithdrawalDate As SuDateEntry
    Friend WithEvents txtWaivedDate As SuDateEntry
    Friend WithEvents epCreateReplace As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtBenefitToCopy As SuComboEntry
    Friend WithEvents txtUpdateOption As SuComboEntry
    Friend WithEvents tsDependents As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDepSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbDepUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdDependents As JalnoRen.SasControls.SuGrid
End Class
