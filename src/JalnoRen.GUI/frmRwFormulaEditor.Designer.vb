<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwFormulaEditor
    Inherits frmRwFormulaBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents panInput As System.Windows.Forms.Panel
    Friend WithEvents txtDefaultDataTypeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFormulaName As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFormulaLength As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFormulaGroupTypeLkupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFormulaDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkSystemFormula As JalnoRen.SasControls.SuCheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwFormulaEditor))
        Dim _Infragistics_Win_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.panInput = New System.Windows.Forms.Panel()
        Me.grpPercent = New System.Windows.Forms.GroupBox()
        Me.txtAsPercentOf = New JalnoRen.SasControls.SuComboEntry()
        Me.txtCalculate = New JalnoRen.SasControls.SuComboEntry()
        Me.txtFormulaHeading = New JalnoRen.SasControls.SUEntry()
        Me.txtFormulaDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtFormulaGroupTypeLkupKey = New JalnoRen.SasControls.SuComboEntry()
        Me.chkSystemFormula = New JalnoRen.SasControls.SuCheckBox()
        Me.txtFormulaLength = New JalnoRen.SasControls.SUEntry()
        Me.txtDefaultDataTypeKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtFormulaName = New JalnoRen.SasControls.SuComboEntry()
        Me.splMainSplitter.Panel1.SuspendLayout()
        Me.splMainSplitter.SuspendLayout()
        Me.panInput.SuspendLayout()
        Me.grpPercent.SuspendLayout()
        CType(Me.chkSystemFormula, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splMainSplitter
        '
        Me.splMainSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        '
        'splMainSplitter.Panel1
        '
        Me.splMainSplitter.Panel1.Controls.Add(Me.panInput)
        Me.splMainSplitter.Panel1MinSize = 105
        Me.splMainSplitter.Size = New System.Drawing.Size(839, 512)
        Me.splMainSplitter.SplitterDistance = 114
        '
        'panInput
        '
        Me.panInput.AutoScroll = True
        Me.panInput.Controls.Add(Me.grpPercent)
        Me.panInput.Controls.Add(Me.txtFormulaHeading)
        Me.panInput.Controls.Add(Me.txtFormulaDescription)
        Me.panInput.Controls.Add(Me.txtFormulaGroupTypeLkupKey)
        Me.panInput.Controls.Add(Me.chkSystemFormula)
        Me.panInput.Controls.Add(Me.txtFormulaLength)
        Me.panInput.Controls.Add(Me.txtDefaultDataTypeKey)
        Me.panInput.Controls.Add(Me.txtFormulaName)
        Me.panInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInput.Location = New System.Drawing.Point(0, 0)
        Me.panInput.Name = "panInput"
        Me.panInput.Size = New System.Drawing.Size(835, 110)
        Me.panInput.TabIndex = 0
        '
        'grpPercent
        '
        Me.grpPercent.Controls.Add(Me.txtAsPercentOf)
        Me.grpPercent.Controls.Add(Me.txtCalculate)
        Me.grpPercent.Location = New System.Drawing.Point(2, 108)
        Me.grpPercent.Name = "grpPercent"
        Me.grpPercent.Size = New System.Drawing.Size(774, 50)
        Me.grpPercent.TabIndex = 10
        Me.grpPercent.TabStop = False
        Me.grpPercent.Text = "Percent Formula Operands"
        Me.grpPercent.Visible = False
        '
        'txtAsPercentOf
        '
        Me.txtAsPercentOf.DataFieldName = NortaNix.SU.Fields.AsPercentOf
        Me.txtAsPercentOf.DataTableName = NortaNix.SU.Tables.Formulas
        Me.txtAsPercentOf.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAsPercentOf.LabelText = "As Percent Of"
        Me.txtAsPercentOf.Location = New System.Drawing.Point(380, 21)
        Me.txtAsPercentOf.MaxLength = 261
        Me.txtAsPercentOf.Name = "txtAsPercentOf"
        Me.txtAsPercentOf.SasForm = Me
        Me.txtAsPercentOf.Size = New System.Drawing.Size(388, 24)
        Me.txtAsPercentOf.SuDataControl = Me.dcMainDataControl
        Me.txtAsPercentOf.TabIndex = 1
        Me.txtAsPercentOf.TextBoxLocation = New System.Drawing.Point(80, 0)
        Me.txtAsPercentOf.txtEntryValue = CType(resources.GetObject("txtAsPercentOf.txtEntryValue"), Object)
        '
        'txtCalculate
        '
        Me.txtCalculate.DataFieldName = NortaNix.SU.Fields.CalculateFields
        Me.txtCalculate.DataTableName = NortaNix.SU.Tables.Formulas
        Me.txtCalculate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCalculate.LabelText = "Calculate"
        Me.txtCalculate.Location = New System.Drawing.Point(6, 21)
        Me.txtCalculate.MaxLength = 261
        Me.txtCalculate.Name = "txtCalculate"
        Me.txtCalculate.SasForm = Me
        Me.txtCalculate.Size = New System.Drawing.Size(374, 24)
        Me.txtCalculate.SuDataControl = Me.dcMainDataControl
        Me.txtCalculate.TabIndex = 0
        Me.txtCalculate.TextBoxLocation = New System.Drawing.Point(60, 0)
        Me.txtCalculate.txtEntryValue = CType(resources.GetObject("txtCalculate.txtEntryValue"), Object)
        '
        'txtFormulaHeading
        '
        Me.txtFormulaHeading.DataFieldName = NortaNix.SU.Fields.FormulaHeading
        Me.txtFormulaHeading.DataTableName = NortaNix.SU.Tables.Formulas
        Me.txtFormulaHeading.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFormulaHeading.LabelText = "Formula Heading"
        Me.txtFormulaHeading.Location = New System.Drawing.Point(3, 36)
        Me.txtFormulaHeading.MaxLength = 100
        Me.txtFormulaHeading.Name = "txtFormulaHeading"
        Me.txtFormulaHeading.SasForm = Me
        Me.txtFormulaHeading.SearchImage = JalnoRen.SasControls.SearchImages.AllDocuments
        Me.txtFormulaHeading.Size = New System.Drawing.Size(544, 22)
        Me.txtFormulaHeading.SuDataControl = Me.dcMainDataControl
        Me.txtFormulaHeading.TabIndex = 1
        Me.txtFormulaHeading.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtFormulaDescription
        '
        Me.txtFormulaDescription.DataFieldName = NortaNix.SU.Fields.FormulaDescription
        Me.txtFormulaDescription.DataTableName = NortaNix.SU.Tables.Formulas
        Me.txtFormulaDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFormulaDescription.LabelText = "Formula Description"
        Me.txtFormulaDescription.Location = New System.Drawing.Point(3, 58)
        Me.txtFormulaDescription.MaxLength = 1000
        Me.txtFormulaDescription.MultiLine = True
        Me.txtFormulaDescription.Name = "txtFormulaDescription"
        Me.txtFormulaDescription.SasForm = Me
        Me.txtFormulaDescription.SearchImage = JalnoRen.SasControls.SearchImages.AllDocuments
        Me.txtFormulaDescription.Size = New System.Drawing.Size(544, 44)
        Me.txtFormulaDescription.SuDataControl = Me.dcMainDataControl
        Me.txtFormulaDescription.TabIndex = 2
        Me.txtFormulaDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFormulaDescription.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtFormulaGroupTypeLkupKey
        '
        Me.txtFormulaGroupTypeLkupKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFormulaGroupTypeLkupKey.DataFieldName = NortaNix.SU.Fields.FormulaGroupTypeLkupKey
        Me.txtFormulaGroupTypeLkupKey.DataTableName = NortaNix.SU.Tables.Formulas
        Me.txtFormulaGroupTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFormulaGroupTypeLkupKey.LabelText = "Formula Group Type"
        Me.txtFormulaGroupTypeLkupKey.Location = New System.Drawing.Point(544, 78)
        Me.txtFormulaGroupTypeLkupKey.MaxLength = 0
        Me.txtFormulaGroupTypeLkupKey.MinimumSize = New System.Drawing.Size(232, 24)
        Me.txtFormulaGroupTypeLkupKey.Name = "txtFormulaGroupTypeLkupKey"
        Me.txtFormulaGroupTypeLkupKey.RequiresAdditionalValidation = True
        Me.txtFormulaGroupTypeLkupKey.SasForm = Me
        Me.txtFormulaGroupTypeLkupKey.Size = New System.Drawing.Size(237, 24)
        Me.txtFormulaGroupTypeLkupKey.SuDataControl = Me.dcMainDataControl
        Me.txtFormulaGroupTypeLkupKey.TabIndex = 7
        Me.txtFormulaGroupTypeLkupKey.TextBoxLocation = New System.Drawing.Point(110, 0)
        Me.txtFormulaGroupTypeLkupKey.txtEntryValue = CType(resources.GetObject("txtFormulaGroupTypeLkupKey.txtEntryValue"), Object)
        Me.txtFormulaGroupTypeLkupKey.Visible = False
        '
        'chkSystemFormula
        '
        _Infragistics_Win_Appearance.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        _Infragistics_Win_Appearance.TextHAlignAsString = "Left"
        _Infragistics_Win_Appearance.TextVAlignAsString = "Middle"
        Me.chkSystemFormula.Appearance = _Infragistics_Win_Appearance
        Me.chkSystemFormula.DataFieldName = NortaNix.SU.Fields.SystemTableFlag
        Me.chkSystemFormula.DataTableName = NortaNix.SU.Tables.Formulas
        Me.chkSystemFormula.Enabled = False
        Me.chkSystemFormula.Location = New System.Drawing.Point(544, 58)
        Me.chkSystemFormula.Name = "chkSystemFormula"
        Me.chkSystemFormula.Size = New System.Drawing.Size(125, 20)
        Me.chkSystemFormula.SuDataControl = Me.dcMainDataControl
        Me.chkSystemFormula.TabIndex = 6
        Me.chkSystemFormula.TabStop = False
        Me.chkSystemFormula.Text = "System Formula"
        Me.chkSystemFormula.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFormulaLength
        '
        Me.txtFormulaLength.AllowComma = False
        Me.txtFormulaLength.AllowDecimals = False
        Me.txtFormulaLength.AllowNegatives = False
        Me.txtFormulaLength.DataFieldName = NortaNix.SU.Fields.FormulaLength
        Me.txtFormulaLength.DataTableName = NortaNix.SU.Tables.Formulas
        Me.txtFormulaLength.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtFormulaLength.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFormulaLength.LabelText = "Formula Length"
        Me.txtFormulaLength.Location = New System.Drawing.Point(544, 36)
        Me.txtFormulaLength.MaxLength = 3
        Me.txtFormulaLength.Name = "txtFormulaLength"
        Me.txtFormulaLength.Required = True
        Me.txtFormulaLength.SasForm = Me
        Me.txtFormulaLength.SearchImage = JalnoRen.SasControls.SearchImages.AllDocuments
        Me.txtFormulaLength.Size = New System.Drawing.Size(176, 22)
        Me.txtFormulaLength.SuDataControl = Me.dcMainDataControl
        Me.txtFormulaLength.TabIndex = 4
        Me.txtFormulaLength.TextBoxLocation = New System.Drawing.Point(110, 0)
        '
        'txtDefaultDataTypeKey
        '
        Me.txtDefaultDataTypeKey.DataFieldName = NortaNix.SU.Fields.DefaultDataTypeKey
        Me.txtDefaultDataTypeKey.DataTableName = NortaNix.SU.Tables.Formulas
        Me.txtDefaultDataTypeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultDataTypeKey.LabelText = "Data Type"
        Me.txtDefaultDataTypeKey.Location = New System.Drawing.Point(544, 12)
        Me.txtDefaultDataTypeKey.MaxLength = 0
        Me.txtDefaultDataTypeKey.Name = "txtDefaultDataTypeKey"
        Me.txtDefaultDataTypeKey.Required = True
        Me.txtDefaultDataTypeKey.RequiresAdditionalValidation = True
        Me.txtDefaultDataTypeKey.SasForm = Me
        Me.txtDefaultDataTypeKey.Size = New System.Drawing.Size(272, 24)
        Me.txtDefaultDataTypeKey.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultDataTypeKey.TabIndex = 3
        Me.txtDefaultDataTypeKey.TextBoxLocation = New System.Drawing.Point(110, 0)
        Me.txtDefaultDataTypeKey.txtEntryValue = CType(resources.GetObject("txtDefaultDataTypeKey.txtEntryValue"), Object)
        '
        'txtFormulaName
        '
        Me.txtFormulaName.DataFieldName = NortaNix.SU.Fields.FormulaName
        Me.txtFormulaName.DataTableName = NortaNix.SU.Tables.Formulas
        Me.txtFormulaName.IDColumn = True
        Me.txtFormulaName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFormulaName.LabelText = "Formula Name"
        Me.txtFormulaName.Location = New System.Drawing.Point(3, 12)
        Me.txtFormulaName.MaxLength = 40
        Me.txtFormulaName.Name = "txtFormulaName"
        Me.txtFormulaName.Required = True
        Me.txtFormulaName.SasForm = Me
        Me.txtFormulaName.SearchImage = JalnoRen.SasControls.SearchImages.DataGrid
        Me.txtFormulaName.SearchPerform = False
        Me.txtFormulaName.Size = New System.Drawing.Size(535, 24)
        Me.txtFormulaName.SuDataControl = Me.dcMainDataControl
        Me.txtFormulaName.TabIndex = 0
        Me.txtFormulaName.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFormulaName.txtEntryValue = CType(resources.GetObject("txtFormulaName.txtEntryValue"), Object)
        Me.txtFormulaName.ValidationMask = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789abcdefghijklmnopqrstuvwxyz"
        '
        'frmRwFormulaEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(839, 582)
        Me.CloseIfModal = False
        Me.IdFieldName = NortaNix.SU.Fields.FormulaName
        Me.KeyFieldName = NortaNix.SU.Fields.FormulaKey
        Me.Name = "frmRwFormulaEditor"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SelectSearchFormulas
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].SelectFormulas
        Me.SearchCaption = "Formulas Search"
        Me.splMainSplitter.Panel1.ResumeLayout(False)
        Me.splMainSplitter.ResumeLayout(False)
        Me.panInput.ResumeLayout(False)
        Me.grpPercent.ResumeLayout(False)
        CType(Me.chkSystemFormula, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtFormulaHeading As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCalculate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpPercent As System.Windows.Forms.GroupBox
    Friend WithEvents txtAsPercentOf As JalnoRen.SasControls.SuComboEntry
End Class
