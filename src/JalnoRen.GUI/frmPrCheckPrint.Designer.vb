<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrCheckPrint
    Inherits JalnoRen.GUI.frmPrCheckPrintBaseFunctions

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrCheckPrint))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtEndingEntityKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStartingEntityKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckComment = New JalnoRen.SasControls.SUEntry
        Me.txtDateSequence = New JalnoRen.SasControls.SuComboEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.txtStartingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.dlgChecksSave = New System.Windows.Forms.SaveFileDialog
        CType(Me.mdvChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtEndingEntityKey)
        Me.panInner.Controls.Add(Me.txtStartingEntityKey)
        Me.panInner.Controls.Add(Me.txtCheckComment)
        Me.panInner.Controls.Add(Me.txtDateSequence)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Controls.Add(Me.txtEndingCheckNumber)
        Me.panInner.Controls.Add(Me.txtStartingCheckNumber)
        Me.panInner.Controls.Add(Me.txtCheckingAccountKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(578, 272)
        Me.panInner.TabIndex = 0
        '
        'txtEndingEntityKey
        '
        Me.txtEndingEntityKey.DataFieldName = NortaNix.SU.Fields.Deduction_Plan_Entity_Lkup_Key
        Me.txtEndingEntityKey.IgnoreComboLoad = True
        Me.txtEndingEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingEntityKey.LabelText = "Ending Check Sort"
        Me.txtEndingEntityKey.Location = New System.Drawing.Point(21, 163)
        Me.txtEndingEntityKey.MaxLength = 10
        Me.txtEndingEntityKey.Name = "txtEndingEntityKey"
        Me.txtEndingEntityKey.SasForm = Me
        Me.txtEndingEntityKey.SearchAddButton = False
        Me.txtEndingEntityKey.SearchEditButton = False
        Me.txtEndingEntityKey.Size = New System.Drawing.Size(540, 24)
        Me.txtEndingEntityKey.TabIndex = 6
        Me.txtEndingEntityKey.Tag = ""
        Me.txtEndingEntityKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtEndingEntityKey.TextTrim = False
        Me.txtEndingEntityKey.txtEntryValue = CType(resources.GetObject("txtEndingEntityKey.txtEntryValue"), Object)
        '
        'txtStartingEntityKey
        '
        Me.txtStartingEntityKey.DataFieldName = NortaNix.SU.Fields.Deduction_Plan_Entity_Lkup_Key
        Me.txtStartingEntityKey.IgnoreComboLoad = True
        Me.txtStartingEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingEntityKey.LabelText = "Starting Check Sort"
        Me.txtStartingEntityKey.Location = New System.Drawing.Point(21, 139)
        Me.txtStartingEntityKey.Name = "txtStartingEntityKey"
        Me.txtStartingEntityKey.SasForm = Me
        Me.txtStartingEntityKey.SearchAddButton = False
        Me.txtStartingEntityKey.SearchEditButton = False
        Me.txtStartingEntityKey.Size = New System.Drawing.Size(540, 24)
        Me.txtStartingEntityKey.TabIndex = 5
        Me.txtStartingEntityKey.Tag = ""
        Me.txtStartingEntityKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtStartingEntityKey.TextTrim = False
        Me.txtStartingEntityKey.txtEntryValue = CType(resources.GetObject("txtStartingEntityKey.txtEntryValue"), Object)
        '
        'txtCheckComment
        '
        Me.txtCheckComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCheckComment.DataFieldName = NortaNix.SU.Fields.Check_Comment
        Me.txtCheckComment.DataTableName = NortaNix.SU.Tables.Check
        Me.txtCheckComment.FieldSequence = CType(14, Short)
        Me.txtCheckComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckComment.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtCheckComment.LabelText = "Message"
        Me.txtCheckComment.Location = New System.Drawing.Point(21, 187)
        Me.txtCheckComment.MaxLength = 255
        Me.txtCheckComment.MultiLine = True
        Me.txtCheckComment.Name = "txtCheckComment"
        Me.txtCheckComment.SasForm = Me
        Me.txtCheckComment.SearchImage = JalnoRen.SasControls.SearchImages.Open
        Me.txtCheckComment.Size = New System.Drawing.Size(554, 63)
        Me.txtCheckComment.SuDataControl = Me.dcMainDataControl
        Me.txtCheckComment.TabIndex = 7
        Me.txtCheckComment.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtCheckComment.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtDateSequence
        '
        Me.txtDateSequence.AllowComma = False
        Me.txtDateSequence.AllowDecimals = False
        Me.txtDateSequence.AllowNegatives = False
        Me.txtDateSequence.AllowZeros = False
        Me.txtDateSequence.DataFieldName = NortaNix.SU.Fields.Date_Sequence
        Me.txtDateSequence.DataTableName = NortaNix.SU.Tables.Check
        Me.txtDateSequence.DefaultText = "1"
        Me.txtDateSequence.EditType = JalnoRen.SasControls.EditTypes.IntegerNumber
        Me.txtDateSequence.FieldSequence = CType(6, Short)
        Me.txtDateSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateSequence.LabelText = "Date Sequence"
        Me.txtDateSequence.Location = New System.Drawing.Point(21, 47)
        Me.txtDateSequence.MaxLength = 2
        Me.txtDateSequence.Name = "txtDateSequence"
        Me.txtDateSequence.Required = True
        Me.txtDateSequence.SasForm = Me
        Me.txtDateSequence.Size = New System.Drawing.Size(202, 24)
        Me.txtDateSequence.SuDataControl = Me.dcMainDataControl
        Me.txtDateSequence.TabIndex = 1
        Me.txtDateSequence.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDateSequence.txtEntryValue = CType(resources.GetObject("txtDateSequence.txtEntryValue"), Object)
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Deduction_Plan
        Me.txtBatchDescription.DefaultText = "Print Checks"
        Me.txtBatchDescription.IDColumn = True
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(21, 23)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.Required = True
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.List
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(532, 24)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtBatchDescription.txtEntryValue = CType(resources.GetObject("txtBatchDescription.txtEntryValue"), Object)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'txtEndingCheckNumber
        '
        Me.txtEndingCheckNumber.AllowComma = False
        Me.txtEndingCheckNumber.AllowDecimals = False
        Me.txtEndingCheckNumber.AllowNegatives = False
        Me.txtEndingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.IntegerNumber
        Me.txtEndingCheckNumber.Enabled = False
        Me.txtEndingCheckNumber.IgnoreEdit = True
        Me.txtEndingCheckNumber.IgnoreValidate = True
        Me.txtEndingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingCheckNumber.LabelText = "Ending Check Number"
        Me.txtEndingCheckNumber.Location = New System.Drawing.Point(21, 117)
        Me.txtEndingCheckNumber.MaxLength = 10
        Me.txtEndingCheckNumber.Name = "txtEndingCheckNumber"
        Me.txtEndingCheckNumber.SasForm = Me
        Me.txtEndingCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Print
        Me.txtEndingCheckNumber.Size = New System.Drawing.Size(238, 22)
        Me.txtEndingCheckNumber.TabIndex = 4
        Me.txtEndingCheckNumber.Tag = "CorrectEndingCheck"
        Me.txtEndingCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtEndingCheckNumber.TextBoxReadOnly = True
        '
        'txtStartingCheckNumber
        '
        Me.txtStartingCheckNumber.AllowComma = False
        Me.txtStartingCheckNumber.AllowDecimals = False
        Me.txtStartingCheckNumber.AllowNegatives = False
        Me.txtStartingCheckNumber.AllowNulls = False
        Me.txtStartingCheckNumber.AllowZeros = False
        Me.txtStartingCheckNumber.DataFieldName = NortaNix.SU.Fields.Check_Number
        Me.txtStartingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.IntegerNumber
        Me.txtStartingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingCheckNumber.LabelText = "Starting Check Number"
        Me.txtStartingCheckNumber.Location = New System.Drawing.Point(21, 95)
        Me.txtStartingCheckNumber.MaxLength = 10
        Me.txtStartingCheckNumber.Name = "txtStartingCheckNumber"
        Me.txtStartingCheckNumber.Required = True
        Me.txtStartingCheckNumber.SasForm = Me
        Me.txtStartingCheckNumber.SearchAddButton = False
        Me.txtStartingCheckNumber.SearchEditButton = False
        Me.txtStartingCheckNumber.SearchPerform = False
        Me.txtStartingCheckNumber.Size = New System.Drawing.Size(238, 22)
        Me.txtStartingCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtStartingCheckNumber.TabIndex = 3
        Me.txtStartingCheckNumber.Tag = ""
        Me.txtStartingCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.Company_Plan_Key
        Me.txtCheckingAccountKey.FieldSequence = CType(11, Short)
        Me.txtCheckingAccountKey.IgnoreComboLoad = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(21, 71)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.SearchAddButton = False
        Me.txtCheckingAccountKey.SearchEditButton = False
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(287, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 2
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'dlgChecksSave
        '
        Me.dlgChecksSave.FileName = "PRCHECK"
        Me.dlgChecksSave.Filter = "All files|*.*"
        '
        'frmPrCheckPrint
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.Checks
        Me.ClientSize = New System.Drawing.Size(578, 342)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.Description
        Me.KeyFieldName = NortaNix.SU.Fields.Deduction_Plan_Key
        Me.Name = "frmPrCheckPrint"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.DeductionPlans
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.DeductionPlan
        Me.SearchAddIfEmpty = True
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Batch Description Search"
        Me.ShowRepeatBar = False
        Me.Text = "Checks"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        CType(Me.mdvChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents panInner As System.Windows.Forms.Panel
    Protected WithEvents txtEndingCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtStartingCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtDateSequence As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtCheckComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingEntityKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStartingEntityKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents dlgChecksSave As System.Windows.Forms.SaveFileDialog
End Class
