<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApVoucherJacketSetup
    Inherits JalnoRen.GUI.frmApMaint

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

    ''NOTE : The following procedure is required by the Windows Form Designer
    ''It can be modified using the Windows Form Designer.  
    ''Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApVoucherJacketSetup))
        Dim AccountsPayable As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtApprovedBy = New JalnoRen.SasControls.SUEntry
        Me.txtVerificationBy = New JalnoRen.SasControls.SUEntry
        Me.txtPerjuryStatement = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = AccountsPayable
        Me.dcMainDataControl.RedisplayAfterSave = False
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(487, 131)
        Me.panInner.Controls.Add(Me.txtApprovedBy)
        Me.panInner.Controls.Add(Me.txtVerificationBy)
        Me.panInner.Controls.Add(Me.txtPerjuryStatement)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(502, 159)
        Me.panInner.TabIndex = 0
        '
        'txtApprovedBy
        '
        Me.txtApprovedBy.AdditionalSelectInfo = CType(22, NortaNix.SU.AdditionalSelectInfo)
        Me.txtApprovedBy.DataFieldName = CType(80, NortaNix.SU.Fields)
        Me.txtApprovedBy.IgnoreAddNew = True
        Me.txtApprovedBy.IgnoreEdit = True
        Me.txtApprovedBy.IgnoreSave = True
        Me.txtApprovedBy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovedBy.LabelText = "Approved by"
        Me.txtApprovedBy.Location = New System.Drawing.Point(12, 41)
        Me.txtApprovedBy.MaxLength = 50
        Me.txtApprovedBy.Name = "txtApprovedBy"
        Me.txtApprovedBy.PrimaryKeyValue = CType(resources.GetObject("txtApprovedBy.PrimaryKeyValue"), Object)
        Me.txtApprovedBy.SasForm = Me
        Me.txtApprovedBy.SearchImage = JalnoRen.SasControls.SearchImages.Name
        Me.txtApprovedBy.Size = New System.Drawing.Size(462, 22)
        Me.txtApprovedBy.SuDataControl = Me.dcMainDataControl
        Me.txtApprovedBy.TabIndex = 6
        Me.txtApprovedBy.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtVerificationBy
        '
        Me.txtVerificationBy.AdditionalSelectInfo = CType(22, NortaNix.SU.AdditionalSelectInfo)
        Me.txtVerificationBy.DataFieldName = CType(79, NortaNix.SU.Fields)
        Me.txtVerificationBy.IgnoreAddNew = True
        Me.txtVerificationBy.IgnoreEdit = True
        Me.txtVerificationBy.IgnoreSave = True
        Me.txtVerificationBy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVerificationBy.LabelText = "Verification by"
        Me.txtVerificationBy.Location = New System.Drawing.Point(12, 19)
        Me.txtVerificationBy.MaxLength = 50
        Me.txtVerificationBy.Name = "txtVerificationBy"
        Me.txtVerificationBy.PrimaryKeyValue = CType(resources.GetObject("txtVerificationBy.PrimaryKeyValue"), Object)
        Me.txtVerificationBy.SasForm = Me
        Me.txtVerificationBy.SearchImage = JalnoRen.SasControls.SearchImages.Name
        Me.txtVerificationBy.Size = New System.Drawing.Size(462, 22)
        Me.txtVerificationBy.SuDataControl = Me.dcMainDataControl
        Me.txtVerificationBy.TabIndex = 5
        Me.txtVerificationBy.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPerjuryStatement
        '
        Me.txtPerjuryStatement.AdditionalSelectInfo = CType(22, NortaNix.SU.AdditionalSelectInfo)
        Me.txtPerjuryStatement.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPerjuryStatement.IgnoreAddNew = True
        Me.txtPerjuryStatement.IgnoreEdit = True
        Me.txtPerjuryStatement.IgnoreSave = True
        Me.txtPerjuryStatement.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPerjuryStatement.LabelText = "Perjury Statement"
        Me.txtPerjuryStatement.Location = New System.Drawing.Point(12, 63)
        Me.txtPerjuryStatement.MaxLength = 1000
        Me.txtPerjuryStatement.MinimumSize = New System.Drawing.Size(462, 61)
        Me.txtPerjuryStatement.MultiLine = True
        Me.txtPerjuryStatement.Name = "txtPerjuryStatement"
        Me.txtPerjuryStatement.PrimaryKeyValue = CType(resources.GetObject("txtPerjuryStatement.PrimaryKeyValue"), Object)
        Me.txtPerjuryStatement.SasForm = Me
        Me.txtPerjuryStatement.SearchImage = JalnoRen.SasControls.SearchImages.HelpTip
        Me.txtPerjuryStatement.Size = New System.Drawing.Size(478, 85)
        Me.txtPerjuryStatement.SuDataControl = Me.dcMainDataControl
        Me.txtPerjuryStatement.TabIndex = 7
        Me.txtPerjuryStatement.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtPerjuryStatement.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'frmApVoucherJacketSetup
        '
        Me.BusLayer = AccountsPayable
        Me.ClientSize = New System.Drawing.Size(502, 229)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApVoucherJacketSetup"
        Me.ShowRepeatBar = False
        Me.Text = "Voucher Jacket Setup"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtApprovedBy As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVerificationBy As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPerjuryStatement As JalnoRen.SasControls.SUEntry
End Class
