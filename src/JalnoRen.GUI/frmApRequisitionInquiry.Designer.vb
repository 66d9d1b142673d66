<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmApRequisitionInquiry
  Inherits frmApInquiryBaseForm

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApRequisitionInquiry))
    Me.panInner.SuspendLayout()
    CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'panInner
    '
    Me.panInner.Size = New System.Drawing.Size(792, 496)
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
    Me.txtPurchaseOrderKey.Visible = False
    '
    'txtRequisitionKey
    '
    Me.txtRequisitionKey.IDColumn = True
    Me.txtRequisitionKey.Location = New System.Drawing.Point(13, 10)
    Me.txtRequisitionKey.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
    Me.txtRequisitionKey.SearchPerform = False
    '
    'grdInquiry
    '
    Me.grdInquiry.DataTableName = NortaNix.SU.Tables.Requisitions
    Me.grdInquiry.DisplayLayout.ForceSerialization = True
    Me.grdInquiry.OverrideHelpTopic = "CSH-AP_Requisition_Inquiry_Requisition_Inquiry_Details_List.htm"
    Me.grdInquiry.Size = New System.Drawing.Size(394, 575)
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
    'frmApRequisitionInquiry
    '
    Me.ClientSize = New System.Drawing.Size(792, 566)
    Me.IdFieldName = NortaNix.SU.Fields.RequisitionNumber
    Me.KeyFieldName = NortaNix.SU.Fields.RequisitionKey
    Me.Name = "frmApRequisitionInquiry"
    Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.RequisitionComboSearch
    Me.ProcedureSearch = NortaNix.SU.Procedures.Search.RequisitionSearch
    Me.ProcedureSelect = NortaNix.SU.Procedures.Select.RequisitionsSelect
    Me.Sort = "RequisitionNumber"
    Me.Text = "Requisition Inquiry"
    Me.panInner.ResumeLayout(False)
    CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
