Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApPurchaseOrderBatch
    Inherits JalnoRen.GUI.frmApBatch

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
        Dim AccountsPayable1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApPurchaseOrderBatch))
        Dim AccountsPayable2 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtNextPurchaseOrderNumber = New JalnoRen.SasControls.SUEntry
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.txtShipToKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtNextPurchaseOrderNumber)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Controls.Add(Me.txtShipToKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(577, 126)
        Me.panInner.TabIndex = 0
        '
        'txtNextPurchaseOrderNumber
        '
        Me.txtNextPurchaseOrderNumber.DataFieldName = NortaNix.SU.Fields.BatchPurchaseOrderNumberBegin
        Me.txtNextPurchaseOrderNumber.DataTableName = NortaNix.SU.Tables.Batch
        Me.txtNextPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNextPurchaseOrderNumber.LabelText = "Batch Beginning Purchase Order Number"
        Me.txtNextPurchaseOrderNumber.Location = New System.Drawing.Point(12, 87)
        Me.txtNextPurchaseOrderNumber.MaxLength = 15
        Me.txtNextPurchaseOrderNumber.Name = "txtNextPurchaseOrderNumber"
        Me.txtNextPurchaseOrderNumber.PrimaryKeyValue = CType(resources.GetObject("txtNextPurchaseOrderNumber.PrimaryKeyValue"), Object)
        Me.txtNextPurchaseOrderNumber.SasForm = Me
        Me.txtNextPurchaseOrderNumber.SearchImage = JalnoRen.SasControls.SearchImages.ViewDistribution
        Me.txtNextPurchaseOrderNumber.Size = New System.Drawing.Size(305, 33)
        Me.txtNextPurchaseOrderNumber.SuDataControl = Me.dcMainDataControl
        Me.txtNextPurchaseOrderNumber.TabIndex = 3
        Me.txtNextPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.BatchMonth
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.BatchBalancing
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.MonthYear
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(12, 40)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.PrimaryKeyValue = CType(resources.GetObject("txtMonth.PrimaryKeyValue"), Object)
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(285, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BatchDescription
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.BatchBalancing
        Me.txtBatchDescription.DefaultText = "Purchase Orders"
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(12, 18)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.PrimaryKeyValue = CType(resources.GetObject("txtBatchDescription.PrimaryKeyValue"), Object)
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(552, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'txtShipToKey
        '
        Me.txtShipToKey.DataFieldName = NortaNix.SU.Fields.VendorAddressID
        Me.txtShipToKey.DataTableName = NortaNix.SU.Tables.Batch
        Me.txtShipToKey.EditType = JalnoRen.SasControls.EditTypes.Combo
        Me.txtShipToKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShipToKey.LabelText = "Ship To Address ID"
        Me.txtShipToKey.Location = New System.Drawing.Point(12, 63)
        Me.txtShipToKey.MaxLength = 10
        Me.txtShipToKey.Name = "txtShipToKey"
        Me.txtShipToKey.PrimaryKeyValue = CType(resources.GetObject("txtShipToKey.PrimaryKeyValue"), Object)
        Me.txtShipToKey.SasForm = Me
        Me.txtShipToKey.Size = New System.Drawing.Size(317, 24)
        Me.txtShipToKey.SuDataControl = Me.dcMainDataControl
        Me.txtShipToKey.TabIndex = 2
        Me.txtShipToKey.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtShipToKey.txtEntryValue = CType(resources.GetObject("txtShipToKey.txtEntryValue"), Object)
        '
        'frmApPurchaseOrderBatch
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.PurchOrd
        Me.BusLayer = AccountsPayable2
        Me.ClientSize = New System.Drawing.Size(577, 196)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.BatchDescription
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmApPurchaseOrderBatch"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.UspBatchSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.uspBatchSelect
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Purchase Order Batch Search"
        Me.ShowRepeatBar = False
        Me.Text = "Purchase Order Batch"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtShipToKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtNextPurchaseOrderNumber As JalnoRen.SasControls.SUEntry
End Class
