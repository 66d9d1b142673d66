<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.CLSCompliant(False)> _
Partial Class frmApPoInquiry
    Inherits JalnoRen.GUI.frmApInquiryBaseForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApPoInquiry))
        Me.txtPoBalance = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtPoBalance)
        Me.panInner.Controls.SetChildIndex(Me.txtViewOption, 0)
        Me.panInner.Controls.SetChildIndex(Me.txtVendorKey, 0)
        Me.panInner.Controls.SetChildIndex(Me.txtInvoiceKey, 0)
        Me.panInner.Controls.SetChildIndex(Me.txtPurchaseOrderKey, 0)
        Me.panInner.Controls.SetChildIndex(Me.txtRequisitionKey, 0)
        Me.panInner.Controls.SetChildIndex(Me.txtPoBalance, 0)
        '
        'txtVendorKey
        '
        Me.txtVendorKey.IDColumn = False
        Me.txtVendorKey.IgnoreComboLoad = True
        Me.txtVendorKey.Visible = False
        '
        'txtInvoiceKey
        '
        Me.txtInvoiceKey.Visible = False
        '
        'txtPurchaseOrderKey
        '
        Me.txtPurchaseOrderKey.IDColumn = True
        Me.txtPurchaseOrderKey.Location = New System.Drawing.Point(13, 10)
        Me.txtPurchaseOrderKey.SearchImage = JalnoRen.SasControls.SearchImages.Magnify
        Me.txtPurchaseOrderKey.SearchPerform = False
        Me.txtPurchaseOrderKey.TabIndex = 0
        '
        'txtRequisitionKey
        '
        Me.txtRequisitionKey.Visible = False
        '
        'grdInquiry
        '
        Me.grdInquiry.DataTableName = NortaNix.SU.Tables.PurchaseOrderRequisition_BASE
        Me.grdInquiry.DisplayLayout.ForceSerialization = True
        Me.grdInquiry.OverrideHelpTopic = "CSH-AP_Purchase_Order_Inquiry_Purchase_Order_Details_List.htm"
        '
        'txtViewOption
        '
        Me.txtViewOption.Visible = False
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
        'txtPoBalance
        '
        Me.txtPoBalance.EditType = JalnoRen.SasControls.EditTypes.CurrencyAbsoluteReadOnly
        Me.txtPoBalance.Enabled = False
        Me.txtPoBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoBalance.LabelText = "Purchase Order Balance"
        Me.txtPoBalance.Location = New System.Drawing.Point(13, 106)
        Me.txtPoBalance.Name = "txtPoBalance"
        Me.txtPoBalance.SasForm = Me
        Me.txtPoBalance.SearchImage = JalnoRen.SasControls.SearchImages.BookClosed
        Me.txtPoBalance.Size = New System.Drawing.Size(255, 22)
        Me.txtPoBalance.TabIndex = 1
        Me.txtPoBalance.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtPoBalance.TextBoxReadOnly = True
        '
        'frmApPoInquiry
        '
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.IdFieldName = NortaNix.SU.Fields.PurchaseOrderKey
        Me.KeyFieldName = NortaNix.SU.Fields.PurchaseOrderNumber
        Me.Name = "frmApPoInquiry"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.ApComboPurchaseOrderSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.ApPurchaseOrderSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.ApInquiryPurchaseOrderList
        Me.Sort = "PurchaseOrderNumber"
        Me.Text = "Purchase Order Inquiry"
        Me.panInner.ResumeLayout(False)
        CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPoBalance As JalnoRen.SasControls.SUEntry

End Class
