Option Strict On
Option Explicit On
<CLSCompliant(False)> <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrSickBankDeposits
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrSickBankDeposits))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtPayCodeKey = New JalnoRen.SasControls.SuComboEntry
        Me.panDeposits = New System.Windows.Forms.Panel
        Me.tsSelect = New System.Windows.Forms.ToolStrip
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdSickBankDeposits = New JalnoRen.SasControls.SuGrid
        Me.txtEntryDescription = New JalnoRen.SasControls.SUEntry
        Me.txtDepositDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpNewLeave = New System.Windows.Forms.GroupBox
        Me.chkCarryOverBalance = New JalnoRen.SasControls.SuCheckBox
        Me.txtFiscalYearBegin = New JalnoRen.SasControls.SuDateEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuDateEntry
        Me.txtNewBalance = New JalnoRen.SasControls.SUEntry
        Me.txtCurrentBalance = New JalnoRen.SasControls.SUEntry
        Me.txtUnits = New JalnoRen.SasControls.SUEntry
        Me.txtSickBankKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.panDeposits.SuspendLayout()
        Me.tsSelect.SuspendLayout()
        CType(Me.grdSickBankDeposits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNewLeave.SuspendLayout()
        CType(Me.chkCarryOverBalance, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtPayCodeKey)
        Me.panInner.Controls.Add(Me.panDeposits)
        Me.panInner.Controls.Add(Me.txtEntryDescription)
        Me.panInner.Controls.Add(Me.txtDepositDate)
        Me.panInner.Controls.Add(Me.grpNewLeave)
        Me.panInner.Controls.Add(Me.txtNewBalance)
        Me.panInner.Controls.Add(Me.txtCurrentBalance)
        Me.panInner.Controls.Add(Me.txtUnits)
        Me.panInner.Controls.Add(Me.txtSickBankKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 474)
        Me.panInner.TabIndex = 28
        '
        'txtPayCodeKey
        '
        Me.txtPayCodeKey.DataFieldName = CType(1526, NortaNix.SU.Fields)
        Me.txtPayCodeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeKey.LabelText = "Pay Code ID"
        Me.txtPayCodeKey.Location = New System.Drawing.Point(12, 88)
        Me.txtPayCodeKey.MaxLength = 0
        Me.txtPayCodeKey.Name = "txtPayCodeKey"
        Me.txtPayCodeKey.Required = True
        Me.txtPayCodeKey.SasForm = Me
        Me.txtPayCodeKey.SearchAddButton = False
        Me.txtPayCodeKey.SearchEditButton = False
        Me.txtPayCodeKey.Size = New System.Drawing.Size(327, 24)
        Me.txtPayCodeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayCodeKey.TabIndex = 3
        Me.txtPayCodeKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtPayCodeKey.txtEntryValue = CType(resources.GetObject("txtPayCodeKey.txtEntryValue"), System.Object)
        '
        'panDeposits
        '
        Me.panDeposits.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panDeposits.Controls.Add(Me.tsSelect)
        Me.panDeposits.Controls.Add(Me.grdSickBankDeposits)
        Me.panDeposits.Location = New System.Drawing.Point(0, 157)
        Me.panDeposits.Name = "panDeposits"
        Me.panDeposits.Size = New System.Drawing.Size(786, 316)
        Me.panDeposits.TabIndex = 14
        Me.panDeposits.Visible = False
        '
        'tsSelect
        '
        Me.tsSelect.AutoSize = False
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.tsSep1, Me.btnUnselectAll, Me.tsSep2})
        Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(786, 24)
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
        'grdSickBankDeposits
        '
        Me.grdSickBankDeposits.AllowFiltering = True
        Me.grdSickBankDeposits.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSickBankDeposits.DataTableName = CType(241, NortaNix.SU.Tables)
        Me.grdSickBankDeposits.DataView = Nothing
        Me.grdSickBankDeposits.DoValidate = False
        Me.grdSickBankDeposits.Editable = JalnoRen.SasControls.GridEditOptions.Editable
        Me.grdSickBankDeposits.ImageList = Me.imgList
        Me.grdSickBankDeposits.Location = New System.Drawing.Point(3, 27)
        Me.grdSickBankDeposits.Name = "grdSickBankDeposits"
        Me.grdSickBankDeposits.SelectedCheckBox = True
        Me.grdSickBankDeposits.Size = New System.Drawing.Size(783, 291)
        Me.grdSickBankDeposits.TabIndex = 1
        Me.grdSickBankDeposits.Text = "Sick Bank Deposits"
        '
        'txtEntryDescription
        '
        Me.txtEntryDescription.DefaultText = "Sick Bank Deposit"
        Me.txtEntryDescription.FieldSequence = CType(1, Short)
        Me.txtEntryDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntryDescription.LabelText = "Deposit Description"
        Me.txtEntryDescription.Location = New System.Drawing.Point(12, 112)
        Me.txtEntryDescription.MaxLength = 1000
        Me.txtEntryDescription.MultiLine = True
        Me.txtEntryDescription.Name = "txtEntryDescription"
        Me.txtEntryDescription.Required = True
        Me.txtEntryDescription.SasForm = Me
        Me.txtEntryDescription.SearchImage = JalnoRen.SasControls.SearchImages.PhoneNumber
        Me.txtEntryDescription.Size = New System.Drawing.Size(405, 39)
        Me.txtEntryDescription.SuDataControl = Me.dcMainDataControl
        Me.txtEntryDescription.TabIndex = 4
        Me.txtEntryDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtEntryDescription.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtDepositDate
        '
        Me.txtDepositDate.DataFieldName = CType(2042, NortaNix.SU.Fields)
        Me.txtDepositDate.FieldSequence = CType(3, Short)
        Me.txtDepositDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepositDate.LabelText = "Deposit Date"
        Me.txtDepositDate.Location = New System.Drawing.Point(12, 43)
        Me.txtDepositDate.Name = "txtDepositDate"
        Me.txtDepositDate.Required = True
        Me.txtDepositDate.RequiresAdditionalValidation = True
        Me.txtDepositDate.SasForm = Me
        Me.txtDepositDate.Size = New System.Drawing.Size(284, 23)
        Me.txtDepositDate.SuDataControl = Me.dcMainDataControl
        Me.txtDepositDate.TabIndex = 1
        Me.txtDepositDate.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'grpNewLeave
        '
        Me.grpNewLeave.Controls.Add(Me.chkCarryOverBalance)
        Me.grpNewLeave.Controls.Add(Me.txtFiscalYearBegin)
        Me.grpNewLeave.Controls.Add(Me.txtFiscalYearEnd)
        Me.grpNewLeave.Location = New System.Drawing.Point(423, 9)
        Me.grpNewLeave.Name = "grpNewLeave"
        Me.grpNewLeave.Size = New System.Drawing.Size(344, 89)
        Me.grpNewLeave.TabIndex = 7
        Me.grpNewLeave.TabStop = False
        Me.grpNewLeave.Text = "Employee Sick Bank Leave Information"
        '
        'chkCarryOverBalance
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkCarryOverBalance.Appearance = Appearance2
        Me.chkCarryOverBalance.Location = New System.Drawing.Point(15, 65)
        Me.chkCarryOverBalance.Name = "chkCarryOverBalance"
        Me.chkCarryOverBalance.Size = New System.Drawing.Size(179, 20)
        Me.chkCarryOverBalance.SuDataControl = Me.dcMainDataControl
        Me.chkCarryOverBalance.TabIndex = 2
        Me.chkCarryOverBalance.Text = "Carry Over Balance"
        '
        'txtFiscalYearBegin
        '
        Me.txtFiscalYearBegin.DataFieldName = CType(1001, NortaNix.SU.Fields)
        Me.txtFiscalYearBegin.FieldSequence = CType(3, Short)
        Me.txtFiscalYearBegin.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearBegin.LabelText = "Fiscal Year Begin Date"
        Me.txtFiscalYearBegin.Location = New System.Drawing.Point(15, 19)
        Me.txtFiscalYearBegin.Name = "txtFiscalYearBegin"
        Me.txtFiscalYearBegin.Required = True
        Me.txtFiscalYearBegin.RequiresAdditionalValidation = True
        Me.txtFiscalYearBegin.SasForm = Me
        Me.txtFiscalYearBegin.Size = New System.Drawing.Size(284, 23)
        Me.txtFiscalYearBegin.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearBegin.TabIndex = 0
        Me.txtFiscalYearBegin.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = CType(1005, NortaNix.SU.Fields)
        Me.txtFiscalYearEnd.FieldSequence = CType(4, Short)
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End Date"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(15, 42)
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.OverrideHelpTopic = "CSH-HR_Sick_Bank_Deposits_Fiscal_Year_End_Field.htm"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.RequiresAdditionalValidation = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(284, 23)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 1
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtNewBalance
        '
        Me.txtNewBalance.DataFieldName = CType(1966, NortaNix.SU.Fields)
        Me.txtNewBalance.EditType = JalnoRen.SasControls.EditTypes.EditNumeric
        Me.txtNewBalance.Enabled = False
        Me.txtNewBalance.FieldSequence = CType(8, Short)
        Me.txtNewBalance.IgnoreValidate = True
        Me.txtNewBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewBalance.LabelText = "New Balance"
        Me.txtNewBalance.Location = New System.Drawing.Point(605, 112)
        Me.txtNewBalance.MaxLength = 14
        Me.txtNewBalance.Name = "txtNewBalance"
        Me.txtNewBalance.SasForm = Me
        Me.txtNewBalance.SearchImage = JalnoRen.SasControls.SearchImages.PhoneNumber
        Me.txtNewBalance.Size = New System.Drawing.Size(181, 22)
        Me.txtNewBalance.SuDataControl = Me.dcMainDataControl
        Me.txtNewBalance.TabIndex = 6
        Me.txtNewBalance.TabStop = False
        Me.txtNewBalance.TextBoxLocation = New System.Drawing.Point(80, 0)
        Me.txtNewBalance.TextBoxReadOnly = True
        '
        'txtCurrentBalance
        '
        Me.txtCurrentBalance.EditType = JalnoRen.SasControls.EditTypes.EditNumeric
        Me.txtCurrentBalance.Enabled = False
        Me.txtCurrentBalance.FieldSequence = CType(6, Short)
        Me.txtCurrentBalance.IgnoreValidate = True
        Me.txtCurrentBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCurrentBalance.LabelText = "Current Balance"
        Me.txtCurrentBalance.Location = New System.Drawing.Point(417, 112)
        Me.txtCurrentBalance.MaxLength = 14
        Me.txtCurrentBalance.Name = "txtCurrentBalance"
        Me.txtCurrentBalance.SasForm = Me
        Me.txtCurrentBalance.SearchImage = JalnoRen.SasControls.SearchImages.PhoneNumber
        Me.txtCurrentBalance.Size = New System.Drawing.Size(188, 22)
        Me.txtCurrentBalance.SuDataControl = Me.dcMainDataControl
        Me.txtCurrentBalance.TabIndex = 5
        Me.txtCurrentBalance.TabStop = False
        Me.txtCurrentBalance.TextBoxLocation = New System.Drawing.Point(90, 0)
        Me.txtCurrentBalance.TextBoxReadOnly = True
        '
        'txtUnits
        '
        Me.txtUnits.DataFieldName = CType(2269, NortaNix.SU.Fields)
        Me.txtUnits.EditType = JalnoRen.SasControls.EditTypes.EditNumeric
        Me.txtUnits.FieldSequence = CType(5, Short)
        Me.txtUnits.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUnits.LabelText = "Number of Units"
        Me.txtUnits.Location = New System.Drawing.Point(12, 66)
        Me.txtUnits.MaxLength = 14
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.Required = True
        Me.txtUnits.RequiresAdditionalValidation = True
        Me.txtUnits.SasForm = Me
        Me.txtUnits.SearchImage = JalnoRen.SasControls.SearchImages.Question
        Me.txtUnits.Size = New System.Drawing.Size(303, 22)
        Me.txtUnits.SuDataControl = Me.dcMainDataControl
        Me.txtUnits.TabIndex = 2
        Me.txtUnits.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtSickBankKey
        '
        Me.txtSickBankKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSickBankKey.DataFieldName = CType(1254, NortaNix.SU.Fields)
        Me.txtSickBankKey.EditType = JalnoRen.SasControls.EditTypes.EditComboOnly
        Me.txtSickBankKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankKey.LabelText = "Sick Bank ID"
        Me.txtSickBankKey.Location = New System.Drawing.Point(12, 19)
        Me.txtSickBankKey.MaxLength = 10
        Me.txtSickBankKey.Name = "txtSickBankKey"
        Me.txtSickBankKey.Required = True
        Me.txtSickBankKey.SasForm = Me
        Me.txtSickBankKey.Size = New System.Drawing.Size(327, 24)
        Me.txtSickBankKey.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankKey.TabIndex = 0
        Me.txtSickBankKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtSickBankKey.txtEntryValue = CType(resources.GetObject("txtSickBankKey.txtEntryValue"), System.Object)
        '
        'frmHrSickBankDeposits
        '
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmHrSickBankDeposits"
        Me.PrintableGrid = Me.grdSickBankDeposits
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Sick Bank Deposits"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.panDeposits.ResumeLayout(False)
        Me.tsSelect.ResumeLayout(False)
        Me.tsSelect.PerformLayout()
        CType(Me.grdSickBankDeposits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNewLeave.ResumeLayout(False)
        CType(Me.chkCarryOverBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtNewBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCurrentBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtUnits As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFiscalYearBegin As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtSickBankKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpNewLeave As System.Windows.Forms.GroupBox
    Friend WithEvents txtDepositDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents grdSickBankDeposits As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtEntryDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkCarryOverBalance As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents panDeposits As System.Windows.Forms.Panel
    Friend WithEvents txtPayCodeKey As JalnoRen.SasControls.SuComboEntry
End Class
