<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApPurchaseOrderFormat
    Inherits frmApMaint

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
        Dim AccountsPayable1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApPurchaseOrderFormat))
        Me.grdReports = New JalnoRen.SasControls.SuGrid()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = AccountsPayable1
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
        'grdReports
        '
        Me.grdReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdReports.DataTableName = NortaNix.SU.Tables.tglDefs
        Me.grdReports.DeleteButton = True
        Me.grdReports.DeleteExecute = False
        Me.grdReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReports.Editable = JalnoRen.SasControls.GridEditOptions.View
        Me.grdReports.EditableGrid = False
        Me.grdReports.ImageList = Me.imgList
        Me.grdReports.Location = New System.Drawing.Point(0, 22)
        Me.grdReports.Name = "grdReports"
        Me.grdReports.Size = New System.Drawing.Size(430, 295)
        Me.grdReports.TabIndex = 0
        Me.grdReports.Text = "Purchase Order Formats"
        '
        'frmApPurchaseOrderFormat
        '
        Me.BusLayer = AccountsPayable1
        Me.ClientSize = New System.Drawing.Size(430, 365)
        Me.Controls.Add(Me.grdReports)
        Me.Name = "frmApPurchaseOrderFormat"
        Me.PrintableGrid = Me.grdReports
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Purchase Order Format Setup"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.grdReports, 0)
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdReports As JalnoRen.SasControls.SuGrid
End Class
