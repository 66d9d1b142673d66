<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApRequisitionApproval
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApRequisitionApproval))
    Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Me.panInner = New System.Windows.Forms.Panel
    Me.txtApprovalType = New JalnoRen.SasControls.SuComboEntry
    Me.txtUserKey = New JalnoRen.SasControls.SuComboEntry
    Me.chkShowAll = New JalnoRen.SasControls.SuCheckBox
    Me.splReqApproval = New JalnoRen.SasControls.suSplitter
    Me.grdRequisitions = New JalnoRen.SasControls.SuGrid
    Me.splDetails = New JalnoRen.SasControls.suSplitter
    Me.grdRequisitionDetails = New JalnoRen.SasControls.SuGrid
    Me.dcRequisitionDetails = New JalnoRen.SasControls.SuDataControl
    Me.splComments = New JalnoRen.SasControls.suSplitter
    Me.grdRequisitionApprovals = New JalnoRen.SasControls.SuGrid
    Me.grdComments = New JalnoRen.SasControls.SuGrid
    Me.panInner.SuspendLayout()
    CType(Me.chkShowAll, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.splReqApproval.Panel1.SuspendLayout()
    Me.splReqApproval.Panel2.SuspendLayout()
    Me.splReqApproval.SuspendLayout()
    CType(Me.grdRequisitions, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.splDetails.Panel1.SuspendLayout()
    Me.splDetails.Panel2.SuspendLayout()
    Me.splDetails.SuspendLayout()
    CType(Me.grdRequisitionDetails, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.splComments.Panel1.SuspendLayout()
    Me.splComments.Panel2.SuspendLayout()
    Me.splComments.SuspendLayout()
    CType(Me.grdRequisitionApprovals, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grdComments, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'dcMainDataControl
    '
    Me.dcMainDataControl.ReloadOnSave = True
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
    Me.panInner.Controls.Add(Me.txtApprovalType)
    Me.panInner.Controls.Add(Me.txtUserKey)
    Me.panInner.Controls.Add(Me.chkShowAll)
    Me.panInner.Controls.Add(Me.splReqApproval)
    Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panInner.Location = New System.Drawing.Point(0, 22)
    Me.panInner.Name = "panInner"
    Me.panInner.Size = New System.Drawing.Size(792, 496)
    Me.panInner.TabIndex = 0
    '
    'txtApprovalType
    '
    Me.txtApprovalType.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtApprovalType.LabelText = "Approval Type"
    Me.txtApprovalType.Location = New System.Drawing.Point(12, 6)
    Me.txtApprovalType.Name = "txtApprovalType"
    Me.txtApprovalType.Processing = False
    Me.txtApprovalType.Required = True
    Me.txtApprovalType.SasForm = Me
    Me.txtApprovalType.SearchAddButton = False
    Me.txtApprovalType.SearchEditButton = False
    Me.txtApprovalType.Size = New System.Drawing.Size(264, 24)
    Me.txtApprovalType.TabIndex = 0
    Me.txtApprovalType.TextBoxLocation = New System.Drawing.Point(90, 0)
    Me.txtApprovalType.txtEntryValue = CType(resources.GetObject("txtApprovalType.txtEntryValue"), Object)
    '
    'txtUserKey
    '
    Me.txtUserKey.DataFieldName = NortaNix.SU.Fields.UserKey
    Me.txtUserKey.Enabled = False
    Me.txtUserKey.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtUserKey.LabelText = "User ID"
    Me.txtUserKey.Location = New System.Drawing.Point(12, 30)
    Me.txtUserKey.Name = "txtUserKey"
    Me.txtUserKey.Processing = False
    Me.txtUserKey.Required = True
    Me.txtUserKey.SasForm = Me
    Me.txtUserKey.SearchAddButton = False
    Me.txtUserKey.SearchEditButton = False
    Me.txtUserKey.Size = New System.Drawing.Size(252, 24)
    Me.txtUserKey.TabIndex = 2
    Me.txtUserKey.TextBoxLocation = New System.Drawing.Point(90, 0)
    Me.txtUserKey.txtEntryValue = CType(resources.GetObject("txtUserKey.txtEntryValue"), Object)
    '
    'chkShowAll
    '
    Appearance14.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Me.chkShowAll.Appearance = Appearance14
    Me.chkShowAll.InSystemDataChangeFunctions = False
    Me.chkShowAll.Location = New System.Drawing.Point(282, 6)
    Me.chkShowAll.Name = "chkShowAll"
    Me.chkShowAll.Size = New System.Drawing.Size(130, 20)
    Me.chkShowAll.TabIndex = 1
    Me.chkShowAll.Text = "Show All Sequences"
    '
    'splReqApproval
    '
    Me.splReqApproval.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.splReqApproval.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.splReqApproval.Location = New System.Drawing.Point(0, 60)
    Me.splReqApproval.Name = "splReqApproval"
    Me.splReqApproval.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'splReqApproval.Panel1
    '
    Me.splReqApproval.Panel1.Controls.Add(Me.grdRequisitions)
    '
    'splReqApproval.Panel2
    '
    Me.splReqApproval.Panel2.Controls.Add(Me.splDetails)
    Me.splReqApproval.Size = New System.Drawing.Size(792, 436)
    Me.splReqApproval.SplitterDistance = 191
    Me.splReqApproval.TabIndex = 2
    Me.splReqApproval.TabStop = False
    '
    'grdRequisitions
    '
    Me.grdRequisitions.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.OnlyOneRowSelect
    Me.grdRequisitions.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.WithinGroup
    Me.grdRequisitions.AllowFiltering = True
    Me.grdRequisitions.Cursor = System.Windows.Forms.Cursors.Default
    Me.grdRequisitions.DataTableName = NortaNix.SU.Tables.ReqOpen
    Me.grdRequisitions.DataView = Nothing
    Me.grdRequisitions.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdRequisitions.DoValidate = False
    Me.grdRequisitions.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
    Me.grdRequisitions.ImageList = Me.imgList
    Me.grdRequisitions.Location = New System.Drawing.Point(0, 0)
    Me.grdRequisitions.Name = "grdRequisitions"
    Me.grdRequisitions.OverridePrintHeading = ""
    Me.grdRequisitions.Size = New System.Drawing.Size(788, 187)
    Me.grdRequisitions.SuDataControl = Me.dcMainDataControl
    Me.grdRequisitions.TabIndex = 0
    Me.grdRequisitions.Text = "Requisitions Awaiting Approval/Rejection"
    '
    'splDetails
    '
    Me.splDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.splDetails.Dock = System.Windows.Forms.DockStyle.Fill
    Me.splDetails.Location = New System.Drawing.Point(0, 0)
    Me.splDetails.Name = "splDetails"
    Me.splDetails.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'splDetails.Panel1
    '
    Me.splDetails.Panel1.Controls.Add(Me.grdRequisitionDetails)
    '
    'splDetails.Panel2
    '
    Me.splDetails.Panel2.Controls.Add(Me.splComments)
    Me.splDetails.Size = New System.Drawing.Size(792, 241)
    Me.splDetails.SplitterDistance = 117
    Me.splDetails.TabIndex = 0
    Me.splDetails.TabStop = False
    '
    'grdRequisitionDetails
    '
    Me.grdRequisitionDetails.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
    Me.grdRequisitionDetails.DataTableName = NortaNix.SU.Tables.ReqOpenDetails
    Me.grdRequisitionDetails.DataView = Nothing
    Me.grdRequisitionDetails.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdRequisitionDetails.ImageList = Me.imgList
    Me.grdRequisitionDetails.Location = New System.Drawing.Point(0, 0)
    Me.grdRequisitionDetails.Name = "grdRequisitionDetails"
    Me.grdRequisitionDetails.OverridePrintHeading = ""
    Me.grdRequisitionDetails.Size = New System.Drawing.Size(788, 113)
    Me.grdRequisitionDetails.SuDataControl = Me.dcRequisitionDetails
    Me.grdRequisitionDetails.TabIndex = 0
    Me.grdRequisitionDetails.Text = "Requisition Details"
    '
    'dcRequisitionDetails
    '
    Me.dcRequisitionDetails.DataOption = JalnoRen.SasControls.DataOptions.Services
    Me.dcRequisitionDetails.PrimaryKeyName = NortaNix.SU.Fields.ReqKey
    Me.dcRequisitionDetails.ProcedureSelect = NortaNix.SU.Procedures.Select.suReqOpenDetailSrvSelect
    '
    'splComments
    '
    Me.splComments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.splComments.Dock = System.Windows.Forms.DockStyle.Fill
    Me.splComments.Location = New System.Drawing.Point(0, 0)
    Me.splComments.Name = "splComments"
    '
    'splComments.Panel1
    '
    Me.splComments.Panel1.Controls.Add(Me.grdRequisitionApprovals)
    '
    'splComments.Panel2
    '
    Me.splComments.Panel2.Controls.Add(Me.grdComments)
    Me.splComments.Size = New System.Drawing.Size(792, 120)
    Me.splComments.SplitterDistance = 383
    Me.splComments.TabIndex = 0
    Me.splComments.TabStop = False
    '
    'grdRequisitionApprovals
    '
    Me.grdRequisitionApprovals.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
    Me.grdRequisitionApprovals.DataTableName = NortaNix.SU.Tables.ReqOpenApprovals
    Me.grdRequisitionApprovals.DataView = Nothing
    Me.grdRequisitionApprovals.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdRequisitionApprovals.Editable = JalnoRen.SasControls.GridEditOptions.None
    Me.grdRequisitionApprovals.EditableGrid = False
    Me.grdRequisitionApprovals.ImageList = Me.imgList
    Me.grdRequisitionApprovals.Location = New System.Drawing.Point(0, 0)
    Me.grdRequisitionApprovals.Name = "grdRequisitionApprovals"
    Me.grdRequisitionApprovals.OverridePrintHeading = ""
    Me.grdRequisitionApprovals.Size = New System.Drawing.Size(379, 116)
    Me.grdRequisitionApprovals.SuDataControl = Me.dcRequisitionDetails
    Me.grdRequisitionApprovals.TabIndex = 0
    Me.grdRequisitionApprovals.Text = "Approvals"
    '
    'grdComments
    '
    Me.grdComments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
    Me.grdComments.DataTableName = NortaNix.SU.Tables.ReqComments
    Me.grdComments.DataView = Nothing
    Me.grdComments.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdComments.Editable = JalnoRen.SasControls.GridEditOptions.None
    Me.grdComments.EditableGrid = False
    Me.grdComments.ImageList = Me.imgList
    Me.grdComments.Location = New System.Drawing.Point(0, 0)
    Me.grdComments.Name = "grdComments"
    Me.grdComments.OverridePrintHeading = ""
    Me.grdComments.Size = New System.Drawing.Size(401, 116)
    Me.grdComments.SuDataControl = Me.dcRequisitionDetails
    Me.grdComments.TabIndex = 0
    Me.grdComments.Text = "Comments"
    '
    'frmApRequisitionApproval
    '
    Me.ClientSize = New System.Drawing.Size(792, 566)
    Me.Controls.Add(Me.panInner)
    Me.Name = "frmApRequisitionApproval"
    Me.ProcedureSelect = NortaNix.SU.Procedures.Select.suReqOpenSrvSelect
    Me.ShowPrintGrid = True
    Me.ShowRepeatBar = False
    Me.Text = "Requisition Approvals"
    Me.Controls.SetChildIndex(Me.panInner, 0)
    Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
    Me.panInner.ResumeLayout(False)
    CType(Me.chkShowAll, System.ComponentModel.ISupportInitialize).EndInit()
    Me.splReqApproval.Panel1.ResumeLayout(False)
    Me.splReqApproval.Panel2.ResumeLayout(False)
    Me.splReqApproval.ResumeLayout(False)
    CType(Me.grdRequisitions, System.ComponentModel.ISupportInitialize).EndInit()
    Me.splDetails.Panel1.ResumeLayout(False)
    Me.splDetails.Panel2.ResumeLayout(False)
    Me.splDetails.ResumeLayout(False)
    CType(Me.grdRequisitionDetails, System.ComponentModel.ISupportInitialize).EndInit()
    Me.splComments.Panel1.ResumeLayout(False)
    Me.splComments.Panel2.ResumeLayout(False)
    Me.splComments.ResumeLayout(False)
    CType(Me.grdRequisitionApprovals, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grdComments, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents panInner As System.Windows.Forms.Panel
  Friend WithEvents splReqApproval As JalnoRen.SasControls.suSplitter
  Friend WithEvents grdRequisitions As JalnoRen.SasControls.SuGrid
  Friend WithEvents splDetails As JalnoRen.SasControls.suSplitter
  Friend WithEvents grdComments As JalnoRen.SasControls.SuGrid
  Friend WithEvents grdRequisitionDetails As JalnoRen.SasControls.SuGrid
  Friend WithEvents dcRequisitionDetails As JalnoRen.SasControls.SuDataControl
  Friend WithEvents chkShowAll As JalnoRen.SasControls.SuCheckBox
  Friend WithEvents txtUserKey As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents splComments As JalnoRen.SasControls.suSplitter
  Friend WithEvents grdRequisitionApprovals As JalnoRen.SasControls.SuGrid
  Friend WithEvents txtApprovalType As JalnoRen.SasControls.SuComboEntry
End Class
