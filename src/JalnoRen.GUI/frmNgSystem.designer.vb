<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNgSystem
    Inherits JalnoRen.GUI.frmNgMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgSystem))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtNegotiationYear = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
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
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtNegotiationYear)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(401, 127)
        Me.panInner.TabIndex = 0
        '
        'txtNegotiationYear
        '
        Me.txtNegotiationYear.AllowComma = False
        Me.txtNegotiationYear.AllowDecimals = False
        Me.txtNegotiationYear.AllowNegatives = False
        Me.txtNegotiationYear.AllowZeros = False
        Me.txtNegotiationYear.DataTableName = NortaNix.SU.Tables.NegotiationsSystem
        Me.txtNegotiationYear.EditType = JalnoRen.SasControls.EditTypes.TwoDigits_Text
        Me.txtNegotiationYear.IgnoreAddNew = True
        Me.txtNegotiationYear.IgnoreEdit = True
        Me.txtNegotiationYear.IgnoreSave = True
        Me.txtNegotiationYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNegotiationYear.LabelText = "Negotiation Year End"
        Me.txtNegotiationYear.Location = New System.Drawing.Point(12, 27)
        Me.txtNegotiationYear.MaxLength = 4
        Me.txtNegotiationYear.Name = "txtNegotiationYear"
        Me.txtNegotiationYear.Required = True
        Me.txtNegotiationYear.SasForm = Me
        Me.txtNegotiationYear.SearchImage = JalnoRen.SasControls.SearchImages.DateOnly
        Me.txtNegotiationYear.Size = New System.Drawing.Size(192, 22)
        Me.txtNegotiationYear.SuDataControl = Me.dcMainDataControl
        Me.txtNegotiationYear.TabIndex = 1
        Me.txtNegotiationYear.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'frmNgSystem
        '
        Me.ClientSize = New System.Drawing.Size(401, 197)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmNgSystem"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].NgSystemSelect
        Me.ShowRepeatBar = False
        Me.Text = "Negotiations System File"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtNegotiationYear As JalnoRen.SasControls.SUEntry
End Class
