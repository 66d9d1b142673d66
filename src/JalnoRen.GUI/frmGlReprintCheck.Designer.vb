<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlReprintCheck
    Inherits frmGLMaint

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCommentReplace As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckNumberReplace As JalnoRen.SasControls.SUEntry
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlReprintCheck))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtCommentReplace = New JalnoRen.SasControls.SUEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtCheckNumberReplace = New JalnoRen.SasControls.SUEntry
        Me.txtCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.dlgChecksSave = New System.Windows.Forms.SaveFileDialog
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.RedisplayAfterSave = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtCommentReplace)
        Me.panInner.Controls.Add(Me.txtCheckingAccountKey)
        Me.panInner.Controls.Add(Me.txtCheckTypeLkUpKey)
        Me.panInner.Controls.Add(Me.txtComment)
        Me.panInner.Controls.Add(Me.txtCheckDate)
        Me.panInner.Controls.Add(Me.txtCheckNumberReplace)
        Me.panInner.Controls.Add(Me.txtCheckNumber)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(494, 305)
        Me.panInner.TabIndex = 19
        '
        'txtCommentReplace
        '
        Me.txtCommentReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentReplace.DataFieldName = NortaNix.SU.Fields.LostCheckComment
        Me.txtCommentReplace.DataTableName = NortaNix.SU.Tables.GlControlChecks
        Me.txtCommentReplace.IgnoreEdit = True
        Me.txtCommentReplace.IgnoreSave = True
        Me.txtCommentReplace.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCommentReplace.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtCommentReplace.LabelText = "Comment for Replacement Check"
        Me.txtCommentReplace.LabelTextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.txtCommentReplace.Location = New System.Drawing.Point(12, 208)
        Me.txtCommentReplace.MaxLength = 1000
        Me.txtCommentReplace.MultiLine = True
        Me.txtCommentReplace.Name = "txtCommentReplace"
        Me.txtCommentReplace.SasForm = Me
        Me.txtCommentReplace.SearchImage = JalnoRen.SasControls.SearchImages.SearchAdd
        Me.txtCommentReplace.Size = New System.Drawing.Size(479, 66)
        Me.txtCommentReplace.SuDataControl = Me.dcMainDataControl
        Me.txtCommentReplace.TabIndex = 7
        Me.txtCommentReplace.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtCommentReplace.TextScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.GlControlChecks
        Me.txtCheckingAccountKey.IDColumn = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID of Lost Check"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(12, 39)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.SearchAddButton = False
        Me.txtCheckingAccountKey.SearchEditButton = False
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(347, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtCheckingAccountKey.txtEntryValue = resources.GetObject("txtCheckingAccountKey.txtEntryValue")
        '
        'txtCheckTypeLkUpKey
        '
        Me.txtCheckTypeLkUpKey.CompositeKey = True
        Me.txtCheckTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.CheckTypeLkUpKey
        Me.txtCheckTypeLkUpKey.DataTableName = NortaNix.SU.Tables.GlControlChecks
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
        Me.txtCheckTypeLkUpKey.Size = New System.Drawing.Size(347, 24)
        Me.txtCheckTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckTypeLkUpKey.TabIndex = 0
        Me.txtCheckTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtCheckTypeLkUpKey.txtEntryValue = resources.GetObject("txtCheckTypeLkUpKey.txtEntryValue")
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DataFieldName = NortaNix.SU.Fields.LostCheckComment
        Me.txtComment.DataTableName = NortaNix.SU.Tables.GlControlChecks
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtComment.LabelText = "Comment for Lost Check"
        Me.txtComment.LabelTextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.txtComment.Location = New System.Drawing.Point(12, 136)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.MultiLine = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.SearchAdd
        Me.txtComment.Size = New System.Drawing.Size(479, 66)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 6
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        '
        'txtCheckDate
        '
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.CheckDate
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.GlControlChecks
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(12, 85)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.Required = True
        Me.txtCheckDate.RequiresAdditionalValidation = True
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(296, 23)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 3
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'txtCheckNumberReplace
        '
        Me.txtCheckNumberReplace.AllowComma = False
        Me.txtCheckNumberReplace.AllowDecimals = False
        Me.txtCheckNumberReplace.AllowLookUpNotFound = True
        Me.txtCheckNumberReplace.AllowNegatives = False
        Me.txtCheckNumberReplace.AllowZeros = False
        Me.txtCheckNumberReplace.DataFieldName = NortaNix.SU.Fields.CheckNumber
        Me.txtCheckNumberReplace.DataTableName = NortaNix.SU.Tables.GlControlChecks
        Me.txtCheckNumberReplace.EditType = JalnoRen.SasControls.EditTypes.NumericEntry
        Me.txtCheckNumberReplace.IgnoreEdit = True
        Me.txtCheckNumberReplace.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNumberReplace.LabelText = "Replacement Check Number"
        Me.txtCheckNumberReplace.Location = New System.Drawing.Point(12, 108)
        Me.txtCheckNumberReplace.MaxLength = 10
        Me.txtCheckNumberReplace.Name = "txtCheckNumberReplace"
        Me.txtCheckNumberReplace.Required = True
        Me.txtCheckNumberReplace.RequiresAdditionalValidation = True
        Me.txtCheckNumberReplace.SasForm = Me
        Me.txtCheckNumberReplace.SearchImage = JalnoRen.SasControls.SearchImages.SearchEdit
        Me.txtCheckNumberReplace.SearchPerform = False
        Me.txtCheckNumberReplace.Size = New System.Drawing.Size(296, 22)
        Me.txtCheckNumberReplace.SuDataControl = Me.dcMainDataControl
        Me.txtCheckNumberReplace.TabIndex = 4
        Me.txtCheckNumberReplace.Tag = "Replace"
        Me.txtCheckNumberReplace.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.AllowComma = False
        Me.txtCheckNumber.AllowDecimals = False
        Me.txtCheckNumber.AllowNegatives = False
        Me.txtCheckNumber.CompositeKey = True
        Me.txtCheckNumber.DataFieldName = NortaNix.SU.Fields.CheckNumber
        Me.txtCheckNumber.DataTableName = NortaNix.SU.Tables.GlControlChecks
        Me.txtCheckNumber.EditType = JalnoRen.SasControls.EditTypes.NumericEntry
        Me.txtCheckNumber.IDColumn = True
        Me.txtCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckNumber.LabelText = "Check Number of Lost Check"
        Me.txtCheckNumber.Location = New System.Drawing.Point(12, 63)
        Me.txtCheckNumber.MaxLength = 10
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Required = True
        Me.txtCheckNumber.SasForm = Me
        Me.txtCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.SearchKey
        Me.txtCheckNumber.SearchPerform = False
        Me.txtCheckNumber.Size = New System.Drawing.Size(296, 22)
        Me.txtCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCheckNumber.TabIndex = 2
        Me.txtCheckNumber.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'dlgChecksSave
        '
        Me.dlgChecksSave.FileName = "APCHECK"
        Me.dlgChecksSave.Filter = "All files|*.*"
        Me.dlgChecksSave.Title = "Check File Name"
        '
        'frmGlReprintCheck
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(494, 397)
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.GlControlCheckKey
        Me.Name = "frmGlReprintCheck"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.AllCheckForReplace
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.CheckForReplacement
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Checks Search"
        Me.ShowRepeatBar = False
        Me.Sort = "CheckType,CheckingAccountID,CheckNumber"
        Me.Text = "Replace/Reprint Checks"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dlgChecksSave As System.Windows.Forms.SaveFileDialog
End Class
