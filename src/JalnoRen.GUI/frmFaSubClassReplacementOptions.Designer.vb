<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmFaSubClassReplacementOptions
    Inherits SasBaseClasses.frmMiscBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaSubClassReplacementOptions))
        Me.lblReplace = New System.Windows.Forms.Label
        Me.chkReplacementCostChangeFactor = New JalnoRen.SasControls.SuCheckBox
        Me.chkUsefulLife = New JalnoRen.SasControls.SuCheckBox
        Me.chkDepreciationType = New JalnoRen.SasControls.SuCheckBox
        Me.chkDepreciationFirstYearType = New JalnoRen.SasControls.SuCheckBox
        Me.chkDepreciationAccounts = New JalnoRen.SasControls.SuCheckBox
        Me.chkInventoryAccounts = New JalnoRen.SasControls.SuCheckBox
        Me.txtFloorAmount = New JalnoRen.SasControls.SUEntry
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkReplacementCostChangeFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUsefulLife, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDepreciationType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDepreciationFirstYearType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDepreciationAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInventoryAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.AutoScroll = True
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtFloorAmount)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkInventoryAccounts)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkDepreciationAccounts)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkDepreciationFirstYearType)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkDepreciationType)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkUsefulLife)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkReplacementCostChangeFactor)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.lblReplace)
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(360, 216)
        '
        'lblReplace
        '
        Me.lblReplace.Location = New System.Drawing.Point(13, 9)
        Me.lblReplace.Name = "lblReplace"
        Me.lblReplace.Size = New System.Drawing.Size(330, 20)
        Me.lblReplace.TabIndex = 0
        Me.lblReplace.Text = "Replace the asset values with the sub class values for:"
        '
        'chkReplacementCostChangeFactor
        '
        Me.chkReplacementCostChangeFactor.Location = New System.Drawing.Point(13, 32)
        Me.chkReplacementCostChangeFactor.Name = "chkReplacementCostChangeFactor"
        Me.chkReplacementCostChangeFactor.Size = New System.Drawing.Size(250, 20)
        Me.chkReplacementCostChangeFactor.TabIndex = 1
        Me.chkReplacementCostChangeFactor.Text = "Replacement Cost Change Factor"
        '
        'chkUsefulLife
        '
        Me.chkUsefulLife.Location = New System.Drawing.Point(13, 54)
        Me.chkUsefulLife.Name = "chkUsefulLife"
        Me.chkUsefulLife.Size = New System.Drawing.Size(250, 20)
        Me.chkUsefulLife.TabIndex = 2
        Me.chkUsefulLife.Text = "Useful Life"
        '
        'chkDepreciationType
        '
        Me.chkDepreciationType.Location = New System.Drawing.Point(13, 76)
        Me.chkDepreciationType.Name = "chkDepreciationType"
        Me.chkDepreciationType.Size = New System.Drawing.Size(250, 20)
        Me.chkDepreciationType.TabIndex = 3
        Me.chkDepreciationType.Text = "Depreciation Type"
        '
        'chkDepreciationFirstYearType
        '
        Me.chkDepreciationFirstYearType.Location = New System.Drawing.Point(13, 98)
        Me.chkDepreciationFirstYearType.Name = "chkDepreciationFirstYearType"
        Me.chkDepreciationFirstYearType.Size = New System.Drawing.Size(250, 20)
        Me.chkDepreciationFirstYearType.TabIndex = 4
        Me.chkDepreciationFirstYearType.Text = "First Year Depreciation Type"
        '
        'chkDepreciationAccounts
        '
        Me.chkDepreciationAccounts.Location = New System.Drawing.Point(13, 120)
        Me.chkDepreciationAccounts.Name = "chkDepreciationAccounts"
        Me.chkDepreciationAccounts.Size = New System.Drawing.Size(250, 20)
        Me.chkDepreciationAccounts.TabIndex = 5
        Me.chkDepreciationAccounts.Text = "Depreciation Accounts"
        '
        'chkInventoryAccounts
        '
        Me.chkInventoryAccounts.Location = New System.Drawing.Point(13, 142)
        Me.chkInventoryAccounts.Name = "chkInventoryAccounts"
        Me.chkInventoryAccounts.Size = New System.Drawing.Size(250, 20)
        Me.chkInventoryAccounts.TabIndex = 6
        Me.chkInventoryAccounts.Text = "Inventory Accounts"
        '
        'txtFloorAmount
        '
        Me.txtFloorAmount.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtFloorAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFloorAmount.LabelText = "Floor Amount"
        Me.txtFloorAmount.Location = New System.Drawing.Point(13, 172)
        Me.txtFloorAmount.MaxLength = 14
        Me.txtFloorAmount.Name = "txtFloorAmount"
        Me.txtFloorAmount.SasForm = Me
        Me.txtFloorAmount.Size = New System.Drawing.Size(240, 22)
        Me.txtFloorAmount.TabIndex = 7
        Me.txtFloorAmount.TextBoxLocation = New System.Drawing.Point(130, 0)
        '
        'frmFaSubClassReplacementOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(360, 286)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Module = NortaNix.SU.LookUpValues.Modules.FixedAssets
        Me.Name = "frmFaSubClassReplacementOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sub Class Replacement Options"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkReplacementCostChangeFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUsefulLife, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDepreciationType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDepreciationFirstYearType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDepreciationAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInventoryAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblReplace As System.Windows.Forms.Label
    Friend WithEvents chkReplacementCostChangeFactor As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkUsefulLife As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDepreciationType As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDepreciationFirstYearType As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDepreciationAccounts As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkInventoryAccounts As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFloorAmount As JalnoRen.SasControls.SUEntry

End Class
