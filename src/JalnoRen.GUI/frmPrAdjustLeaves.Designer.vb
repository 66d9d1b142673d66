<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrAdjustLeaves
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
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.panLeaves = New System.Windows.Forms.Panel
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdLeaves = New JalnoRen.SasControls.SuGrid
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.panLeaves.SuspendLayout()
        CType(Me.grdLeaves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.splMain.Panel2.Controls.Add(Me.grdLeaves)
        Me.splMain.Panel2Collapsed = True
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 60
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'panLeaves
        '
        Me.panLeaves.AutoScroll = True
        Me.panLeaves.Controls.Add(Me.txtEmployeeKey)
        Me.panLeaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLeaves.Location = New System.Drawing.Point(0, 0)
        Me.panLeaves.Name = "panLeaves"
        Me.panLeaves.Size = New System.Drawing.Size(780, 56)
        Me.panLeaves.TabIndex = 0
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeKey.DataFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.txtEmployeeKey.DataTableName = NortaNix.SU.Tables.Employees
        Me.txtEmployeeKey.EditType = JalnoRen.SasControls.EditTypes.Key
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(17, 12)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.ProcedureSearch = NortaNix.SU.Procedures.Search.PrEmployeeSearch
        Me.txtEmployeeKey.Required = True
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.SearchAddButton = False
        Me.txtEmployeeKey.SearchEditButton = False
        Me.txtEmployeeKey.Size = New System.Drawing.Size(282, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 0
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'grdLeaves
        '
        Me.grdLeaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLeaves.DataView = Nothing
        Me.grdLeaves.DoValidate = False
        Me.grdLeaves.ImageList = Me.imgList
        Me.grdLeaves.Location = New System.Drawing.Point(0, 0)
        Me.grdLeaves.Name = "grdLeaves"
        Me.grdLeaves.Size = New System.Drawing.Size(780, 426)
        Me.grdLeaves.TabIndex = 1
        Me.grdLeaves.Text = "Leaves Earned and Taken"
        '
        'frmPrAdjustLeaves
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.Name = "frmPrAdjustLeaves"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Adjust Leave Balances"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.panLeaves.ResumeLayout(False)
        CType(Me.grdLeaves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panLeaves As System.Windows.Forms.Panel
    Friend WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdLeaves As JalnoRen.SasControls.SuGrid
End Class
