<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApPoRenumber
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
        Dim AccountsPayable1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApPoRenumber))
        Dim AccountsPayable2 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpNew = New System.Windows.Forms.GroupBox
        Me.txtCorrectStartingPurchaseOrderNumber = New JalnoRen.SasControls.SUEntry
        Me.txtCorrectEndingPurchaseOrderNumber = New JalnoRen.SasControls.SUEntry
        Me.grpOld = New System.Windows.Forms.GroupBox
        Me.txtPurchaseOrderNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEndingPurchaseOrderNumber = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.grpNew.SuspendLayout()
        Me.grpOld.SuspendLayout()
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
        'panInner
        '
        Me.panInner.AutoSize = True
        Me.panInner.Controls.Add(Me.grpNew)
        Me.panInner.Controls.Add(Me.grpOld)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(466, 251)
        Me.panInner.TabIndex = 18
        '
        'grpNew
        '
        Me.grpNew.Controls.Add(Me.txtCorrectStartingPurchaseOrderNumber)
        Me.grpNew.Controls.Add(Me.txtCorrectEndingPurchaseOrderNumber)
        Me.grpNew.Location = New System.Drawing.Point(23, 128)
        Me.grpNew.Name = "grpNew"
        Me.grpNew.Size = New System.Drawing.Size(408, 100)
        Me.grpNew.TabIndex = 1
        Me.grpNew.TabStop = False
        Me.grpNew.Text = "Correct Purchase Order Information"
        '
        'txtCorrectStartingPurchaseOrderNumber
        '
        Me.txtCorrectStartingPurchaseOrderNumber.AllowLookUpNotFound = True
        Me.txtCorrectStartingPurchaseOrderNumber.DataFieldName = NortaNix.SU.Fields.tracc_purchase_order_number
        Me.txtCorrectStartingPurchaseOrderNumber.DataTableName = NortaNix.SU.Tables.tracc
        Me.txtCorrectStartingPurchaseOrderNumber.IgnoreEdit = True
        Me.txtCorrectStartingPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCorrectStartingPurchaseOrderNumber.LabelText = "Starting Purchase Order Number"
        Me.txtCorrectStartingPurchaseOrderNumber.Location = New System.Drawing.Point(16, 29)
        Me.txtCorrectStartingPurchaseOrderNumber.MaxLength = 15
        Me.txtCorrectStartingPurchaseOrderNumber.Name = "txtCorrectStartingPurchaseOrderNumber"
        Me.txtCorrectStartingPurchaseOrderNumber.PrimaryKeyValue = CType(resources.GetObject("txtCorrectStartingPurchaseOrderNumber.PrimaryKeyValue"), Object)
        Me.txtCorrectStartingPurchaseOrderNumber.Required = True
        Me.txtCorrectStartingPurchaseOrderNumber.RequiresAdditionalValidation = True
        Me.txtCorrectStartingPurchaseOrderNumber.SasForm = Me
        Me.txtCorrectStartingPurchaseOrderNumber.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtCorrectStartingPurchaseOrderNumber.SearchPerform = False
        Me.txtCorrectStartingPurchaseOrderNumber.Size = New System.Drawing.Size(380, 22)
        Me.txtCorrectStartingPurchaseOrderNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCorrectStartingPurchaseOrderNumber.TabIndex = 0
        Me.txtCorrectStartingPurchaseOrderNumber.Tag = "CorrectStartingPurchaseOrder"
        Me.txtCorrectStartingPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtCorrectEndingPurchaseOrderNumber
        '
        Me.txtCorrectEndingPurchaseOrderNumber.Enabled = False
        Me.txtCorrectEndingPurchaseOrderNumber.IgnoreEdit = True
        Me.txtCorrectEndingPurchaseOrderNumber.IgnoreValidate = True
        Me.txtCorrectEndingPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCorrectEndingPurchaseOrderNumber.LabelText = "Ending Purchase Order Number"
        Me.txtCorrectEndingPurchaseOrderNumber.Location = New System.Drawing.Point(16, 51)
        Me.txtCorrectEndingPurchaseOrderNumber.MaxLength = 15
        Me.txtCorrectEndingPurchaseOrderNumber.Name = "txtCorrectEndingPurchaseOrderNumber"
        Me.txtCorrectEndingPurchaseOrderNumber.PrimaryKeyValue = CType(resources.GetObject("txtCorrectEndingPurchaseOrderNumber.PrimaryKeyValue"), Object)
        Me.txtCorrectEndingPurchaseOrderNumber.SasForm = Me
        Me.txtCorrectEndingPurchaseOrderNumber.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtCorrectEndingPurchaseOrderNumber.Size = New System.Drawing.Size(380, 22)
        Me.txtCorrectEndingPurchaseOrderNumber.TabIndex = 1
        Me.txtCorrectEndingPurchaseOrderNumber.Tag = "CorrectEndingPurchaseOrder"
        Me.txtCorrectEndingPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtCorrectEndingPurchaseOrderNumber.TextBoxReadOnly = True
        '
        'grpOld
        '
        Me.grpOld.Controls.Add(Me.txtPurchaseOrderNumber)
        Me.grpOld.Controls.Add(Me.txtEndingPurchaseOrderNumber)
        Me.grpOld.Location = New System.Drawing.Point(23, 22)
        Me.grpOld.Name = "grpOld"
        Me.grpOld.Size = New System.Drawing.Size(408, 100)
        Me.grpOld.TabIndex = 0
        Me.grpOld.TabStop = False
        Me.grpOld.Text = "Purchase Orders to Renumber"
        '
        'txtPurchaseOrderNumber
        '
        Me.txtPurchaseOrderNumber.DataFieldName = NortaNix.SU.Fields.tracc_purchase_order_key
        Me.txtPurchaseOrderNumber.DataTableName = NortaNix.SU.Tables.tracc
        Me.txtPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderNumber.LabelText = "Starting Purchase Order Number"
        Me.txtPurchaseOrderNumber.Location = New System.Drawing.Point(16, 31)
        Me.txtPurchaseOrderNumber.MaxLength = 15
        Me.txtPurchaseOrderNumber.Name = "txtPurchaseOrderNumber"
        Me.txtPurchaseOrderNumber.PrimaryKeyValue = CType(resources.GetObject("txtPurchaseOrderNumber.PrimaryKeyValue"), Object)
        Me.txtPurchaseOrderNumber.Required = True
        Me.txtPurchaseOrderNumber.RequiresAdditionalValidation = True
        Me.txtPurchaseOrderNumber.SasForm = Me
        Me.txtPurchaseOrderNumber.SearchAddButton = False
        Me.txtPurchaseOrderNumber.SearchEditButton = False
        Me.txtPurchaseOrderNumber.Size = New System.Drawing.Size(380, 22)
        Me.txtPurchaseOrderNumber.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderNumber.TabIndex = 0
        Me.txtPurchaseOrderNumber.Tag = "Starting"
        Me.txtPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtEndingPurchaseOrderNumber
        '
        Me.txtEndingPurchaseOrderNumber.DataFieldName = NortaNix.SU.Fields.tracc_purchase_order_key
        Me.txtEndingPurchaseOrderNumber.DataTableName = NortaNix.SU.Tables.tracc
        Me.txtEndingPurchaseOrderNumber.IgnoreEdit = True
        Me.txtEndingPurchaseOrderNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingPurchaseOrderNumber.LabelText = "Ending Purchase Order Number"
        Me.txtEndingPurchaseOrderNumber.Location = New System.Drawing.Point(16, 53)
        Me.txtEndingPurchaseOrderNumber.MaxLength = 15
        Me.txtEndingPurchaseOrderNumber.Name = "txtEndingPurchaseOrderNumber"
        Me.txtEndingPurchaseOrderNumber.PrimaryKeyValue = CType(resources.GetObject("txtEndingPurchaseOrderNumber.PrimaryKeyValue"), Object)
        Me.txtEndingPurchaseOrderNumber.Required = True
        Me.txtEndingPurchaseOrderNumber.RequiresAdditionalValidation = True
        Me.txtEndingPurchaseOrderNumber.SasForm = Me
        Me.txtEndingPurchaseOrderNumber.SearchAddButton = False
        Me.txtEndingPurchaseOrderNumber.SearchEditButton = False
        Me.txtEndingPurchaseOrderNumber.Size = New System.Drawing.Size(380, 22)
        Me.txtEndingPurchaseOrderNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEndingPurchaseOrderNumber.TabIndex = 1
        Me.txtEndingPurchaseOrderNumber.Tag = "Ending"
        Me.txtEndingPurchaseOrderNumber.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'frmApPoRenumber
        '
        Me.BusLayer = AccountsPayable2
        Me.ClientSize = New System.Drawing.Size(466, 321)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.tracc_description
        Me.IdFieldName = NortaNix.SU.Fields.tracc_purchase_order_number
        Me.KeyFieldName = NortaNix.SU.Fields.tracc_purchase_order_key
        Me.Name = "frmApPoRenumber"
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Purchase Order Search"
        Me.ShowRepeatBar = False
        Me.Text = "Renumber Purchase Orders"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpNew.ResumeLayout(False)
        Me.grpOld.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grpOld As System.Windows.Forms.GroupBox
    Friend WithEvents grpNew As System.Windows.Forms.GroupBox
    Friend WithEvents txtPurchaseOrderNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingPurchaseOrderNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCorrectStartingPurchaseOrderNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCorrectEndingPurchaseOrderNumber As JalnoRen.SasControls.SUEntry
End Class
