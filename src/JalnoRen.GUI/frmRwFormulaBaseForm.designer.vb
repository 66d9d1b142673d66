<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwFormulaBaseForm
    Inherits JalnoRen.GUI.frmRwMaint

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtFormulaCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents tabQuery As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trFields As JalnoRen.SasControls.SuTreeView
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trParameters As JalnoRen.SasControls.SuTreeView
    Friend WithEvents grdOperators As JalnoRen.SasControls.SuGrid
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trSystemFields As JalnoRen.SasControls.SuTreeView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ReportWriter1 As JalnoRen.Business.ReportWriter = New JalnoRen.Business.ReportWriter
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwFormulaBaseForm))
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.trFields = New JalnoRen.SasControls.SuTreeView
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.trFormulas = New JalnoRen.SasControls.SuTreeView
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.trParameters = New JalnoRen.SasControls.SuTreeView
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.trSystemFields = New JalnoRen.SasControls.SuTreeView
        Me.grdOperators = New JalnoRen.SasControls.SuGrid
        Me.tabQuery = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.txtFormulaCode = New JalnoRen.SasControls.SUEntry
        Me.splMainSplitter = New JalnoRen.SasControls.suSplitter
        Me.splFormulaEntry = New JalnoRen.SasControls.suSplitter
        Me.splFieldsOperators = New JalnoRen.SasControls.suSplitter
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.trFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.trFormulas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.trParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.trSystemFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdOperators, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabQuery.SuspendLayout()
        Me.splMainSplitter.Panel2.SuspendLayout()
        Me.splMainSplitter.SuspendLayout()
        Me.splFormulaEntry.Panel1.SuspendLayout()
        Me.splFormulaEntry.Panel2.SuspendLayout()
        Me.splFormulaEntry.SuspendLayout()
        Me.splFieldsOperators.Panel1.SuspendLayout()
        Me.splFieldsOperators.Panel2.SuspendLayout()
        Me.splFieldsOperators.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = ReportWriter1
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.trFields)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(366, 118)
        '
        'trFields
        '
        Me.trFields.BracketKeys = True
        Me.trFields.ChildNodeFieldName = NortaNix.SU.Fields.RwGroupColumnTitle
        Me.trFields.DataType = JalnoRen.SasControls.TreeDataType.RwGroupColumn
        Me.trFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trFields.KeyFieldName = NortaNix.SU.Fields.RwViewName
        Me.trFields.Location = New System.Drawing.Point(0, 0)
        Me.trFields.Name = "trFields"
        Me.trFields.ParentNodeFieldName = NortaNix.SU.Fields.iRwGroupKey
        Me.trFields.ProcedureSelect = NortaNix.SU.Procedures.Select.dciTreeView_RwGroupDetails
        Me.trFields.Size = New System.Drawing.Size(366, 118)
        Me.trFields.TabIndex = 8
        Me.trFields.TabStop = False
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.trFormulas)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(366, 118)
        '
        'trFormulas
        '
        Me.trFormulas.BracketKeys = True
        Me.trFormulas.ChildNodeFieldName = NortaNix.SU.Fields.RwFormulaKey
        Me.trFormulas.DataType = JalnoRen.SasControls.TreeDataType.RwFormula
        Me.trFormulas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trFormulas.Location = New System.Drawing.Point(0, 0)
        Me.trFormulas.Name = "trFormulas"
        Me.trFormulas.ProcedureSelect = NortaNix.SU.Procedures.Select.dciTreeView_RwFormula_1
        Me.trFormulas.Size = New System.Drawing.Size(366, 118)
        Me.trFormulas.TabIndex = 10
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.trParameters)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(366, 118)
        '
        'trParameters
        '
        Me.trParameters.BracketKeys = True
        Me.trParameters.ChildNodeFieldName = NortaNix.SU.Fields.VariableName
        Me.trParameters.DataTableName = NortaNix.SU.Tables.srvwVARIABLES
        Me.trParameters.DataType = JalnoRen.SasControls.TreeDataType.Variables
        Me.trParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trParameters.Location = New System.Drawing.Point(0, 0)
        Me.trParameters.Name = "trParameters"
        Me.trParameters.ProcedureSearch = NortaNix.SU.Procedures.Search.RwVariables
        Me.trParameters.Size = New System.Drawing.Size(366, 118)
        Me.trParameters.TabIndex = 10
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.trSystemFields)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(366, 118)
        '
        'trSystemFields
        '
        Me.trSystemFields.BracketKeys = True
        Me.trSystemFields.ChildNodeFieldName = NortaNix.SU.Fields.RwSystemFieldsName
        Me.trSystemFields.DataTableName = NortaNix.SU.Tables.srvwSYSTEM_COLUMNS
        Me.trSystemFields.DataType = JalnoRen.SasControls.TreeDataType.SystemFields
        Me.trSystemFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trSystemFields.Location = New System.Drawing.Point(0, 0)
        Me.trSystemFields.Name = "trSystemFields"
        Me.trSystemFields.ParentNodeFieldName = NortaNix.SU.Fields.RwSystemFieldsViewName
        Me.trSystemFields.ProcedureSelect = NortaNix.SU.Procedures.Select.dciTreeView_RwSystemFields
        Me.trSystemFields.Size = New System.Drawing.Size(366, 118)
        Me.trSystemFields.TabIndex = 11
        '
        'grdOperators
        '
        Me.grdOperators.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdOperators.DataTableName = NortaNix.SU.Tables.rwOPERATORS
        Me.grdOperators.DataView = Nothing
        Appearance13.BorderColor = System.Drawing.SystemColors.Window
        Me.grdOperators.DisplayLayout.Override.CellAppearance = Appearance13
        Me.grdOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOperators.Editable = JalnoRen.SasControls.GridEditOptions.Deny
        Me.grdOperators.EditableGrid = False
        Me.grdOperators.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Spread9_1
        Me.grdOperators.Location = New System.Drawing.Point(0, 0)
        Me.grdOperators.Name = "grdOperators"
        Me.grdOperators.Size = New System.Drawing.Size(290, 144)
        Me.grdOperators.TabIndex = 56
        Me.grdOperators.TabStop = False
        Me.grdOperators.Text = "Operators"
        '
        'tabQuery
        '
        Me.tabQuery.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl1)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl3)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl2)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl4)
        Me.tabQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabQuery.Location = New System.Drawing.Point(0, 0)
        Me.tabQuery.Name = "tabQuery"
        Me.tabQuery.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabQuery.Size = New System.Drawing.Size(370, 144)
        Me.tabQuery.TabIndex = 54
        UltraTab1.Key = "Fields"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Fields"
        UltraTab1.Visible = False
        UltraTab5.Key = "Formulas"
        UltraTab5.TabPage = Me.UltraTabPageControl4
        UltraTab5.Text = "Formulas"
        UltraTab5.Visible = False
        UltraTab2.Key = "Variables"
        UltraTab2.TabPage = Me.UltraTabPageControl3
        UltraTab2.Text = "Variable Fields"
        UltraTab2.Visible = False
        UltraTab4.Key = "SystemFields"
        UltraTab4.TabPage = Me.UltraTabPageControl2
        UltraTab4.Text = "System Fields"
        UltraTab4.Visible = False
        Me.tabQuery.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab5, UltraTab2, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(366, 118)
        '
        'txtFormulaCode
        '
        Me.txtFormulaCode.AcceptsReturn = True
        Me.txtFormulaCode.AcceptsTab = True
        Me.txtFormulaCode.DataFieldName = NortaNix.SU.Fields.RwFormulaCode
        Me.txtFormulaCode.DataTableName = NortaNix.SU.Tables.rwFORMULAS
        Me.txtFormulaCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFormulaCode.IgnoreValidate = True
        Me.txtFormulaCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFormulaCode.LabelPosition = JalnoRen.SasControls.LabelPositions.Above
        Me.txtFormulaCode.LabelText = "Formula Code"
        Me.txtFormulaCode.Location = New System.Drawing.Point(0, 0)
        Me.txtFormulaCode.MaxLength = 7500
        Me.txtFormulaCode.MultiLine = True
        Me.txtFormulaCode.Name = "txtFormulaCode"
        Me.txtFormulaCode.PrimaryKeyValue = CType(resources.GetObject("txtFormulaCode.PrimaryKeyValue"), Object)
        Me.txtFormulaCode.SasForm = Me
        Me.txtFormulaCode.SearchImage = JalnoRen.SasControls.SearchImages.Full
        Me.txtFormulaCode.Size = New System.Drawing.Size(668, 148)
        Me.txtFormulaCode.SuDataControl = Me.dcMainDataControl
        Me.txtFormulaCode.TabIndex = 55
        Me.txtFormulaCode.TextBoxLocation = New System.Drawing.Point(0, 20)
        '
        'splMainSplitter
        '
        Me.splMainSplitter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMainSplitter.Location = New System.Drawing.Point(0, 22)
        Me.splMainSplitter.Name = "splMainSplitter"
        Me.splMainSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMainSplitter.Panel2
        '
        Me.splMainSplitter.Panel2.Controls.Add(Me.splFormulaEntry)
        Me.splMainSplitter.Size = New System.Drawing.Size(672, 431)
        Me.splMainSplitter.SplitterDistance = 123
        Me.splMainSplitter.TabIndex = 58
        Me.splMainSplitter.TabStop = False
        '
        'splFormulaEntry
        '
        Me.splFormulaEntry.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFormulaEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFormulaEntry.Location = New System.Drawing.Point(0, 0)
        Me.splFormulaEntry.Name = "splFormulaEntry"
        Me.splFormulaEntry.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splFormulaEntry.Panel1
        '
        Me.splFormulaEntry.Panel1.Controls.Add(Me.splFieldsOperators)
        '
        'splFormulaEntry.Panel2
        '
        Me.splFormulaEntry.Panel2.Controls.Add(Me.txtFormulaCode)
        Me.splFormulaEntry.Size = New System.Drawing.Size(672, 304)
        Me.splFormulaEntry.SplitterDistance = 148
        Me.splFormulaEntry.TabIndex = 0
        Me.splFormulaEntry.TabStop = False
        '
        'splFieldsOperators
        '
        Me.splFieldsOperators.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFieldsOperators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFieldsOperators.Location = New System.Drawing.Point(0, 0)
        Me.splFieldsOperators.Name = "splFieldsOperators"
        '
        'splFieldsOperators.Panel1
        '
        Me.splFieldsOperators.Panel1.Controls.Add(Me.tabQuery)
        '
        'splFieldsOperators.Panel2
        '
        Me.splFieldsOperators.Panel2.Controls.Add(Me.grdOperators)
        Me.splFieldsOperators.Size = New System.Drawing.Size(672, 148)
        Me.splFieldsOperators.SplitterDistance = 374
        Me.splFieldsOperators.TabIndex = 0
        Me.splFieldsOperators.TabStop = False
        '
        'frmRwFormulaBaseForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = ReportWriter1
        Me.ClientSize = New System.Drawing.Size(672, 501)
        Me.Controls.Add(Me.splMainSplitter)
        Me.Name = "frmRwFormulaBaseForm"
        Me.ShowRepeatBar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formulas"
        Me.Controls.SetChildIndex(Me.splMainSplitter, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.trFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.trFormulas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.trParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.trSystemFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdOperators, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabQuery.ResumeLayout(False)
        Me.splMainSplitter.Panel2.ResumeLayout(False)
        Me.splMainSplitter.ResumeLayout(False)
        Me.splFormulaEntry.Panel1.ResumeLayout(False)
        Me.splFormulaEntry.Panel2.ResumeLayout(False)
        Me.splFormulaEntry.ResumeLayout(False)
        Me.splFieldsOperators.Panel1.ResumeLayout(False)
        Me.splFieldsOperators.Panel2.ResumeLayout(False)
        Me.splFieldsOperators.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents splMainSplitter As JalnoRen.SasControls.suSplitter
    Friend WithEvents splFormulaEntry As JalnoRen.SasControls.suSplitter
    Friend WithEvents splFieldsOperators As JalnoRen.SasControls.suSplitter
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trFormulas As JalnoRen.SasControls.SuTreeView
End Class
