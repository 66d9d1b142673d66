<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApInvoicesVoid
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
        Dim busApInvoices As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInvoicesVoid))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtVoidDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtVoidMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtInvoiceNumber = New JalnoRen.SasControls.SUEntry
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.grpCheck = New System.Windows.Forms.GroupBox
        Me.txtRemaining = New JalnoRen.SasControls.SUEntry
        Me.txtExpensed = New JalnoRen.SasControls.SUEntry
        Me.txtPaidAmount = New JalnoRen.SasControls.SUEntry
        Me.grpInvoiceInfo = New System.Windows.Forms.GroupBox
        Me.txtVendor1099Amount = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderKey = New JalnoRen.SasControls.SUEntry
        Me.txtInvoiceDescription = New JalnoRen.SasControls.SUEntry
        Me.txtInvoiceAmount = New JalnoRen.SasControls.SUEntry
        Me.txtDueDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtInvoiceDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkRestorePO = New JalnoRen.SasControls.SuCheckBox
        Me.panInner.SuspendLayout()
        Me.grpCheck.SuspendLayout()
        Me.grpInvoiceInfo.SuspendLayout()
        CType(Me.chkRestorePO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = busApInvoices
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
        Me.panInner.Controls.Add(Me.txtVoidDate)
        Me.panInner.Controls.Add(Me.txtVoidMonth)
        Me.panInner.Controls.Add(Me.txtInvoiceNumber)
        Me.panInner.Controls.Add(Me.txtVendorKey)
        Me.panInner.Controls.Add(Me.grpCheck)
        Me.panInner.Controls.Add(Me.grpInvoiceInfo)
        Me.panInner.Controls.Add(Me.chkRestorePO)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(746, 333)
        Me.panInner.TabIndex = 0
        '
        'txtVoidDate
        '
        Me.txtVoidDate.DataFieldName = NortaNix.SU.Fields.VoidDate
        Me.txtVoidDate.DataTableName = NortaNix.SU.Tables.APInvoicesVoid
        Me.txtVoidDate.FieldSequence = CType(6, Short)
        Me.txtVoidDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVoidDate.LabelText = "Void Date"
        Me.txtVoidDate.Location = New System.Drawing.Point(21, 86)
        Me.txtVoidDate.Name = "txtVoidDate"
        Me.txtVoidDate.PrimaryKeyValue = Nothing
        Me.txtVoidDate.Required = True
        Me.txtVoidDate.SasForm = Me
        Me.txtVoidDate.Size = New System.Drawing.Size(241, 23)
        Me.txtVoidDate.SuDataControl = Me.dcMainDataControl
        Me.txtVoidDate.TabIndex = 3
        Me.txtVoidDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVoidDate.ValidationMessageReference = Nothing
        '
        'txtVoidMonth
        '
        Me.txtVoidMonth.DataFieldName = NortaNix.SU.Fields.VoidProcessingMonth
        Me.txtVoidMonth.DataTableName = NortaNix.SU.Tables.APInvoicesVoid
        Me.txtVoidMonth.EditType = JalnoRen.SasControls.EditTypes.FiscalMonth
        Me.txtVoidMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVoidMonth.LabelText = "Void Month"
        Me.txtVoidMonth.Location = New System.Drawing.Point(21, 109)
        Me.txtVoidMonth.Name = "txtVoidMonth"
        Me.txtVoidMonth.PrimaryKeyValue = resources.GetObject("txtVoidMonth.PrimaryKeyValue")
        Me.txtVoidMonth.Required = True
        Me.txtVoidMonth.SasForm = Me
        Me.txtVoidMonth.Size = New System.Drawing.Size(241, 23)
        Me.txtVoidMonth.SuDataControl = Me.dcMainDataControl
        Me.txtVoidMonth.TabIndex = 4
        Me.txtVoidMonth.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVoidMonth.ValidationMessageReference = Nothing
        '
        'txtInvoiceNumber
        '
        Me.txtInvoiceNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtInvoiceNumber.CompositeKey = True
        Me.txtInvoiceNumber.DataFieldName = NortaNix.SU.Fields.VendorInvoiceKey
        Me.txtInvoiceNumber.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtInvoiceNumber.FieldSequence = CType(3, Short)
        Me.txtInvoiceNumber.IDColumn = True
        Me.txtInvoiceNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceNumber.LabelText = "Invoice Number"
        Me.txtInvoiceNumber.Location = New System.Drawing.Point(21, 39)
        Me.txtInvoiceNumber.MaxLength = 15
        Me.txtInvoiceNumber.Name = "txtInvoiceNumber"
        Me.txtInvoiceNumber.PrimaryKeyValue = resources.GetObject("txtInvoiceNumber.PrimaryKeyValue")
        Me.txtInvoiceNumber.SasForm = Me
        Me.txtInvoiceNumber.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtInvoiceNumber.SearchPerform = False
        Me.txtInvoiceNumber.Size = New System.Drawing.Size(345, 24)
        Me.txtInvoiceNumber.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceNumber.TabIndex = 1
        Me.txtInvoiceNumber.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtInvoiceNumber.ValidationMessageReference = Nothing
        '
        'txtVendorKey
        '
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.CompositeKey = True
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.VendorKey
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.TextBox
        Me.txtVendorKey.FieldSequence = CType(2, Short)
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(21, 15)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.PrimaryKeyValue = resources.GetObject("txtVendorKey.PrimaryKeyValue")
        Me.txtVendorKey.RequiresAdditionalValidation = True
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(292, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 0
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVendorKey.txtEntryValue = resources.GetObject("txtVendorKey.txtEntryValue")
        '
        'grpCheck
        '
        Me.grpCheck.Controls.Add(Me.txtRemaining)
        Me.grpCheck.Controls.Add(Me.txtExpensed)
        Me.grpCheck.Controls.Add(Me.txtPaidAmount)
        Me.grpCheck.Location = New System.Drawing.Point(376, 220)
        Me.grpCheck.Name = "grpCheck"
        Me.grpCheck.Size = New System.Drawing.Size(344, 101)
        Me.grpCheck.TabIndex = 6
        Me.grpCheck.TabStop = False
        '
        'txtRemaining
        '
        Me.txtRemaining.DataFieldName = NortaNix.SU.Fields.RemainingAmount
        Me.txtRemaining.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtRemaining.Editable = False
        Me.txtRemaining.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtRemaining.Enabled = False
        Me.txtRemaining.FieldSequence = CType(4, Short)
        Me.txtRemaining.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRemaining.LabelText = "Remaining Amount"
        Me.txtRemaining.Location = New System.Drawing.Point(19, 63)
        Me.txtRemaining.MaxLength = 14
        Me.txtRemaining.Name = "txtRemaining"
        Me.txtRemaining.PrimaryKeyValue = resources.GetObject("txtRemaining.PrimaryKeyValue")
        Me.txtRemaining.SasForm = Me
        Me.txtRemaining.SearchImage = JalnoRen.SasControls.SearchImages.Calendar
        Me.txtRemaining.Size = New System.Drawing.Size(271, 22)
        Me.txtRemaining.SuDataControl = Me.dcMainDataControl
        Me.txtRemaining.TabIndex = 2
        Me.txtRemaining.TabStop = False
        Me.txtRemaining.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtRemaining.TextBoxReadOnly = True
        Me.txtRemaining.ValidationMessageReference = Nothing
        '
        'txtExpensed
        '
        Me.txtExpensed.DataFieldName = NortaNix.SU.Fields.ExpensedAmount
        Me.txtExpensed.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtExpensed.Editable = False
        Me.txtExpensed.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtExpensed.Enabled = False
        Me.txtExpensed.FieldSequence = CType(4, Short)
        Me.txtExpensed.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExpensed.LabelText = "Expensed Amount"
        Me.txtExpensed.Location = New System.Drawing.Point(19, 41)
        Me.txtExpensed.MaxLength = 14
        Me.txtExpensed.Name = "txtExpensed"
        Me.txtExpensed.PrimaryKeyValue = resources.GetObject("txtExpensed.PrimaryKeyValue")
        Me.txtExpensed.SasForm = Me
        Me.txtExpensed.SearchImage = JalnoRen.SasControls.SearchImages.Calendar
        Me.txtExpensed.Size = New System.Drawing.Size(271, 22)
        Me.txtExpensed.SuDataControl = Me.dcMainDataControl
        Me.txtExpensed.TabIndex = 1
        Me.txtExpensed.TabStop = False
        Me.txtExpensed.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtExpensed.TextBoxReadOnly = True
        Me.txtExpensed.ValidationMessageReference = Nothing
        '
        'txtPaidAmount
        '
        Me.txtPaidAmount.DataFieldName = NortaNix.SU.Fields.PaidAmount
        Me.txtPaidAmount.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtPaidAmount.Editable = False
        Me.txtPaidAmount.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtPaidAmount.Enabled = False
        Me.txtPaidAmount.FieldSequence = CType(4, Short)
        Me.txtPaidAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPaidAmount.LabelText = "Paid Amount"
        Me.txtPaidAmount.Location = New System.Drawing.Point(19, 19)
        Me.txtPaidAmount.MaxLength = 14
        Me.txtPaidAmount.Name = "txtPaidAmount"
        Me.txtPaidAmount.PrimaryKeyValue = resources.GetObject("txtPaidAmount.PrimaryKeyValue")
        Me.txtPaidAmount.SasForm = Me
        Me.txtPaidAmount.SearchImage = JalnoRen.SasControls.SearchImages.Calendar
        Me.txtPaidAmount.Size = New System.Drawing.Size(271, 22)
        Me.txtPaidAmount.SuDataControl = Me.dcMainDataControl
        Me.txtPaidAmount.TabIndex = 0
        Me.txtPaidAmount.TabStop = False
        Me.txtPaidAmount.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtPaidAmount.TextBoxReadOnly = True
        Me.txtPaidAmount.ValidationMessageReference = Nothing
        '
        'grpInvoiceInfo
        '
        Me.grpInvoiceInfo.Controls.Add(Me.txtVendor1099Amount)
        Me.grpInvoiceInfo.Controls.Add(Me.txtPurchaseOrderKey)
        Me.grpInvoiceInfo.Controls.Add(Me.txtInvoiceDescription)
        Me.grpInvoiceInfo.Controls.Add(Me.txtInvoiceAmount)
        Me.grpInvoiceInfo.Controls.Add(Me.txtDueDate)
        Me.grpInvoiceInfo.Controls.Add(Me.txtInvoiceDate)
        Me.grpInvoiceInfo.Location = New System.Drawing.Point(376, 22)
        Me.grpInvoiceInfo.Name = "grpInvoiceInfo"
        Me.grpInvoiceInfo.Size = New System.Drawing.Size(344, 184)
        Me.grpInvoiceInfo.TabIndex = 5
        Me.grpInvoiceInfo.TabStop = False
        '
        'txtVendor1099Amount
        '
        Me.txtVendor1099Amount.DataFieldName = NortaNix.SU.Fields.InvoiceVendor1099Amount
        Me.txtVendor1099Amount.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtVendor1099Amount.Editable = False
        Me.txtVendor1099Amount.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtVendor1099Amount.Enabled = False
        Me.txtVendor1099Amount.FieldSequence = CType(4, Short)
        Me.txtVendor1099Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendor1099Amount.LabelText = "Vendor 1099 Amount"
        Me.txtVendor1099Amount.Location = New System.Drawing.Point(19, 87)
        Me.txtVendor1099Amount.MaxLength = 14
        Me.txtVendor1099Amount.Name = "txtVendor1099Amount"
        Me.txtVendor1099Amount.PrimaryKeyValue = resources.GetObject("txtVendor1099Amount.PrimaryKeyValue")
        Me.txtVendor1099Amount.SasForm = Me
        Me.txtVendor1099Amount.SearchImage = JalnoRen.SasControls.SearchImages.Calendar
        Me.txtVendor1099Amount.Size = New System.Drawing.Size(271, 22)
        Me.txtVendor1099Amount.SuDataControl = Me.dcMainDataControl
        Me.txtVendor1099Amount.TabIndex = 3
        Me.txtVendor1099Amount.TabStop = False
        Me.txtVendor1099Amount.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtVendor1099Amount.TextBoxReadOnly = True
        Me.txtVendor1099Amount.ValidationMessageReference = Nothing
        '
        'txtPurchaseOrderKey
        '
        Me.txtPurchaseOrderKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPurchaseOrderKey.DataFieldName = NortaNix.SU.Fields.PurchaseOrderKey
        Me.txtPurchaseOrderKey.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtPurchaseOrderKey.Editable = False
        Me.txtPurchaseOrderKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderKey.LabelText = "Purchase Order Number"
        Me.txtPurchaseOrderKey.Location = New System.Drawing.Point(19, 149)
        Me.txtPurchaseOrderKey.MaxLength = 10
        Me.txtPurchaseOrderKey.Name = "txtPurchaseOrderKey"
        Me.txtPurchaseOrderKey.PrimaryKeyValue = resources.GetObject("txtPurchaseOrderKey.PrimaryKeyValue")
        Me.txtPurchaseOrderKey.SasForm = Me
        Me.txtPurchaseOrderKey.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtPurchaseOrderKey.Size = New System.Drawing.Size(323, 22)
        Me.txtPurchaseOrderKey.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderKey.TabIndex = 5
        Me.txtPurchaseOrderKey.TabStop = False
        Me.txtPurchaseOrderKey.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtPurchaseOrderKey.TextBoxReadOnly = True
        Me.txtPurchaseOrderKey.ValidationMessageReference = Nothing
        '
        'txtInvoiceDescription
        '
        Me.txtInvoiceDescription.DataFieldName = NortaNix.SU.Fields.InvoiceDescription
        Me.txtInvoiceDescription.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtInvoiceDescription.Editable = False
        Me.txtInvoiceDescription.Enabled = False
        Me.txtInvoiceDescription.FieldSequence = CType(7, Short)
        Me.txtInvoiceDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDescription.LabelPosition = JalnoRen.SasControls.LabelPositions.AboveLeft
        Me.txtInvoiceDescription.LabelText = "Invoice Description"
        Me.txtInvoiceDescription.Location = New System.Drawing.Point(19, 109)
        Me.txtInvoiceDescription.MaxLength = 1000
        Me.txtInvoiceDescription.Name = "txtInvoiceDescription"
        Me.txtInvoiceDescription.PrimaryKeyValue = Nothing
        Me.txtInvoiceDescription.SasForm = Me
        Me.txtInvoiceDescription.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtInvoiceDescription.Size = New System.Drawing.Size(278, 40)
        Me.txtInvoiceDescription.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceDescription.TabIndex = 4
        Me.txtInvoiceDescription.TabStop = False
        Me.txtInvoiceDescription.TextBoxLocation = New System.Drawing.Point(0, 18)
        Me.txtInvoiceDescription.TextBoxReadOnly = True
        Me.txtInvoiceDescription.ValidationMessageReference = Nothing
        '
        'txtInvoiceAmount
        '
        Me.txtInvoiceAmount.DataFieldName = NortaNix.SU.Fields.InvoiceTotalAmount
        Me.txtInvoiceAmount.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtInvoiceAmount.Editable = False
        Me.txtInvoiceAmount.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtInvoiceAmount.Enabled = False
        Me.txtInvoiceAmount.FieldSequence = CType(4, Short)
        Me.txtInvoiceAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceAmount.LabelText = "Invoice Amount"
        Me.txtInvoiceAmount.Location = New System.Drawing.Point(19, 19)
        Me.txtInvoiceAmount.MaxLength = 14
        Me.txtInvoiceAmount.Name = "txtInvoiceAmount"
        Me.txtInvoiceAmount.PrimaryKeyValue = resources.GetObject("txtInvoiceAmount.PrimaryKeyValue")
        Me.txtInvoiceAmount.SasForm = Me
        Me.txtInvoiceAmount.SearchImage = JalnoRen.SasControls.SearchImages.Calendar
        Me.txtInvoiceAmount.Size = New System.Drawing.Size(271, 22)
        Me.txtInvoiceAmount.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceAmount.TabIndex = 0
        Me.txtInvoiceAmount.TabStop = False
        Me.txtInvoiceAmount.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtInvoiceAmount.TextBoxReadOnly = True
        Me.txtInvoiceAmount.ValidationMessageReference = Nothing
        '
        'txtDueDate
        '
        Me.txtDueDate.DataFieldName = NortaNix.SU.Fields.PayByDate
        Me.txtDueDate.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtDueDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDueDate.Editable = False
        Me.txtDueDate.Enabled = False
        Me.txtDueDate.FieldSequence = CType(6, Short)
        Me.txtDueDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDueDate.LabelText = "Due Date"
        Me.txtDueDate.Location = New System.Drawing.Point(19, 64)
        Me.txtDueDate.Name = "txtDueDate"
        Me.txtDueDate.PrimaryKeyValue = Nothing
        Me.txtDueDate.SasForm = Me
        Me.txtDueDate.Size = New System.Drawing.Size(225, 23)
        Me.txtDueDate.SuDataControl = Me.dcMainDataControl
        Me.txtDueDate.TabIndex = 2
        Me.txtDueDate.TabStop = False
        Me.txtDueDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtDueDate.TextBoxReadOnly = True
        Me.txtDueDate.ValidationMessageReference = Nothing
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.DataFieldName = NortaNix.SU.Fields.InvoiceDate
        Me.txtInvoiceDate.DataTableName = NortaNix.SU.Tables.APInvoices
        Me.txtInvoiceDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtInvoiceDate.Editable = False
        Me.txtInvoiceDate.Enabled = False
        Me.txtInvoiceDate.FieldSequence = CType(5, Short)
        Me.txtInvoiceDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDate.LabelText = "Invoice Date"
        Me.txtInvoiceDate.Location = New System.Drawing.Point(19, 41)
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.PrimaryKeyValue = Nothing
        Me.txtInvoiceDate.SasForm = Me
        Me.txtInvoiceDate.Size = New System.Drawing.Size(225, 23)
        Me.txtInvoiceDate.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceDate.TabIndex = 1
        Me.txtInvoiceDate.TabStop = False
        Me.txtInvoiceDate.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtInvoiceDate.TextBoxReadOnly = True
        Me.txtInvoiceDate.ValidationMessageReference = Nothing
        '
        'chkRestorePO
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkRestorePO.Appearance = Appearance3
        Me.chkRestorePO.Editable = False
        Me.chkRestorePO.FieldSequence = CType(1, Short)
        Me.chkRestorePO.Location = New System.Drawing.Point(21, 63)
        Me.chkRestorePO.Name = "chkRestorePO"
        Me.chkRestorePO.Required = False
        Me.chkRestorePO.Size = New System.Drawing.Size(144, 22)
        Me.chkRestorePO.SuDataControl = Me.dcMainDataControl
        Me.chkRestorePO.TabIndex = 2
        Me.chkRestorePO.Text = "Restore Purchase Order"
        '
        'frmApInvoicesVoid
        '
        Me.BusLayer = busApInvoices
        Me.ClientSize = New System.Drawing.Size(746, 403)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.InvoiceDescription
        Me.KeyFieldName = NortaNix.SU.Fields.VendorInvoiceID
        Me.Name = "frmApInvoicesVoid"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.APInvoicesVoid
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.APInvoicesVoid
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Invoice Search"
        Me.ShowRepeatBar = False
        Me.Text = "Void Invoices"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpCheck.ResumeLayout(False)
        Me.grpInvoiceInfo.ResumeLayout(False)
        CType(Me.chkRestorePO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grpInvoiceInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtVendor1099Amount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPurchaseOrderKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInvoiceDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInvoiceAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDueDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtInvoiceDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkRestorePO As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpCheck As System.Windows.Forms.GroupBox
    Friend WithEvents txtRemaining As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtExpensed As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPaidAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVoidMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtVoidDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtInvoiceNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
End Class
