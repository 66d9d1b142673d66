Imports SasControls = JalnoRen.SasControls

<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaSubClasses
Inherits JalnoRen.GUI.frmFaMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtClassKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSubClassDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSubClassID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtReplacementCostChangeFactor As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtUsefulLife As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpDepreciationAccounts As System.Windows.Forms.GroupBox
    Friend WithEvents grdCredits As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDebits As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtChartOfAccountKeyDebits As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splDepreciation As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtChartOfAccountKeyCredits As JalnoRen.SasControls.SuComboEntry
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaSubClasses))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtFirstYearDepreciationTypeLkUpKey = New SasControls.SuComboEntry()
        Me.txtDepreciationTypeLkupKey = New SasControls.SuComboEntry()
        Me.txtChartOfAccountKeyCredits = New SasControls.SuComboEntry()
        Me.txtChartOfAccountKeyDebits = New SasControls.SuComboEntry()
        Me.grpDepreciationAccounts = New System.Windows.Forms.GroupBox()
        Me.splDepreciation = New SasControls.suSplitter()
        Me.grdDebits = New SasControls.SuGrid()
        Me.grdCredits = New SasControls.SuGrid()
        Me.txtUsefulLife = New SasControls.SUEntry()
        Me.txtReplacementCostChangeFactor = New SasControls.SUEntry()
        Me.txtClassKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtSubClassDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtSubClassID = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        Me.grpDepreciationAccounts.SuspendLayout()
        Me.splDepreciation.Panel1.SuspendLayout()
        Me.splDepreciation.Panel2.SuspendLayout()
        Me.splDepreciation.SuspendLayout()
        CType(Me.grdDebits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCredits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = FixedAssets1
        Me.dcMainDataControl.SearchDataView = Nothing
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(644, 360)
        Me.panInner.Controls.Add(Me.txtFirstYearDepreciationTypeLkUpKey)
        Me.panInner.Controls.Add(Me.txtDepreciationTypeLkupKey)
        Me.panInner.Controls.Add(Me.txtChartOfAccountKeyCredits)
        Me.panInner.Controls.Add(Me.txtChartOfAccountKeyDebits)
        Me.panInner.Controls.Add(Me.grpDepreciationAccounts)
        Me.panInner.Controls.Add(Me.txtUsefulLife)
        Me.panInner.Controls.Add(Me.txtReplacementCostChangeFactor)
        Me.panInner.Controls.Add(Me.txtClassKey)
        Me.panInner.Controls.Add(Me.txtSubClassDescription)
        Me.panInner.Controls.Add(Me.txtSubClassID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(665, 380)
        Me.panInner.TabIndex = 0
        '
        'txtFirstYearDepreciationTypeLkUpKey
        '
        Me.txtFirstYearDepreciationTypeLkUpKey.DataFieldName = CType(996, NortaNix.SU.Fields)
        Me.txtFirstYearDepreciationTypeLkUpKey.DataTableName = CType(41, NortaNix.SU.Tables)
        Me.txtFirstYearDepreciationTypeLkUpKey.DefaultText = "None"
        Me.txtFirstYearDepreciationTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFirstYearDepreciationTypeLkUpKey.LabelText = "First Year Depreciation Type"
        Me.txtFirstYearDepreciationTypeLkUpKey.Location = New System.Drawing.Point(15, 202)
        Me.txtFirstYearDepreciationTypeLkUpKey.Name = "txtFirstYearDepreciationTypeLkUpKey"
        Me.txtFirstYearDepreciationTypeLkUpKey.PrimaryKeyValue = CType(resources.GetObject("txtFirstYearDepreciationTypeLkUpKey.PrimaryKeyValue"), Object)
        Me.txtFirstYearDepreciationTypeLkUpKey.SasForm = Me
        Me.txtFirstYearDepreciationTypeLkUpKey.Size = New System.Drawing.Size(330, 24)
        Me.txtFirstYearDepreciationTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtFirstYearDepreciationTypeLkUpKey.TabIndex = 8
        Me.txtFirstYearDepreciationTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtFirstYearDepreciationTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtFirstYearDepreciationTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtDepreciationTypeLkupKey
        '
        Me.txtDepreciationTypeLkupKey.DataFieldName = CType(707, NortaNix.SU.Fields)
        Me.txtDepreciationTypeLkupKey.DataTableName = CType(41, NortaNix.SU.Tables)
        Me.txtDepreciationTypeLkupKey.DefaultText = "None"
        Me.txtDepreciationTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepreciationTypeLkupKey.LabelText = "Depreciation Type"
        Me.txtDepreciationTypeLkupKey.Location = New System.Drawing.Point(15, 178)
        Me.txtDepreciationTypeLkupKey.Name = "txtDepreciationTypeLkupKey"
        Me.txtDepreciationTypeLkupKey.PrimaryKeyValue = CType(resources.GetObject("txtDepreciationTypeLkupKey.PrimaryKeyValue"), Object)
        Me.txtDepreciationTypeLkupKey.Required = True
        Me.txtDepreciationTypeLkupKey.SasForm = Me
        Me.txtDepreciationTypeLkupKey.Size = New System.Drawing.Size(330, 24)
        Me.txtDepreciationTypeLkupKey.SuDataControl = Me.dcMainDataControl
        Me.txtDepreciationTypeLkupKey.TabIndex = 7
        Me.txtDepreciationTypeLkupKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtDepreciationTypeLkupKey.txtEntryValue = CType(resources.GetObject("txtDepreciationTypeLkupKey.txtEntryValue"), Object)
        '
        'txtChartOfAccountKeyCredits
        '
        Me.txtChartOfAccountKeyCredits.AdditionalSelectInfo = CType(15, NortaNix.SU.AdditionalSelectInfo)
        Me.txtChartOfAccountKeyCredits.DataFieldName = CType(415, NortaNix.SU.Fields)
        Me.txtChartOfAccountKeyCredits.DataTableName = CType(42, NortaNix.SU.Tables)
        Me.txtChartOfAccountKeyCredits.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKeyCredits.LabelText = "Reserved for Inventories Account"
        Me.txtChartOfAccountKeyCredits.Location = New System.Drawing.Point(15, 154)
        Me.txtChartOfAccountKeyCredits.MaxLength = 36
        Me.txtChartOfAccountKeyCredits.Name = "txtChartOfAccountKeyCredits"
        Me.txtChartOfAccountKeyCredits.PrimaryKeyValue = CType(resources.GetObject("txtChartOfAccountKeyCredits.PrimaryKeyValue"), Object)
        Me.txtChartOfAccountKeyCredits.SasForm = Me
        Me.txtChartOfAccountKeyCredits.Size = New System.Drawing.Size(416, 24)
        Me.txtChartOfAccountKeyCredits.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKeyCredits.TabIndex = 6
        Me.txtChartOfAccountKeyCredits.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtChartOfAccountKeyCredits.txtEntryValue = CType(resources.GetObject("txtChartOfAccountKeyCredits.txtEntryValue"), Object)
        '
        'txtChartOfAccountKeyDebits
        '
        Me.txtChartOfAccountKeyDebits.AdditionalSelectInfo = CType(16, NortaNix.SU.AdditionalSelectInfo)
        Me.txtChartOfAccountKeyDebits.DataFieldName = CType(415, NortaNix.SU.Fields)
        Me.txtChartOfAccountKeyDebits.DataTableName = CType(42, NortaNix.SU.Tables)
        Me.txtChartOfAccountKeyDebits.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKeyDebits.LabelText = "Inventories Account"
        Me.txtChartOfAccountKeyDebits.Location = New System.Drawing.Point(15, 130)
        Me.txtChartOfAccountKeyDebits.MaxLength = 36
        Me.txtChartOfAccountKeyDebits.Name = "txtChartOfAccountKeyDebits"
        Me.txtChartOfAccountKeyDebits.PrimaryKeyValue = CType(resources.GetObject("txtChartOfAccountKeyDebits.PrimaryKeyValue"), Object)
        Me.txtChartOfAccountKeyDebits.SasForm = Me
        Me.txtChartOfAccountKeyDebits.Size = New System.Drawing.Size(416, 24)
        Me.txtChartOfAccountKeyDebits.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKeyDebits.TabIndex = 5
        Me.txtChartOfAccountKeyDebits.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtChartOfAccountKeyDebits.txtEntryValue = CType(resources.GetObject("txtChartOfAccountKeyDebits.txtEntryValue"), Object)
        '
        'grpDepreciationAccounts
        '
        Me.grpDepreciationAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDepreciationAccounts.Controls.Add(Me.splDepreciation)
        Me.grpDepreciationAccounts.Location = New System.Drawing.Point(3, 232)
        Me.grpDepreciationAccounts.Name = "grpDepreciationAccounts"
        Me.grpDepreciationAccounts.Size = New System.Drawing.Size(656, 142)
        Me.grpDepreciationAccounts.TabIndex = 9
        Me.grpDepreciationAccounts.TabStop = False
        Me.grpDepreciationAccounts.Text = "Depreciation Accounts"
        '
        'splDepreciation
        '
        Me.splDepreciation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splDepreciation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDepreciation.Location = New System.Drawing.Point(6, 20)
        Me.splDepreciation.Name = "splDepreciation"
        '
        'splDepreciation.Panel1
        '
        Me.splDepreciation.Panel1.Controls.Add(Me.grdDebits)
        '
        'splDepreciation.Panel2
        '
        Me.splDepreciation.Panel2.Controls.Add(Me.grdCredits)
        Me.splDepreciation.Size = New System.Drawing.Size(644, 116)
        Me.splDepreciation.SplitterDistance = 321
        Me.splDepreciation.TabIndex = 0
        Me.splDepreciation.TabStop = False
        '
        'grdDebits
        '
        Me.grdDebits.AddBlankLine = True
        Me.grdDebits.AdditionalSelectInfo = CType(9, NortaNix.SU.AdditionalSelectInfo)
        Me.grdDebits.DataTableName = CType(42, NortaNix.SU.Tables)
        Me.grdDebits.DataView = Nothing
        Me.grdDebits.DeleteButton = True
        Me.grdDebits.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdDebits.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdDebits.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdDebits.DisplayLayout.Override.NullText = ""
        Me.grdDebits.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdDebits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDebits.ImageList = Me.imgList
        Me.grdDebits.Location = New System.Drawing.Point(0, 0)
        Me.grdDebits.Name = "grdDebits"
        Me.grdDebits.Size = New System.Drawing.Size(317, 112)
        Me.grdDebits.SuDataControl = Me.dcMainDataControl
        Me.grdDebits.TabIndex = 0
        Me.grdDebits.Text = "Debits"
        Me.grdDebits.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'grdCredits
        '
        Me.grdCredits.AddBlankLine = True
        Me.grdCredits.AdditionalSelectInfo = CType(8, NortaNix.SU.AdditionalSelectInfo)
        Me.grdCredits.DataTableName = CType(42, NortaNix.SU.Tables)
        Me.grdCredits.DataView = Nothing
        Me.grdCredits.DeleteButton = True
        Me.grdCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCredits.ImageList = Me.imgList
        Me.grdCredits.Location = New System.Drawing.Point(0, 0)
        Me.grdCredits.Name = "grdCredits"
        Me.grdCredits.Size = New System.Drawing.Size(315, 112)
        Me.grdCredits.SuDataControl = Me.dcMainDataControl
        Me.grdCredits.TabIndex = 0
        Me.grdCredits.Text = "Credits"
        Me.grdCredits.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'txtUsefulLife
        '
        Me.txtUsefulLife.AllowNegatives = False
        Me.txtUsefulLife.DataFieldName = CType(2285, NortaNix.SU.Fields)
        Me.txtUsefulLife.DataTableName = CType(41, NortaNix.SU.Tables)
        Me.txtUsefulLife.EditType = SasControls.EditTypes.Numeric
        Me.txtUsefulLife.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUsefulLife.LabelText = "Useful Life"
        Me.txtUsefulLife.Location = New System.Drawing.Point(15, 108)
        Me.txtUsefulLife.MaxLength = 10
        Me.txtUsefulLife.Name = "txtUsefulLife"
        Me.txtUsefulLife.PrimaryKeyValue = CType(resources.GetObject("txtUsefulLife.PrimaryKeyValue"), Object)
        Me.txtUsefulLife.SasForm = Me
        Me.txtUsefulLife.SearchImage = SasControls.SearchImages.NumericSearch
        Me.txtUsefulLife.Size = New System.Drawing.Size(298, 22)
        Me.txtUsefulLife.SuDataControl = Me.dcMainDataControl
        Me.txtUsefulLife.TabIndex = 4
        Me.txtUsefulLife.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtReplacementCostChangeFactor
        '
        Me.txtReplacementCostChangeFactor.AllowNegatives = False
        Me.txtReplacementCostChangeFactor.DataFieldName = CType(1815, NortaNix.SU.Fields)
        Me.txtReplacementCostChangeFactor.DataTableName = CType(41, NortaNix.SU.Tables)
        Me.txtReplacementCostChangeFactor.Decimals = CType(4, Byte)
        Me.txtReplacementCostChangeFactor.EditType = SasControls.EditTypes.Numeric
        Me.txtReplacementCostChangeFactor.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReplacementCostChangeFactor.LabelText = "Replacement Cost Change Factor"
        Me.txtReplacementCostChangeFactor.Location = New System.Drawing.Point(15, 86)
        Me.txtReplacementCostChangeFactor.MaxLength = 10
        Me.txtReplacementCostChangeFactor.Name = "txtReplacementCostChangeFactor"
        Me.txtReplacementCostChangeFactor.PrimaryKeyValue = CType(resources.GetObject("txtReplacementCostChangeFactor.PrimaryKeyValue"), Object)
        Me.txtReplacementCostChangeFactor.SasForm = Me
        Me.txtReplacementCostChangeFactor.SearchImage = SasControls.SearchImages.NumericSearch
        Me.txtReplacementCostChangeFactor.Size = New System.Drawing.Size(298, 22)
        Me.txtReplacementCostChangeFactor.SuDataControl = Me.dcMainDataControl
        Me.txtReplacementCostChangeFactor.TabIndex = 3
        Me.txtReplacementCostChangeFactor.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtClassKey
        '
        Me.txtClassKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtClassKey.DataFieldName = CType(480, NortaNix.SU.Fields)
        Me.txtClassKey.DataTableName = CType(41, NortaNix.SU.Tables)
        Me.txtClassKey.EditType = JalnoRen.SasControls.EditTypes.Input
        Me.txtClassKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClassKey.LabelText = "Class ID"
        Me.txtClassKey.Location = New System.Drawing.Point(15, 40)
        Me.txtClassKey.MaxLength = 10
        Me.txtClassKey.Name = "txtClassKey"
        Me.txtClassKey.PrimaryKeyValue = CType(resources.GetObject("txtClassKey.PrimaryKeyValue"), Object)
        Me.txtClassKey.Required = True
        Me.txtClassKey.SasForm = Me
        Me.txtClassKey.Size = New System.Drawing.Size(342, 24)
        Me.txtClassKey.SuDataControl = Me.dcMainDataControl
        Me.txtClassKey.TabIndex = 1
        Me.txtClassKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtClassKey.txtEntryValue = CType(resources.GetObject("txtClassKey.txtEntryValue"), Object)
        '
        'txtSubClassDescription
        '
        Me.txtSubClassDescription.DataFieldName = CType(2114, NortaNix.SU.Fields)
        Me.txtSubClassDescription.DataTableName = CType(41, NortaNix.SU.Tables)
        Me.txtSubClassDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSubClassDescription.LabelText = "Sub Class Description"
        Me.txtSubClassDescription.Location = New System.Drawing.Point(15, 64)
        Me.txtSubClassDescription.MaxLength = 40
        Me.txtSubClassDescription.Name = "txtSubClassDescription"
        Me.txtSubClassDescription.PrimaryKeyValue = CType(resources.GetObject("txtSubClassDescription.PrimaryKeyValue"), Object)
        Me.txtSubClassDescription.Required = True
        Me.txtSubClassDescription.SasForm = Me
        Me.txtSubClassDescription.SearchImage = SasControls.SearchImages.NumericSearch
        Me.txtSubClassDescription.Size = New System.Drawing.Size(474, 22)
        Me.txtSubClassDescription.SuDataControl = Me.dcMainDataControl
        Me.txtSubClassDescription.TabIndex = 2
        Me.txtSubClassDescription.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtSubClassID
        '
        Me.txtSubClassID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSubClassID.DataFieldName = CType(2115, NortaNix.SU.Fields)
        Me.txtSubClassID.DataTableName = CType(41, NortaNix.SU.Tables)
        Me.txtSubClassID.EditType = JalnoRen.SasControls.EditTypes.Input
        Me.txtSubClassID.IDColumn = True
        Me.txtSubClassID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSubClassID.LabelText = "Sub Class ID"
        Me.txtSubClassID.Location = New System.Drawing.Point(15, 16)
        Me.txtSubClassID.MaxLength = 10
        Me.txtSubClassID.Name = "txtSubClassID"
        Me.txtSubClassID.PrimaryKeyValue = CType(resources.GetObject("txtSubClassID.PrimaryKeyValue"), Object)
        Me.txtSubClassID.SasForm = Me
        Me.txtSubClassID.SearchImage = SasControls.SearchImages.TextSearch
        Me.txtSubClassID.SearchPerform = False
        Me.txtSubClassID.Size = New System.Drawing.Size(362, 24)
        Me.txtSubClassID.SuDataControl = Me.dcMainDataControl
        Me.txtSubClassID.TabIndex = 0
        Me.txtSubClassID.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtSubClassID.txtEntryValue = CType(resources.GetObject("txtSubClassID.txtEntryValue"), Object)
        '
        'frmFaSubClasses
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = FixedAssets1
        Me.ClientSize = New System.Drawing.Size(665, 472)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = CType(2115, NortaNix.SU.Fields)
        Me.KeyFieldName = CType(2116, NortaNix.SU.Fields)
        Me.Name = "frmFaSubClasses"
        Me.ProcedureComboSearch = CType(76, NortaNix.SU.Procedures.Search)
        Me.ProcedureSearch = CType(77, NortaNix.SU.Procedures.Search)
        Me.ProcedureSelect = CType(117, NortaNix.SU.Procedures.Select)
        Me.SearchCaption = "Sub Class Search"
        Me.Text = "Sub Classes"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpDepreciationAccounts.ResumeLayout(False)
        Me.splDepreciation.Panel1.ResumeLayout(False)
        Me.splDepreciation.Panel2.ResumeLayout(False)
        Me.splDepreciation.ResumeLayout(False)
        CType(Me.grdDebits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCredits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtFirstYearDepreciationTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDepreciationTypeLkupKey As JalnoRen.SasControls.SuComboEntry
End Class
