<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAp1099s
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAp1099s))
        Me.panInner = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'panInner
        '
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(583, 283)
        Me.panInner.TabIndex = 18
        '
        'frmAp1099s
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.ap1099s
        Me.ClientSize = New System.Drawing.Size(583, 353)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.VendorKey
        Me.KeyFieldName = NortaNix.SU.Fields.VendorName
        Me.Name = "frmAp1099s"
        Me.SearchCaption = "1099 Search"
        Me.ShowPrintGrid = True
        Me.Text = "Vendor 1099s"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
End Class
