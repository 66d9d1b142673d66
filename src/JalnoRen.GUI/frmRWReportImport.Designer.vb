<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwReportImport
    Inherits JalnoRen.GUI.frmRwMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwReportImport))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdReports = New JalnoRen.SasControls.SuGrid
        Me.dlgImport = New System.Windows.Forms.OpenFileDialog
        Me.panInner.SuspendLayout()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.panInner.Controls.Add(Me.grdReports)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(664, 411)
        Me.panInner.TabIndex = 19
        '
        'grdReports
        '
        Me.grdReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdReports.DataTableName = NortaNix.SU.Tables.tbrwReports
        Me.grdReports.DataView = Nothing
        Me.grdReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReports.Editable = JalnoRen.SasControls.GridEditOptions.AllowAll
        Me.grdReports.ImageList = Me.imgList
        Me.grdReports.Location = New System.Drawing.Point(0, 0)
        Me.grdReports.Name = "grdReports"
        Me.grdReports.SelectedCheckBox = True
        Me.grdReports.Size = New System.Drawing.Size(664, 411)
        Me.grdReports.SuDataControl = Me.dcMainDataControl
        Me.grdReports.TabIndex = 2
        Me.grdReports.Text = "Reports"
        '
        'dlgImport
        '
        Me.dlgImport.DefaultExt = "xml"
        Me.dlgImport.FileName = "Transfer.xml"
        Me.dlgImport.Filter = "Xml File|*.xml"
        '
        'frmRwReportImport
        '
        Me.ClientSize = New System.Drawing.Size(664, 481)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmRwReportImport"
        Me.PrintableGrid = Me.grdReports
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Import Reports"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents dlgImport As System.Windows.Forms.OpenFileDialog
End Class
