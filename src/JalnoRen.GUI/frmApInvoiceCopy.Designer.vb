<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApInvoiceCopy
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInvoiceCopy))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtNewInvoiceNumber = New JalnoRen.SasControls.SUEntry
        Me.txtOldInvoiceNumber = New JalnoRen.SasControls.SUEntry
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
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
        Me.panInner.Controls.Add(Me.txtNewInvoiceNumber)
        Me.panInner.Controls.Add(Me.txtOldInvoiceNumber)
        Me.panInner.Controls.Add(Me.txtVendorKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(498, 133)
        Me.panInner.TabIndex = 0
        '
        'txtNewInvoiceNumber
        '
        Me.txtNewInvoiceNumber.DataFieldName = NortaNix.SU.Fields.NEW_INVOICE_NUM
        Me.txtNewInvoiceNumber.DataTableName = NortaNix.SU.Tables.AP_OPEN
        Me.txtNewInvoiceNumber.FieldSequence = 3
        Me.txtNewInvoiceNumber.IgnoreEdit = True
        Me.txtNewInvoiceNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewInvoiceNumber.LabelText = "New Invoice Number"
        Me.txtNewInvoiceNumber.Location = New System.Drawing.Point(24, 68)
        Me.txtNewInvoiceNumber.MaxLength = 15
        Me.txtNewInvoiceNumber.Name = "txtNewInvoiceNumber"
        Me.txtNewInvoiceNumber.RequiresAdditionalValidation = True
        Me.txtNewInvoiceNumber.SasForm = Me
        Me.txtNewInvoiceNumber.SearchImage = JalnoRen.SasControls.SearchImages.Numbers
        Me.txtNewInvoiceNumber.Size = New System.Drawing.Size(345, 22)
        Me.txtNewInvoiceNumber.SuDataControl = Me.dcMainDataControl
        Me.txtNewInvoiceNumber.TabIndex = 2
        Me.txtNewInvoiceNumber.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtNewInvoiceNumber.ValidationMessageReference = Nothing
        '
        'txtOldInvoiceNumber
        '
        Me.txtOldInvoiceNumber.CompositeKey = True
        Me.txtOldInvoiceNumber.DataFieldName = NortaNix.SU.Fields.INVOICE_NUM
        Me.txtOldInvoiceNumber.DataTableName = NortaNix.SU.Tables.AP_OPEN
        Me.txtOldInvoiceNumber.FieldSequence = 3
        Me.txtOldInvoiceNumber.IDColumn = True
        Me.txtOldInvoiceNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOldInvoiceNumber.LabelText = "Old Invoice Number"
        Me.txtOldInvoiceNumber.Location = New System.Drawing.Point(24, 46)
        Me.txtOldInvoiceNumber.MaxLength = 15
        Me.txtOldInvoiceNumber.Name = "txtOldInvoiceNumber"
        Me.txtOldInvoiceNumber.Required = True
        Me.txtOldInvoiceNumber.SasForm = Me
        Me.txtOldInvoiceNumber.SearchImage = JalnoRen.SasControls.SearchImages.Glass
        Me.txtOldInvoiceNumber.SearchPerform = False
        Me.txtOldInvoiceNumber.Size = New System.Drawing.Size(345, 22)
        Me.txtOldInvoiceNumber.SuDataControl = Me.dcMainDataControl
        Me.txtOldInvoiceNumber.TabIndex = 1
        Me.txtOldInvoiceNumber.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtOldInvoiceNumber.ValidationMessageReference = Nothing
        '
        'txtVendorKey
        '
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.CompositeKey = True
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.VENDOR_KEY
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.AP_OPEN
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtVendorKey.FieldSequence = 2
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(24, 22)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(292, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 0
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), Object)
        '
        'frmApInvoiceCopy
        '
        Me.ClientSize = New System.Drawing.Size(498, 203)
        Me.Controls.Add(Me.panInner)
        Me.FormType = NortaNix.SU.FormTypes.Maintenance
        Me.KeyFieldName = NortaNix.SU.Fields.INVOICE_NUM
        Me.Name = "frmApInvoiceCopy"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.GetVendorShortList
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GetOldInvoice
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.GetOldInvoice
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Old Invoice Number Search"
        Me.ShowRepeatBar = False
        Me.Text = "Copy Invoice"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtNewInvoiceNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOldInvoiceNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
End Class
