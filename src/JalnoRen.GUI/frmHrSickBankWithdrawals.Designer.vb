<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrSickBankWithdrawals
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrSickBankWithdrawals))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtPayCodeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtNumberOfUnits = New JalnoRen.SasControls.SUEntry
        Me.grdDeposits = New JalnoRen.SasControls.SuGrid
        Me.txtWithdrawalDescription = New JalnoRen.SasControls.SUEntry
        Me.txtWithdrawalDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtSickBankKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdDeposits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.DeletePrompt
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
        Me.panInner.Controls.Add(Me.txtPayCodeKey)
        Me.panInner.Controls.Add(Me.txtNumberOfUnits)
        Me.panInner.Controls.Add(Me.grdDeposits)
        Me.panInner.Controls.Add(Me.txtWithdrawalDescription)
        Me.panInner.Controls.Add(Me.txtWithdrawalDate)
        Me.panInner.Controls.Add(Me.txtEmployeeKey)
        Me.panInner.Controls.Add(Me.txtSickBankKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(646, 426)
        Me.panInner.TabIndex = 18
        '
        'txtPayCodeKey
        '
        Me.txtPayCodeKey.DataFieldName = NortaNix.SU.Fields.PayCodeKey
        Me.txtPayCodeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeKey.LabelText = "Pay Code ID"
        Me.txtPayCodeKey.Location = New System.Drawing.Point(12, 110)
        Me.txtPayCodeKey.MaxLength = 0
        Me.txtPayCodeKey.Name = "txtPayCodeKey"
        Me.txtPayCodeKey.Required = True
        Me.txtPayCodeKey.SasForm = Me
        Me.txtPayCodeKey.SearchAddButton = False
        Me.txtPayCodeKey.SearchEditButton = False
        Me.txtPayCodeKey.Size = New System.Drawing.Size(327, 24)
        Me.txtPayCodeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayCodeKey.TabIndex = 4
        Me.txtPayCodeKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtPayCodeKey.txtEntryValue = CType(resources.GetObject("txtPayCodeKey.txtEntryValue"), Object)
        '
        'txtNumberOfUnits
        '
        Me.txtNumberOfUnits.AllowZeros = False
        Me.txtNumberOfUnits.DataFieldName = NortaNix.SU.Fields.UnitsUsed
        Me.txtNumberOfUnits.EditType = JalnoRen.SasControls.EditTypes.PositiveNumber
        Me.txtNumberOfUnits.IgnoreEdit = True
        Me.txtNumberOfUnits.IgnoreSave = True
        Me.txtNumberOfUnits.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumberOfUnits.LabelText = "Number of Units"
        Me.txtNumberOfUnits.Location = New System.Drawing.Point(12, 88)
        Me.txtNumberOfUnits.MaxLength = 10
        Me.txtNumberOfUnits.Name = "txtNumberOfUnits"
        Me.txtNumberOfUnits.Required = True
        Me.txtNumberOfUnits.RequiresAdditionalValidation = True
        Me.txtNumberOfUnits.SasForm = Me
        Me.txtNumberOfUnits.SearchImage = JalnoRen.SasControls.SearchImages.PositiveNumberSearchImage
        Me.txtNumberOfUnits.Size = New System.Drawing.Size(284, 22)
        Me.txtNumberOfUnits.SuDataControl = Me.dcMainDataControl
        Me.txtNumberOfUnits.TabIndex = 3
        Me.txtNumberOfUnits.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'grdDeposits
        '
        Me.grdDeposits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdDeposits.DataView = Nothing
        Me.grdDeposits.Editable = JalnoRen.SasControls.GridEditOptions.Readonly
        Me.grdDeposits.EditableGrid = False
        Me.grdDeposits.ImageList = Me.imgList
        Me.grdDeposits.Location = New System.Drawing.Point(3, 182)
        Me.grdDeposits.Name = "grdDeposits"
        Me.grdDeposits.Size = New System.Drawing.Size(640, 241)
        Me.grdDeposits.TabIndex = 6
        Me.grdDeposits.Text = "Employee Sick Bank History"
        Me.grdDeposits.Visible = False
        '
        'txtWithdrawalDescription
        '
        Me.txtWithdrawalDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtWithdrawalDescription.DefaultText = "Sick Bank Withdrawal"
        Me.txtWithdrawalDescription.FieldSequence = CType(1, Short)
        Me.txtWithdrawalDescription.IgnoreEdit = True
        Me.txtWithdrawalDescription.IgnoreSave = True
        Me.txtWithdrawalDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWithdrawalDescription.LabelText = "Withdrawal Description"
        Me.txtWithdrawalDescription.Location = New System.Drawing.Point(12, 134)
        Me.txtWithdrawalDescription.MaxLength = 1000
        Me.txtWithdrawalDescription.MultiLine = True
        Me.txtWithdrawalDescription.Name = "txtWithdrawalDescription"
        Me.txtWithdrawalDescription.Required = True
        Me.txtWithdrawalDescription.SasForm = Me
        Me.txtWithdrawalDescription.SearchImage = JalnoRen.SasControls.SearchImages.TextSearchImage
        Me.txtWithdrawalDescription.Size = New System.Drawing.Size(622, 42)
        Me.txtWithdrawalDescription.SuDataControl = Me.dcMainDataControl
        Me.txtWithdrawalDescription.TabIndex = 5
        Me.txtWithdrawalDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtWithdrawalDescription.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtWithdrawalDate
        '
        Me.txtWithdrawalDate.DataFieldName = NortaNix.SU.Fields.TransDate
        Me.txtWithdrawalDate.FieldSequence = CType(3, Short)
        Me.txtWithdrawalDate.IgnoreEdit = True
        Me.txtWithdrawalDate.IgnoreSave = True
        Me.txtWithdrawalDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWithdrawalDate.LabelText = "Withdrawal Date"
        Me.txtWithdrawalDate.Location = New System.Drawing.Point(12, 65)
        Me.txtWithdrawalDate.Name = "txtWithdrawalDate"
        Me.txtWithdrawalDate.Required = True
        Me.txtWithdrawalDate.SasForm = Me
        Me.txtWithdrawalDate.Size = New System.Drawing.Size(284, 23)
        Me.txtWithdrawalDate.SuDataControl = Me.dcMainDataControl
        Me.txtWithdrawalDate.TabIndex = 2
        Me.txtWithdrawalDate.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeKey.DataFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.txtEmployeeKey.EditType = JalnoRen.SasControls.EditTypes.ValidateTableData
        Me.txtEmployeeKey.IgnoreEdit = True
        Me.txtEmployeeKey.IgnoreSave = True
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(12, 17)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.Required = True
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.Size = New System.Drawing.Size(327, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 0
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtEmployeeKey.txtEntryValue = CType(resources.GetObject("txtEmployeeKey.txtEntryValue"), Object)
        '
        'txtSickBankKey
        '
        Me.txtSickBankKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSickBankKey.DataFieldName = NortaNix.SU.Fields.SickBankKey
        Me.txtSickBankKey.EditType = JalnoRen.SasControls.EditTypes.ValidateTableData
        Me.txtSickBankKey.IgnoreEdit = True
        Me.txtSickBankKey.IgnoreSave = True
        Me.txtSickBankKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSickBankKey.LabelText = "Sick Bank ID"
        Me.txtSickBankKey.Location = New System.Drawing.Point(12, 41)
        Me.txtSickBankKey.MaxLength = 10
        Me.txtSickBankKey.Name = "txtSickBankKey"
        Me.txtSickBankKey.Required = True
        Me.txtSickBankKey.SasForm = Me
        Me.txtSickBankKey.Size = New System.Drawing.Size(327, 24)
        Me.txtSickBankKey.SuDataControl = Me.dcMainDataControl
        Me.txtSickBankKey.TabIndex = 1
        Me.txtSickBankKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtSickBankKey.txtEntryValue = CType(resources.GetObject("txtSickBankKey.txtEntryValue"), Object)
        '
        'frmHrSickBankWithdrawals
        '
        Me.ClientSize = New System.Drawing.Size(646, 518)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmHrSickBankWithdrawals"
        Me.PrintableGrid = Me.grdDeposits
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Sick Bank Withdrawals"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdDeposits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtSickBankKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtWithdrawalDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtWithdrawalDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents grdDeposits As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtNumberOfUnits As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPayCodeKey As JalnoRen.SasControls.SuComboEntry
End Class
