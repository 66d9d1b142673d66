<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApInvoiceBatch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInvoiceBatch))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.txtVerificationDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtApprovalDate = New JalnoRen.SasControls.SuDateEntry
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpCreditCardVendor = New System.Windows.Forms.GroupBox
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.panPrepaid = New System.Windows.Forms.Panel
        Me.txtCheckTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.panPrepaidCheck = New System.Windows.Forms.Panel
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.grpVoucher = New System.Windows.Forms.GroupBox
        Me.chkRecurring = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.grpCreditCardVendor.SuspendLayout()
        Me.panPrepaid.SuspendLayout()
        Me.panPrepaidCheck.SuspendLayout()
        Me.grpVoucher.SuspendLayout()
        CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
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
        '
        'txtVerificationDate
        '
        Me.txtVerificationDate.DataFieldName = NortaNix.SU.Fields.VerificationDate
        Me.txtVerificationDate.DataTableName = NortaNix.SU.Tables.Invoices
        Me.txtVerificationDate.DoDefault = False
        Me.txtVerificationDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVerificationDate.LabelText = "Verification Date"
        Me.txtVerificationDate.Location = New System.Drawing.Point(15, 28)
        Me.txtVerificationDate.Name = "txtVerificationDate"
        Me.txtVerificationDate.SasForm = Me
        Me.txtVerificationDate.Size = New System.Drawing.Size(216, 23)
        Me.txtVerificationDate.SuDataControl = Me.dcMainDataControl
        Me.txtVerificationDate.TabIndex = 0
        Me.txtVerificationDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtVerificationDate.ValidationMessageReference = Nothing
        '
        'txtApprovalDate
        '
        Me.txtApprovalDate.DataFieldName = NortaNix.SU.Fields.ApprovalDate
        Me.txtApprovalDate.DataTableName = NortaNix.SU.Tables.Invoices
        Me.txtApprovalDate.DoDefault = False
        Me.txtApprovalDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalDate.LabelText = "Approval Date"
        Me.txtApprovalDate.Location = New System.Drawing.Point(15, 51)
        Me.txtApprovalDate.Name = "txtApprovalDate"
        Me.txtApprovalDate.SasForm = Me
        Me.txtApprovalDate.Size = New System.Drawing.Size(216, 23)
        Me.txtApprovalDate.SuDataControl = Me.dcMainDataControl
        Me.txtApprovalDate.TabIndex = 1
        Me.txtApprovalDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtApprovalDate.ValidationMessageReference = Nothing
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grpCreditCardVendor)
        Me.panInner.Controls.Add(Me.grpVoucher)
        Me.panInner.Controls.Add(Me.chkRecurring)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(628, 243)
        Me.panInner.TabIndex = 0
        '
        'grpCreditCardVendor
        '
        Me.grpCreditCardVendor.Controls.Add(Me.txtVendorKey)
        Me.grpCreditCardVendor.Controls.Add(Me.panPrepaid)
        Me.grpCreditCardVendor.Location = New System.Drawing.Point(300, 90)
        Me.grpCreditCardVendor.Name = "grpCreditCardVendor"
        Me.grpCreditCardVendor.Size = New System.Drawing.Size(298, 142)
        Me.grpCreditCardVendor.TabIndex = 4
        Me.grpCreditCardVendor.TabStop = False
        Me.grpCreditCardVendor.Text = "Credit Card Payment Batch"
        '
        'txtVendorKey
        '
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.EntityKey
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.Invoices
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.LookUpNoNegatives
        Me.txtVendorKey.FieldSequence = CType(2, Short)
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Credit Card Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(14, 19)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(277, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 0
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), Object)
        '
        'panPrepaid
        '
        Me.panPrepaid.Controls.Add(Me.txtCheckTypeLkUpKey)
        Me.panPrepaid.Controls.Add(Me.panPrepaidCheck)
        Me.panPrepaid.Location = New System.Drawing.Point(14, 43)
        Me.panPrepaid.Name = "panPrepaid"
        Me.panPrepaid.Size = New System.Drawing.Size(280, 95)
        Me.panPrepaid.TabIndex = 1
        '
        'txtCheckTypeLkUpKey
        '
        Me.txtCheckTypeLkUpKey.CompositeKey = True
        Me.txtCheckTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.CheckTypeLkUpKey
        Me.txtCheckTypeLkUpKey.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtCheckTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckTypeLkUpKey.LabelText = "Check Type"
        Me.txtCheckTypeLkUpKey.Location = New System.Drawing.Point(0, 0)
        Me.txtCheckTypeLkUpKey.MaxLength = 0
        Me.txtCheckTypeLkUpKey.Name = "txtCheckTypeLkUpKey"
        Me.txtCheckTypeLkUpKey.Required = True
        Me.txtCheckTypeLkUpKey.SasForm = Me
        Me.txtCheckTypeLkUpKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckTypeLkUpKey.TabIndex = 0
        Me.txtCheckTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtCheckTypeLkUpKey.txtEntryValue"), Object)
        '
        'panPrepaidCheck
        '
        Me.panPrepaidCheck.Controls.Add(Me.txtCheckingAccountKey)
        Me.panPrepaidCheck.Controls.Add(Me.txtCheckDate)
        Me.panPrepaidCheck.Controls.Add(Me.txtCheckNumber)
        Me.panPrepaidCheck.Location = New System.Drawing.Point(0, 24)
        Me.panPrepaidCheck.Name = "panPrepaidCheck"
        Me.panPrepaidCheck.Size = New System.Drawing.Size(280, 70)
        Me.panPrepaidCheck.TabIndex = 0
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtCheckingAccountKey.FieldSequence = CType(11, Short)
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.RequiresAdditionalValidation = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 0
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtCheckDate
        '
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.OnBankStatement
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtCheckDate.FieldSequence = CType(13, Short)
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(0, 46)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.RequiresAdditionalValidation = True
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(226, 23)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 2
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.AllowComma = False
        Me.txtCheckNumber.AllowDecimals = False
        Me.txtCheckNumber.AllowLookUpNotFound = True
        Me.txtCheckNumber.AllowNegatives = False
        Me.txtCheckNumber.AllowZeros = False
        Me.txtCheckNumber.CompositeKey = True
        Me.txtCheckNumber.DataFieldName = NortaNix.SU.Fields.CheckNumber
        Me.txtCheckNumber.DataTableName = NortaNix.SU.Tables.Transactions
        Me.txtCheckNumber.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtCheckNumber.FieldSequence = CType(12, Short)
        Me.txtCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNumber.LabelText = "Check Number"
        Me.txtCheckNumber.Location = New System.Drawing.Point(0, 24)
        Me.txtCheckNumber.MaxLength = 10
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.RequiresAdditionalValidation = True
        Me.txtCheckNumber.SasForm = Me
        Me.txtCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.[Nothing]
        Me.txtCheckNumber.Size = New System.Drawing.Size(226, 22)
        Me.txtCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCheckNumber.TabIndex = 1
        Me.txtCheckNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grpVoucher
        '
        Me.grpVoucher.Controls.Add(Me.txtApprovalDate)
        Me.grpVoucher.Controls.Add(Me.txtVerificationDate)
        Me.grpVoucher.Location = New System.Drawing.Point(12, 90)
        Me.grpVoucher.Name = "grpVoucher"
        Me.grpVoucher.Size = New System.Drawing.Size(254, 90)
        Me.grpVoucher.TabIndex = 3
        Me.grpVoucher.TabStop = False
        Me.grpVoucher.Text = "Voucher Jacket Information (for Prepaid Checks)"
        '
        'chkRecurring
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkRecurring.Appearance = Appearance1
        Me.chkRecurring.DataFieldName = NortaNix.SU.Fields.RecurringEntryInd
        Me.chkRecurring.DataTableName = NortaNix.SU.Tables.Batches
        Me.chkRecurring.Location = New System.Drawing.Point(27, 63)
        Me.chkRecurring.Name = "chkRecurring"
        Me.chkRecurring.Size = New System.Drawing.Size(120, 20)
        Me.chkRecurring.SuDataControl = Me.dcMainDataControl
        Me.chkRecurring.TabIndex = 2
        Me.chkRecurring.Text = "Recurring Entries"
        Me.chkRecurring.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.ReportingPeriod
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.Month
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(27, 40)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(204, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BatchDescription
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtBatchDescription.DefaultText = "Invoices"
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(27, 18)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(566, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'frmApInvoiceBatch
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.AccountsPayableInvoiceBatch
        Me.ClientSize = New System.Drawing.Size(628, 313)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.BatchDescription
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmApInvoiceBatch"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Batches
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Batches
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Invoice Batch Search"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "_none"), New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", NortaNix.SU.LookUpValues.BatchTypes.None), New System.Data.SqlClient.SqlParameter("@Posted", False)}
        Me.ShowRepeatBar = False
        Me.Text = "Invoice Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpCreditCardVendor.ResumeLayout(False)
        Me.panPrepaid.ResumeLayout(False)
        Me.panPrepaidCheck.ResumeLayout(False)
        Me.grpVoucher.ResumeLayout(False)
        CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkRecurring As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpVoucher As System.Windows.Forms.GroupBox
    Friend WithEvents txtVerificationDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtApprovalDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents grpCreditCardVendor As System.Windows.Forms.GroupBox
    Friend WithEvents panPrepaid As System.Windows.Forms.Panel
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panPrepaidCheck As System.Windows.Forms.Panel
    Friend WithEvents txtCheckTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
End Class
