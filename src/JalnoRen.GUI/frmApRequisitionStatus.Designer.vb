<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmApRequisitionStatus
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
        Dim BusinessForm As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApRequisitionStatus))
        Me.panInner = New System.Windows.Forms.Panel
        Me.splReqApproval = New JalnoRen.SasControls.suSplitter
        Me.grdInquiry = New JalnoRen.SasControls.SuGrid
        Me.splDetails = New JalnoRen.SasControls.suSplitter
        Me.grdRequisitionApprovals = New JalnoRen.SasControls.SuGrid
        Me.dcRequisitionDetails = New JalnoRen.SasControls.SuDataControl
        Me.grdComments = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        Me.splReqApproval.Panel1.SuspendLayout()
        Me.splReqApproval.Panel2.SuspendLayout()
        Me.splReqApproval.SuspendLayout()
        CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splDetails.Panel1.SuspendLayout()
        Me.splDetails.Panel2.SuspendLayout()
        Me.splDetails.SuspendLayout()
        CType(Me.grdRequisitionApprovals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = BusinessForm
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
        Me.panInner.Controls.Add(Me.splReqApproval)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 496)
        Me.panInner.TabIndex = 18
        '
        'splReqApproval
        '
        Me.splReqApproval.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splReqApproval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splReqApproval.Location = New System.Drawing.Point(0, 0)
        Me.splReqApproval.Name = "splReqApproval"
        Me.splReqApproval.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splReqApproval.Panel1
        '
        Me.splReqApproval.Panel1.Controls.Add(Me.grdInquiry)
        '
        'splReqApproval.Panel2
        '
        Me.splReqApproval.Panel2.Controls.Add(Me.splDetails)
        Me.splReqApproval.Size = New System.Drawing.Size(792, 496)
        Me.splReqApproval.SplitterDistance = 249
        Me.splReqApproval.TabIndex = 0
        Me.splReqApproval.TabStop = False
        '
        'grdInquiry
        '
        Me.grdInquiry.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Base_Fields
        Me.grdInquiry.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.WithinGroup
        Me.grdInquiry.AllowFiltering = True
        Me.grdInquiry.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdInquiry.DataTableName = NortaNix.SU.Tables.AP_REQMS
        Me.grdInquiry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInquiry.DoValidate = False
        Me.grdInquiry.Editable = JalnoRen.SasControls.GridEditOptions.desktopEdit
        Me.grdInquiry.EditableGrid = False
        Me.grdInquiry.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdInquiry.ImageList = Me.imgList
        Me.grdInquiry.Location = New System.Drawing.Point(0, 0)
        Me.grdInquiry.Name = "grdInquiry"
        Me.grdInquiry.Size = New System.Drawing.Size(788, 245)
        Me.grdInquiry.SuDataControl = Me.dcMainDataControl
        Me.grdInquiry.TabIndex = 4
        Me.grdInquiry.Text = "Requisitions"
        '
        'splDetails
        '
        Me.splDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDetails.Location = New System.Drawing.Point(0, 0)
        Me.splDetails.Name = "splDetails"
        '
        'splDetails.Panel1
        '
        Me.splDetails.Panel1.Controls.Add(Me.grdRequisitionApprovals)
        '
        'splDetails.Panel2
        '
        Me.splDetails.Panel2.Controls.Add(Me.grdComments)
        Me.splDetails.Size = New System.Drawing.Size(792, 243)
        Me.splDetails.SplitterDistance = 383
        Me.splDetails.TabIndex = 0
        Me.splDetails.TabStop = False
        '
        'grdRequisitionApprovals
        '
        Me.grdRequisitionApprovals.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Base_Fields_Child
        Me.grdRequisitionApprovals.DataTableName = NortaNix.SU.Tables.AP_REQ_APPRS
        Me.grdRequisitionApprovals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRequisitionApprovals.Editable = JalnoRen.SasControls.GridEditOptions.desktopEdit
        Me.grdRequisitionApprovals.EditableGrid = False
        Me.grdRequisitionApprovals.ImageList = Me.imgList
        Me.grdRequisitionApprovals.Location = New System.Drawing.Point(0, 0)
        Me.grdRequisitionApprovals.Name = "grdRequisitionApprovals"
        Me.grdRequisitionApprovals.Size = New System.Drawing.Size(379, 239)
        Me.grdRequisitionApprovals.SuDataControl = Me.dcRequisitionDetails
        Me.grdRequisitionApprovals.TabIndex = 12
        Me.grdRequisitionApprovals.Text = "Approvals"
        '
        'dcRequisitionDetails
        '
        Me.dcRequisitionDetails.DataOption = JalnoRen.SasControls.DataOptions.FindByForeignKey
        Me.dcRequisitionDetails.Hidden = True
        Me.dcRequisitionDetails.PrimaryKeyName = NortaNix.SU.Fields.Req_Auto_UN
        Me.dcRequisitionDetails.ProcedureSelect = NortaNix.SU.Procedures.[Select].Ap_Req_Auto_UN
        '
        'grdComments
        '
        Me.grdComments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Base_Fields_Child
        Me.grdComments.DataTableName = NortaNix.SU.Tables.AP_REQ_COMMS
        Me.grdComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdComments.Editable = JalnoRen.SasControls.GridEditOptions.desktopEdit
        Me.grdComments.EditableGrid = False
        Me.grdComments.ImageList = Me.imgList
        Me.grdComments.Location = New System.Drawing.Point(0, 0)
        Me.grdComments.Name = "grdComments"
        Me.grdComments.Size = New System.Drawing.Size(401, 239)
        Me.grdComments.SuDataControl = Me.dcRequisitionDetails
        Me.grdComments.TabIndex = 11
        Me.grdComments.Text = "Comments"
        '
        'frmApRequisitionStatus
        '
        Me.BusLayer = BusinessForm
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApRequisitionStatus"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].Ap_Req_Status_Info
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Requisition Status"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.splReqApproval.Panel1.ResumeLayout(False)
        Me.splReqApproval.Panel2.ResumeLayout(False)
        Me.splReqApproval.ResumeLayout(False)
        CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDetails.Panel1.ResumeLayout(False)
        Me.splDetails.Panel2.ResumeLayout(False)
        Me.splDetails.ResumeLayout(False)
        CType(Me.grdRequisitionApprovals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents splReqApproval As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdInquiry As JalnoRen.SasControls.SuGrid
    Friend WithEvents splDetails As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdComments As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdRequisitionApprovals As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcRequisitionDetails As JalnoRen.SasControls.SuDataControl
End Class
