<CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApPurchaseOrderCopy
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
        Dim BusinessLayer As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApPurchaseOrderCopy))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtNewPurchaseOrderNumber = New JalnoRen.SasControls.SUEntry
        Me.txtOldPurchaseOrderNumber = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'SuDataControl
        '
        Me.dcMainDataControl.BusLayer = BusinessLayer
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
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtNewPurchaseOrderNumber)
        Me.panInner.Controls.Add(Me.txtOldPurchaseOrderNumber)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(453, 92)
        Me.panInner.TabIndex = 0
        '
        'txtNewPurchaseOrderNumber
        '
        Me.txtNewPurchaseOrderNumber.AllowLookUpNotFound = True
        Me.txtNewPurchaseOrderNumber.DataFieldName = NortaNix.SU.Fields.PurchaseOrderNumberNew
        Me.txtNewPurchaseOrderNumber.DataTableName = NortaNix.SU.Tables.ApPurchaseOrder
        Me.txtNewPurchaseOrderNumber.FieldSequence = CType(3, Short)
        Me.txtNewPurchaseOrderNumber.IgnoreEdit = True
        Me.txtNewPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewPurchaseOrderNumber.LabelText = "New Purchase Order Number"
        Me.txtNewPurchaseOrderNumber.Location = New System.Drawing.Point(12, 43)
        Me.txtNewPurchaseOrderNumber.MaxLength = 15
        Me.txtNewPurchaseOrderNumber.Name = "txtNewPurchaseOrderNumber"
        Me.txtNewPurchaseOrderNumber.PrimaryKeyValue = CType(resources.GetObject("txtNewPurchaseOrderNumber.PrimaryKeyValue"), Object)
        Me.txtNewPurchaseOrderNumber.RequiresAdditionalValidation = True
        Me.txtNewPurchaseOrderNumber.SasForm = Me
        Me.txtNewPurchaseOrderNumber.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtNewPurchaseOrderNumber.Size = New System.Drawing.Size(375, 22)
        Me.txtNewPurchaseOrderNumber.SuDataControl = Me.dcMainDataControl
        Me.txtNewPurchaseOrderNumber.TabIndex = 1
        Me.txtNewPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtNewPurchaseOrderNumber.ValidationMessageReference = Nothing
        '
        'txtOldPurchaseOrderNumber
        '
        Me.txtOldPurchaseOrderNumber.DataFieldName = NortaNix.SU.Fields.PurchaseOrderNumber
        Me.txtOldPurchaseOrderNumber.DataTableName = NortaNix.SU.Tables.ApPurchaseOrder
        Me.txtOldPurchaseOrderNumber.FieldSequence = CType(3, Short)
        Me.txtOldPurchaseOrderNumber.IDColumn = True
        Me.txtOldPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOldPurchaseOrderNumber.LabelText = "Old Purchase Order Number"
        Me.txtOldPurchaseOrderNumber.Location = New System.Drawing.Point(12, 21)
        Me.txtOldPurchaseOrderNumber.MaxLength = 15
        Me.txtOldPurchaseOrderNumber.Name = "txtOldPurchaseOrderNumber"
        Me.txtOldPurchaseOrderNumber.PrimaryKeyValue = CType(resources.GetObject("txtOldPurchaseOrderNumber.PrimaryKeyValue"), Object)
        Me.txtOldPurchaseOrderNumber.Required = True
        Me.txtOldPurchaseOrderNumber.SasForm = Me
        Me.txtOldPurchaseOrderNumber.SearchImage = JalnoRen.SasControls.SearchImages.Binocular
        Me.txtOldPurchaseOrderNumber.SearchPerform = False
        Me.txtOldPurchaseOrderNumber.Size = New System.Drawing.Size(375, 22)
        Me.txtOldPurchaseOrderNumber.SuDataControl = Me.dcMainDataControl
        Me.txtOldPurchaseOrderNumber.TabIndex = 0
        Me.txtOldPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtOldPurchaseOrderNumber.ValidationMessageReference = Nothing
        '
        'frmApPurchaseOrderCopy
        '
        Me.BusLayer = BusinessLayer
        Me.ClientSize = New System.Drawing.Size(453, 162)
        Me.Controls.Add(Me.panInner)
        Me.FormType = NortaNix.SU.FormTypes.Maintenance
        Me.KeyFieldName = NortaNix.SU.Fields.PurchaseOrderNumber
        Me.Name = "frmApPurchaseOrderCopy"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.CopyPurchaseOrderCombo
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.CopyPurchaseOrder
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.POCopy
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Old Purchase Order Number Search"
        Me.ShowRepeatBar = False
        Me.Text = "Copy Purchase Order"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtNewPurchaseOrderNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOldPurchaseOrderNumber As JalnoRen.SasControls.SUEntry

End Class
