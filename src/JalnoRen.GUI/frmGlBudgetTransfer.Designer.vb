<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlBudgetTransfer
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
    Friend WithEvents grdBudgetTransfer As SasControls.SuGrid
    Friend WithEvents txtFiscalYearEndDate As SasControls.SuComboEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("AccountTransferOptions", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PrimaryKey")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("StructureTypeKey")
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountTypeMask")
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountGroupKey")
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Percent")
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TransactionDescription")
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("EntryDate", -1, Nothing, 0, Infragistics.Win.UltraWinGrid.SortIndicator.None, False)
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DeleteButton", 0)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlBudgetTransfer))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtAmountToUse = New JalnoRen.SasControls.SuComboEntry
        Me.txtFiscalYearEndDate = New JalnoRen.SasControls.SuComboEntry
        Me.grdBudgetTransfer = New JalnoRen.SasControls.SuGrid
        Me.mdsAccountTransfers = New JalnoRen.Business.dsAccountTransfers
        Me.splTransfer = New JalnoRen.SasControls.suSplitter
        Me.panInner.SuspendLayout()
        CType(Me.grdBudgetTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mdsAccountTransfers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splTransfer.Panel1.SuspendLayout()
        Me.splTransfer.Panel2.SuspendLayout()
        Me.splTransfer.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.EntireForm
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtAmountToUse)
        Me.panInner.Controls.Add(Me.txtFiscalYearEndDate)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(780, 71)
        Me.panInner.TabIndex = 0
        '
        'txtAmountToUse
        '
        Me.txtAmountToUse.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAmountToUse.LabelText = "Amount to Use"
        Me.txtAmountToUse.Location = New System.Drawing.Point(20, 36)
        Me.txtAmountToUse.Name = "txtAmountToUse"
        Me.txtAmountToUse.SasForm = Me
        Me.txtAmountToUse.Size = New System.Drawing.Size(297, 24)
        Me.txtAmountToUse.TabIndex = 2
        Me.txtAmountToUse.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtAmountToUse.txtEntryValue = CType(resources.GetObject("txtAmountToUse.txtEntryValue"), Object)
        '
        'txtFiscalYearEndDate
        '
        Me.txtFiscalYearEndDate.DataFieldName = NortaNix.SU.Fields.FiscalYearEndDate
        Me.txtFiscalYearEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEndDate.LabelText = "Fiscal Year End Date"
        Me.txtFiscalYearEndDate.Location = New System.Drawing.Point(20, 12)
        Me.txtFiscalYearEndDate.MaxLength = 10
        Me.txtFiscalYearEndDate.Name = "txtFiscalYearEndDate"
        Me.txtFiscalYearEndDate.Required = True
        Me.txtFiscalYearEndDate.SasForm = Me
        Me.txtFiscalYearEndDate.Size = New System.Drawing.Size(261, 24)
        Me.txtFiscalYearEndDate.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEndDate.TabIndex = 0
        Me.txtFiscalYearEndDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtFiscalYearEndDate.txtEntryValue = CType(resources.GetObject("txtFiscalYearEndDate.txtEntryValue"), Object)
        '
        'grdBudgetTransfer
        '
        Me.grdBudgetTransfer.AddBlankLine = True
        Me.grdBudgetTransfer.AllowUserSort = False
        Me.grdBudgetTransfer.DataMember = "AccountTransferOptions"
        Me.grdBudgetTransfer.DataSource = Me.mdsAccountTransfers
        Me.grdBudgetTransfer.DataView = Nothing
        Me.grdBudgetTransfer.DeleteButton = True
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn1.Header.VisiblePosition = 1
        UltraGridColumn2.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn2.Header.VisiblePosition = 2
        UltraGridColumn3.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn3.Header.VisiblePosition = 3
        UltraGridColumn4.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn4.Header.VisiblePosition = 4
        UltraGridColumn5.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn5.Header.VisiblePosition = 5
        UltraGridColumn6.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn6.Header.VisiblePosition = 6
        UltraGridColumn7.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn7.Header.VisiblePosition = 7
        UltraGridColumn8.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
        UltraGridColumn8.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        UltraGridColumn8.CellButtonAppearance = Appearance3
        UltraGridColumn8.Header.Caption = ""
        UltraGridColumn8.Header.VisiblePosition = 0
        UltraGridColumn8.MaxWidth = 20
        UltraGridColumn8.MinWidth = 20
        UltraGridColumn8.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        UltraGridColumn8.Width = 20
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn6, UltraGridColumn7, UltraGridColumn8})
        Me.grdBudgetTransfer.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Appearance1.BackColor = System.Drawing.Color.LightYellow
        Appearance1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.grdBudgetTransfer.DisplayLayout.Override.ActiveRowAppearance = Appearance1
        Me.grdBudgetTransfer.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom
        Me.grdBudgetTransfer.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Appearance2.BackColor = System.Drawing.SystemColors.Control
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        Me.grdBudgetTransfer.DisplayLayout.Override.CellButtonAppearance = Appearance2
        Me.grdBudgetTransfer.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Me.grdBudgetTransfer.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdBudgetTransfer.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdBudgetTransfer.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Show
        Me.grdBudgetTransfer.DisplayLayout.Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.True
        Me.grdBudgetTransfer.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.grdBudgetTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBudgetTransfer.ImageList = Me.imgList
        Me.grdBudgetTransfer.Location = New System.Drawing.Point(0, 0)
        Me.grdBudgetTransfer.Name = "grdBudgetTransfer"
        Me.grdBudgetTransfer.Size = New System.Drawing.Size(780, 389)
        Me.grdBudgetTransfer.SuDataControl = Me.dcMainDataControl
        Me.grdBudgetTransfer.TabIndex = 0
        Me.grdBudgetTransfer.Text = "Transfer Options"
        '
        'mdsAccountTransfers
        '
        Me.mdsAccountTransfers.DataSetName = "dsAccountTransfers"
        Me.mdsAccountTransfers.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'splTransfer
        '
        Me.splTransfer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTransfer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTransfer.IsSplitterFixed = True
        Me.splTransfer.Location = New System.Drawing.Point(0, 44)
        Me.splTransfer.Name = "splTransfer"
        Me.splTransfer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splTransfer.Panel1
        '
        Me.splTransfer.Panel1.Controls.Add(Me.panInner)
        '
        'splTransfer.Panel2
        '
        Me.splTransfer.Panel2.Controls.Add(Me.grdBudgetTransfer)
        Me.splTransfer.Size = New System.Drawing.Size(784, 472)
        Me.splTransfer.SplitterDistance = 75
        Me.splTransfer.TabIndex = 0
        Me.splTransfer.TabStop = False
        '
        'frmGlBudgetTransfer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.CloseIfModal = False
        Me.Controls.Add(Me.splTransfer)
        Me.Name = "frmGlBudgetTransfer"
        Me.PrintableGrid = Me.grdBudgetTransfer
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GeneralLedgerBatchSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.GeneralLedgerBudgetTransfer
        Me.ShowPrintGrid = True
        Me.Text = "Budget Transfer Options"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splTransfer, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdBudgetTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mdsAccountTransfers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splTransfer.Panel1.ResumeLayout(False)
        Me.splTransfer.Panel2.ResumeLayout(False)
        Me.splTransfer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splTransfer As JalnoRen.SasControls.suSplitter
    Friend WithEvents mdsAccountTransfers As JalnoRen.Business.dsAccountTransfers
    Friend WithEvents txtAmountToUse As SasControls.SuComboEntry

End Class
