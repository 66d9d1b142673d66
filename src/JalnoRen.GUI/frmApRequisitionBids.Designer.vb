Imports JalnoRen.SasControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApRequisitionBids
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApRequisitionBids))
        Me.grdRequisitionBids = New SuGrid()
        CType(Me.grdRequisitionBids, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'grdRequisitionBids
        '
        Me.grdRequisitionBids.AddBlankLine = True
        Me.grdRequisitionBids.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.RequisitionBids
        Me.grdRequisitionBids.DataTableName = NortaNix.SU.Tables.RequisitionBids
        Me.grdRequisitionBids.DataView = Nothing
        Me.grdRequisitionBids.DeleteButton = True
        Me.grdRequisitionBids.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRequisitionBids.ImageList = Me.imgList
        Me.grdRequisitionBids.Location = New System.Drawing.Point(0, 22)
        Me.grdRequisitionBids.Name = "grdRequisitionBids"
        Me.grdRequisitionBids.NonDuplicableFieldName = NortaNix.SU.Fields.VendorName
        Me.grdRequisitionBids.Size = New System.Drawing.Size(608, 310)
        Me.grdRequisitionBids.SuDataControl = Me.dcMainDataControl
        Me.grdRequisitionBids.TabIndex = 0
        Me.grdRequisitionBids.Text = "Requisition Bids"
        '
        'frmApRequisitionBids
        '
        Me.BusLayer = AccountsPayable1
        Me.ClientSize = New System.Drawing.Size(608, 380)
        Me.Controls.Add(Me.grdRequisitionBids)
        Me.Name = "frmApRequisitionBids"
        Me.PrintableGrid = Me.grdRequisitionBids
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Requisition Bids"
        Me.Controls.SetChildIndex(Me.grdRequisitionBids, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.grdRequisitionBids, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdRequisitionBids As SuGrid
End Class
