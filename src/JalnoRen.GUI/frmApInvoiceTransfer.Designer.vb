<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApInvoiceTransfer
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInvoiceTransfer))
        Me.txtNetworkPath = New JalnoRen.SasControls.SUEntry
        Me.panInner = New System.Windows.Forms.Panel
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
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
        Me.imgList.Images.SetKeyName(8, "Edit")
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'txtNetworkPath
        '
        Me.txtNetworkPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNetworkPath.IgnoreAddNew = True
        Me.txtNetworkPath.IgnoreEdit = True
        Me.txtNetworkPath.IgnoreSave = True
        Me.txtNetworkPath.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNetworkPath.LabelText = "Network Path"
        Me.txtNetworkPath.Location = New System.Drawing.Point(12, 12)
        Me.txtNetworkPath.MinimumSize = New System.Drawing.Size(415, 22)
        Me.txtNetworkPath.Name = "txtNetworkPath"
        Me.txtNetworkPath.Required = True
        Me.txtNetworkPath.SasForm = Me
        Me.txtNetworkPath.SearchPerform = False
        Me.txtNetworkPath.Size = New System.Drawing.Size(415, 22)
        Me.txtNetworkPath.SuDataControl = Me.dcMainDataControl
        Me.txtNetworkPath.TabIndex = 0
        Me.txtNetworkPath.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtNetworkPath)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(449, 99)
        Me.panInner.TabIndex = 0
        '
        'dlgOpen
        '
        Me.dlgOpen.AddExtension = False
        Me.dlgOpen.DefaultExt = "mdb"
        Me.dlgOpen.Filter = "Access Database|*.mdb"
        Me.dlgOpen.Title = "File to Import"
        '
        'frmApInvoiceTransfer
        '
        Me.ClientSize = New System.Drawing.Size(449, 169)
        Me.Controls.Add(Me.panInner)
        Me.DoCancelClosing = False
        Me.Name = "frmApInvoiceTransfer"
        Me.ShowRepeatBar = False
        Me.Text = "Invoice Transfer"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtNetworkPath As JalnoRen.SasControls.SUEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog

End Class
