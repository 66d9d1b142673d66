<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmSuDirectDepositBase
    Inherits JalnoRen.GUI.frmSuMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuDirectDepositBase))
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _tpBuildFile_Tab As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim _tpEditFileInformation_Tab As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tpBuildFile = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.splBuild = New JalnoRen.SasControls.suSplitter()
        Me.panBuildFile = New System.Windows.Forms.Panel()
        Me.panFileCreation = New System.Windows.Forms.Panel()
        Me.txtResults = New JalnoRen.SasControls.SUEntry()
        Me.chkUppercase = New JalnoRen.SasControls.SuCheckBox()
        Me.txtFileModifier = New JalnoRen.SasControls.SUEntry()
        Me.txtFileName = New JalnoRen.SasControls.SUEntry()
        Me.txtEffectiveEntryDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtCompanyEntryDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtFileCreationDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtBatchDescription = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDateSequence = New JalnoRen.SasControls.SuComboEntry()
        Me.splSelections = New JalnoRen.SasControls.suSplitter()
        Me.grdEntities = New JalnoRen.SasControls.SuGrid()
        Me.btnSelectAllEntities = New System.Windows.Forms.ToolStripButton()
        Me.btnUnselectAllEntities = New System.Windows.Forms.ToolStripButton()
        Me.tsEntitesSelect = New System.Windows.Forms.ToolStrip()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdCheckingAccounts = New JalnoRen.SasControls.SuGrid()
        Me.btnSelectAllCkingAccts = New System.Windows.Forms.ToolStripButton()
        Me.btnUnselectAllCkingAccts = New System.Windows.Forms.ToolStripButton()
        Me.tsCkAcctsSelect = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tpEditFileInformation = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panEditFileInformation = New System.Windows.Forms.Panel()
        Me.lblOriginationDFI = New System.Windows.Forms.Label()
        Me.lblCompanyIdentification = New System.Windows.Forms.Label()
        Me.lblImmediateOriginName = New System.Windows.Forms.Label()
        Me.lblImmediateDestinationName = New System.Windows.Forms.Label()
        Me.lblImmediatOrigin = New System.Windows.Forms.Label()
        Me.lblAchFilePosition = New System.Windows.Forms.Label()
        Me.lblImmediateDestination = New System.Windows.Forms.Label()
        Me.txtFileHeader = New JalnoRen.SasControls.SUEntry()
        Me.chkCarriageReturn = New JalnoRen.SasControls.SuCheckBox()
        Me.txtOriginationDFI = New JalnoRen.SasControls.SUEntry()
        Me.txtCompanyID = New JalnoRen.SasControls.SUEntry()
        Me.txtImmediateOriginName = New JalnoRen.SasControls.SUEntry()
        Me.txtImmediateDestinationName = New JalnoRen.SasControls.SUEntry()
        Me.txtImmediateOrigin = New JalnoRen.SasControls.SUEntry()
        Me.txtImmediateDestination = New JalnoRen.SasControls.SUEntry()
        Me.tcDirectDeposit = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.chkCombineDateSequences = New JalnoRen.SasControls.SuCheckBox()
        Me.tpBuildFile.SuspendLayout()
        Me.splBuild.Panel1.SuspendLayout()
        Me.splBuild.Panel2.SuspendLayout()
        Me.splBuild.SuspendLayout()
        Me.panBuildFile.SuspendLayout()
        Me.panFileCreation.SuspendLayout()
        CType(Me.chkUppercase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splSelections.Panel1.SuspendLayout()
        Me.splSelections.Panel2.SuspendLayout()
        Me.splSelections.SuspendLayout()
        CType(Me.grdEntities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsEntitesSelect.SuspendLayout()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsCkAcctsSelect.SuspendLayout()
        Me.tpEditFileInformation.SuspendLayout()
        Me.panEditFileInformation.SuspendLayout()
        CType(Me.chkCarriageReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcDirectDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcDirectDeposit.SuspendLayout()
        CType(Me.chkCombineDateSequences, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.MainDataGroup = "BuildFile"
        Me.dcMainDataControl.OwnerName = "BuildFile"
        '
        'tpBuildFile
        '
        Me.tpBuildFile.Controls.Add(Me.splBuild)
        Me.tpBuildFile.Location = New System.Drawing.Point(1, 23)
        Me.tpBuildFile.Name = "tpBuildFile"
        Me.tpBuildFile.Size = New System.Drawing.Size(780, 468)
        '
        'splBuild
        '
        Me.splBuild.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBuild.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBuild.Location = New System.Drawing.Point(0, 0)
        Me.splBuild.Name = "splBuild"
        '
        'splBuild.Panel1
        '
        Me.splBuild.Panel1.Controls.Add(Me.panBuildFile)
        '
        'splBuild.Panel2
        '
        Me.splBuild.Panel2.Controls.Add(Me.splSelections)
        Me.splBuild.Size = New System.Drawing.Size(780, 468)
        Me.splBuild.SplitterDistance = 397
        Me.splBuild.TabIndex = 0
        Me.splBuild.TabStop = False
        '
        'panBuildFile
        '
        Me.panBuildFile.AutoScroll = True
        Me.panBuildFile.AutoScrollMinSize = New System.Drawing.Size(393, 243)
        Me.panBuildFile.Controls.Add(Me.panFileCreation)
        Me.panBuildFile.Controls.Add(Me.txtBatchDescription)
        Me.panBuildFile.Controls.Add(Me.txtDateSequence)
        Me.panBuildFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBuildFile.Location = New System.Drawing.Point(0, 0)
        Me.panBuildFile.Name = "panBuildFile"
        Me.panBuildFile.Size = New System.Drawing.Size(393, 464)
        Me.panBuildFile.TabIndex = 0
        '
        'panFileCreation
        '
        Me.panFileCreation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panFileCreation.Controls.Add(Me.chkCombineDateSequences)
        Me.panFileCreation.Controls.Add(Me.txtResults)
        Me.panFileCreation.Controls.Add(Me.chkUppercase)
        Me.panFileCreation.Controls.Add(Me.txtFileModifier)
        Me.panFileCreation.Controls.Add(Me.txtFileName)
        Me.panFileCreation.Controls.Add(Me.txtEffectiveEntryDate)
        Me.panFileCreation.Controls.Add(Me.txtCompanyEntryDescription)
        Me.panFileCreation.Controls.Add(Me.txtFileCreationDate)
        Me.panFileCreation.Location = New System.Drawing.Point(1, 60)
        Me.panFileCreation.Name = "panFileCreation"
        Me.panFileCreation.Size = New System.Drawing.Size(390, 401)
        Me.panFileCreation.TabIndex = 2
        '
        'txtResults
        '
        Me.txtResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResults.Enabled = False
        Me.txtResults.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtResults.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtResults.LabelText = "Results"
        Me.txtResults.Location = New System.Drawing.Point(10, 165)
        Me.txtResults.MultiLine = True
        Me.txtResults.Name = "txtResults"
        Me.txtResults.SasForm = Me
        Me.txtResults.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtResults.Size = New System.Drawing.Size(376, 241)
        Me.txtResults.TabIndex = 6
        Me.txtResults.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtResults.TextBoxReadOnly = True
        Me.txtResults.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResults.Visible = False
        '
        'chkUppercase
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkUppercase.Appearance = Appearance4
        Me.chkUppercase.DataFieldName = NortaNix.SU.Fields.UpperCase
        Me.chkUppercase.DataTableName = NortaNix.SU.Tables.DirectDepositBuildFile_tbl
        Me.chkUppercase.Location = New System.Drawing.Point(10, 113)
        Me.chkUppercase.Name = "chkUppercase"
        Me.chkUppercase.Size = New System.Drawing.Size(154, 23)
        Me.chkUppercase.SuDataControl = Me.dcMainDataControl
        Me.chkUppercase.TabIndex = 5
        Me.chkUppercase.Text = "Uppercase All Fields"
        Me.chkUppercase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFileModifier
        '
        Me.txtFileModifier.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileModifier.DataFieldName = NortaNix.SU.Fields.FileIdModifier
        Me.txtFileModifier.DataTableName = NortaNix.SU.Tables.DirectDepositBuildFile_tbl
        Me.txtFileModifier.DefaultText = "A"
        Me.txtFileModifier.EditType = JalnoRen.SasControls.EditTypes.ComboAndUpDown
        Me.txtFileModifier.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileModifier.LabelText = "File ID Modifier"
        Me.txtFileModifier.Location = New System.Drawing.Point(10, 91)
        Me.txtFileModifier.MaxLength = 1
        Me.txtFileModifier.Name = "txtFileModifier"
        Me.txtFileModifier.SasForm = Me
        Me.txtFileModifier.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtFileModifier.Size = New System.Drawing.Size(184, 22)
        Me.txtFileModifier.SuDataControl = Me.dcMainDataControl
        Me.txtFileModifier.TabIndex = 4
        Me.txtFileModifier.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.DataFieldName = NortaNix.SU.Fields.FileName
        Me.txtFileName.DataTableName = NortaNix.SU.Tables.DirectDepositBuildFile_tbl
        Me.txtFileName.DefaultText = "DIRDEP"
        Me.txtFileName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileName.LabelText = "File Name"
        Me.txtFileName.Location = New System.Drawing.Point(10, 69)
        Me.txtFileName.MaxLength = 8000
        Me.txtFileName.MinimumSize = New System.Drawing.Size(373, 22)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.SasForm = Me
        Me.txtFileName.SearchPerform = False
        Me.txtFileName.Size = New System.Drawing.Size(376, 22)
        Me.txtFileName.SuDataControl = Me.dcMainDataControl
        Me.txtFileName.TabIndex = 3
        Me.txtFileName.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtEffectiveEntryDate
        '
        Me.txtEffectiveEntryDate.DataFieldName = NortaNix.SU.Fields.EffectiveEntryDate
        Me.txtEffectiveEntryDate.DataTableName = NortaNix.SU.Tables.DirectDepositBuildFile_tbl
        Me.txtEffectiveEntryDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEffectiveEntryDate.LabelText = "Effective Entry Date"
        Me.txtEffectiveEntryDate.Location = New System.Drawing.Point(10, 23)
        Me.txtEffectiveEntryDate.Name = "txtEffectiveEntryDate"
        Me.txtEffectiveEntryDate.SasForm = Me
        Me.txtEffectiveEntryDate.Size = New System.Drawing.Size(251, 24)
        Me.txtEffectiveEntryDate.SuDataControl = Me.dcMainDataControl
        Me.txtEffectiveEntryDate.TabIndex = 1
        Me.txtEffectiveEntryDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEffectiveEntryDate.ValidationMessageReference = Nothing
        '
        'txtCompanyEntryDescription
        '
        Me.txtCompanyEntryDescription.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCompanyEntryDescription.DataFieldName = NortaNix.SU.Fields.CompanyEntryDescription
        Me.txtCompanyEntryDescription.DataTableName = NortaNix.SU.Tables.DirectDepositBuildFile_tbl
        Me.txtCompanyEntryDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCompanyEntryDescription.LabelText = "Company Entry Description"
        Me.txtCompanyEntryDescription.Location = New System.Drawing.Point(10, 47)
        Me.txtCompanyEntryDescription.MaxLength = 10
        Me.txtCompanyEntryDescription.Name = "txtCompanyEntryDescription"
        Me.txtCompanyEntryDescription.SasForm = Me
        Me.txtCompanyEntryDescription.SearchImage = JalnoRen.SasControls.SearchImages.StatesAndProvinces
        Me.txtCompanyEntryDescription.Size = New System.Drawing.Size(250, 22)
        Me.txtCompanyEntryDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCompanyEntryDescription.TabIndex = 2
        Me.txtCompanyEntryDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtFileCreationDate
        '
        Me.txtFileCreationDate.DataFieldName = NortaNix.SU.Fields.FileCreationDate
        Me.txtFileCreationDate.DataTableName = NortaNix.SU.Tables.DirectDepositBuildFile_tbl
        Me.txtFileCreationDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileCreationDate.LabelText = "File Creation Date"
        Me.txtFileCreationDate.Location = New System.Drawing.Point(10, 0)
        Me.txtFileCreationDate.Name = "txtFileCreationDate"
        Me.txtFileCreationDate.SasForm = Me
        Me.txtFileCreationDate.Size = New System.Drawing.Size(251, 23)
        Me.txtFileCreationDate.SuDataControl = Me.dcMainDataControl
        Me.txtFileCreationDate.TabIndex = 0
        Me.txtFileCreationDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtFileCreationDate.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BatchDescription
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.DirectDepositBuildFile_tbl
        Me.txtBatchDescription.IgnoreAddNew = True
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(11, 12)
        Me.txtBatchDescription.MaximumSize = New System.Drawing.Size(545, 24)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.MinimumSize = New System.Drawing.Size(373, 24)
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.Required = True
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchAddButton = False
        Me.txtBatchDescription.SearchEditButton = False
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Account
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(375, 24)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtBatchDescription.txtEntryValue = CType(resources.GetObject("txtBatchDescription.txtEntryValue"), Object)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'txtDateSequence
        '
        Me.txtDateSequence.AllowComma = False
        Me.txtDateSequence.AllowDecimals = False
        Me.txtDateSequence.AllowNegatives = False
        Me.txtDateSequence.AllowZeros = False
        Me.txtDateSequence.DataFieldName = NortaNix.SU.Fields.DateSequence
        Me.txtDateSequence.DataTableName = NortaNix.SU.Tables.DirectDepositBuildFileSequence_tbl
        Me.txtDateSequence.DefaultText = "1"
        Me.txtDateSequence.EditType = JalnoRen.SasControls.EditTypes.UpDown
        Me.txtDateSequence.FieldSequence = CType(6, Short)
        Me.txtDateSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateSequence.LabelText = "Date Sequence"
        Me.txtDateSequence.Location = New System.Drawing.Point(11, 36)
        Me.txtDateSequence.MaxLength = 2
        Me.txtDateSequence.Name = "txtDateSequence"
        Me.txtDateSequence.Required = True
        Me.txtDateSequence.SasForm = Me
        Me.txtDateSequence.Size = New System.Drawing.Size(217, 24)
        Me.txtDateSequence.SuDataControl = Me.dcMainDataControl
        Me.txtDateSequence.TabIndex = 1
        Me.txtDateSequence.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtDateSequence.txtEntryValue = CType(resources.GetObject("txtDateSequence.txtEntryValue"), Object)
        '
        'splSelections
        '
        Me.splSelections.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splSelections.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splSelections.Location = New System.Drawing.Point(0, 0)
        Me.splSelections.Name = "splSelections"
        Me.splSelections.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splSelections.Panel1
        '
        Me.splSelections.Panel1.Controls.Add(Me.grdEntities)
        Me.splSelections.Panel1.Controls.Add(Me.tsEntitesSelect)
        '
        'splSelections.Panel2
        '
        Me.splSelections.Panel2.Controls.Add(Me.grdCheckingAccounts)
        Me.splSelections.Panel2.Controls.Add(Me.tsCkAcctsSelect)
        Me.splSelections.Size = New System.Drawing.Size(379, 468)
        Me.splSelections.SplitterDistance = 262
        Me.splSelections.TabIndex = 0
        Me.splSelections.TabStop = False
        '
        'grdEntities
        '
        Me.grdEntities.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Description
        Me.grdEntities.AllowFiltering = True
        Me.grdEntities.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEntities.DataTableName = NortaNix.SU.Tables.StateTaxEntity_tbl
        Me.grdEntities.DataView = Nothing
        Me.grdEntities.DoValidate = False
        Me.grdEntities.Editable = JalnoRen.SasControls.GridEditOptions.AllOptions
        Me.grdEntities.ImageList = Me.imgList
        Me.grdEntities.Location = New System.Drawing.Point(0, 24)
        Me.grdEntities.Name = "grdEntities"
        Me.grdEntities.PrimaryKeyFieldName = NortaNix.SU.Fields.StateTaxEntityKey
        Me.grdEntities.SelectAllButton = Me.btnSelectAllEntities
        Me.grdEntities.SelectedCheckBox = True
        Me.grdEntities.Size = New System.Drawing.Size(376, 238)
        Me.grdEntities.TabIndex = 1
        Me.grdEntities.Text = "Entites"
        Me.grdEntities.UnSelectAllButton = Me.btnUnselectAllEntities
        '
        'btnSelectAllEntities
        '
        Me.btnSelectAllEntities.AutoToolTip = False
        Me.btnSelectAllEntities.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSelectAllEntities.Image = CType(resources.GetObject("btnSelectAllEntities.Image"), System.Drawing.Image)
        Me.btnSelectAllEntities.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAllEntities.Name = "btnSelectAllEntities"
        Me.btnSelectAllEntities.Size = New System.Drawing.Size(59, 21)
        Me.btnSelectAllEntities.Text = "Select All"
        '
        'btnUnselectAllEntities
        '
        Me.btnUnselectAllEntities.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAllEntities.Image = CType(resources.GetObject("btnUnselectAllEntities.Image"), System.Drawing.Image)
        Me.btnUnselectAllEntities.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAllEntities.Name = "btnUnselectAllEntities"
        Me.btnUnselectAllEntities.Size = New System.Drawing.Size(73, 21)
        Me.btnUnselectAllEntities.Text = "Unselect All"
        '
        'tsEntitesSelect
        '
        Me.tsEntitesSelect.AutoSize = False
        Me.tsEntitesSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAllEntities, Me.tsSep1, Me.btnUnselectAllEntities, Me.tsSep2})
        Me.tsEntitesSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsEntitesSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsEntitesSelect.Name = "tsEntitesSelect"
        Me.tsEntitesSelect.Size = New System.Drawing.Size(375, 24)
        Me.tsEntitesSelect.TabIndex = 0
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdCheckingAccounts
        '
        Me.grdCheckingAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Description
        Me.grdCheckingAccounts.AllowFiltering = True
        Me.grdCheckingAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCheckingAccounts.DataTableName = NortaNix.SU.Tables.ChartOfAccount_tbl
        Me.grdCheckingAccounts.DataView = Nothing
        Me.grdCheckingAccounts.DoValidate = False
        Me.grdCheckingAccounts.Editable = JalnoRen.SasControls.GridEditOptions.AllOptions
        Me.grdCheckingAccounts.ImageList = Me.imgList
        Me.grdCheckingAccounts.Location = New System.Drawing.Point(0, 24)
        Me.grdCheckingAccounts.Name = "grdCheckingAccounts"
        Me.grdCheckingAccounts.PrimaryKeyFieldName = NortaNix.SU.Fields.ChartOfAccountKey
        Me.grdCheckingAccounts.SelectAllButton = Me.btnSelectAllCkingAccts
        Me.grdCheckingAccounts.SelectedCheckBox = True
        Me.grdCheckingAccounts.Size = New System.Drawing.Size(376, 174)
        Me.grdCheckingAccounts.TabIndex = 1
        Me.grdCheckingAccounts.Text = "Debit Record Checking Accounts"
        Me.grdCheckingAccounts.UnSelectAllButton = Me.btnUnselectAllCkingAccts
        '
        'btnSelectAllCkingAccts
        '
        Me.btnSelectAllCkingAccts.AutoToolTip = False
        Me.btnSelectAllCkingAccts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSelectAllCkingAccts.Image = CType(resources.GetObject("btnSelectAllCkingAccts.Image"), System.Drawing.Image)
        Me.btnSelectAllCkingAccts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAllCkingAccts.Name = "btnSelectAllCkingAccts"
        Me.btnSelectAllCkingAccts.Size = New System.Drawing.Size(59, 21)
        Me.btnSelectAllCkingAccts.Text = "Select All"
        '
        'btnUnselectAllCkingAccts
        '
        Me.btnUnselectAllCkingAccts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAllCkingAccts.Image = CType(resources.GetObject("btnUnselectAllCkingAccts.Image"), System.Drawing.Image)
        Me.btnUnselectAllCkingAccts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAllCkingAccts.Name = "btnUnselectAllCkingAccts"
        Me.btnUnselectAllCkingAccts.Size = New System.Drawing.Size(73, 21)
        Me.btnUnselectAllCkingAccts.Text = "Unselect All"
        '
        'tsCkAcctsSelect
        '
        Me.tsCkAcctsSelect.AutoSize = False
        Me.tsCkAcctsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAllCkingAccts, Me.ToolStripSeparator1, Me.btnUnselectAllCkingAccts, Me.ToolStripSeparator2})
        Me.tsCkAcctsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsCkAcctsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsCkAcctsSelect.Name = "tsCkAcctsSelect"
        Me.tsCkAcctsSelect.Size = New System.Drawing.Size(375, 24)
        Me.tsCkAcctsSelect.TabIndex = 0
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'tpEditFileInformation
        '
        Me.tpEditFileInformation.Controls.Add(Me.panEditFileInformation)
        Me.tpEditFileInformation.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpEditFileInformation.Name = "tpEditFileInformation"
        Me.tpEditFileInformation.Size = New System.Drawing.Size(780, 468)
        '
        'panEditFileInformation
        '
        Me.panEditFileInformation.AutoScroll = True
        Me.panEditFileInformation.Controls.Add(Me.lblOriginationDFI)
        Me.panEditFileInformation.Controls.Add(Me.lblCompanyIdentification)
        Me.panEditFileInformation.Controls.Add(Me.lblImmediateOriginName)
        Me.panEditFileInformation.Controls.Add(Me.lblImmediateDestinationName)
        Me.panEditFileInformation.Controls.Add(Me.lblImmediatOrigin)
        Me.panEditFileInformation.Controls.Add(Me.lblAchFilePosition)
        Me.panEditFileInformation.Controls.Add(Me.lblImmediateDestination)
        Me.panEditFileInformation.Controls.Add(Me.txtFileHeader)
        Me.panEditFileInformation.Controls.Add(Me.chkCarriageReturn)
        Me.panEditFileInformation.Controls.Add(Me.txtOriginationDFI)
        Me.panEditFileInformation.Controls.Add(Me.txtCompanyID)
        Me.panEditFileInformation.Controls.Add(Me.txtImmediateOriginName)
        Me.panEditFileInformation.Controls.Add(Me.txtImmediateDestinationName)
        Me.panEditFileInformation.Controls.Add(Me.txtImmediateOrigin)
        Me.panEditFileInformation.Controls.Add(Me.txtImmediateDestination)
        Me.panEditFileInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panEditFileInformation.Location = New System.Drawing.Point(0, 0)
        Me.panEditFileInformation.Name = "panEditFileInformation"
        Me.panEditFileInformation.Size = New System.Drawing.Size(780, 468)
        Me.panEditFileInformation.TabIndex = 0
        '
        'lblOriginationDFI
        '
        Me.lblOriginationDFI.AutoSize = True
        Me.lblOriginationDFI.Location = New System.Drawing.Point(436, 135)
        Me.lblOriginationDFI.Name = "lblOriginationDFI"
        Me.lblOriginationDFI.Size = New System.Drawing.Size(90, 13)
        Me.lblOriginationDFI.TabIndex = 14
        Me.lblOriginationDFI.Text = "(Record 5, 80-87)"
        '
        'lblCompanyIdentification
        '
        Me.lblCompanyIdentification.AutoSize = True
        Me.lblCompanyIdentification.Location = New System.Drawing.Point(436, 113)
        Me.lblCompanyIdentification.Name = "lblCompanyIdentification"
        Me.lblCompanyIdentification.Size = New System.Drawing.Size(90, 13)
        Me.lblCompanyIdentification.TabIndex = 13
        Me.lblCompanyIdentification.Text = "(Record 5, 41-50)"
        '
        'lblImmediateOriginName
        '
        Me.lblImmediateOriginName.AutoSize = True
        Me.lblImmediateOriginName.Location = New System.Drawing.Point(436, 91)
        Me.lblImmediateOriginName.Name = "lblImmediateOriginName"
        Me.lblImmediateOriginName.Size = New System.Drawing.Size(90, 13)
        Me.lblImmediateOriginName.TabIndex = 12
        Me.lblImmediateOriginName.Text = "(Record 1, 64-86)"
        '
        'lblImmediateDestinationName
        '
        Me.lblImmediateDestinationName.AutoSize = True
        Me.lblImmediateDestinationName.Location = New System.Drawing.Point(436, 69)
        Me.lblImmediateDestinationName.Name = "lblImmediateDestinationName"
        Me.lblImmediateDestinationName.Size = New System.Drawing.Size(90, 13)
        Me.lblImmediateDestinationName.TabIndex = 11
        Me.lblImmediateDestinationName.Text = "(Record 1, 41-63)"
        '
        'lblImmediatOrigin
        '
        Me.lblImmediatOrigin.AutoSize = True
        Me.lblImmediatOrigin.Location = New System.Drawing.Point(436, 47)
        Me.lblImmediatOrigin.Name = "lblImmediatOrigin"
        Me.lblImmediatOrigin.Size = New System.Drawing.Size(90, 13)
        Me.lblImmediatOrigin.TabIndex = 10
        Me.lblImmediatOrigin.Text = "(Record 1, 14-23)"
        '
        'lblAchFilePosition
        '
        Me.lblAchFilePosition.AutoSize = True
        Me.lblAchFilePosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAchFilePosition.Location = New System.Drawing.Point(436, 5)
        Me.lblAchFilePosition.Name = "lblAchFilePosition"
        Me.lblAchFilePosition.Size = New System.Drawing.Size(88, 13)
        Me.lblAchFilePosition.TabIndex = 9
        Me.lblAchFilePosition.Text = "ACH File Position"
        '
        'lblImmediateDestination
        '
        Me.lblImmediateDestination.AutoSize = True
        Me.lblImmediateDestination.Location = New System.Drawing.Point(436, 25)
        Me.lblImmediateDestination.Name = "lblImmediateDestination"
        Me.lblImmediateDestination.Size = New System.Drawing.Size(84, 13)
        Me.lblImmediateDestination.TabIndex = 8
        Me.lblImmediateDestination.Text = "(Record 1, 4-13)"
        '
        'txtFileHeader
        '
        Me.txtFileHeader.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFileHeader.DataTableName = NortaNix.SU.Tables.ACHFileHeader_tbl
        Me.txtFileHeader.IgnoreAddNew = True
        Me.txtFileHeader.IgnoreEdit = True
        Me.txtFileHeader.IgnoreSave = True
        Me.txtFileHeader.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileHeader.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtFileHeader.LabelText = "ACH Header Label Record (usually blank)"
        Me.txtFileHeader.Location = New System.Drawing.Point(11, 172)
        Me.txtFileHeader.MaxLength = 94
        Me.txtFileHeader.Name = "txtFileHeader"
        Me.txtFileHeader.SasForm = Me
        Me.txtFileHeader.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtFileHeader.Size = New System.Drawing.Size(726, 42)
        Me.txtFileHeader.SuDataControl = Me.dcMainDataControl
        Me.txtFileHeader.TabIndex = 7
        Me.txtFileHeader.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtFileHeader.TextTrim = False
        '
        'chkCarriageReturn
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkCarriageReturn.Appearance = Appearance2
        Me.chkCarriageReturn.DataTableName = NortaNix.SU.Tables.ACHFileHeader_tbl
        Me.chkCarriageReturn.IgnoreAddNew = True
        Me.chkCarriageReturn.IgnoreEdit = True
        Me.chkCarriageReturn.IgnoreSave = True
        Me.chkCarriageReturn.Location = New System.Drawing.Point(11, 152)
        Me.chkCarriageReturn.Name = "chkCarriageReturn"
        Me.chkCarriageReturn.Size = New System.Drawing.Size(213, 20)
        Me.chkCarriageReturn.SuDataControl = Me.dcMainDataControl
        Me.chkCarriageReturn.TabIndex = 6
        Me.chkCarriageReturn.Text = "Carriage Return (Line End)"
        Me.chkCarriageReturn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOriginationDFI
        '
        Me.txtOriginationDFI.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOriginationDFI.DataTableName = NortaNix.SU.Tables.ACHFileHeader_tbl
        Me.txtOriginationDFI.IgnoreAddNew = True
        Me.txtOriginationDFI.IgnoreEdit = True
        Me.txtOriginationDFI.IgnoreSave = True
        Me.txtOriginationDFI.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOriginationDFI.LabelText = "Originating DFI Identification"
        Me.txtOriginationDFI.Location = New System.Drawing.Point(11, 130)
        Me.txtOriginationDFI.MaxLength = 8
        Me.txtOriginationDFI.Name = "txtOriginationDFI"
        Me.txtOriginationDFI.Required = True
        Me.txtOriginationDFI.SasForm = Me
        Me.txtOriginationDFI.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtOriginationDFI.Size = New System.Drawing.Size(281, 22)
        Me.txtOriginationDFI.SuDataControl = Me.dcMainDataControl
        Me.txtOriginationDFI.TabIndex = 5
        Me.txtOriginationDFI.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtOriginationDFI.ValidationMask = " 1234567890"
        '
        'txtCompanyID
        '
        Me.txtCompanyID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCompanyID.DataTableName = NortaNix.SU.Tables.ACHFileHeader_tbl
        Me.txtCompanyID.IgnoreAddNew = True
        Me.txtCompanyID.IgnoreEdit = True
        Me.txtCompanyID.IgnoreSave = True
        Me.txtCompanyID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCompanyID.LabelText = "Company Identification"
        Me.txtCompanyID.Location = New System.Drawing.Point(11, 108)
        Me.txtCompanyID.MaxLength = 10
        Me.txtCompanyID.Name = "txtCompanyID"
        Me.txtCompanyID.Required = True
        Me.txtCompanyID.SasForm = Me
        Me.txtCompanyID.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtCompanyID.Size = New System.Drawing.Size(292, 22)
        Me.txtCompanyID.SuDataControl = Me.dcMainDataControl
        Me.txtCompanyID.TabIndex = 4
        Me.txtCompanyID.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtCompanyID.ValidationMask = " 1234567890"
        '
        'txtImmediateOriginName
        '
        Me.txtImmediateOriginName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtImmediateOriginName.DataTableName = NortaNix.SU.Tables.ACHFileHeader_tbl
        Me.txtImmediateOriginName.IgnoreAddNew = True
        Me.txtImmediateOriginName.IgnoreEdit = True
        Me.txtImmediateOriginName.IgnoreSave = True
        Me.txtImmediateOriginName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtImmediateOriginName.LabelText = "Immediate Origin Name"
        Me.txtImmediateOriginName.Location = New System.Drawing.Point(11, 86)
        Me.txtImmediateOriginName.MaxLength = 23
        Me.txtImmediateOriginName.Name = "txtImmediateOriginName"
        Me.txtImmediateOriginName.Required = True
        Me.txtImmediateOriginName.SasForm = Me
        Me.txtImmediateOriginName.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtImmediateOriginName.Size = New System.Drawing.Size(397, 22)
        Me.txtImmediateOriginName.SuDataControl = Me.dcMainDataControl
        Me.txtImmediateOriginName.TabIndex = 3
        Me.txtImmediateOriginName.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtImmediateDestinationName
        '
        Me.txtImmediateDestinationName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtImmediateDestinationName.DataTableName = NortaNix.SU.Tables.ACHFileHeader_tbl
        Me.txtImmediateDestinationName.IgnoreAddNew = True
        Me.txtImmediateDestinationName.IgnoreEdit = True
        Me.txtImmediateDestinationName.IgnoreSave = True
        Me.txtImmediateDestinationName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtImmediateDestinationName.LabelText = "Immediate Destination Name"
        Me.txtImmediateDestinationName.Location = New System.Drawing.Point(11, 64)
        Me.txtImmediateDestinationName.MaxLength = 23
        Me.txtImmediateDestinationName.Name = "txtImmediateDestinationName"
        Me.txtImmediateDestinationName.Required = True
        Me.txtImmediateDestinationName.SasForm = Me
        Me.txtImmediateDestinationName.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtImmediateDestinationName.Size = New System.Drawing.Size(397, 22)
        Me.txtImmediateDestinationName.SuDataControl = Me.dcMainDataControl
        Me.txtImmediateDestinationName.TabIndex = 2
        Me.txtImmediateDestinationName.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtImmediateOrigin
        '
        Me.txtImmediateOrigin.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtImmediateOrigin.DataTableName = NortaNix.SU.Tables.ACHFileHeader_tbl
        Me.txtImmediateOrigin.IgnoreAddNew = True
        Me.txtImmediateOrigin.IgnoreEdit = True
        Me.txtImmediateOrigin.IgnoreSave = True
        Me.txtImmediateOrigin.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtImmediateOrigin.LabelText = "Immediate Origin"
        Me.txtImmediateOrigin.Location = New System.Drawing.Point(11, 42)
        Me.txtImmediateOrigin.MaxLength = 10
        Me.txtImmediateOrigin.Name = "txtImmediateOrigin"
        Me.txtImmediateOrigin.Required = True
        Me.txtImmediateOrigin.SasForm = Me
        Me.txtImmediateOrigin.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtImmediateOrigin.Size = New System.Drawing.Size(292, 22)
        Me.txtImmediateOrigin.SuDataControl = Me.dcMainDataControl
        Me.txtImmediateOrigin.TabIndex = 1
        Me.txtImmediateOrigin.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtImmediateOrigin.TextTrim = False
        Me.txtImmediateOrigin.ValidationMask = " 1234567890"
        '
        'txtImmediateDestination
        '
        Me.txtImmediateDestination.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtImmediateDestination.DataTableName = NortaNix.SU.Tables.ACHFileHeader_tbl
        Me.txtImmediateDestination.IgnoreAddNew = True
        Me.txtImmediateDestination.IgnoreEdit = True
        Me.txtImmediateDestination.IgnoreSave = True
        Me.txtImmediateDestination.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtImmediateDestination.LabelText = "Immediate Destination"
        Me.txtImmediateDestination.Location = New System.Drawing.Point(11, 20)
        Me.txtImmediateDestination.MaxLength = 10
        Me.txtImmediateDestination.Name = "txtImmediateDestination"
        Me.txtImmediateDestination.Required = True
        Me.txtImmediateDestination.SasForm = Me
        Me.txtImmediateDestination.SearchImage = JalnoRen.SasControls.SearchImages.TextEdit
        Me.txtImmediateDestination.Size = New System.Drawing.Size(292, 22)
        Me.txtImmediateDestination.SuDataControl = Me.dcMainDataControl
        Me.txtImmediateDestination.TabIndex = 0
        Me.txtImmediateDestination.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtImmediateDestination.TextTrim = False
        Me.txtImmediateDestination.ValidationMask = " 1234567890"
        '
        'tcDirectDeposit
        '
        Me.tcDirectDeposit.Controls.Add(Me.tpShared)
        Me.tcDirectDeposit.Controls.Add(Me.tpBuildFile)
        Me.tcDirectDeposit.Controls.Add(Me.tpEditFileInformation)
        Me.tcDirectDeposit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcDirectDeposit.Location = New System.Drawing.Point(0, 22)
        Me.tcDirectDeposit.Name = "tcDirectDeposit"
        Me.tcDirectDeposit.SharedControlsPage = Me.tpShared
        Me.tcDirectDeposit.Size = New System.Drawing.Size(784, 494)
        Me.tcDirectDeposit.TabIndex = 0
        _tpBuildFile_Tab.Key = "BuildFile"
        _tpBuildFile_Tab.TabPage = Me.tpBuildFile
        _tpBuildFile_Tab.Text = "Build File"
        _tpEditFileInformation_Tab.Key = "EditFileInformation"
        _tpEditFileInformation_Tab.TabPage = Me.tpEditFileInformation
        _tpEditFileInformation_Tab.Text = "Edit File Information"
        Me.tcDirectDeposit.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {_tpBuildFile_Tab, _tpEditFileInformation_Tab})
        Me.tcDirectDeposit.TabStop = False
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(780, 468)
        '
        'chkCombineDateSequences
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkCombineDateSequences.Appearance = Appearance1
        Me.chkCombineDateSequences.Enabled = False
        Me.chkCombineDateSequences.IgnoreEdit = True
        Me.chkCombineDateSequences.IgnoreSave = True
        Me.chkCombineDateSequences.Location = New System.Drawing.Point(10, 136)
        Me.chkCombineDateSequences.Name = "chkCombineDateSequences"
        Me.chkCombineDateSequences.Size = New System.Drawing.Size(154, 26)
        Me.chkCombineDateSequences.SuDataControl = Me.dcMainDataControl
        Me.chkCombineDateSequences.TabIndex = 7
        Me.chkCombineDateSequences.Text = "Combine All Date Sequences"
        Me.chkCombineDateSequences.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkCombineDateSequences.Visible = False
        '
        'frmSuDirectDepositBase
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.tcDirectDeposit)
        Me.KeyFieldName = NortaNix.SU.Fields.DirectDepositBuildFileKey
        Me.Name = "frmSuDirectDepositBase"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].Select_DirectDepositFromParemeterKey
        Me.ShowRepeatBar = False
        Me.Text = "Direct Deposit Base Form"
        Me.Controls.SetChildIndex(Me.tcDirectDeposit, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpBuildFile.ResumeLayout(False)
        Me.splBuild.Panel1.ResumeLayout(False)
        Me.splBuild.Panel2.ResumeLayout(False)
        Me.splBuild.ResumeLayout(False)
        Me.panBuildFile.ResumeLayout(False)
        Me.panFileCreation.ResumeLayout(False)
        CType(Me.chkUppercase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splSelections.Panel1.ResumeLayout(False)
        Me.splSelections.Panel2.ResumeLayout(False)
        Me.splSelections.ResumeLayout(False)
        CType(Me.grdEntities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsEntitesSelect.ResumeLayout(False)
        Me.tsEntitesSelect.PerformLayout()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsCkAcctsSelect.ResumeLayout(False)
        Me.tsCkAcctsSelect.PerformLayout()
        Me.tpEditFileInformation.ResumeLayout(False)
        Me.panEditFileInformation.ResumeLayout(False)
        Me.panEditFileInformation.PerformLayout()
        CType(Me.chkCarriageReturn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcDirectDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcDirectDeposit.ResumeLayout(False)
        CType(Me.chkCombineDateSequences, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcDirectDeposit As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpBuildFile As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpEditFileInformation As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtFileCreationDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents splBuild As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtEffectiveEntryDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFileName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileModifier As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkUppercase As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents panEditFileInformation As System.Windows.Forms.Panel
    Friend WithEvents txtImmediateDestination As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtResults As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtImmediateOriginName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtImmediateDestinationName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtImmediateOrigin As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOriginationDFI As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCompanyID As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkCarriageReturn As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFileHeader As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panFileCreation As System.Windows.Forms.Panel
    Friend WithEvents lblImmediateDestination As System.Windows.Forms.Label
    Friend WithEvents lblOriginationDFI As System.Windows.Forms.Label
    Friend WithEvents lblCompanyIdentification As System.Windows.Forms.Label
    Friend WithEvents lblImmediateOriginName As System.Windows.Forms.Label
    Friend WithEvents lblImmediateDestinationName As System.Windows.Forms.Label
    Friend WithEvents lblImmediatOrigin As System.Windows.Forms.Label
    Friend WithEvents lblAchFilePosition As System.Windows.Forms.Label
    Friend WithEvents txtCompanyEntryDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents panBuildFile As System.Windows.Forms.Panel
    Friend WithEvents tsEntitesSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAllEntities As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUnselectAllEntities As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEntities As JalnoRen.SasControls.SuGrid
    Friend WithEvents splSelections As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdCheckingAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents btnSelectAllCkingAccts As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUnselectAllCkingAccts As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsCkAcctsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents txtDateSequence As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkCombineDateSequences As JalnoRen.SasControls.SuCheckBox

End Class
