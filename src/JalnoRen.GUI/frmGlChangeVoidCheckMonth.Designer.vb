<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlChangeVoidCheckMonth
    Inherits frmGLMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlChangeVoidCheckMonth))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtNewMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtOldMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.grpPosted = New System.Windows.Forms.GroupBox
        Me.txtCheckMonth = New JalnoRen.SasControls.SUEntry
        Me.txtEntityKey = New JalnoRen.SasControls.SUEntry
        Me.txtCheckDate = New JalnoRen.SasControls.SUEntry
        Me.txtJournalCode = New JalnoRen.SasControls.SUEntry
        Me.txtCheckAmount = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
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
        Me.panInner.Controls.Add(Me.grpPosted)
        Me.panInner.Controls.Add(Me.txtNewMonth)
        Me.panInner.Controls.Add(Me.txtCheckingAccountKey)
        Me.panInner.Controls.Add(Me.txtCheckTypeLkUpKey)
        Me.panInner.Controls.Add(Me.txtOldMonth)
        Me.panInner.Controls.Add(Me.txtCheckNumber)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(594, 188)
        Me.panInner.TabIndex = 20
        '
        'txtNewMonth
        '
        Me.txtNewMonth.DataFieldName = NortaNix.SU.Fields.fldTRNSPROCESSINGMONTH
        Me.txtNewMonth.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtNewMonth.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtNewMonth.IgnoreEdit = True
        Me.txtNewMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewMonth.LabelText = "New Processing Month"
        Me.txtNewMonth.Location = New System.Drawing.Point(12, 108)
        Me.txtNewMonth.Name = "txtNewMonth"
        Me.txtNewMonth.Required = True
        Me.txtNewMonth.RequiresAdditionalValidation = True
        Me.txtNewMonth.SasForm = Me
        Me.txtNewMonth.Size = New System.Drawing.Size(246, 23)
        Me.txtNewMonth.SuDataControl = Me.dcMainDataControl
        Me.txtNewMonth.TabIndex = 4
        Me.txtNewMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.fldTRNSBANKACCOUNTCODE
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtCheckingAccountKey.IDColumn = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(12, 39)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.SearchAddButton = False
        Me.txtCheckingAccountKey.SearchEditButton = False
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(297, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtCheckTypeLkUpKey
        '
        Me.txtCheckTypeLkUpKey.CompositeKey = True
        Me.txtCheckTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.fldTRNSCODE
        Me.txtCheckTypeLkUpKey.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtCheckTypeLkUpKey.IDColumn = True
        Me.txtCheckTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckTypeLkUpKey.LabelText = "Check Type"
        Me.txtCheckTypeLkUpKey.Location = New System.Drawing.Point(12, 15)
        Me.txtCheckTypeLkUpKey.MaxLength = 0
        Me.txtCheckTypeLkUpKey.Name = "txtCheckTypeLkUpKey"
        Me.txtCheckTypeLkUpKey.Required = True
        Me.txtCheckTypeLkUpKey.SasForm = Me
        Me.txtCheckTypeLkUpKey.SearchAddButton = False
        Me.txtCheckTypeLkUpKey.SearchEditButton = False
        Me.txtCheckTypeLkUpKey.Size = New System.Drawing.Size(297, 24)
        Me.txtCheckTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckTypeLkUpKey.TabIndex = 0
        Me.txtCheckTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtCheckTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtCheckTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtOldMonth
        '
        Me.txtOldMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtOldMonth.Editable = False
        Me.txtOldMonth.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtOldMonth.IgnoreEdit = True
        Me.txtOldMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOldMonth.LabelText = "Old Processing Month"
        Me.txtOldMonth.Location = New System.Drawing.Point(12, 85)
        Me.txtOldMonth.Name = "txtOldMonth"
        Me.txtOldMonth.SasForm = Me
        Me.txtOldMonth.Size = New System.Drawing.Size(246, 23)
        Me.txtOldMonth.SuDataControl = Me.dcMainDataControl
        Me.txtOldMonth.TabIndex = 3
        Me.txtOldMonth.TabStop = False
        Me.txtOldMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtOldMonth.TextBoxReadOnly = True
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.AllowComma = False
        Me.txtCheckNumber.AllowDecimals = False
        Me.txtCheckNumber.AllowNegatives = False
        Me.txtCheckNumber.CompositeKey = True
        Me.txtCheckNumber.DataFieldName = NortaNix.SU.Fields.fldTRNSCHECKNUMBER
        Me.txtCheckNumber.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtCheckNumber.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtCheckNumber.IDColumn = True
        Me.txtCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNumber.LabelText = "Check Number"
        Me.txtCheckNumber.Location = New System.Drawing.Point(12, 63)
        Me.txtCheckNumber.MaxLength = 10
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Required = True
        Me.txtCheckNumber.SasForm = Me
        Me.txtCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Help
        Me.txtCheckNumber.SearchPerform = False
        Me.txtCheckNumber.Size = New System.Drawing.Size(246, 22)
        Me.txtCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCheckNumber.TabIndex = 2
        Me.txtCheckNumber.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'grpPosted
        '
        Me.grpPosted.Controls.Add(Me.txtCheckMonth)
        Me.grpPosted.Controls.Add(Me.txtEntityKey)
        Me.grpPosted.Controls.Add(Me.txtCheckDate)
        Me.grpPosted.Controls.Add(Me.txtJournalCode)
        Me.grpPosted.Controls.Add(Me.txtCheckAmount)
        Me.grpPosted.Location = New System.Drawing.Point(327, 6)
        Me.grpPosted.Name = "grpPosted"
        Me.grpPosted.Size = New System.Drawing.Size(234, 156)
        Me.grpPosted.TabIndex = 9
        Me.grpPosted.TabStop = False
        Me.grpPosted.Text = "Additional Information"
        '
        'txtCheckMonth
        '
        Me.txtCheckMonth.DataFieldName = NortaNix.SU.Fields.fldTRNSPROCESSINGMONTH
        Me.txtCheckMonth.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtCheckMonth.Editable = False
        Me.txtCheckMonth.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtCheckMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckMonth.LabelText = "Processing Month"
        Me.txtCheckMonth.Location = New System.Drawing.Point(18, 93)
        Me.txtCheckMonth.MaxLength = 7
        Me.txtCheckMonth.Name = "txtCheckMonth"
        Me.txtCheckMonth.SasForm = Me
        Me.txtCheckMonth.SearchImage = JalnoRen.SasControls.SearchImages.Column_Chooser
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
        Me.txtEntityKey.DataFieldName = NortaNix.SU.Fields.fldTRNSENTITYCODE
        Me.txtEntityKey.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtEntityKey.Editable = False
        Me.txtEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityKey.LabelText = "Entity ID"
        Me.txtEntityKey.Location = New System.Drawing.Point(18, 27)
        Me.txtEntityKey.MaxLength = 10
        Me.txtEntityKey.Name = "txtEntityKey"
        Me.txtEntityKey.SasForm = Me
        Me.txtEntityKey.SearchImage = JalnoRen.SasControls.SearchImages.Column_Chooser
        Me.txtEntityKey.Size = New System.Drawing.Size(212, 22)
        Me.txtEntityKey.SuDataControl = Me.dcMainDataControl
        Me.txtEntityKey.TabIndex = 0
        Me.txtEntityKey.TabStop = False
        Me.txtEntityKey.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtEntityKey.TextBoxReadOnly = True
        '
        'txtCheckDate
        '
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.fldTRNSCHECKDATE
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtCheckDate.Editable = False
        Me.txtCheckDate.EditType = JalnoRen.SasControls.EditTypes.DateTime
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(18, 71)
        Me.txtCheckDate.MaxLength = 10
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.SearchImage = JalnoRen.SasControls.SearchImages.Column_Chooser
        Me.txtCheckDate.Size = New System.Drawing.Size(212, 22)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 2
        Me.txtCheckDate.TabStop = False
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtCheckDate.TextBoxReadOnly = True
        '
        'txtJournalCode
        '
        Me.txtJournalCode.DataFieldName = NortaNix.SU.Fields.fldTRNSJOURNALCODE
        Me.txtJournalCode.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtJournalCode.Editable = False
        Me.txtJournalCode.EditType = JalnoRen.SasControls.EditTypes.String
        Me.txtJournalCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtJournalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtJournalCode.LabelText = "Journal Code"
        Me.txtJournalCode.Location = New System.Drawing.Point(18, 115)
        Me.txtJournalCode.MaxLength = 0
        Me.txtJournalCode.Name = "txtJournalCode"
        Me.txtJournalCode.SasForm = Me
        Me.txtJournalCode.SearchImage = JalnoRen.SasControls.SearchImages.Column_Chooser
        Me.txtJournalCode.Size = New System.Drawing.Size(212, 22)
        Me.txtJournalCode.SuDataControl = Me.dcMainDataControl
        Me.txtJournalCode.TabIndex = 3
        Me.txtJournalCode.TabStop = False
        Me.txtJournalCode.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtJournalCode.TextBoxReadOnly = True
        '
        'txtCheckAmount
        '
        Me.txtCheckAmount.DataFieldName = NortaNix.SU.Fields.fldTRNSAMOUNTOFTRANSACTION
        Me.txtCheckAmount.DataTableName = NortaNix.SU.Tables.tblTRNS
        Me.txtCheckAmount.Editable = False
        Me.txtCheckAmount.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtCheckAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckAmount.LabelText = "Check Amount"
        Me.txtCheckAmount.Location = New System.Drawing.Point(18, 49)
        Me.txtCheckAmount.MaxLength = 0
        Me.txtCheckAmount.Name = "txtCheckAmount"
        Me.txtCheckAmount.SasForm = Me
        Me.txtCheckAmount.SearchImage = JalnoRen.SasControls.SearchImages.Column_Chooser
        Me.txtCheckAmount.Size = New System.Drawing.Size(212, 22)
        Me.txtCheckAmount.SuDataControl = Me.dcMainDataControl
        Me.txtCheckAmount.TabIndex = 1
        Me.txtCheckAmount.TabStop = False
        Me.txtCheckAmount.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtCheckAmount.TextBoxReadOnly = True
        '
        'frmGlChangeVoidCheckMonth
        '
        Me.ClientSize = New System.Drawing.Size(594, 258)
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.fldTRNSTRANSACTIONKEY
        Me.Name = "frmGlChangeVoidCheckMonth"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.spGLSELVOIDCHECKSP
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.spGLVOIDCHECKSELECTP
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Void Checks Search"
        Me.ShowRepeatBar = False
        Me.Sort = "CheckType,CheckingAccountID,CheckNumber"
        Me.Text = "Change Processing Month on Void Check "
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpPosted.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtOldMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNewMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents grpPosted As System.Windows.Forms.GroupBox
    Friend WithEvents txtCheckMonth As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEntityKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckDate As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtJournalCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckAmount As JalnoRen.SasControls.SUEntry
End Class
