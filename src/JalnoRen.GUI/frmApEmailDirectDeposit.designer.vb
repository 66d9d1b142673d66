<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApEmailDirectDeposit
    Inherits frmApMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApEmailDirectDeposit))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtEndingVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStartingVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SuComboEntry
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
        Me.panInner.Controls.Add(Me.txtEndingVendorKey)
        Me.panInner.Controls.Add(Me.txtStartingVendorKey)
        Me.panInner.Controls.Add(Me.txtCheckingAccountKey)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(632, 220)
        Me.panInner.TabIndex = 0
        '
        'txtEndingVendorKey
        '
        Me.txtEndingVendorKey.DataFieldName = NortaNix.SU.Fields.VendorKey
        Me.txtEndingVendorKey.EditType = JalnoRen.SasControls.EditTypes.Combo
        Me.txtEndingVendorKey.IgnoreComboLoad = True
        Me.txtEndingVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingVendorKey.LabelText = "Ending Vendor"
        Me.txtEndingVendorKey.Location = New System.Drawing.Point(22, 97)
        Me.txtEndingVendorKey.MaxLength = 10
        Me.txtEndingVendorKey.Name = "txtEndingVendorKey"
        Me.txtEndingVendorKey.SasForm = Me
        Me.txtEndingVendorKey.SearchAddButton = False
        Me.txtEndingVendorKey.SearchEditButton = False
        Me.txtEndingVendorKey.Size = New System.Drawing.Size(540, 24)
        Me.txtEndingVendorKey.TabIndex = 5
        Me.txtEndingVendorKey.Tag = ""
        Me.txtEndingVendorKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtEndingVendorKey.TextTrim = False
        Me.txtEndingVendorKey.txtEntryValue = CType(resources.GetObject("txtEndingVendorKey.txtEntryValue"), Object)
        '
        'txtStartingVendorKey
        '
        Me.txtStartingVendorKey.DataFieldName = NortaNix.SU.Fields.VendorKey
        Me.txtStartingVendorKey.EditType = JalnoRen.SasControls.EditTypes.Combo
        Me.txtStartingVendorKey.IgnoreComboLoad = True
        Me.txtStartingVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingVendorKey.LabelText = "Starting Vendor"
        Me.txtStartingVendorKey.Location = New System.Drawing.Point(22, 73)
        Me.txtStartingVendorKey.Name = "txtStartingVendorKey"
        Me.txtStartingVendorKey.SasForm = Me
        Me.txtStartingVendorKey.SearchAddButton = False
        Me.txtStartingVendorKey.SearchEditButton = False
        Me.txtStartingVendorKey.Size = New System.Drawing.Size(540, 24)
        Me.txtStartingVendorKey.TabIndex = 4
        Me.txtStartingVendorKey.Tag = ""
        Me.txtStartingVendorKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtStartingVendorKey.TextTrim = False
        Me.txtStartingVendorKey.txtEntryValue = CType(resources.GetObject("txtStartingVendorKey.txtEntryValue"), Object)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccount
        Me.txtCheckingAccountKey.FieldSequence = CType(11, Short)
        Me.txtCheckingAccountKey.IgnoreComboLoad = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(22, 49)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.SearchAddButton = False
        Me.txtCheckingAccountKey.SearchEditButton = False
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(287, 24)
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BatchDescription
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtBatchDescription.DefaultText = "Print Checks "
        Me.txtBatchDescription.IDColumn = True
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(22, 25)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(509, 24)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtBatchDescription.txtEntryValue = CType(resources.GetObject("txtBatchDescription.txtEntryValue"), Object)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'frmApEmailDirectDeposit
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.Checks
        Me.ClientSize = New System.Drawing.Size(632, 290)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.BatchDescription
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmApEmailDirectDeposit"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.BatchRecurringSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.BatchesSelect
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Checks Batch Search"
        Me.ShowRepeatBar = False
        Me.Text = "Email Direct Deposit Stubs"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEndingVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStartingVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
End Class
