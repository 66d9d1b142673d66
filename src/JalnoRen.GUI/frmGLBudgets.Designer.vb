<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLBudgets
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents panMainEntry As System.Windows.Forms.Panel
    Friend WithEvents txtTransactionKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtChartOfAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTransactionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNetEntry As JalnoRen.SasControls.SUEntry
    Friend WithEvents splBudgets As JalnoRen.SasControls.suSplitter
    Friend WithEvents splMainEntry As JalnoRen.SasControls.suSplitter
    Friend WithEvents tscBudgets As Infragistics.Win.UltraWinTabControl.UltraTabStripControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents txtAdjustment As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdTotals As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents sbFyTotals As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    'The Component Designer requires the following procedure
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLBudgets))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.splMainEntry = New JalnoRen.SasControls.suSplitter
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.txtAdjustment = New JalnoRen.SasControls.SUEntry
        Me.txtTransactionKey = New JalnoRen.SasControls.SUEntry
        Me.txtChartOfAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTransactionDescription = New JalnoRen.SasControls.SUEntry
        Me.txtNetEntry = New JalnoRen.SasControls.SUEntry
        Me.grdTotals = New JalnoRen.SasControls.SuGrid
        Me.splBudgets = New JalnoRen.SasControls.suSplitter
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.tscBudgets = New Infragistics.Win.UltraWinTabControl.UltraTabStripControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.sbFyTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.splMainEntry.Panel1.SuspendLayout()
        Me.splMainEntry.Panel2.SuspendLayout()
        Me.splMainEntry.SuspendLayout()
        Me.panMainEntry.SuspendLayout()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBudgets.Panel1.SuspendLayout()
        Me.splBudgets.Panel2.SuspendLayout()
        Me.splBudgets.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tscBudgets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tscBudgets.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        CType(Me.sbFyTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "MainEntry"
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.SearchData
        Me.dcMainDataControl.MainDataGroup = "MainEntry"
        Me.dcMainDataControl.PrimaryKeyName = NortaNix.SU.Fields.TransactionKey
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
        'splMainEntry
        '
        Me.splMainEntry.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMainEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMainEntry.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.splMainEntry.Name = "splMainEntry"
        '
        'splMainEntry.Panel1
        '
        Me.splMainEntry.Panel1.Controls.Add(Me.panMainEntry)
        '
        'splMainEntry.Panel2
        '
        Me.splMainEntry.Panel2.Controls.Add(Me.grdTotals)
        Me.splMainEntry.Size = New System.Drawing.Size(780, 207)
        Me.splMainEntry.SplitterDistance = 457
        Me.splMainEntry.TabIndex = 0
        Me.splMainEntry.TabStop = False
        '
        'panMainEntry
        '
        Me.panMainEntry.AutoScroll = True
        Me.panMainEntry.Controls.Add(Me.txtAdjustment)
        Me.panMainEntry.Controls.Add(Me.txtTransactionKey)
        Me.panMainEntry.Controls.Add(Me.txtChartOfAccountKey)
        Me.panMainEntry.Controls.Add(Me.txtTransactionDescription)
        Me.panMainEntry.Controls.Add(Me.txtNetEntry)
        Me.panMainEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(453, 203)
        Me.panMainEntry.TabIndex = 0
        '
        'txtAdjustment
        '
        Me.txtAdjustment.DataTableName = NortaNix.SU.Tables.GlBudgets
        Me.txtAdjustment.EditType = JalnoRen.SasControls.EditTypes.OutputOnly
        Me.txtAdjustment.FieldSequence = CType(3, Short)
        Me.txtAdjustment.IgnoreEdit = True
        Me.txtAdjustment.IgnoreSave = True
        Me.txtAdjustment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdjustment.LabelText = "Adjusted Budget"
        Me.txtAdjustment.Location = New System.Drawing.Point(16, 82)
        Me.txtAdjustment.MaxLength = 14
        Me.txtAdjustment.Name = "txtAdjustment"
        Me.txtAdjustment.SasForm = Me
        Me.txtAdjustment.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtAdjustment.Size = New System.Drawing.Size(266, 21)
        Me.txtAdjustment.SuDataControl = Me.dcMainDataControl
        Me.txtAdjustment.TabIndex = 3
        Me.txtAdjustment.Tag = "0"
        Me.txtAdjustment.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtAdjustment.ValidationMessageReference = Nothing
        '
        'txtTransactionKey
        '
        Me.txtTransactionKey.DataFieldName = NortaNix.SU.Fields.TransactionKey
        Me.txtTransactionKey.DataTableName = NortaNix.SU.Tables.GlBudgets
        Me.txtTransactionKey.EditType = JalnoRen.SasControls.EditTypes.KeyField
        Me.txtTransactionKey.Enabled = False
        Me.txtTransactionKey.FieldSequence = CType(4, Short)
        Me.txtTransactionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTransactionKey.LabelText = "Transaction Key"
        Me.txtTransactionKey.Location = New System.Drawing.Point(16, 103)
        Me.txtTransactionKey.MaxLength = 10
        Me.txtTransactionKey.Name = "txtTransactionKey"
        Me.txtTransactionKey.SasForm = Me
        Me.txtTransactionKey.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtTransactionKey.Size = New System.Drawing.Size(250, 22)
        Me.txtTransactionKey.SuDataControl = Me.dcMainDataControl
        Me.txtTransactionKey.TabIndex = 4
        Me.txtTransactionKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTransactionKey.TextBoxReadOnly = True
        Me.txtTransactionKey.ValidationMessageReference = Nothing
        '
        'txtChartOfAccountKey
        '
        Me.txtChartOfAccountKey.DataFieldName = NortaNix.SU.Fields.ChartOfAccountKey
        Me.txtChartOfAccountKey.DataTableName = NortaNix.SU.Tables.GlBudgets
        Me.txtChartOfAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKey.LabelText = "Chart of Account Number"
        Me.txtChartOfAccountKey.Location = New System.Drawing.Point(16, 14)
        Me.txtChartOfAccountKey.MaxLength = 36
        Me.txtChartOfAccountKey.Name = "txtChartOfAccountKey"
        Me.txtChartOfAccountKey.Required = True
        Me.txtChartOfAccountKey.RequiresAdditionalValidation = True
        Me.txtChartOfAccountKey.SasForm = Me
        Me.txtChartOfAccountKey.Size = New System.Drawing.Size(379, 24)
        Me.txtChartOfAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKey.TabIndex = 0
        Me.txtChartOfAccountKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtChartOfAccountKey.txtEntryValue = CType(resources.GetObject("txtChartOfAccountKey.txtEntryValue"), Object)
        Me.txtChartOfAccountKey.ValidationMask = "0123456789 "
        Me.txtChartOfAccountKey.ValidationMessageReference = Nothing
        '
        'txtTransactionDescription
        '
        Me.txtTransactionDescription.DataFieldName = NortaNix.SU.Fields.TransactionDescription
        Me.txtTransactionDescription.DataTableName = NortaNix.SU.Tables.GlBudgets
        Me.txtTransactionDescription.DefaultText = "Budget Entry"
        Me.txtTransactionDescription.FieldSequence = CType(2, Short)
        Me.txtTransactionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTransactionDescription.LabelText = "Transaction Description"
        Me.txtTransactionDescription.Location = New System.Drawing.Point(16, 60)
        Me.txtTransactionDescription.MaxLength = 40
        Me.txtTransactionDescription.Name = "txtTransactionDescription"
        Me.txtTransactionDescription.SasForm = Me
        Me.txtTransactionDescription.SearchImage = JalnoRen.SasControls.SearchImages.Lookup
        Me.txtTransactionDescription.Size = New System.Drawing.Size(434, 22)
        Me.txtTransactionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtTransactionDescription.TabIndex = 2
        Me.txtTransactionDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTransactionDescription.ValidationMessageReference = Nothing
        '
        'txtNetEntry
        '
        Me.txtNetEntry.DataFieldName = NortaNix.SU.Fields.Adjustment1
        Me.txtNetEntry.DataTableName = NortaNix.SU.Tables.GlBudgets
        Me.txtNetEntry.FieldSequence = CType(1, Short)
        Me.txtNetEntry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNetEntry.LabelText = "Budget Amount"
        Me.txtNetEntry.Location = New System.Drawing.Point(16, 38)
        Me.txtNetEntry.MaxLength = 14
        Me.txtNetEntry.Name = "txtNetEntry"
        Me.txtNetEntry.Required = True
        Me.txtNetEntry.SasForm = Me
        Me.txtNetEntry.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtNetEntry.Size = New System.Drawing.Size(266, 22)
        Me.txtNetEntry.SuDataControl = Me.dcMainDataControl
        Me.txtNetEntry.TabIndex = 1
        Me.txtNetEntry.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtNetEntry.ValidationMessageReference = Nothing
        '
        'grdTotals
        '
        Me.grdTotals.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grdTotals.DataView = Nothing
        Me.grdTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTotals.Editable = JalnoRen.SasControls.GridEditOptions.View
        Me.grdTotals.EditableGrid = False
        Me.grdTotals.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Simple
        Me.grdTotals.Location = New System.Drawing.Point(0, 0)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Size = New System.Drawing.Size(315, 203)
        Me.grdTotals.TabIndex = 1
        Me.grdTotals.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdTotals.TabStop = False
        Me.grdTotals.Text = "Batch Totals"
        '
        'splBudgets
        '
        Me.splBudgets.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.splBudgets.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBudgets.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splBudgets.Location = New System.Drawing.Point(0, 0)
        Me.splBudgets.Name = "splBudgets"
        Me.splBudgets.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splBudgets.Panel1
        '
        Me.splBudgets.Panel1.Controls.Add(Me.splMainEntry)
        '
        'splBudgets.Panel2
        '
        Me.splBudgets.Panel2.Controls.Add(Me.grdDetail)
        Me.splBudgets.Size = New System.Drawing.Size(780, 449)
        Me.splBudgets.SplitterDistance = 207
        Me.splBudgets.TabIndex = 0
        Me.splBudgets.TabStop = False
        Me.splBudgets.Visible = False
        '
        'grdDetail
        '
        Me.grdDetail.AddBlankLine = True
        Me.grdDetail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ChartOfAccount
        Me.grdDetail.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.GlBudgets
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.DeleteButton = True
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(776, 234)
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.TabStop = False
        Me.grdDetail.Text = "Batch Entries"
        '
        'tscBudgets
        '
        Me.tscBudgets.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tscBudgets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tscBudgets.Location = New System.Drawing.Point(0, 22)
        Me.tscBudgets.Name = "tscBudgets"
        Me.tscBudgets.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.sbFyTotals, Me.splBudgets})
        Me.tscBudgets.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tscBudgets.Size = New System.Drawing.Size(784, 494)
        Me.tscBudgets.TabIndex = 0
        UltraTab1.Key = "MainEntry"
        UltraTab1.Text = "Individual Entry"
        UltraTab2.Key = "GridEntry"
        UltraTab2.Text = "Grid Entry"
        Me.tscBudgets.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tscBudgets.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.sbFyTotals)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.splBudgets)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(780, 468)
        '
        'sbFyTotals
        '
        Me.sbFyTotals.Location = New System.Drawing.Point(0, 445)
        Me.sbFyTotals.Name = "sbFyTotals"
        Me.sbFyTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel1.Key = "COAName"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel1.Width = 300
        UltraStatusPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel2.Key = "FyEndDate"
        UltraStatusPanel2.Text = "Fiscal Year End Date: 12/31/2099"
        UltraStatusPanel2.Width = 190
        UltraStatusPanel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel3.Key = "Budget"
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Adjustable
        UltraStatusPanel3.Text = "Budget: 0.00"
        UltraStatusPanel3.Width = 150
        UltraStatusPanel4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        UltraStatusPanel4.Key = "YearToDate"
        UltraStatusPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Adjustable
        UltraStatusPanel4.Text = "Year to Date: 0.00"
        UltraStatusPanel4.Width = 150
        Me.sbFyTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3, UltraStatusPanel4})
        Me.sbFyTotals.Size = New System.Drawing.Size(780, 23)
        Me.sbFyTotals.TabIndex = 8
        Me.sbFyTotals.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'frmGLBudgets
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.Budget
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.tscBudgets)
        Me.FormType = NortaNix.SU.FormTypes.GridAndOneSybForm
        Me.KeyFieldName = NortaNix.SU.Fields.TransactionKey
        Me.Name = "frmGLBudgets"
        Me.NavigationGrid = Me.grdDetail
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SearchBudgets
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].SelectBudgetsList
        Me.SearchCaption = "Budgets Search"
        Me.ShowPrintGrid = True
        Me.Text = "Budgets"
        Me.Controls.SetChildIndex(Me.tscBudgets, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMainEntry.Panel1.ResumeLayout(False)
        Me.splMainEntry.Panel2.ResumeLayout(False)
        Me.splMainEntry.ResumeLayout(False)
        Me.panMainEntry.ResumeLayout(False)
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBudgets.Panel1.ResumeLayout(False)
        Me.splBudgets.Panel2.ResumeLayout(False)
        Me.splBudgets.ResumeLayout(False)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tscBudgets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tscBudgets.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        CType(Me.sbFyTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
