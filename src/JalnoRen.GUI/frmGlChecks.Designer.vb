<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmGlChecks
    Inherits frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtClearedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtCheckAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEntityKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtVoidDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpPosted As System.Windows.Forms.GroupBox
    Friend WithEvents txtProcessingMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtJournalCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtReconcileBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlChecks))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtReplacedDate = New JalnoRen.SasControls.SuDateEntry
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.txtPrintStatusLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkPrepaid = New JalnoRen.SasControls.SuCheckBox
        Me.grpPosted = New System.Windows.Forms.GroupBox
        Me.txtReconcileBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.txtJournalCode = New JalnoRen.SasControls.SUEntry
        Me.txtProcessingMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtVoidDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtEntityKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckAmount = New JalnoRen.SasControls.SUEntry
        Me.txtClearedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkPrepaid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPosted.SuspendLayout()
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtReplacedDate)
        Me.panInner.Controls.Add(Me.cmdSearch)
        Me.panInner.Controls.Add(Me.txtPrintStatusLkUpKey)
        Me.panInner.Controls.Add(Me.chkPrepaid)
        Me.panInner.Controls.Add(Me.grpPosted)
        Me.panInner.Controls.Add(Me.txtCheckingAccountKey)
        Me.panInner.Controls.Add(Me.txtCheckTypeLkUpKey)
        Me.panInner.Controls.Add(Me.txtComment)
        Me.panInner.Controls.Add(Me.txtVoidDate)
        Me.panInner.Controls.Add(Me.txtEntityKey)
        Me.panInner.Controls.Add(Me.txtCheckAmount)
        Me.panInner.Controls.Add(Me.txtClearedDate)
        Me.panInner.Controls.Add(Me.txtCheckDate)
        Me.panInner.Controls.Add(Me.txtCheckNumber)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 375)
        Me.panInner.TabIndex = 0
        '
        'txtReplacedDate
        '
        Me.txtReplacedDate.DataFieldName = NortaNix.SU.Fields.ReplacedDate
        Me.txtReplacedDate.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtReplacedDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtReplacedDate.Editable = False
        Me.txtReplacedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReplacedDate.LabelText = "Check Date (Replacement)"
        Me.txtReplacedDate.Location = New System.Drawing.Point(295, 197)
        Me.txtReplacedDate.Name = "txtReplacedDate"
        Me.txtReplacedDate.SasForm = Me
        Me.txtReplacedDate.Size = New System.Drawing.Size(217, 30)
        Me.txtReplacedDate.SuDataControl = Me.dcMainDataControl
        Me.txtReplacedDate.TabIndex = 13
        Me.txtReplacedDate.TabStop = False
        Me.txtReplacedDate.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReplacedDate.TextBoxReadOnly = True
        '
        'cmdSearch
        '
        Me.cmdSearch.AutoSize = True
        Me.cmdSearch.ImageIndex = 0
        Me.cmdSearch.Location = New System.Drawing.Point(223, 63)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 3
        '
        'txtPrintStatusLkUpKey
        '
        Me.txtPrintStatusLkUpKey.DataFieldName = NortaNix.SU.Fields.PrintStatusLkupKey
        Me.txtPrintStatusLkUpKey.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtPrintStatusLkUpKey.Editable = False
        Me.txtPrintStatusLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrintStatusLkUpKey.LabelText = "Print Status"
        Me.txtPrintStatusLkUpKey.Location = New System.Drawing.Point(295, 153)
        Me.txtPrintStatusLkUpKey.Name = "txtPrintStatusLkUpKey"
        Me.txtPrintStatusLkUpKey.SasForm = Me
        Me.txtPrintStatusLkUpKey.SearchAddButton = False
        Me.txtPrintStatusLkUpKey.SearchEditButton = False
        Me.txtPrintStatusLkUpKey.Size = New System.Drawing.Size(329, 24)
        Me.txtPrintStatusLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtPrintStatusLkUpKey.TabIndex = 11
        Me.txtPrintStatusLkUpKey.TabStop = False
        Me.txtPrintStatusLkUpKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtPrintStatusLkUpKey.TextBoxReadOnly = True
        Me.txtPrintStatusLkUpKey.txtEntryValue = CType(resources.GetObject("txtPrintStatusLkUpKey.txtEntryValue"), Object)
        '
        'chkPrepaid
        '
        Me.chkPrepaid.DataFieldName = NortaNix.SU.Fields.PreparedInd
        Me.chkPrepaid.DataTableName = NortaNix.SU.Tables.Checks
        Me.chkPrepaid.Enabled = False
        Me.chkPrepaid.Location = New System.Drawing.Point(295, 177)
        Me.chkPrepaid.Name = "chkPrepaid"
        Me.chkPrepaid.Size = New System.Drawing.Size(134, 20)
        Me.chkPrepaid.SuDataControl = Me.dcMainDataControl
        Me.chkPrepaid.TabIndex = 12
        Me.chkPrepaid.Text = "Prepaid"
        '
        'grpPosted
        '
        Me.grpPosted.Controls.Add(Me.txtReconcileBatchDescription)
        Me.grpPosted.Controls.Add(Me.txtBatchDescription)
        Me.grpPosted.Controls.Add(Me.txtJournalCode)
        Me.grpPosted.Controls.Add(Me.txtProcessingMonth)
        Me.grpPosted.Location = New System.Drawing.Point(289, 15)
        Me.grpPosted.Name = "grpPosted"
        Me.grpPosted.Size = New System.Drawing.Size(483, 128)
        Me.grpPosted.TabIndex = 10
        Me.grpPosted.TabStop = False
        Me.grpPosted.Text = "Posted Information"
        '
        'txtReconcileBatchDescription
        '
        Me.txtReconcileBatchDescription.DataFieldName = NortaNix.SU.Fields.CheckReconBatchHeaderKey
        Me.txtReconcileBatchDescription.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtReconcileBatchDescription.EditType = JalnoRen.SasControls.EditTypes.Disabled
        Me.txtReconcileBatchDescription.Enabled = False
        Me.txtReconcileBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReconcileBatchDescription.LabelText = "Check Reconciliation Batch Description"
        Me.txtReconcileBatchDescription.Location = New System.Drawing.Point(6, 86)
        Me.txtReconcileBatchDescription.Name = "txtReconcileBatchDescription"
        Me.txtReconcileBatchDescription.SasForm = Me
        Me.txtReconcileBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtReconcileBatchDescription.Size = New System.Drawing.Size(471, 32)
        Me.txtReconcileBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtReconcileBatchDescription.TabIndex = 3
        Me.txtReconcileBatchDescription.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReconcileBatchDescription.TextBoxReadOnly = True
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BatchHeaderKey
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtBatchDescription.EditType = JalnoRen.SasControls.EditTypes.Disabled
        Me.txtBatchDescription.Enabled = False
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(6, 19)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtBatchDescription.Size = New System.Drawing.Size(471, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtBatchDescription.TextBoxReadOnly = True
        '
        'txtJournalCode
        '
        Me.txtJournalCode.DataFieldName = NortaNix.SU.Fields.JournalKey
        Me.txtJournalCode.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtJournalCode.EditType = JalnoRen.SasControls.EditTypes.Disabled
        Me.txtJournalCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtJournalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtJournalCode.LabelText = "Journal Code"
        Me.txtJournalCode.Location = New System.Drawing.Point(6, 64)
        Me.txtJournalCode.Name = "txtJournalCode"
        Me.txtJournalCode.SasForm = Me
        Me.txtJournalCode.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtJournalCode.Size = New System.Drawing.Size(199, 22)
        Me.txtJournalCode.SuDataControl = Me.dcMainDataControl
        Me.txtJournalCode.TabIndex = 2
        Me.txtJournalCode.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtJournalCode.TextBoxReadOnly = True
        '
        'txtProcessingMonth
        '
        Me.txtProcessingMonth.DataFieldName = NortaNix.SU.Fields.ProcessingMonth
        Me.txtProcessingMonth.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtProcessingMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtProcessingMonth.Editable = False
        Me.txtProcessingMonth.EditType = JalnoRen.SasControls.EditTypes.AlphaDateNUShortYear
        Me.txtProcessingMonth.IgnoreValidate = True
        Me.txtProcessingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtProcessingMonth.LabelText = "Processing Month"
        Me.txtProcessingMonth.Location = New System.Drawing.Point(6, 41)
        Me.txtProcessingMonth.Name = "txtProcessingMonth"
        Me.txtProcessingMonth.SasForm = Me
        Me.txtProcessingMonth.Size = New System.Drawing.Size(211, 23)
        Me.txtProcessingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtProcessingMonth.TabIndex = 1
        Me.txtProcessingMonth.TabStop = False
        Me.txtProcessingMonth.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtProcessingMonth.TextBoxReadOnly = True
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.AllowInvalidID = False
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckingAccountKey.IDColumn = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(12, 39)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtCheckTypeLkUpKey
        '
        Me.txtCheckTypeLkUpKey.AllowInvalidID = False
        Me.txtCheckTypeLkUpKey.CompositeKey = True
        Me.txtCheckTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.CheckTypeLkUpKey
        Me.txtCheckTypeLkUpKey.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckTypeLkUpKey.IDColumn = True
        Me.txtCheckTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckTypeLkUpKey.LabelText = "Check Type"
        Me.txtCheckTypeLkUpKey.Location = New System.Drawing.Point(12, 15)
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
        'txtComment
        '
        Me.txtComment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DataFieldName = NortaNix.SU.Fields.Comments
        Me.txtComment.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelPosition = JalnoRen.SasControls.LabelPositions.Above
        Me.txtComment.LabelText = "Comments"
        Me.txtComment.LabelTextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtComment.Location = New System.Drawing.Point(12, 205)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.MultiLine = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtComment.Size = New System.Drawing.Size(760, 166)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 9
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtVoidDate
        '
        Me.txtVoidDate.DataFieldName = NortaNix.SU.Fields.VoidDate
        Me.txtVoidDate.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtVoidDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVoidDate.LabelText = "Void Date"
        Me.txtVoidDate.Location = New System.Drawing.Point(12, 177)
        Me.txtVoidDate.Name = "txtVoidDate"
        Me.txtVoidDate.SasForm = Me
        Me.txtVoidDate.Size = New System.Drawing.Size(239, 23)
        Me.txtVoidDate.SuDataControl = Me.dcMainDataControl
        Me.txtVoidDate.TabIndex = 8
        Me.txtVoidDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtEntityKey
        '
        Me.txtEntityKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityKey.DataFieldName = NortaNix.SU.Fields.EntityKey
        Me.txtEntityKey.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtEntityKey.EditType = JalnoRen.SasControls.EditTypes.TwoLetterState
        Me.txtEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityKey.LabelText = "Entity ID"
        Me.txtEntityKey.Location = New System.Drawing.Point(12, 130)
        Me.txtEntityKey.MaxLength = 10
        Me.txtEntityKey.Name = "txtEntityKey"
        Me.txtEntityKey.Required = True
        Me.txtEntityKey.SasForm = Me
        Me.txtEntityKey.SearchAddButton = False
        Me.txtEntityKey.SearchEditButton = False
        Me.txtEntityKey.Size = New System.Drawing.Size(277, 24)
        Me.txtEntityKey.SuDataControl = Me.dcMainDataControl
        Me.txtEntityKey.TabIndex = 6
        Me.txtEntityKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEntityKey.txtEntryValue = CType(resources.GetObject("txtEntityKey.txtEntryValue"), Object)
        '
        'txtCheckAmount
        '
        Me.txtCheckAmount.DataFieldName = NortaNix.SU.Fields.CheckAmount
        Me.txtCheckAmount.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckAmount.DoDefault = False
        Me.txtCheckAmount.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtCheckAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckAmount.LabelText = "Check Amount"
        Me.txtCheckAmount.Location = New System.Drawing.Point(12, 108)
        Me.txtCheckAmount.MaxLength = 14
        Me.txtCheckAmount.Name = "txtCheckAmount"
        Me.txtCheckAmount.Required = True
        Me.txtCheckAmount.SasForm = Me
        Me.txtCheckAmount.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtCheckAmount.Size = New System.Drawing.Size(226, 22)
        Me.txtCheckAmount.SuDataControl = Me.dcMainDataControl
        Me.txtCheckAmount.TabIndex = 5
        Me.txtCheckAmount.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtClearedDate
        '
        Me.txtClearedDate.DataFieldName = NortaNix.SU.Fields.ClearedDate
        Me.txtClearedDate.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtClearedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClearedDate.LabelText = "Cleared Date"
        Me.txtClearedDate.Location = New System.Drawing.Point(12, 154)
        Me.txtClearedDate.Name = "txtClearedDate"
        Me.txtClearedDate.SasForm = Me
        Me.txtClearedDate.Size = New System.Drawing.Size(239, 23)
        Me.txtClearedDate.SuDataControl = Me.dcMainDataControl
        Me.txtClearedDate.TabIndex = 7
        Me.txtClearedDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCheckDate
        '
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.CheckDate
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date (Original)"
        Me.txtCheckDate.Location = New System.Drawing.Point(12, 85)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.Required = True
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(226, 23)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 4
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.AllowComma = False
        Me.txtCheckNumber.AllowDecimals = False
        Me.txtCheckNumber.AllowNegatives = False
        Me.txtCheckNumber.CompositeKey = True
        Me.txtCheckNumber.DataFieldName = NortaNix.SU.Fields.CheckNumber
        Me.txtCheckNumber.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckNumber.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtCheckNumber.IDColumn = True
        Me.txtCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNumber.LabelText = "Check Number"
        Me.txtCheckNumber.Location = New System.Drawing.Point(12, 63)
        Me.txtCheckNumber.MaxLength = 10
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Required = True
        Me.txtCheckNumber.SasForm = Me
        Me.txtCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtCheckNumber.SearchPerform = False
        Me.txtCheckNumber.Size = New System.Drawing.Size(211, 22)
        Me.txtCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCheckNumber.TabIndex = 2
        Me.txtCheckNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckNumber.WordWrap = False
        '
        'frmGlChecks
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 445)
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.CheckKey
        Me.Name = "frmGlChecks"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.spSearchChecks
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].spSelectCheckMaint
        Me.SearchCaption = "Checks Search"
        Me.Sort = "CheckType,CheckingAccountID,CheckNumber"
        Me.Text = "Checks File Maintenance"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.panInner.PerformLayout()
        CType(Me.chkPrepaid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPosted.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkPrepaid As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPrintStatusLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtReplacedDate As JalnoRen.SasControls.SuDateEntry
End Class
