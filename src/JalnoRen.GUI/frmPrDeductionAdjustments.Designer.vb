<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrDeductionAdjustments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrDeductionAdjustments))
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.splEnties = New JalnoRen.SasControls.suSplitter
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.grpAmounts = New System.Windows.Forms.GroupBox
        Me.txtGrossAction = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployerAction = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployeeAction = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployeeAmount = New JalnoRen.SasControls.SUEntry
        Me.lblAction = New System.Windows.Forms.Label
        Me.txtGrossAmount = New JalnoRen.SasControls.SUEntry
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtEmployerAmount = New JalnoRen.SasControls.SUEntry
        Me.txtComments = New JalnoRen.SasControls.SUEntry
        Me.txtTaxKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDateSequence = New JalnoRen.SasControls.SUEntry
        Me.txtCheckSequence = New JalnoRen.SasControls.SUEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDeductionKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.panInner = New System.Windows.Forms.Panel
        Me.sbRef = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.splEnties.Panel1.SuspendLayout()
        Me.splEnties.Panel2.SuspendLayout()
        Me.splEnties.SuspendLayout()
        Me.panMainEntry.SuspendLayout()
        Me.grpAmounts.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.sbRef, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = CType(2, JalnoRen.SasControls.DataOptions)
        Me.dcMainDataControl.PrimaryKeyName = Global.NortaNix.SU.Fields.DeductionTaxAdjustmentKey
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
        'splEnties
        '
        Me.splEnties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splEnties.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splEnties.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splEnties.Location = New System.Drawing.Point(0, 0)
        Me.splEnties.Name = "splEnties"
        Me.splEnties.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splEnties.Panel1
        '
        Me.splEnties.Panel1.Controls.Add(Me.panMainEntry)
        '
        'splEnties.Panel2
        '
        Me.splEnties.Panel2.Controls.Add(Me.grdDetail)
        Me.splEnties.Size = New System.Drawing.Size(803, 472)
        Me.splEnties.SplitterDistance = 201
        Me.splEnties.TabIndex = 0
        Me.splEnties.TabStop = False
        '
        'panMainEntry
        '
        Me.panMainEntry.AutoScroll = True
        Me.panMainEntry.AutoSize = True
        Me.panMainEntry.Controls.Add(Me.grpAmounts)
        Me.panMainEntry.Controls.Add(Me.txtComments)
        Me.panMainEntry.Controls.Add(Me.txtTaxKey)
        Me.panMainEntry.Controls.Add(Me.txtDateSequence)
        Me.panMainEntry.Controls.Add(Me.txtCheckSequence)
        Me.panMainEntry.Controls.Add(Me.txtCheckingAccountKey)
        Me.panMainEntry.Controls.Add(Me.txtDeductionKey)
        Me.panMainEntry.Controls.Add(Me.txtEmployeeKey)
        Me.panMainEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(799, 197)
        Me.panMainEntry.TabIndex = 0
        '
        'grpAmounts
        '
        Me.grpAmounts.Controls.Add(Me.txtGrossAction)
        Me.grpAmounts.Controls.Add(Me.txtEmployerAction)
        Me.grpAmounts.Controls.Add(Me.txtEmployeeAction)
        Me.grpAmounts.Controls.Add(Me.txtEmployeeAmount)
        Me.grpAmounts.Controls.Add(Me.lblAction)
        Me.grpAmounts.Controls.Add(Me.txtGrossAmount)
        Me.grpAmounts.Controls.Add(Me.lblAmount)
        Me.grpAmounts.Controls.Add(Me.txtEmployerAmount)
        Me.grpAmounts.Location = New System.Drawing.Point(306, 16)
        Me.grpAmounts.Name = "grpAmounts"
        Me.grpAmounts.Size = New System.Drawing.Size(483, 108)
        Me.grpAmounts.TabIndex = 7
        Me.grpAmounts.TabStop = False
        Me.grpAmounts.Text = "Adjustment Amounts"
        '
        'txtGrossAction
        '
        Me.txtGrossAction.DataFieldName = Global.NortaNix.SU.Fields.GrossActionLkUpKey
        Me.txtGrossAction.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtGrossAction.FieldSequence = CType(13, Short)
        Me.txtGrossAction.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGrossAction.LabelText = "Action"
        Me.txtGrossAction.Location = New System.Drawing.Point(197, 78)
        Me.txtGrossAction.Name = "txtGrossAction"
        Me.txtGrossAction.OverrideHelpTopic = "CSH-PR_Deduction_Tax_Adjustments_Gross_Action_Field.htm"
        Me.txtGrossAction.SasForm = Me
        Me.txtGrossAction.Size = New System.Drawing.Size(280, 24)
        Me.txtGrossAction.SuDataControl = Me.dcMainDataControl
        Me.txtGrossAction.TabIndex = 5
        Me.txtGrossAction.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtGrossAction.txtEntryValue = CType(resources.GetObject("txtGrossAction.txtEntryValue"), Object)
        '
        'txtEmployerAction
        '
        Me.txtEmployerAction.DataFieldName = Global.NortaNix.SU.Fields.EmployerActionLkUpKey
        Me.txtEmployerAction.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtEmployerAction.FieldSequence = CType(11, Short)
        Me.txtEmployerAction.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAction.LabelText = "Action"
        Me.txtEmployerAction.Location = New System.Drawing.Point(197, 54)
        Me.txtEmployerAction.Name = "txtEmployerAction"
        Me.txtEmployerAction.OverrideHelpTopic = "CSH-PR_Deduction_Tax_Adjustments_Employer_Action_Field.htm"
        Me.txtEmployerAction.SasForm = Me
        Me.txtEmployerAction.Size = New System.Drawing.Size(280, 24)
        Me.txtEmployerAction.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAction.TabIndex = 3
        Me.txtEmployerAction.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAction.txtEntryValue = CType(resources.GetObject("txtEmployerAction.txtEntryValue"), Object)
        '
        'txtEmployeeAction
        '
        Me.txtEmployeeAction.DataFieldName = Global.NortaNix.SU.Fields.EmployeeActionLkUpKey
        Me.txtEmployeeAction.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtEmployeeAction.FieldSequence = CType(9, Short)
        Me.txtEmployeeAction.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeAction.LabelText = "Action"
        Me.txtEmployeeAction.Location = New System.Drawing.Point(197, 30)
        Me.txtEmployeeAction.Name = "txtEmployeeAction"
        Me.txtEmployeeAction.OverrideHelpTopic = "CSH-PR_Deduction_Tax_Adjustments_Employee_Action_Field.htm"
        Me.txtEmployeeAction.SasForm = Me
        Me.txtEmployeeAction.Size = New System.Drawing.Size(280, 24)
        Me.txtEmployeeAction.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeAction.TabIndex = 1
        Me.txtEmployeeAction.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeAction.txtEntryValue = CType(resources.GetObject("txtEmployeeAction.txtEntryValue"), Object)
        '
        'txtEmployeeAmount
        '
        Me.txtEmployeeAmount.AllowNegatives = False
        Me.txtEmployeeAmount.DataFieldName = Global.NortaNix.SU.Fields.EmployeeAmount
        Me.txtEmployeeAmount.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtEmployeeAmount.Decimals = CType(4, Byte)
        Me.txtEmployeeAmount.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtEmployeeAmount.FieldSequence = CType(8, Short)
        Me.txtEmployeeAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeAmount.LabelText = "Employee"
        Me.txtEmployeeAmount.Location = New System.Drawing.Point(15, 30)
        Me.txtEmployeeAmount.MaxLength = 14
        Me.txtEmployeeAmount.Name = "txtEmployeeAmount"
        Me.txtEmployeeAmount.SasForm = Me
        Me.txtEmployeeAmount.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtEmployeeAmount.Size = New System.Drawing.Size(182, 22)
        Me.txtEmployeeAmount.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeAmount.TabIndex = 0
        Me.txtEmployeeAmount.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'lblAction
        '
        Me.lblAction.AutoSize = True
        Me.lblAction.Location = New System.Drawing.Point(215, 11)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(37, 13)
        Me.lblAction.TabIndex = 16
        Me.lblAction.Text = "Action"
        '
        'txtGrossAmount
        '
        Me.txtGrossAmount.AllowNegatives = False
        Me.txtGrossAmount.DataFieldName = Global.NortaNix.SU.Fields.GrossAmount
        Me.txtGrossAmount.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtGrossAmount.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtGrossAmount.FieldSequence = CType(12, Short)
        Me.txtGrossAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGrossAmount.LabelText = "Gross"
        Me.txtGrossAmount.Location = New System.Drawing.Point(15, 78)
        Me.txtGrossAmount.MaxLength = 14
        Me.txtGrossAmount.Name = "txtGrossAmount"
        Me.txtGrossAmount.SasForm = Me
        Me.txtGrossAmount.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtGrossAmount.Size = New System.Drawing.Size(182, 22)
        Me.txtGrossAmount.SuDataControl = Me.dcMainDataControl
        Me.txtGrossAmount.TabIndex = 4
        Me.txtGrossAmount.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(109, 11)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(43, 13)
        Me.lblAmount.TabIndex = 15
        Me.lblAmount.Text = "Amount"
        '
        'txtEmployerAmount
        '
        Me.txtEmployerAmount.AllowNegatives = False
        Me.txtEmployerAmount.DataFieldName = Global.NortaNix.SU.Fields.EmployerAmount
        Me.txtEmployerAmount.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtEmployerAmount.Decimals = CType(4, Byte)
        Me.txtEmployerAmount.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtEmployerAmount.FieldSequence = CType(10, Short)
        Me.txtEmployerAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAmount.LabelText = "Employer"
        Me.txtEmployerAmount.Location = New System.Drawing.Point(15, 54)
        Me.txtEmployerAmount.MaxLength = 14
        Me.txtEmployerAmount.Name = "txtEmployerAmount"
        Me.txtEmployerAmount.SasForm = Me
        Me.txtEmployerAmount.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtEmployerAmount.Size = New System.Drawing.Size(182, 22)
        Me.txtEmployerAmount.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAmount.TabIndex = 2
        Me.txtEmployerAmount.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'txtComments
        '
        Me.txtComments.DataFieldName = Global.NortaNix.SU.Fields.TransactionComment
        Me.txtComments.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtComments.FieldSequence = CType(7, Short)
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(18, 156)
        Me.txtComments.MaxLength = 30
        Me.txtComments.Name = "txtComments"
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtComments.Size = New System.Drawing.Size(496, 22)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 6
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtTaxKey
        '
        Me.txtTaxKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTaxKey.DataFieldName = Global.NortaNix.SU.Fields.TaxKey
        Me.txtTaxKey.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtTaxKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtTaxKey.FieldSequence = CType(3, Short)
        Me.txtTaxKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxKey.LabelText = "Tax ID"
        Me.txtTaxKey.Location = New System.Drawing.Point(18, 64)
        Me.txtTaxKey.MaxLength = 10
        Me.txtTaxKey.Name = "txtTaxKey"
        Me.txtTaxKey.SasForm = Me
        Me.txtTaxKey.SearchAddButton = False
        Me.txtTaxKey.SearchEditButton = False
        Me.txtTaxKey.Size = New System.Drawing.Size(282, 24)
        Me.txtTaxKey.SuDataControl = Me.dcMainDataControl
        Me.txtTaxKey.TabIndex = 2
        Me.txtTaxKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtTaxKey.txtEntryValue = CType(resources.GetObject("txtTaxKey.txtEntryValue"), Object)
        '
        'txtDateSequence
        '
        Me.txtDateSequence.AllowComma = False
        Me.txtDateSequence.AllowDecimals = False
        Me.txtDateSequence.AllowNegatives = False
        Me.txtDateSequence.AllowZeros = False
        Me.txtDateSequence.DataFieldName = Global.NortaNix.SU.Fields.PayrollDateSequence
        Me.txtDateSequence.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtDateSequence.DefaultText = "1"
        Me.txtDateSequence.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtDateSequence.FieldSequence = CType(6, Short)
        Me.txtDateSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateSequence.LabelText = "Date Sequence"
        Me.txtDateSequence.Location = New System.Drawing.Point(18, 134)
        Me.txtDateSequence.MaxLength = 2
        Me.txtDateSequence.Name = "txtDateSequence"
        Me.txtDateSequence.Required = True
        Me.txtDateSequence.SasForm = Me
        Me.txtDateSequence.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtDateSequence.Size = New System.Drawing.Size(180, 22)
        Me.txtDateSequence.SuDataControl = Me.dcMainDataControl
        Me.txtDateSequence.TabIndex = 5
        Me.txtDateSequence.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtCheckSequence
        '
        Me.txtCheckSequence.AllowComma = False
        Me.txtCheckSequence.AllowDecimals = False
        Me.txtCheckSequence.AllowNegatives = False
        Me.txtCheckSequence.AllowZeros = False
        Me.txtCheckSequence.DataFieldName = Global.NortaNix.SU.Fields.CheckSequence
        Me.txtCheckSequence.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtCheckSequence.DefaultText = "1"
        Me.txtCheckSequence.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtCheckSequence.FieldSequence = CType(5, Short)
        Me.txtCheckSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckSequence.LabelText = "Check Sequence"
        Me.txtCheckSequence.Location = New System.Drawing.Point(18, 112)
        Me.txtCheckSequence.MaxLength = 2
        Me.txtCheckSequence.Name = "txtCheckSequence"
        Me.txtCheckSequence.Required = True
        Me.txtCheckSequence.SasForm = Me
        Me.txtCheckSequence.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtCheckSequence.Size = New System.Drawing.Size(180, 22)
        Me.txtCheckSequence.SuDataControl = Me.dcMainDataControl
        Me.txtCheckSequence.TabIndex = 4
        Me.txtCheckSequence.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.DataFieldName = Global.NortaNix.SU.Fields.CheckingAccountID
        Me.txtCheckingAccountKey.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtCheckingAccountKey.FieldSequence = CType(4, Short)
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(18, 88)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(282, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 3
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtDeductionKey
        '
        Me.txtDeductionKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDeductionKey.DataFieldName = Global.NortaNix.SU.Fields.DeductionKey
        Me.txtDeductionKey.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtDeductionKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtDeductionKey.FieldSequence = CType(2, Short)
        Me.txtDeductionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionKey.LabelText = "Deduction ID"
        Me.txtDeductionKey.Location = New System.Drawing.Point(18, 40)
        Me.txtDeductionKey.MaxLength = 10
        Me.txtDeductionKey.Name = "txtDeductionKey"
        Me.txtDeductionKey.SasForm = Me
        Me.txtDeductionKey.SearchAddButton = False
        Me.txtDeductionKey.SearchEditButton = False
        Me.txtDeductionKey.Size = New System.Drawing.Size(282, 24)
        Me.txtDeductionKey.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionKey.TabIndex = 1
        Me.txtDeductionKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtDeductionKey.txtEntryValue = CType(resources.GetObject("txtDeductionKey.txtEntryValue"), Object)
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeKey.DataFieldName = Global.NortaNix.SU.Fields.EmployeeKey2
        Me.txtEmployeeKey.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.txtEmployeeKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtEmployeeKey.FieldSequence = CType(1, Short)
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(18, 16)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.Required = True
        Me.txtEmployeeKey.RequiresAdditionalValidation = True
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.Size = New System.Drawing.Size(282, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 0
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtEmployeeKey.txtEntryValue = CType(resources.GetObject("txtEmployeeKey.txtEntryValue"), Object)
        '
        'grdDetail
        '
        Me.grdDetail.AllowFiltering = True
        Me.grdDetail.BatchKeyFieldName = Global.NortaNix.SU.Fields.BatchKey
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = Global.NortaNix.SU.Tables.Payroll
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.Editable = CType(2, JalnoRen.SasControls.GridEditOptions)
        Me.grdDetail.EditableGrid = False
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryKeyFieldName = Global.NortaNix.SU.Fields.DeductionTaxAdjustmentKey
        Me.grdDetail.Size = New System.Drawing.Size(799, 263)
        Me.grdDetail.SortColumns = CType(0, Short)
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.TabStop = False
        Me.grdDetail.Text = "Batch Entries"
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.sbRef)
        Me.panInner.Controls.Add(Me.splEnties)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(803, 494)
        Me.panInner.TabIndex = 0
        '
        'sbRef
        '
        Me.sbRef.Location = New System.Drawing.Point(0, 471)
        Me.sbRef.Name = "sbRef"
        Me.sbRef.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel1.Key = "Ref1"
        UltraStatusPanel1.MinWidth = 0
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel1.Text = "Employee Name:"
        UltraStatusPanel1.Width = 300
        UltraStatusPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel2.Key = "Ref2"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel2.Text = "Deduction/Tax Description:"
        UltraStatusPanel2.Width = 150
        Me.sbRef.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2})
        Me.sbRef.Size = New System.Drawing.Size(803, 23)
        Me.sbRef.TabIndex = 1
        Me.sbRef.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Standard
        '
        'frmPrDeductionAdjustments
        '
        Me.BatchType = Global.NortaNix.SU.LookUpValues.BatchTypes.DeductionTaxAdjustment
        Me.ClientSize = New System.Drawing.Size(803, 564)
        Me.Controls.Add(Me.panInner)
        Me.FormType = Global.NortaNix.SU.FormTypes.Maintenance
        Me.KeyFieldName = Global.NortaNix.SU.Fields.DeductionTaxAdjustmentKey
        Me.Name = "frmPrDeductionAdjustments"
        Me.NavigationGrid = Me.grdDetail
        Me.PrintableGrid = Me.grdDetail
        Me.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.DeductionTaxAdjustments
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.DeductionTaxAdjustments
        Me.SearchCaption = "Deduction/Tax Adjustments Search"
        Me.ShowPrintGrid = True
        Me.Text = "Deduction/Tax Adjustments"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splEnties.Panel1.ResumeLayout(False)
        Me.splEnties.Panel1.PerformLayout()
        Me.splEnties.Panel2.ResumeLayout(False)
        Me.splEnties.ResumeLayout(False)
        Me.panMainEntry.ResumeLayout(False)
        Me.grpAmounts.ResumeLayout(False)
        Me.grpAmounts.PerformLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.sbRef, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splEnties As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents panMainEntry As System.Windows.Forms.Panel
    Friend WithEvents txtEmployerAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmployeeAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDateSequence As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckSequence As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtGrossAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDeductionKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtComments As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpAmounts As System.Windows.Forms.GroupBox
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtGrossAction As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerAction As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployeeAction As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents sbRef As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

End Class
