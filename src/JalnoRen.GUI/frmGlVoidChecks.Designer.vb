<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmGlVoidChecks
    Inherits JalnoRen.GUI.frmGLMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlVoidChecks))
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkReverseLeaves = New JalnoRen.SasControls.SuCheckBox
        Me.grpPosted = New System.Windows.Forms.GroupBox
        Me.txtCheckMonth = New JalnoRen.SasControls.SUEntry
        Me.txtEntityKey = New JalnoRen.SasControls.SUEntry
        Me.txtCheckDate = New JalnoRen.SasControls.SUEntry
        Me.txtJournalCode = New JalnoRen.SasControls.SUEntry
        Me.txtCheckAmount = New JalnoRen.SasControls.SUEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtProcessingMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtVoidDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.chkRestorePurchaseOrder = New JalnoRen.SasControls.SuCheckBox
        Me.panInner.SuspendLayout()
        CType(Me.chkReverseLeaves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPosted.SuspendLayout()
        CType(Me.chkRestorePurchaseOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(602, 313)
        Me.panInner.Controls.Add(Me.chkReverseLeaves)
        Me.panInner.Controls.Add(Me.grpPosted)
        Me.panInner.Controls.Add(Me.txtCheckingAccountKey)
        Me.panInner.Controls.Add(Me.txtCheckTypeLkUpKey)
        Me.panInner.Controls.Add(Me.txtProcessingMonth)
        Me.panInner.Controls.Add(Me.txtComment)
        Me.panInner.Controls.Add(Me.txtVoidDate)
        Me.panInner.Controls.Add(Me.txtCheckNumber)
        Me.panInner.Controls.Add(Me.chkRestorePurchaseOrder)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(602, 342)
        Me.panInner.TabIndex = 0
        '
        'chkReverseLeaves
        '
        Appearance9.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance9.TextHAlignAsString = "Left"
        Appearance9.TextVAlignAsString = "Middle"
        Me.chkReverseLeaves.Appearance = Appearance9
        Me.chkReverseLeaves.Enabled = False
        Me.chkReverseLeaves.IgnoreEdit = True
        Me.chkReverseLeaves.IgnoreSave = True
        Me.chkReverseLeaves.IgnoreValidate = True
        Me.chkReverseLeaves.Location = New System.Drawing.Point(24, 131)
        Me.chkReverseLeaves.Name = "chkReverseLeaves"
        Me.chkReverseLeaves.Size = New System.Drawing.Size(164, 20)
        Me.chkReverseLeaves.SuDataControl = Me.dcMainDataControl
        Me.chkReverseLeaves.TabIndex = 5
        Me.chkReverseLeaves.Text = "Reverse Leaves"
        Me.chkReverseLeaves.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpPosted
        '
        Me.grpPosted.Controls.Add(Me.txtCheckMonth)
        Me.grpPosted.Controls.Add(Me.txtEntityKey)
        Me.grpPosted.Controls.Add(Me.txtCheckDate)
        Me.grpPosted.Controls.Add(Me.txtJournalCode)
        Me.grpPosted.Controls.Add(Me.txtCheckAmount)
        Me.grpPosted.Location = New System.Drawing.Point(340, 15)
        Me.grpPosted.Name = "grpPosted"
        Me.grpPosted.Size = New System.Drawing.Size(234, 156)
        Me.grpPosted.TabIndex = 8
        Me.grpPosted.TabStop = False
        Me.grpPosted.Text = "Additional Information"
        '
        'txtCheckMonth
        '
        Me.txtCheckMonth.DataFieldName = NortaNix.SU.Fields.CheckMonth
        Me.txtCheckMonth.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckMonth.Editable = False
        Me.txtCheckMonth.EditType = JalnoRen.SasControls.EditTypes.DateTime
        Me.txtCheckMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckMonth.LabelText = "Processing Month"
        Me.txtCheckMonth.Location = New System.Drawing.Point(18, 93)
        Me.txtCheckMonth.MaxLength = 7
        Me.txtCheckMonth.Name = "txtCheckMonth"
        Me.txtCheckMonth.SasForm = Me
        Me.txtCheckMonth.SearchImage = JalnoRen.SasControls.SearchImages.Numbers
        Me.txtCheckMonth.Size = New System.Drawing.Size(212, 22)
        Me.txtCheckMonth.SuDataControl = Me.dcMainDataControl
        Me.txtCheckMonth.TabIndex = 4
        Me.txtCheckMonth.TabStop = False
        Me.txtCheckMonth.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtCheckMonth.TextBoxReadOnly = True
        '
        'txtEntityKey
        '
        Me.txtEntityKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityKey.DataFieldName = NortaNix.SU.Fields.EntityKey
        Me.txtEntityKey.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtEntityKey.Editable = False
        Me.txtEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityKey.LabelText = "Entity ID"
        Me.txtEntityKey.Location = New System.Drawing.Point(18, 27)
        Me.txtEntityKey.MaxLength = 10
        Me.txtEntityKey.Name = "txtEntityKey"
        Me.txtEntityKey.SasForm = Me
        Me.txtEntityKey.SearchImage = JalnoRen.SasControls.SearchImages.Numbers
        Me.txtEntityKey.Size = New System.Drawing.Size(212, 22)
        Me.txtEntityKey.SuDataControl = Me.dcMainDataControl
        Me.txtEntityKey.TabIndex = 0
        Me.txtEntityKey.TabStop = False
        Me.txtEntityKey.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtEntityKey.TextBoxReadOnly = True
        '
        'txtCheckDate
        '
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.CheckDate
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckDate.Editable = False
        Me.txtCheckDate.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(18, 71)
        Me.txtCheckDate.MaxLength = 10
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.SearchImage = JalnoRen.SasControls.SearchImages.Numbers
        Me.txtCheckDate.Size = New System.Drawing.Size(212, 22)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 2
        Me.txtCheckDate.TabStop = False
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtCheckDate.TextBoxReadOnly = True
        '
        'txtJournalCode
        '
        Me.txtJournalCode.DataFieldName = NortaNix.SU.Fields.JournalCode
        Me.txtJournalCode.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtJournalCode.Editable = False
        Me.txtJournalCode.EditType = JalnoRen.SasControls.EditTypes.DropDownList
        Me.txtJournalCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtJournalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtJournalCode.LabelText = "Journal Code"
        Me.txtJournalCode.Location = New System.Drawing.Point(18, 115)
        Me.txtJournalCode.MaxLength = 0
        Me.txtJournalCode.Name = "txtJournalCode"
        Me.txtJournalCode.SasForm = Me
        Me.txtJournalCode.SearchImage = JalnoRen.SasControls.SearchImages.Numbers
        Me.txtJournalCode.Size = New System.Drawing.Size(212, 22)
        Me.txtJournalCode.SuDataControl = Me.dcMainDataControl
        Me.txtJournalCode.TabIndex = 3
        Me.txtJournalCode.TabStop = False
        Me.txtJournalCode.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtJournalCode.TextBoxReadOnly = True
        '
        'txtCheckAmount
        '
        Me.txtCheckAmount.DataFieldName = NortaNix.SU.Fields.CheckAmount
        Me.txtCheckAmount.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckAmount.Editable = False
        Me.txtCheckAmount.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtCheckAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckAmount.LabelText = "Check Amount"
        Me.txtCheckAmount.Location = New System.Drawing.Point(18, 49)
        Me.txtCheckAmount.MaxLength = 0
        Me.txtCheckAmount.Name = "txtCheckAmount"
        Me.txtCheckAmount.SasForm = Me
        Me.txtCheckAmount.SearchImage = JalnoRen.SasControls.SearchImages.Numbers
        Me.txtCheckAmount.Size = New System.Drawing.Size(212, 22)
        Me.txtCheckAmount.SuDataControl = Me.dcMainDataControl
        Me.txtCheckAmount.TabIndex = 1
        Me.txtCheckAmount.TabStop = False
        Me.txtCheckAmount.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtCheckAmount.TextBoxReadOnly = True
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckingAccountKey.IDColumn = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(24, 39)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.SearchAddButton = False
        Me.txtCheckingAccountKey.SearchEditButton = False
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(287, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtCheckTypeLkUpKey
        '
        Me.txtCheckTypeLkUpKey.CompositeKey = True
        Me.txtCheckTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.CheckTypeLkUpKey
        Me.txtCheckTypeLkUpKey.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckTypeLkUpKey.IDColumn = True
        Me.txtCheckTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckTypeLkUpKey.LabelText = "Check Type"
        Me.txtCheckTypeLkUpKey.Location = New System.Drawing.Point(24, 15)
        Me.txtCheckTypeLkUpKey.MaxLength = 0
        Me.txtCheckTypeLkUpKey.Name = "txtCheckTypeLkUpKey"
        Me.txtCheckTypeLkUpKey.Required = True
        Me.txtCheckTypeLkUpKey.SasForm = Me
        Me.txtCheckTypeLkUpKey.SearchAddButton = False
        Me.txtCheckTypeLkUpKey.SearchEditButton = False
        Me.txtCheckTypeLkUpKey.Size = New System.Drawing.Size(287, 24)
        Me.txtCheckTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckTypeLkUpKey.TabIndex = 0
        Me.txtCheckTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCheckTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtCheckTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtProcessingMonth
        '
        Me.txtProcessingMonth.DataFieldName = NortaNix.SU.Fields.CheckMonth
        Me.txtProcessingMonth.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtProcessingMonth.DoDefault = False
        Me.txtProcessingMonth.EditType = JalnoRen.SasControls.EditTypes.DateTime
        Me.txtProcessingMonth.IgnoreEdit = True
        Me.txtProcessingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtProcessingMonth.LabelText = "Void Processing Month"
        Me.txtProcessingMonth.Location = New System.Drawing.Point(24, 108)
        Me.txtProcessingMonth.Name = "txtProcessingMonth"
        Me.txtProcessingMonth.Required = True
        Me.txtProcessingMonth.SasForm = Me
        Me.txtProcessingMonth.Size = New System.Drawing.Size(236, 23)
        Me.txtProcessingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtProcessingMonth.TabIndex = 4
        Me.txtProcessingMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtComment.DataFieldName = NortaNix.SU.Fields.Comment
        Me.txtComment.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtComment.LabelText = "Comments"
        Me.txtComment.LabelTextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.txtComment.Location = New System.Drawing.Point(24, 219)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.MultiLine = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.Numbers
        Me.txtComment.Size = New System.Drawing.Size(575, 104)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 7
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        '
        'txtVoidDate
        '
        Me.txtVoidDate.DataFieldName = NortaNix.SU.Fields.VoidDate
        Me.txtVoidDate.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtVoidDate.DoDefault = False
        Me.txtVoidDate.IgnoreEdit = True
        Me.txtVoidDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVoidDate.LabelText = "Void Date"
        Me.txtVoidDate.Location = New System.Drawing.Point(24, 85)
        Me.txtVoidDate.Name = "txtVoidDate"
        Me.txtVoidDate.Required = True
        Me.txtVoidDate.SasForm = Me
        Me.txtVoidDate.Size = New System.Drawing.Size(236, 23)
        Me.txtVoidDate.SuDataControl = Me.dcMainDataControl
        Me.txtVoidDate.TabIndex = 3
        Me.txtVoidDate.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.AllowComma = False
        Me.txtCheckNumber.AllowDecimals = False
        Me.txtCheckNumber.AllowNegatives = False
        Me.txtCheckNumber.CompositeKey = True
        Me.txtCheckNumber.DataFieldName = NortaNix.SU.Fields.CheckNumber
        Me.txtCheckNumber.DataTableName = NortaNix.SU.Tables.Checks
        Me.txtCheckNumber.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtCheckNumber.IDColumn = True
        Me.txtCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNumber.LabelText = "Check Number"
        Me.txtCheckNumber.Location = New System.Drawing.Point(24, 63)
        Me.txtCheckNumber.MaxLength = 9
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Required = True
        Me.txtCheckNumber.SasForm = Me
        Me.txtCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Find
        Me.txtCheckNumber.SearchPerform = False
        Me.txtCheckNumber.Size = New System.Drawing.Size(236, 22)
        Me.txtCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCheckNumber.TabIndex = 2
        Me.txtCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'chkRestorePurchaseOrder
        '
        Appearance10.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance10.TextHAlignAsString = "Left"
        Appearance10.TextVAlignAsString = "Middle"
        Me.chkRestorePurchaseOrder.Appearance = Appearance10
        Me.chkRestorePurchaseOrder.Enabled = False
        Me.chkRestorePurchaseOrder.Location = New System.Drawing.Point(24, 151)
        Me.chkRestorePurchaseOrder.Name = "chkRestorePurchaseOrder"
        Me.chkRestorePurchaseOrder.Size = New System.Drawing.Size(164, 20)
        Me.chkRestorePurchaseOrder.SuDataControl = Me.dcMainDataControl
        Me.chkRestorePurchaseOrder.TabIndex = 6
        Me.chkRestorePurchaseOrder.Text = "Restore Purchase Order(s)"
        Me.chkRestorePurchaseOrder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmGlVoidChecks
        '
        Me.ClientSize = New System.Drawing.Size(602, 412)
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.CheckDetailID
        Me.Name = "frmGlVoidChecks"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FindChecks
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].GLChecksVoid
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Checks Search"
        Me.ShowRepeatBar = False
        Me.Sort = "CheckType,CheckingAccountID,CheckNumber"
        Me.Text = "Void Checks"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkReverseLeaves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPosted.ResumeLayout(False)
        CType(Me.chkRestorePurchaseOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grpPosted As System.Windows.Forms.GroupBox
    Friend WithEvents txtJournalCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtProcessingMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVoidDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtEntityKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckDate As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkReverseLeaves As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkRestorePurchaseOrder As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtCheckMonth As JalnoRen.SasControls.SUEntry
End Class
