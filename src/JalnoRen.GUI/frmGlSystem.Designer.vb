<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlSystem
    Inherits JalnoRen.GUI.frmGLMaint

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
        Dim SuBusinessLayer1 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlSystem))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.grdRequiredAccounts = New JalnoRen.SasControls.SuGrid()
        Me.txtPostingTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        CType(Me.grdRequiredAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = SuBusinessLayer1
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.grdRequiredAccounts)
        Me.panInner.Controls.Add(Me.txtPostingTypeLkUpKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(532, 225)
        Me.panInner.TabIndex = 18
        '
        'grdRequiredAccounts
        '
        Me.grdRequiredAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SystemSetup
        Me.grdRequiredAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRequiredAccounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdRequiredAccounts.DataTableName = NortaNix.SU.Tables.AccountMaskTable
        Me.grdRequiredAccounts.ImageList = Me.imgList
        Me.grdRequiredAccounts.Location = New System.Drawing.Point(2, 66)
        Me.grdRequiredAccounts.Name = "grdRequiredAccounts"
        Me.grdRequiredAccounts.Size = New System.Drawing.Size(527, 156)
        Me.grdRequiredAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdRequiredAccounts.TabIndex = 9
        Me.grdRequiredAccounts.Text = "Mask Account Information"
        '
        'txtPostingTypeLkUpKey
        '
        Me.txtPostingTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.SystemDefaultsLkUpKey
        Me.txtPostingTypeLkUpKey.IgnoreAddNew = True
        Me.txtPostingTypeLkUpKey.IgnoreEdit = True
        Me.txtPostingTypeLkUpKey.IgnoreSave = True
        Me.txtPostingTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostingTypeLkUpKey.LabelText = "Default Cash Receipts Posting Type"
        Me.txtPostingTypeLkUpKey.Location = New System.Drawing.Point(26, 26)
        Me.txtPostingTypeLkUpKey.MaxLength = 0
        Me.txtPostingTypeLkUpKey.Name = "txtPostingTypeLkUpKey"
        Me.txtPostingTypeLkUpKey.PrimaryKeyValue = CType(resources.GetObject("txtPostingTypeLkUpKey.PrimaryKeyValue"), Object)
        Me.txtPostingTypeLkUpKey.Required = True
        Me.txtPostingTypeLkUpKey.SasForm = Me
        Me.txtPostingTypeLkUpKey.Size = New System.Drawing.Size(347, 24)
        Me.txtPostingTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtPostingTypeLkUpKey.TabIndex = 4
        Me.txtPostingTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtPostingTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtPostingTypeLkUpKey.txtEntryValue"), Object)
        '
        'BusLayer
        '
        Me.BusLayer = SuBusinessLayer1
        '
        'frmGlSystem
        '
        Me.ClientSize = New System.Drawing.Size(532, 323)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmGlSystem"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].pedSystem_get
        Me.ShowRepeatBar = False
        Me.Text = "General Ledger System File"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdRequiredAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdRequiredAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtPostingTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
End Class
