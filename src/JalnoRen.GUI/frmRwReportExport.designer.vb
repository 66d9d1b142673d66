<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmRwReportExport
    Inherits JalnoRen.GUI.frmRwMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not Me.components Is Nothing Then
            Me.components.Dispose()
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwReportExport))
		Me.panInner = New System.Windows.Forms.Panel()
		Me.grdReports = New JalnoRen.SasControls.SuGrid()
		Me.dlgExport = New System.Windows.Forms.SaveFileDialog()
		Me.panInner.SuspendLayout()
		CType(Me.grdReports,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'dcMainDataControl
		'
		Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.ControlWithDefaults
		'
		'imgList
		'
		Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"),System.Windows.Forms.ImageListStreamer)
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
		Me.panInner.Location = New System.Drawing.Point(0,22)
		Me.panInner.Name = "panInner"
		Me.panInner.Size = New System.Drawing.Size(784,494)
		Me.panInner.TabIndex = 18
		'
		'grdReports
		'
		Me.grdReports.AllowFiltering = true
		Me.grdReports.Cursor = System.Windows.Forms.Cursors.Default
		Me.grdReports.DataTableName = NortaNix.SU.Tables.tblRwReports
		Me.grdReports.DataView = Nothing
		Me.grdReports.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdReports.Editable = JalnoRen.SasControls.GridEditOptions.Edit
		Me.grdReports.ImageList = Me.imgList
		Me.grdReports.Location = New System.Drawing.Point(0,0)
		Me.grdReports.Name = "grdReports"
		Me.grdReports.SelectedCheckBox = true
		Me.grdReports.Size = New System.Drawing.Size(784,494)
		Me.grdReports.SuDataControl = Me.dcMainDataControl
		Me.grdReports.TabIndex = 2
		Me.grdReports.Text = "Reports"
		'
		'dlgExport
		'
		Me.dlgExport.DefaultExt = "xml"
		Me.dlgExport.FileName = "Transfer.xml"
		Me.dlgExport.Filter = "Xml File|*.xml"
		'
		'frmRwReportExport
		'
		Me.ClientSize = New System.Drawing.Size(784,564)
		Me.Controls.Add(Me.panInner)
		Me.Name = "frmRwReportExport"
		Me.PrintableGrid = Me.grdReports
		Me.ProcedureSearch = NortaNix.SU.Procedures.Search.tblRwReports_Search
		Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].tblRwReports_Select
		Me.ShowPrintGrid = true
		Me.ShowRepeatBar = false
		Me.Text = "Export Reports"
		Me.Controls.SetChildIndex(Me.panInner, 0)
		Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
		Me.panInner.ResumeLayout(false)
		CType(Me.grdReports,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)

End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents dlgExport As System.Windows.Forms.SaveFileDialog

End Class
