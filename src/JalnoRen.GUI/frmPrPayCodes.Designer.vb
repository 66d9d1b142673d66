Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmPrPayCodes
#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrPayCodes))
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.splGeneral = New JalnoRen.SasControls.suSplitter
        Me.panRates = New System.Windows.Forms.Panel
        Me.txtLeaveKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtOvertimePayCodeKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkHoursWorked = New JalnoRen.SasControls.SuCheckBox
        Me.chkOvertime = New JalnoRen.SasControls.SuCheckBox
        Me.grpDefaults = New System.Windows.Forms.GroupBox
        Me.grdExpenseAccounts = New JalnoRen.SasControls.SuGrid
        Me.txtDefaultRate = New JalnoRen.SasControls.SUEntry
        Me.txtPayCodeID = New JalnoRen.SasControls.SuComboEntry
        Me.txtPayCodeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtPayCodeTypeLkupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txt1099Box = New JalnoRen.SasControls.SuComboEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtWorkersCompensationClassKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdXref = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        Me.splGeneral.Panel1.SuspendLayout()
        Me.splGeneral.Panel2.SuspendLayout()
        Me.splGeneral.SuspendLayout()
        Me.panRates.SuspendLayout()
        CType(Me.chkHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefaults.SuspendLayout()
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdXref, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(502, 107)
        Me.panInner.Controls.Add(Me.splGeneral)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(748, 353)
        Me.panInner.TabIndex = 0
        '
        'splGeneral
        '
        Me.splGeneral.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGeneral.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGeneral.Location = New System.Drawing.Point(0, 0)
        Me.splGeneral.Name = "splGeneral"
        '
        'splGeneral.Panel1
        '
        Me.splGeneral.Panel1.AutoScroll = True
        Me.splGeneral.Panel1.Controls.Add(Me.panRates)
        Me.splGeneral.Panel1.Controls.Add(Me.grpDefaults)
        Me.splGeneral.Panel1.Controls.Add(Me.txtPayCodeID)
        Me.splGeneral.Panel1.Controls.Add(Me.txtPayCodeDescription)
        Me.splGeneral.Panel1.Controls.Add(Me.txtPayCodeTypeLkupKey)
        Me.splGeneral.Panel1.Controls.Add(Me.txt1099Box)
        Me.splGeneral.Panel1.Controls.Add(Me.chkActive)
        Me.splGeneral.Panel1.Controls.Add(Me.txtWorkersCompensationClassKey)
        '
        'splGeneral.Panel2
        '
        Me.splGeneral.Panel2.Controls.Add(Me.grdXref)
        Me.splGeneral.Size = New System.Drawing.Size(748, 353)
        Me.splGeneral.SplitterDistance = 477
        Me.splGeneral.TabIndex = 0
        Me.splGeneral.TabStop = False
        '
        'panRates
        '
        Me.panRates.Controls.Add(Me.txtLeaveKey)
        Me.panRates.Controls.Add(Me.txtOvertimePayCodeKey)
        Me.panRates.Controls.Add(Me.chkHoursWorked)
        Me.panRates.Controls.Add(Me.chkOvertime)
        Me.panRates.Location = New System.Drawing.Point(11, 132)
        Me.panRates.Name = "panRates"
        Me.panRates.Size = New System.Drawing.Size(339, 86)
        Me.panRates.TabIndex = 6
        '
        'txtLeaveKey
        '
        Me.txtLeaveKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLeaveKey.DataFieldName = CType(1254, NortaNix.SU.Fields)
        Me.txtLeaveKey.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.txtLeaveKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtLeaveKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLeaveKey.LabelText = "Leave ID"
        Me.txtLeaveKey.Location = New System.Drawing.Point(0, 0)
        Me.txtLeaveKey.MaxLength = 10
        Me.txtLeaveKey.Name = "txtLeaveKey"
        Me.txtLeaveKey.SasForm = Me
        Me.txtLeaveKey.Size = New System.Drawing.Size(332, 24)
        Me.txtLeaveKey.SuDataControl = Me.dcMainDataControl
        Me.txtLeaveKey.TabIndex = 0
        Me.txtLeaveKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtLeaveKey.txtEntryValue = CType(resources.GetObject("txtLeaveKey.txtEntryValue"), Object)
        '
        'txtOvertimePayCodeKey
        '
        Me.txtOvertimePayCodeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOvertimePayCodeKey.DataFieldName = CType(1467, NortaNix.SU.Fields)
        Me.txtOvertimePayCodeKey.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.txtOvertimePayCodeKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtOvertimePayCodeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOvertimePayCodeKey.LabelText = "Overtime Pay Code ID"
        Me.txtOvertimePayCodeKey.Location = New System.Drawing.Point(0, 24)
        Me.txtOvertimePayCodeKey.MaxLength = 10
        Me.txtOvertimePayCodeKey.Name = "txtOvertimePayCodeKey"
        Me.txtOvertimePayCodeKey.RequiresAdditionalValidation = True
        Me.txtOvertimePayCodeKey.SasForm = Me
        Me.txtOvertimePayCodeKey.Size = New System.Drawing.Size(332, 24)
        Me.txtOvertimePayCodeKey.SuDataControl = Me.dcMainDataControl
        Me.txtOvertimePayCodeKey.TabIndex = 1
        Me.txtOvertimePayCodeKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtOvertimePayCodeKey.txtEntryValue = CType(resources.GetObject("txtOvertimePayCodeKey.txtEntryValue"), Object)
        Me.txtOvertimePayCodeKey.UpdateReferences = False
        '
        'chkHoursWorked
        '
        Appearance17.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance17.TextHAlignAsString = "Left"
        Appearance17.TextVAlignAsString = "Middle"
        Me.chkHoursWorked.Appearance = Appearance17
        Me.chkHoursWorked.DataFieldName = CType(1165, NortaNix.SU.Fields)
        Me.chkHoursWorked.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.chkHoursWorked.Location = New System.Drawing.Point(0, 48)
        Me.chkHoursWorked.Name = "chkHoursWorked"
        Me.chkHoursWorked.Size = New System.Drawing.Size(184, 20)
        Me.chkHoursWorked.SuDataControl = Me.dcMainDataControl
        Me.chkHoursWorked.TabIndex = 2
        Me.chkHoursWorked.Text = "Hours Worked"
        Me.chkHoursWorked.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOvertime
        '
        Appearance18.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance18.TextHAlignAsString = "Left"
        Appearance18.TextVAlignAsString = "Middle"
        Me.chkOvertime.Appearance = Appearance18
        Me.chkOvertime.DataFieldName = CType(1465, NortaNix.SU.Fields)
        Me.chkOvertime.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.chkOvertime.Location = New System.Drawing.Point(0, 68)
        Me.chkOvertime.Name = "chkOvertime"
        Me.chkOvertime.Size = New System.Drawing.Size(184, 20)
        Me.chkOvertime.SuDataControl = Me.dcMainDataControl
        Me.chkOvertime.TabIndex = 3
        Me.chkOvertime.Text = "Overtime"
        Me.chkOvertime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpDefaults
        '
        Me.grpDefaults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grpDefaults.Controls.Add(Me.grdExpenseAccounts)
        Me.grpDefaults.Controls.Add(Me.txtDefaultRate)
        Me.grpDefaults.Location = New System.Drawing.Point(4, 226)
        Me.grpDefaults.MinimumSize = New System.Drawing.Size(467, 109)
        Me.grpDefaults.Name = "grpDefaults"
        Me.grpDefaults.Size = New System.Drawing.Size(467, 122)
        Me.grpDefaults.TabIndex = 7
        Me.grpDefaults.TabStop = False
        Me.grpDefaults.Text = "Pay Code Defaults"
        '
        'grdExpenseAccounts
        '
        Me.grdExpenseAccounts.AddBlankLine = True
        Me.grdExpenseAccounts.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.grdExpenseAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdExpenseAccounts.DataTableName = CType(236, NortaNix.SU.Tables)
        Me.grdExpenseAccounts.DataView = Nothing
        Me.grdExpenseAccounts.DeleteButton = True
        Me.grdExpenseAccounts.ImageList = Me.imgList
        Me.grdExpenseAccounts.Location = New System.Drawing.Point(7, 47)
        Me.grdExpenseAccounts.Name = "grdExpenseAccounts"
        Me.grdExpenseAccounts.PrimaryKeyFieldName = CType(1522, NortaNix.SU.Fields)
        Me.grdExpenseAccounts.Size = New System.Drawing.Size(454, 72)
        Me.grdExpenseAccounts.SortColumns = 0
        Me.grdExpenseAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdExpenseAccounts.TabIndex = 1
        Me.grdExpenseAccounts.Text = "Default Expense Accounts"
        '
        'txtDefaultRate
        '
        Me.txtDefaultRate.DataFieldName = CType(682, NortaNix.SU.Fields)
        Me.txtDefaultRate.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.txtDefaultRate.Decimals = CType(4, Byte)
        Me.txtDefaultRate.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtDefaultRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultRate.LabelText = "Default Rate"
        Me.txtDefaultRate.Location = New System.Drawing.Point(14, 19)
        Me.txtDefaultRate.MaxLength = 14
        Me.txtDefaultRate.Name = "txtDefaultRate"
        Me.txtDefaultRate.SasForm = Me
        Me.txtDefaultRate.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtDefaultRate.Size = New System.Drawing.Size(311, 22)
        Me.txtDefaultRate.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultRate.TabIndex = 0
        Me.txtDefaultRate.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtPayCodeID
        '
        Me.txtPayCodeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayCodeID.DataFieldName = CType(1525, NortaNix.SU.Fields)
        Me.txtPayCodeID.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.txtPayCodeID.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtPayCodeID.IDColumn = True
        Me.txtPayCodeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeID.LabelText = "Pay Code ID"
        Me.txtPayCodeID.Location = New System.Drawing.Point(11, 14)
        Me.txtPayCodeID.MaxLength = 10
        Me.txtPayCodeID.Name = "txtPayCodeID"
        Me.txtPayCodeID.SasForm = Me
        Me.txtPayCodeID.SearchImage = CType(1, JalnoRen.SasControls.SearchImages)
        Me.txtPayCodeID.SearchPerform = False
        Me.txtPayCodeID.Size = New System.Drawing.Size(352, 24)
        Me.txtPayCodeID.SuDataControl = Me.dcMainDataControl
        Me.txtPayCodeID.TabIndex = 0
        Me.txtPayCodeID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayCodeID.txtEntryValue = CType(resources.GetObject("txtPayCodeID.txtEntryValue"), Object)
        '
        'txtPayCodeDescription
        '
        Me.txtPayCodeDescription.DataFieldName = CType(1524, NortaNix.SU.Fields)
        Me.txtPayCodeDescription.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.txtPayCodeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeDescription.LabelText = "Pay Code Description"
        Me.txtPayCodeDescription.Location = New System.Drawing.Point(11, 38)
        Me.txtPayCodeDescription.MaxLength = 40
        Me.txtPayCodeDescription.Name = "txtPayCodeDescription"
        Me.txtPayCodeDescription.Required = True
        Me.txtPayCodeDescription.SasForm = Me
        Me.txtPayCodeDescription.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtPayCodeDescription.Size = New System.Drawing.Size(449, 22)
        Me.txtPayCodeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtPayCodeDescription.TabIndex = 2
        Me.txtPayCodeDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtPayCodeTypeLkupKey
        '
        Me.txtPayCodeTypeLkupKey.DataFieldName = CType(1528, NortaNix.SU.Fields)
        Me.txtPayCodeTypeLkupKey.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.txtPayCodeTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeTypeLkupKey.LabelText = "Pay Code Type"
        Me.txtPayCodeTypeLkupKey.Location = New System.Drawing.Point(11, 60)
        Me.txtPayCodeTypeLkupKey.MaxLength = 15
        Me.txtPayCodeTypeLkupKey.Name = "txtPayCodeTypeLkupKey"
        Me.txtPayCodeTypeLkupKey.Required = True
        Me.txtPayCodeTypeLkupKey.SasForm = Me
        Me.txtPayCodeTypeLkupKey.Size = New System.Drawing.Size(309, 24)
        Me.txtPayCodeTypeLkupKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayCodeTypeLkupKey.TabIndex = 3
        Me.txtPayCodeTypeLkupKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayCodeTypeLkupKey.txtEntryValue = CType(resources.GetObject("txtPayCodeTypeLkupKey.txtEntryValue"), Object)
        '
        'txt1099Box
        '
        Me.txt1099Box.DataFieldName = CType(958, NortaNix.SU.Fields)
        Me.txt1099Box.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.txt1099Box.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txt1099Box.LabelText = "Federal Form Box ID"
        Me.txt1099Box.Location = New System.Drawing.Point(11, 108)
        Me.txt1099Box.MaxLength = 10
        Me.txt1099Box.Name = "txt1099Box"
        Me.txt1099Box.RequiresAdditionalValidation = True
        Me.txt1099Box.SasForm = Me
        Me.txt1099Box.Size = New System.Drawing.Size(332, 24)
        Me.txt1099Box.SuDataControl = Me.dcMainDataControl
        Me.txt1099Box.TabIndex = 5
        Me.txt1099Box.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txt1099Box.txtEntryValue = CType(resources.GetObject("txt1099Box.txtEntryValue"), Object)
        '
        'chkActive
        '
        Appearance19.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance19.TextHAlignAsString = "Left"
        Appearance19.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance19
        Me.chkActive.DataFieldName = CType(54, NortaNix.SU.Fields)
        Me.chkActive.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.chkActive.Location = New System.Drawing.Point(366, 14)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(72, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWorkersCompensationClassKey
        '
        Me.txtWorkersCompensationClassKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtWorkersCompensationClassKey.DataFieldName = CType(2404, NortaNix.SU.Fields)
        Me.txtWorkersCompensationClassKey.DataTableName = CType(235, NortaNix.SU.Tables)
        Me.txtWorkersCompensationClassKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtWorkersCompensationClassKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkersCompensationClassKey.LabelText = "Workers' Compensation Class ID"
        Me.txtWorkersCompensationClassKey.Location = New System.Drawing.Point(11, 84)
        Me.txtWorkersCompensationClassKey.MaxLength = 10
        Me.txtWorkersCompensationClassKey.Name = "txtWorkersCompensationClassKey"
        Me.txtWorkersCompensationClassKey.SasForm = Me
        Me.txtWorkersCompensationClassKey.Size = New System.Drawing.Size(332, 24)
        Me.txtWorkersCompensationClassKey.SuDataControl = Me.dcMainDataControl
        Me.txtWorkersCompensationClassKey.TabIndex = 4
        Me.txtWorkersCompensationClassKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtWorkersCompensationClassKey.txtEntryValue = CType(resources.GetObject("txtWorkersCompensationClassKey.txtEntryValue"), Object)
        '
        'grdXref
        '
        Me.grdXref.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.grdXref.AllowFiltering = True
        Me.grdXref.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdXref.DataTableName = CType(197, NortaNix.SU.Tables)
        Me.grdXref.DataView = Nothing
        Me.grdXref.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdXref.ImageList = Me.imgList
        Me.grdXref.Location = New System.Drawing.Point(0, 0)
        Me.grdXref.Name = "grdXref"
        Me.grdXref.SearchPerform = False
        Me.grdXref.SetToTop = False
        Me.grdXref.Size = New System.Drawing.Size(263, 349)
        Me.grdXref.SortColumns = 0
        Me.grdXref.SuDataControl = Me.dcMainDataControl
        Me.grdXref.TabIndex = 0
        Me.grdXref.Text = "Cross References"
        Me.grdXref.ValidateColumnType = False
        '
        'frmPrPayCodes
        '
        Me.ClientSize = New System.Drawing.Size(748, 423)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = CType(1525, NortaNix.SU.Fields)
        Me.KeyFieldName = CType(1526, NortaNix.SU.Fields)
        Me.Name = "frmPrPayCodes"
        Me.ProcedureComboSearch = CType(388, NortaNix.SU.Procedures.Search)
        Me.ProcedureSearch = CType(389, NortaNix.SU.Procedures.Search)
        Me.ProcedureSelect = CType(493, NortaNix.SU.Procedures.Select)
        Me.SearchCaption = "Pay Codes Search"
        Me.ShowPrintGrid = True
        Me.Text = "Pay Codes"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.splGeneral.Panel1.ResumeLayout(False)
        Me.splGeneral.Panel2.ResumeLayout(False)
        Me.splGeneral.ResumeLayout(False)
        Me.panRates.ResumeLayout(False)
        CType(Me.chkHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaults.ResumeLayout(False)
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdXref, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtPayCodeTypeLkupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPayCodeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPayCodeID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtWorkersCompensationClassKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txt1099Box As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtLeaveKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtOvertimePayCodeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkOvertime As SuCheckBox
    Friend WithEvents chkHoursWorked As SuCheckBox
    Friend WithEvents txtDefaultRate As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdExpenseAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents panRates As System.Windows.Forms.Panel
    Friend WithEvents grpDefaults As System.Windows.Forms.GroupBox
    Friend WithEvents splGeneral As suSplitter
    Friend WithEvents grdXref As SuGrid
#End Region
End Class
