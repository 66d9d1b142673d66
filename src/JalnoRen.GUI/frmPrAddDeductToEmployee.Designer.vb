<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmPrAddDeductToEmployee
    Inherits frmPrMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrAddDeductToEmployee))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.panLeaves = New System.Windows.Forms.Panel
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.splAddOptions = New JalnoRen.SasControls.suSplitter
        Me.chkInactivateOld = New JalnoRen.SasControls.SuCheckBox
        Me.txtOldDeductionKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtAddOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtNewDeductionKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdFieldSelect = New JalnoRen.SasControls.SuGrid
        Me.txtDeductionComments = New JalnoRen.SasControls.SUEntry
        Me.txtDeductMemberNumber = New JalnoRen.SasControls.SUEntry
        Me.splDeductionRates = New JalnoRen.SasControls.suSplitter
        Me.grpEmployeeDeducts = New System.Windows.Forms.GroupBox
        Me.panDedEmplee = New System.Windows.Forms.Panel
        Me.chkDedEmpleeProcessIfNoPay = New JalnoRen.SasControls.SuCheckBox
        Me.grdDedEmpleeFreq = New JalnoRen.SasControls.SuGrid
        Me.txtDedEmpleeAnnualTotal = New JalnoRen.SasControls.SUEntry
        Me.txtDedEmpleeEndDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtDedEmpleeStartDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtDedEmpleeBalance = New JalnoRen.SasControls.SUEntry
        Me.chkDedEmpleeDeclining = New JalnoRen.SasControls.SuCheckBox
        Me.chkDedEmpleeRegPPonly = New JalnoRen.SasControls.SuCheckBox
        Me.txtDedEmpleeRateType = New JalnoRen.SasControls.SuComboEntry
        Me.chkDedEmpleeActive = New JalnoRen.SasControls.SuCheckBox
        Me.grpEmployerDeducts = New System.Windows.Forms.GroupBox
        Me.panDedEmplr = New System.Windows.Forms.Panel
        Me.grdDedEmplrFreq = New JalnoRen.SasControls.SuGrid
        Me.txtDedEmplrAnnualTotal = New JalnoRen.SasControls.SUEntry
        Me.txtDedEmplrEndDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtDedEmplrBalance = New JalnoRen.SasControls.SUEntry
        Me.txtDedEmplrStartDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkDedEmplrDeclining = New JalnoRen.SasControls.SuCheckBox
        Me.chkDedEmplrProcessIfNoPay = New JalnoRen.SasControls.SuCheckBox
        Me.chkDedEmplrRegPPonly = New JalnoRen.SasControls.SuCheckBox
        Me.txtDedEmplrRateType = New JalnoRen.SasControls.SuComboEntry
        Me.chkDedEmplrActive = New JalnoRen.SasControls.SuCheckBox
        Me.tsEmployeeSelection = New System.Windows.Forms.ToolStrip
        Me.tsbEmployeesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEmployeesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdEmployeeSelection = New JalnoRen.SasControls.SuGrid
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.panLeaves.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        Me.splAddOptions.Panel1.SuspendLayout()
        Me.splAddOptions.Panel2.SuspendLayout()
        Me.splAddOptions.SuspendLayout()
        CType(Me.chkInactivateOld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFieldSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splDeductionRates.Panel1.SuspendLayout()
        Me.splDeductionRates.Panel2.SuspendLayout()
        Me.splDeductionRates.SuspendLayout()
        Me.grpEmployeeDeducts.SuspendLayout()
        Me.panDedEmplee.SuspendLayout()
        CType(Me.chkDedEmpleeProcessIfNoPay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDedEmpleeFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDedEmpleeDeclining, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDedEmpleeRegPPonly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDedEmpleeActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmployerDeducts.SuspendLayout()
        Me.panDedEmplr.SuspendLayout()
        CType(Me.grdDedEmplrFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDedEmplrDeclining, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDedEmplrProcessIfNoPay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDedEmplrRegPPonly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDedEmplrActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsEmployeeSelection.SuspendLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.splMain.Panel1.Controls.Add(Me.panLeaves)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsEmployeeSelection)
        Me.splMain.Panel2.Controls.Add(Me.grdEmployeeSelection)
        Me.splMain.Size = New System.Drawing.Size(1008, 662)
        Me.splMain.SplitterDistance = 498
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'panLeaves
        '
        Me.panLeaves.AutoScroll = True
        Me.panLeaves.Controls.Add(Me.splTop)
        Me.panLeaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLeaves.Location = New System.Drawing.Point(0, 0)
        Me.panLeaves.Name = "panLeaves"
        Me.panLeaves.Size = New System.Drawing.Size(1004, 494)
        Me.panLeaves.TabIndex = 0
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        Me.splTop.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.Controls.Add(Me.splAddOptions)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.txtDeductionComments)
        Me.splTop.Panel2.Controls.Add(Me.txtDeductMemberNumber)
        Me.splTop.Panel2.Controls.Add(Me.splDeductionRates)
        Me.splTop.Size = New System.Drawing.Size(1004, 494)
        Me.splTop.SplitterDistance = 120
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'splAddOptions
        '
        Me.splAddOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splAddOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splAddOptions.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splAddOptions.Location = New System.Drawing.Point(0, 0)
        Me.splAddOptions.Name = "splAddOptions"
        '
        'splAddOptions.Panel1
        '
        Me.splAddOptions.Panel1.Controls.Add(Me.chkInactivateOld)
        Me.splAddOptions.Panel1.Controls.Add(Me.txtOldDeductionKey)
        Me.splAddOptions.Panel1.Controls.Add(Me.txtAddOption)
        Me.splAddOptions.Panel1.Controls.Add(Me.txtNewDeductionKey)
        '
        'splAddOptions.Panel2
        '
        Me.splAddOptions.Panel2.Controls.Add(Me.grdFieldSelect)
        Me.splAddOptions.Size = New System.Drawing.Size(1004, 120)
        Me.splAddOptions.SplitterDistance = 303
        Me.splAddOptions.TabIndex = 0
        Me.splAddOptions.TabStop = False
        '
        'chkInactivateOld
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkInactivateOld.Appearance = Appearance2
        Me.chkInactivateOld.Editable = False
        Me.chkInactivateOld.Location = New System.Drawing.Point(13, 90)
        Me.chkInactivateOld.Name = "chkInactivateOld"
        Me.chkInactivateOld.Size = New System.Drawing.Size(134, 20)
        Me.chkInactivateOld.SuDataControl = Me.dcMainDataControl
        Me.chkInactivateOld.TabIndex = 3
        Me.chkInactivateOld.Text = "Inactivate Old"
        Me.chkInactivateOld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOldDeductionKey
        '
        Me.txtOldDeductionKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOldDeductionKey.DataFieldName = NortaNix.SU.Fields.DeductionKey
        Me.txtOldDeductionKey.DataTableName = NortaNix.SU.Tables.Deduction
        Me.txtOldDeductionKey.Editable = False
        Me.txtOldDeductionKey.EditType = JalnoRen.SasControls.EditTypes.InvisibleKey
        Me.txtOldDeductionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOldDeductionKey.LabelText = "Existing Deduction ID"
        Me.txtOldDeductionKey.Location = New System.Drawing.Point(13, 42)
        Me.txtOldDeductionKey.MaxLength = 10
        Me.txtOldDeductionKey.Name = "txtOldDeductionKey"
        Me.txtOldDeductionKey.SasForm = Me
        Me.txtOldDeductionKey.SearchAddButton = False
        Me.txtOldDeductionKey.SearchEditButton = False
        Me.txtOldDeductionKey.Size = New System.Drawing.Size(282, 24)
        Me.txtOldDeductionKey.SuDataControl = Me.dcMainDataControl
        Me.txtOldDeductionKey.TabIndex = 1
        Me.txtOldDeductionKey.TabStop = False
        Me.txtOldDeductionKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtOldDeductionKey.TextBoxReadOnly = True
        Me.txtOldDeductionKey.txtEntryValue = CType(resources.GetObject("txtOldDeductionKey.txtEntryValue"), Object)
        '
        'txtAddOption
        '
        Me.txtAddOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddOption.LabelText = "Add Option"
        Me.txtAddOption.Location = New System.Drawing.Point(13, 18)
        Me.txtAddOption.Name = "txtAddOption"
        Me.txtAddOption.Required = True
        Me.txtAddOption.SasForm = Me
        Me.txtAddOption.SearchAddButton = False
        Me.txtAddOption.SearchEditButton = False
        Me.txtAddOption.Size = New System.Drawing.Size(278, 24)
        Me.txtAddOption.SuDataControl = Me.dcMainDataControl
        Me.txtAddOption.TabIndex = 0
        Me.txtAddOption.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtAddOption.txtEntryValue = CType(resources.GetObject("txtAddOption.txtEntryValue"), Object)
        '
        'txtNewDeductionKey
        '
        Me.txtNewDeductionKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNewDeductionKey.DataFieldName = NortaNix.SU.Fields.DeductionKey
        Me.txtNewDeductionKey.DataTableName = NortaNix.SU.Tables.Deduction
        Me.txtNewDeductionKey.Editable = False
        Me.txtNewDeductionKey.EditType = JalnoRen.SasControls.EditTypes.InvisibleKey
        Me.txtNewDeductionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewDeductionKey.LabelText = "New Deduction ID"
        Me.txtNewDeductionKey.Location = New System.Drawing.Point(13, 66)
        Me.txtNewDeductionKey.MaxLength = 10
        Me.txtNewDeductionKey.Name = "txtNewDeductionKey"
        Me.txtNewDeductionKey.Required = True
        Me.txtNewDeductionKey.SasForm = Me
        Me.txtNewDeductionKey.Size = New System.Drawing.Size(282, 24)
        Me.txtNewDeductionKey.SuDataControl = Me.dcMainDataControl
        Me.txtNewDeductionKey.TabIndex = 2
        Me.txtNewDeductionKey.TabStop = False
        Me.txtNewDeductionKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtNewDeductionKey.TextBoxReadOnly = True
        Me.txtNewDeductionKey.txtEntryValue = CType(resources.GetObject("txtNewDeductionKey.txtEntryValue"), Object)
        '
        'grdFieldSelect
        '
        Me.grdFieldSelect.DataView = Nothing
        Me.grdFieldSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFieldSelect.Editable = JalnoRen.SasControls.GridEditOptions.CellSelectAndEdit
        Me.grdFieldSelect.ImageList = Me.imgList
        Me.grdFieldSelect.Location = New System.Drawing.Point(0, 0)
        Me.grdFieldSelect.Name = "grdFieldSelect"
        Me.grdFieldSelect.SearchPerform = False
        Me.grdFieldSelect.Size = New System.Drawing.Size(693, 116)
        Me.grdFieldSelect.SortColumns = 0
        Me.grdFieldSelect.TabIndex = 0
        Me.grdFieldSelect.Tag = ""
        Me.grdFieldSelect.Text = "Select Fields to Edit"
        '
        'txtDeductionComments
        '
        Me.txtDeductionComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeductionComments.DataFieldName = NortaNix.SU.Fields.Comments
        Me.txtDeductionComments.DataTableName = NortaNix.SU.Tables.DeductionTaxExemptLimit
        Me.txtDeductionComments.Editable = False
        Me.txtDeductionComments.FieldSequence = CType(1, Short)
        Me.txtDeductionComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionComments.LabelText = "Comments"
        Me.txtDeductionComments.Location = New System.Drawing.Point(264, 3)
        Me.txtDeductionComments.MaxLength = 1000
        Me.txtDeductionComments.MinimumSize = New System.Drawing.Size(261, 22)
        Me.txtDeductionComments.Name = "txtDeductionComments"
        Me.txtDeductionComments.SasForm = Me
        Me.txtDeductionComments.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDeductionComments.Size = New System.Drawing.Size(738, 22)
        Me.txtDeductionComments.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionComments.TabIndex = 1
        Me.txtDeductionComments.TabStop = False
        Me.txtDeductionComments.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDeductionComments.TextBoxReadOnly = True
        '
        'txtDeductMemberNumber
        '
        Me.txtDeductMemberNumber.DataFieldName = NortaNix.SU.Fields.DeductMemberNumber
        Me.txtDeductMemberNumber.DataTableName = NortaNix.SU.Tables.DeductionTaxExemptLimit
        Me.txtDeductMemberNumber.Editable = False
        Me.txtDeductMemberNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductMemberNumber.LabelText = "Member Number"
        Me.txtDeductMemberNumber.Location = New System.Drawing.Point(3, 3)
        Me.txtDeductMemberNumber.MaxLength = 20
        Me.txtDeductMemberNumber.Name = "txtDeductMemberNumber"
        Me.txtDeductMemberNumber.SasForm = Me
        Me.txtDeductMemberNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDeductMemberNumber.Size = New System.Drawing.Size(261, 22)
        Me.txtDeductMemberNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDeductMemberNumber.TabIndex = 0
        Me.txtDeductMemberNumber.TabStop = False
        Me.txtDeductMemberNumber.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtDeductMemberNumber.TextBoxReadOnly = True
        '
        'splDeductionRates
        '
        Me.splDeductionRates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splDeductionRates.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDeductionRates.Location = New System.Drawing.Point(0, 31)
        Me.splDeductionRates.Name = "splDeductionRates"
        '
        'splDeductionRates.Panel1
        '
        Me.splDeductionRates.Panel1.Controls.Add(Me.grpEmployeeDeducts)
        '
        'splDeductionRates.Panel2
        '
        Me.splDeductionRates.Panel2.Controls.Add(Me.grpEmployerDeducts)
        Me.splDeductionRates.Size = New System.Drawing.Size(1004, 337)
        Me.splDeductionRates.SplitterDistance = 494
        Me.splDeductionRates.TabIndex = 2
        Me.splDeductionRates.TabStop = False
        '
        'grpEmployeeDeducts
        '
        Me.grpEmployeeDeducts.Controls.Add(Me.panDedEmplee)
        Me.grpEmployeeDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEmployeeDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grpEmployeeDeducts.Name = "grpEmployeeDeducts"
        Me.grpEmployeeDeducts.Size = New System.Drawing.Size(490, 333)
        Me.grpEmployeeDeducts.TabIndex = 0
        Me.grpEmployeeDeducts.TabStop = False
        Me.grpEmployeeDeducts.Text = "Employee"
        '
        'panDedEmplee
        '
        Me.panDedEmplee.AutoScroll = True
        Me.panDedEmplee.AutoScrollMinSize = New System.Drawing.Size(406, 280)
        Me.panDedEmplee.Controls.Add(Me.chkDedEmpleeProcessIfNoPay)
        Me.panDedEmplee.Controls.Add(Me.grdDedEmpleeFreq)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeAnnualTotal)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeEndDate)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeStartDate)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeBalance)
        Me.panDedEmplee.Controls.Add(Me.chkDedEmpleeDeclining)
        Me.panDedEmplee.Controls.Add(Me.chkDedEmpleeRegPPonly)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeRateType)
        Me.panDedEmplee.Controls.Add(Me.chkDedEmpleeActive)
        Me.panDedEmplee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDedEmplee.Location = New System.Drawing.Point(3, 16)
        Me.panDedEmplee.Name = "panDedEmplee"
        Me.panDedEmplee.Size = New System.Drawing.Size(484, 314)
        Me.panDedEmplee.TabIndex = 0
        '
        'chkDedEmpleeProcessIfNoPay
        '
        Me.chkDedEmpleeProcessIfNoPay.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkDedEmpleeProcessIfNoPay.Appearance = Appearance5
        Me.chkDedEmpleeProcessIfNoPay.DataFieldName = NortaNix.SU.Fields.ProcessIfNoPayDedEmplee
        Me.chkDedEmpleeProcessIfNoPay.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.chkDedEmpleeProcessIfNoPay.Editable = False
        Me.chkDedEmpleeProcessIfNoPay.FieldSequence = CType(10, Short)
        Me.chkDedEmpleeProcessIfNoPay.Location = New System.Drawing.Point(225, 87)
        Me.chkDedEmpleeProcessIfNoPay.Name = "chkDedEmpleeProcessIfNoPay"
        Me.chkDedEmpleeProcessIfNoPay.Size = New System.Drawing.Size(158, 20)
        Me.chkDedEmpleeProcessIfNoPay.SuDataControl = Me.dcMainDataControl
        Me.chkDedEmpleeProcessIfNoPay.TabIndex = 8
        Me.chkDedEmpleeProcessIfNoPay.Text = "Process if No Pay "
        Me.chkDedEmpleeProcessIfNoPay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdDedEmpleeFreq
        '
        Me.grdDedEmpleeFreq.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Me.grdDedEmpleeFreq.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdDedEmpleeFreq.AllowUserSort = False
        Me.grdDedEmpleeFreq.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDedEmpleeFreq.DataTableName = NortaNix.SU.Tables.DeductionEmployeeFrequency
        Me.grdDedEmpleeFreq.DataView = Nothing
        Me.grdDedEmpleeFreq.Enabled = False
        Me.grdDedEmpleeFreq.FieldSequence = CType(10, Short)
        Me.grdDedEmpleeFreq.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.SimpleSelection
        Me.grdDedEmpleeFreq.ImageList = Me.imgList
        Me.grdDedEmpleeFreq.Location = New System.Drawing.Point(1, 110)
        Me.grdDedEmpleeFreq.Name = "grdDedEmpleeFreq"
        Me.grdDedEmpleeFreq.Size = New System.Drawing.Size(482, 201)
        Me.grdDedEmpleeFreq.SortColumns = 0
        Me.grdDedEmpleeFreq.SuDataControl = Me.dcMainDataControl
        Me.grdDedEmpleeFreq.TabIndex = 9
        Me.grdDedEmpleeFreq.Text = "Employee Amounts"
        '
        'txtDedEmpleeAnnualTotal
        '
        Me.txtDedEmpleeAnnualTotal.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Me.txtDedEmpleeAnnualTotal.DataFieldName = NortaNix.SU.Fields.DeductionAnnualTotal
        Me.txtDedEmpleeAnnualTotal.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmpleeAnnualTotal.Editable = False
        Me.txtDedEmpleeAnnualTotal.EditType = JalnoRen.SasControls.EditTypes.NewValue
        Me.txtDedEmpleeAnnualTotal.FieldSequence = CType(8, Short)
        Me.txtDedEmpleeAnnualTotal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeAnnualTotal.LabelText = "Annual Total"
        Me.txtDedEmpleeAnnualTotal.Location = New System.Drawing.Point(225, 45)
        Me.txtDedEmpleeAnnualTotal.MaxLength = 14
        Me.txtDedEmpleeAnnualTotal.Name = "txtDedEmpleeAnnualTotal"
        Me.txtDedEmpleeAnnualTotal.SasForm = Me
        Me.txtDedEmpleeAnnualTotal.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDedEmpleeAnnualTotal.Size = New System.Drawing.Size(179, 22)
        Me.txtDedEmpleeAnnualTotal.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmpleeAnnualTotal.TabIndex = 6
        Me.txtDedEmpleeAnnualTotal.TabStop = False
        Me.txtDedEmpleeAnnualTotal.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtDedEmpleeAnnualTotal.TextBoxReadOnly = True
        '
        'txtDedEmpleeEndDate
        '
        Me.txtDedEmpleeEndDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Me.txtDedEmpleeEndDate.DataFieldName = NortaNix.SU.Fields.EndDeducDate
        Me.txtDedEmpleeEndDate.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmpleeEndDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDedEmpleeEndDate.Editable = False
        Me.txtDedEmpleeEndDate.FieldSequence = CType(5, Short)
        Me.txtDedEmpleeEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeEndDate.LabelText = "End Date"
        Me.txtDedEmpleeEndDate.Location = New System.Drawing.Point(10, 70)
        Me.txtDedEmpleeEndDate.Name = "txtDedEmpleeEndDate"
        Me.txtDedEmpleeEndDate.RequiresAdditionalValidation = True
        Me.txtDedEmpleeEndDate.SasForm = Me
        Me.txtDedEmpleeEndDate.Size = New System.Drawing.Size(183, 23)
        Me.txtDedEmpleeEndDate.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmpleeEndDate.TabIndex = 3
        Me.txtDedEmpleeEndDate.TabStop = False
        Me.txtDedEmpleeEndDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmpleeEndDate.TextBoxReadOnly = True
        '
        'txtDedEmpleeStartDate
        '
        Me.txtDedEmpleeStartDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Me.txtDedEmpleeStartDate.DataFieldName = NortaNix.SU.Fields.StartDeducDate
        Me.txtDedEmpleeStartDate.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmpleeStartDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDedEmpleeStartDate.Editable = False
        Me.txtDedEmpleeStartDate.FieldSequence = CType(4, Short)
        Me.txtDedEmpleeStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeStartDate.LabelText = "Start Date"
        Me.txtDedEmpleeStartDate.Location = New System.Drawing.Point(10, 47)
        Me.txtDedEmpleeStartDate.Name = "txtDedEmpleeStartDate"
        Me.txtDedEmpleeStartDate.RequiresAdditionalValidation = True
        Me.txtDedEmpleeStartDate.SasForm = Me
        Me.txtDedEmpleeStartDate.Size = New System.Drawing.Size(183, 23)
        Me.txtDedEmpleeStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmpleeStartDate.TabIndex = 2
        Me.txtDedEmpleeStartDate.TabStop = False
        Me.txtDedEmpleeStartDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmpleeStartDate.TextBoxReadOnly = True
        '
        'txtDedEmpleeBalance
        '
        Me.txtDedEmpleeBalance.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Me.txtDedEmpleeBalance.DataFieldName = NortaNix.SU.Fields.DeductionBalance
        Me.txtDedEmpleeBalance.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmpleeBalance.Editable = False
        Me.txtDedEmpleeBalance.EditType = JalnoRen.SasControls.EditTypes.NewValue
        Me.txtDedEmpleeBalance.FieldSequence = CType(7, Short)
        Me.txtDedEmpleeBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeBalance.LabelText = "Balance"
        Me.txtDedEmpleeBalance.Location = New System.Drawing.Point(225, 23)
        Me.txtDedEmpleeBalance.MaxLength = 14
        Me.txtDedEmpleeBalance.Name = "txtDedEmpleeBalance"
        Me.txtDedEmpleeBalance.SasForm = Me
        Me.txtDedEmpleeBalance.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDedEmpleeBalance.Size = New System.Drawing.Size(179, 22)
        Me.txtDedEmpleeBalance.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmpleeBalance.TabIndex = 5
        Me.txtDedEmpleeBalance.TabStop = False
        Me.txtDedEmpleeBalance.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtDedEmpleeBalance.TextBoxReadOnly = True
        '
        'chkDedEmpleeDeclining
        '
        Me.chkDedEmpleeDeclining.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.chkDedEmpleeDeclining.Appearance = Appearance8
        Me.chkDedEmpleeDeclining.DataFieldName = NortaNix.SU.Fields.DecliningBalance
        Me.chkDedEmpleeDeclining.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.chkDedEmpleeDeclining.Editable = False
        Me.chkDedEmpleeDeclining.FieldSequence = CType(6, Short)
        Me.chkDedEmpleeDeclining.Location = New System.Drawing.Point(225, 3)
        Me.chkDedEmpleeDeclining.Name = "chkDedEmpleeDeclining"
        Me.chkDedEmpleeDeclining.Size = New System.Drawing.Size(90, 20)
        Me.chkDedEmpleeDeclining.SuDataControl = Me.dcMainDataControl
        Me.chkDedEmpleeDeclining.TabIndex = 4
        Me.chkDedEmpleeDeclining.Text = "Declining"
        Me.chkDedEmpleeDeclining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDedEmpleeRegPPonly
        '
        Me.chkDedEmpleeRegPPonly.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkDedEmpleeRegPPonly.Appearance = Appearance1
        Me.chkDedEmpleeRegPPonly.DataFieldName = NortaNix.SU.Fields.ProcessWithRegularPayPeriodOnly
        Me.chkDedEmpleeRegPPonly.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.chkDedEmpleeRegPPonly.Editable = False
        Me.chkDedEmpleeRegPPonly.FieldSequence = CType(9, Short)
        Me.chkDedEmpleeRegPPonly.Location = New System.Drawing.Point(225, 67)
        Me.chkDedEmpleeRegPPonly.Name = "chkDedEmpleeRegPPonly"
        Me.chkDedEmpleeRegPPonly.Size = New System.Drawing.Size(158, 20)
        Me.chkDedEmpleeRegPPonly.SuDataControl = Me.dcMainDataControl
        Me.chkDedEmpleeRegPPonly.TabIndex = 7
        Me.chkDedEmpleeRegPPonly.Text = "Regular Pay Period Only"
        Me.chkDedEmpleeRegPPonly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDedEmpleeRateType
        '
        Me.txtDedEmpleeRateType.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Me.txtDedEmpleeRateType.DataFieldName = NortaNix.SU.Fields.RateTypeLkUpKey
        Me.txtDedEmpleeRateType.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmpleeRateType.Editable = False
        Me.txtDedEmpleeRateType.FieldSequence = CType(3, Short)
        Me.txtDedEmpleeRateType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeRateType.LabelText = "Rate Type"
        Me.txtDedEmpleeRateType.Location = New System.Drawing.Point(10, 23)
        Me.txtDedEmpleeRateType.Name = "txtDedEmpleeRateType"
        Me.txtDedEmpleeRateType.SasForm = Me
        Me.txtDedEmpleeRateType.SearchAddButton = False
        Me.txtDedEmpleeRateType.SearchEditButton = False
        Me.txtDedEmpleeRateType.Size = New System.Drawing.Size(215, 24)
        Me.txtDedEmpleeRateType.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmpleeRateType.TabIndex = 1
        Me.txtDedEmpleeRateType.TabStop = False
        Me.txtDedEmpleeRateType.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmpleeRateType.TextBoxReadOnly = True
        Me.txtDedEmpleeRateType.txtEntryValue = CType(resources.GetObject("txtDedEmpleeRateType.txtEntryValue"), Object)
        '
        'chkDedEmpleeActive
        '
        Me.chkDedEmpleeActive.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._BlankLine
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkDedEmpleeActive.Appearance = Appearance4
        Me.chkDedEmpleeActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkDedEmpleeActive.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.chkDedEmpleeActive.Editable = False
        Me.chkDedEmpleeActive.FieldSequence = CType(2, Short)
        Me.chkDedEmpleeActive.Location = New System.Drawing.Point(10, 3)
        Me.chkDedEmpleeActive.Name = "chkDedEmpleeActive"
        Me.chkDedEmpleeActive.Size = New System.Drawing.Size(83, 20)
        Me.chkDedEmpleeActive.SuDataControl = Me.dcMainDataControl
        Me.chkDedEmpleeActive.TabIndex = 0
        Me.chkDedEmpleeActive.Text = "Active"
        Me.chkDedEmpleeActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpEmployerDeducts
        '
        Me.grpEmployerDeducts.Controls.Add(Me.panDedEmplr)
        Me.grpEmployerDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEmployerDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grpEmployerDeducts.Name = "grpEmployerDeducts"
        Me.grpEmployerDeducts.Size = New System.Drawing.Size(502, 333)
        Me.grpEmployerDeducts.TabIndex = 0
        Me.grpEmployerDeducts.TabStop = False
        Me.grpEmployerDeducts.Tag = "Expense"
        Me.grpEmployerDeducts.Text = "Employer"
        '
        'panDedEmplr
        '
        Me.panDedEmplr.AutoScroll = True
        Me.panDedEmplr.AutoScrollMinSize = New System.Drawing.Size(409, 280)
        Me.panDedEmplr.Controls.Add(Me.grdDedEmplrFreq)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrAnnualTotal)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrEndDate)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrBalance)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrStartDate)
        Me.panDedEmplr.Controls.Add(Me.chkDedEmplrDeclining)
        Me.panDedEmplr.Controls.Add(Me.chkDedEmplrProcessIfNoPay)
        Me.panDedEmplr.Controls.Add(Me.chkDedEmplrRegPPonly)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrRateType)
        Me.panDedEmplr.Controls.Add(Me.chkDedEmplrActive)
        Me.panDedEmplr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDedEmplr.Location = New System.Drawing.Point(3, 16)
        Me.panDedEmplr.Name = "panDedEmplr"
        Me.panDedEmplr.Size = New System.Drawing.Size(496, 314)
        Me.panDedEmplr.TabIndex = 0
        '
        'grdDedEmplrFreq
        '
        Me.grdDedEmplrFreq.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Me.grdDedEmplrFreq.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdDedEmplrFreq.AllowUserSort = False
        Me.grdDedEmplrFreq.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDedEmplrFreq.DataTableName = NortaNix.SU.Tables.DeductionEmployeeFrequency
        Me.grdDedEmplrFreq.DataView = Nothing
        Me.grdDedEmplrFreq.Enabled = False
        Me.grdDedEmplrFreq.FieldSequence = CType(20, Short)
        Me.grdDedEmplrFreq.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.SimpleSelection
        Me.grdDedEmplrFreq.ImageList = Me.imgList
        Me.grdDedEmplrFreq.Location = New System.Drawing.Point(1, 110)
        Me.grdDedEmplrFreq.Name = "grdDedEmplrFreq"
        Me.grdDedEmplrFreq.Size = New System.Drawing.Size(492, 201)
        Me.grdDedEmplrFreq.SortColumns = 0
        Me.grdDedEmplrFreq.SuDataControl = Me.dcMainDataControl
        Me.grdDedEmplrFreq.TabIndex = 9
        Me.grdDedEmplrFreq.Text = "Employer Amounts"
        '
        'txtDedEmplrAnnualTotal
        '
        Me.txtDedEmplrAnnualTotal.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Me.txtDedEmplrAnnualTotal.DataFieldName = NortaNix.SU.Fields.DeductionAnnualTotal
        Me.txtDedEmplrAnnualTotal.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmplrAnnualTotal.Editable = False
        Me.txtDedEmplrAnnualTotal.EditType = JalnoRen.SasControls.EditTypes.NewValue
        Me.txtDedEmplrAnnualTotal.FieldSequence = CType(17, Short)
        Me.txtDedEmplrAnnualTotal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrAnnualTotal.LabelText = "Annual Total"
        Me.txtDedEmplrAnnualTotal.Location = New System.Drawing.Point(225, 45)
        Me.txtDedEmplrAnnualTotal.MaxLength = 14
        Me.txtDedEmplrAnnualTotal.Name = "txtDedEmplrAnnualTotal"
        Me.txtDedEmplrAnnualTotal.SasForm = Me
        Me.txtDedEmplrAnnualTotal.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDedEmplrAnnualTotal.Size = New System.Drawing.Size(179, 22)
        Me.txtDedEmplrAnnualTotal.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmplrAnnualTotal.TabIndex = 6
        Me.txtDedEmplrAnnualTotal.TabStop = False
        Me.txtDedEmplrAnnualTotal.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtDedEmplrAnnualTotal.TextBoxReadOnly = True
        '
        'txtDedEmplrEndDate
        '
        Me.txtDedEmplrEndDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Me.txtDedEmplrEndDate.DataFieldName = NortaNix.SU.Fields.EndDeducDate
        Me.txtDedEmplrEndDate.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmplrEndDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDedEmplrEndDate.Editable = False
        Me.txtDedEmplrEndDate.FieldSequence = CType(14, Short)
        Me.txtDedEmplrEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrEndDate.LabelText = "End Date"
        Me.txtDedEmplrEndDate.Location = New System.Drawing.Point(10, 70)
        Me.txtDedEmplrEndDate.Name = "txtDedEmplrEndDate"
        Me.txtDedEmplrEndDate.RequiresAdditionalValidation = True
        Me.txtDedEmplrEndDate.SasForm = Me
        Me.txtDedEmplrEndDate.Size = New System.Drawing.Size(183, 23)
        Me.txtDedEmplrEndDate.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmplrEndDate.TabIndex = 3
        Me.txtDedEmplrEndDate.TabStop = False
        Me.txtDedEmplrEndDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmplrEndDate.TextBoxReadOnly = True
        '
        'txtDedEmplrBalance
        '
        Me.txtDedEmplrBalance.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Me.txtDedEmplrBalance.DataFieldName = NortaNix.SU.Fields.DeductionBalance
        Me.txtDedEmplrBalance.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmplrBalance.Editable = False
        Me.txtDedEmplrBalance.EditType = JalnoRen.SasControls.EditTypes.NewValue
        Me.txtDedEmplrBalance.FieldSequence = CType(16, Short)
        Me.txtDedEmplrBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrBalance.LabelText = "Balance"
        Me.txtDedEmplrBalance.Location = New System.Drawing.Point(225, 23)
        Me.txtDedEmplrBalance.MaxLength = 14
        Me.txtDedEmplrBalance.Name = "txtDedEmplrBalance"
        Me.txtDedEmplrBalance.SasForm = Me
        Me.txtDedEmplrBalance.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDedEmplrBalance.Size = New System.Drawing.Size(179, 22)
        Me.txtDedEmplrBalance.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmplrBalance.TabIndex = 5
        Me.txtDedEmplrBalance.TabStop = False
        Me.txtDedEmplrBalance.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtDedEmplrBalance.TextBoxReadOnly = True
        '
        'txtDedEmplrStartDate
        '
        Me.txtDedEmplrStartDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Me.txtDedEmplrStartDate.DataFieldName = NortaNix.SU.Fields.StartDeducDate
        Me.txtDedEmplrStartDate.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmplrStartDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDedEmplrStartDate.Editable = False
        Me.txtDedEmplrStartDate.FieldSequence = CType(13, Short)
        Me.txtDedEmplrStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrStartDate.LabelText = "Start Date"
        Me.txtDedEmplrStartDate.Location = New System.Drawing.Point(10, 47)
        Me.txtDedEmplrStartDate.Name = "txtDedEmplrStartDate"
        Me.txtDedEmplrStartDate.RequiresAdditionalValidation = True
        Me.txtDedEmplrStartDate.SasForm = Me
        Me.txtDedEmplrStartDate.Size = New System.Drawing.Size(183, 23)
        Me.txtDedEmplrStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmplrStartDate.TabIndex = 2
        Me.txtDedEmplrStartDate.TabStop = False
        Me.txtDedEmplrStartDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmplrStartDate.TextBoxReadOnly = True
        '
        'chkDedEmplrDeclining
        '
        Me.chkDedEmplrDeclining.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkDedEmplrDeclining.Appearance = Appearance3
        Me.chkDedEmplrDeclining.DataFieldName = NortaNix.SU.Fields.DecliningBalance
        Me.chkDedEmplrDeclining.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.chkDedEmplrDeclining.Editable = False
        Me.chkDedEmplrDeclining.FieldSequence = CType(15, Short)
        Me.chkDedEmplrDeclining.Location = New System.Drawing.Point(225, 3)
        Me.chkDedEmplrDeclining.Name = "chkDedEmplrDeclining"
        Me.chkDedEmplrDeclining.Size = New System.Drawing.Size(89, 20)
        Me.chkDedEmplrDeclining.SuDataControl = Me.dcMainDataControl
        Me.chkDedEmplrDeclining.TabIndex = 4
        Me.chkDedEmplrDeclining.Text = "Declining"
        Me.chkDedEmplrDeclining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDedEmplrProcessIfNoPay
        '
        Me.chkDedEmplrProcessIfNoPay.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Appearance7.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.chkDedEmplrProcessIfNoPay.Appearance = Appearance7
        Me.chkDedEmplrProcessIfNoPay.DataFieldName = NortaNix.SU.Fields.ProcessIfNoPayDedEmplee
        Me.chkDedEmplrProcessIfNoPay.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.chkDedEmplrProcessIfNoPay.Editable = False
        Me.chkDedEmplrProcessIfNoPay.FieldSequence = CType(19, Short)
        Me.chkDedEmplrProcessIfNoPay.Location = New System.Drawing.Point(225, 87)
        Me.chkDedEmplrProcessIfNoPay.Name = "chkDedEmplrProcessIfNoPay"
        Me.chkDedEmplrProcessIfNoPay.Size = New System.Drawing.Size(158, 20)
        Me.chkDedEmplrProcessIfNoPay.SuDataControl = Me.dcMainDataControl
        Me.chkDedEmplrProcessIfNoPay.TabIndex = 8
        Me.chkDedEmplrProcessIfNoPay.Text = "Process if No Pay "
        Me.chkDedEmplrProcessIfNoPay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDedEmplrRegPPonly
        '
        Me.chkDedEmplrRegPPonly.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkDedEmplrRegPPonly.Appearance = Appearance6
        Me.chkDedEmplrRegPPonly.DataFieldName = NortaNix.SU.Fields.ProcessWithRegularPayPeriodOnly
        Me.chkDedEmplrRegPPonly.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.chkDedEmplrRegPPonly.Editable = False
        Me.chkDedEmplrRegPPonly.FieldSequence = CType(18, Short)
        Me.chkDedEmplrRegPPonly.Location = New System.Drawing.Point(225, 67)
        Me.chkDedEmplrRegPPonly.Name = "chkDedEmplrRegPPonly"
        Me.chkDedEmplrRegPPonly.Size = New System.Drawing.Size(158, 20)
        Me.chkDedEmplrRegPPonly.SuDataControl = Me.dcMainDataControl
        Me.chkDedEmplrRegPPonly.TabIndex = 7
        Me.chkDedEmplrRegPPonly.Text = "Regular Pay Period Only"
        Me.chkDedEmplrRegPPonly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDedEmplrRateType
        '
        Me.txtDedEmplrRateType.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Me.txtDedEmplrRateType.DataFieldName = NortaNix.SU.Fields.RateTypeLkUpKey
        Me.txtDedEmplrRateType.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.txtDedEmplrRateType.Editable = False
        Me.txtDedEmplrRateType.FieldSequence = CType(12, Short)
        Me.txtDedEmplrRateType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrRateType.LabelText = "Rate Type"
        Me.txtDedEmplrRateType.Location = New System.Drawing.Point(10, 23)
        Me.txtDedEmplrRateType.Name = "txtDedEmplrRateType"
        Me.txtDedEmplrRateType.SasForm = Me
        Me.txtDedEmplrRateType.SearchAddButton = False
        Me.txtDedEmplrRateType.SearchEditButton = False
        Me.txtDedEmplrRateType.Size = New System.Drawing.Size(215, 24)
        Me.txtDedEmplrRateType.SuDataControl = Me.dcMainDataControl
        Me.txtDedEmplrRateType.TabIndex = 1
        Me.txtDedEmplrRateType.TabStop = False
        Me.txtDedEmplrRateType.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmplrRateType.TextBoxReadOnly = True
        Me.txtDedEmplrRateType.txtEntryValue = CType(resources.GetObject("txtDedEmplrRateType.txtEntryValue"), Object)
        '
        'chkDedEmplrActive
        '
        Me.chkDedEmplrActive.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo._Expense
        Appearance9.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance9.TextHAlignAsString = "Left"
        Appearance9.TextVAlignAsString = "Middle"
        Me.chkDedEmplrActive.Appearance = Appearance9
        Me.chkDedEmplrActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkDedEmplrActive.DataTableName = NortaNix.SU.Tables.DeductionEmployee
        Me.chkDedEmplrActive.Enabled = False
        Me.chkDedEmplrActive.FieldSequence = CType(11, Short)
        Me.chkDedEmplrActive.Location = New System.Drawing.Point(10, 3)
        Me.chkDedEmplrActive.Name = "chkDedEmplrActive"
        Me.chkDedEmplrActive.Size = New System.Drawing.Size(83, 20)
        Me.chkDedEmplrActive.SuDataControl = Me.dcMainDataControl
        Me.chkDedEmplrActive.TabIndex = 0
        Me.chkDedEmplrActive.Text = "Active"
        Me.chkDedEmplrActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsEmployeeSelection
        '
        Me.tsEmployeeSelection.AutoSize = False
        Me.tsEmployeeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEmployeesSelectAll, Me.tsSep1, Me.tsbEmployeesUnselectAll, Me.tsSep2})
        Me.tsEmployeeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsEmployeeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsEmployeeSelection.Name = "tsEmployeeSelection"
        Me.tsEmployeeSelection.Size = New System.Drawing.Size(1004, 24)
        Me.tsEmployeeSelection.TabIndex = 1
        '
        'tsbEmployeesSelectAll
        '
        Me.tsbEmployeesSelectAll.AutoToolTip = False
        Me.tsbEmployeesSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesSelectAll.Image = CType(resources.GetObject("tsbEmployeesSelectAll.Image"), System.Drawing.Image)
        Me.tsbEmployeesSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesSelectAll.Name = "tsbEmployeesSelectAll"
        Me.tsbEmployeesSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbEmployeesSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbEmployeesUnselectAll
        '
        Me.tsbEmployeesUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesUnselectAll.Image = CType(resources.GetObject("tsbEmployeesUnselectAll.Image"), System.Drawing.Image)
        Me.tsbEmployeesUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesUnselectAll.Name = "tsbEmployeesUnselectAll"
        Me.tsbEmployeesUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbEmployeesUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdEmployeeSelection
        '
        Me.grdEmployeeSelection.AllowFiltering = True
        Me.grdEmployeeSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmployeeSelection.DataTableName = NortaNix.SU.Tables.Employee
        Me.grdEmployeeSelection.DataView = Nothing
        Me.grdEmployeeSelection.DoValidate = False
        Me.grdEmployeeSelection.Editable = JalnoRen.SasControls.GridEditOptions.CellSelectAndEdit
        Me.grdEmployeeSelection.Enabled = False
        Me.grdEmployeeSelection.ImageList = Me.imgList
        Me.grdEmployeeSelection.Location = New System.Drawing.Point(0, 26)
        Me.grdEmployeeSelection.Name = "grdEmployeeSelection"
        Me.grdEmployeeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.grdEmployeeSelection.SelectAllButton = Me.tsbEmployeesSelectAll
        Me.grdEmployeeSelection.SelectedCheckBox = True
        Me.grdEmployeeSelection.Size = New System.Drawing.Size(1004, 132)
        Me.grdEmployeeSelection.SortColumns = 1
        Me.grdEmployeeSelection.TabIndex = 0
        Me.grdEmployeeSelection.Text = "Employee Selection"
        Me.grdEmployeeSelection.UnSelectAllButton = Me.tsbEmployeesUnselectAll
        '
        'frmPrAddDeductToEmployee
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.splMain)
        Me.KeyFieldName = NortaNix.SU.Fields.EmployeeDeductionKey
        Me.Name = "frmPrAddDeductToEmployee"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Employee_Deduction
        Me.ShowRepeatBar = False
        Me.Text = "Add Deductions to Employees"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.panLeaves.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        Me.splAddOptions.Panel1.ResumeLayout(False)
        Me.splAddOptions.Panel2.ResumeLayout(False)
        Me.splAddOptions.ResumeLayout(False)
        CType(Me.chkInactivateOld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFieldSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDeductionRates.Panel1.ResumeLayout(False)
        Me.splDeductionRates.Panel2.ResumeLayout(False)
        Me.splDeductionRates.ResumeLayout(False)
        Me.grpEmployeeDeducts.ResumeLayout(False)
        Me.panDedEmplee.ResumeLayout(False)
        CType(Me.chkDedEmpleeProcessIfNoPay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDedEmpleeFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmpleeDeclining, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmpleeRegPPonly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmpleeActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmployerDeducts.ResumeLayout(False)
        Me.panDedEmplr.ResumeLayout(False)
        CType(Me.grdDedEmplrFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmplrDeclining, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmplrProcessIfNoPay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmplrRegPPonly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmplrActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsEmployeeSelection.ResumeLayout(False)
        Me.tsEmployeeSelection.PerformLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panLeaves As System.Windows.Forms.Panel
    Friend WithEvents txtAddOption As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtNewDeductionKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents tsEmployeeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEmployeesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEmployeesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEmployeeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents splTop As JalnoRen.SasControls.suSplitter
    Friend WithEvents splDeductionRates As JalnoRen.SasControls.suSplitter
    Friend WithEvents grpEmployeeDeducts As System.Windows.Forms.GroupBox
    Friend WithEvents panDedEmplee As System.Windows.Forms.Panel
    Friend WithEvents grdDedEmpleeFreq As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtDedEmpleeAnnualTotal As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDedEmpleeEndDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDedEmpleeStartDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDedEmpleeBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkDedEmpleeDeclining As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDedEmpleeRegPPonly As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtDedEmpleeRateType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkDedEmpleeActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpEmployerDeducts As System.Windows.Forms.GroupBox
    Friend WithEvents panDedEmplr As System.Windows.Forms.Panel
    Friend WithEvents grdDedEmplrFreq As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtDedEmplrAnnualTotal As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDedEmplrEndDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDedEmplrBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDedEmplrStartDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkDedEmplrDeclining As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDedEmplrProcessIfNoPay As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDedEmplrRegPPonly As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtDedEmplrRateType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkDedEmplrActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents splAddOptions As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtOldDeductionKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkInactivateOld As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtDeductionComments As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDeductMemberNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdFieldSelect As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkDedEmpleeProcessIfNoPay As JalnoRen.SasControls.SuCheckBox
End Class
