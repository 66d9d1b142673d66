Imports JalnoRen.SasControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmGlChangePostAccount
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkUpdateSpecificYears As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtOldYearlyPostAccount As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtNewYearlyPostAccount As JalnoRen.SasControls.SuComboEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlChangePostAccount))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry
        Me.txtNewYearlyPostAccount = New JalnoRen.SasControls.SuComboEntry
        Me.chkUpdateSpecificYears = New JalnoRen.SasControls.SuCheckBox
        Me.txtOldYearlyPostAccount = New JalnoRen.SasControls.SuComboEntry
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.grdCOA = New JalnoRen.SasControls.SuGrid
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsCOA = New System.Windows.Forms.ToolStrip
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.panInner.SuspendLayout()
        CType(Me.chkUpdateSpecificYears, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdCOA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsCOA.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtFiscalYearEnd)
        Me.panInner.Controls.Add(Me.txtNewYearlyPostAccount)
        Me.panInner.Controls.Add(Me.chkUpdateSpecificYears)
        Me.panInner.Controls.Add(Me.txtOldYearlyPostAccount)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(608, 121)
        Me.panInner.TabIndex = 0
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.LastFiscalYearEndDate
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.FiscalYearEnds
        Me.txtFiscalYearEnd.Editable = False
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Calendar
        Me.txtFiscalYearEnd.IgnoreAddNew = True
        Me.txtFiscalYearEnd.IgnoreEdit = True
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Oldest Fiscal Year End to Update"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(13, 88)
        Me.txtFiscalYearEnd.MaxLength = 10
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(286, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 4
        Me.txtFiscalYearEnd.TabStop = False
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtFiscalYearEnd.TextBoxReadOnly = True
        Me.txtFiscalYearEnd.txtEntryValue = resources.GetObject("txtFiscalYearEnd.txtEntryValue")
        Me.txtFiscalYearEnd.ValidationMessageReference = Nothing
        '
        'txtNewYearlyPostAccount
        '
        Me.txtNewYearlyPostAccount.DataFieldName = NortaNix.SU.Fields.NewYearlyPostChartOfAccountKey
        Me.txtNewYearlyPostAccount.DataTableName = NortaNix.SU.Tables.PostAccounts
        Me.txtNewYearlyPostAccount.IgnoreEdit = True
        Me.txtNewYearlyPostAccount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewYearlyPostAccount.LabelText = "New Yearly Post Account"
        Me.txtNewYearlyPostAccount.Location = New System.Drawing.Point(13, 44)
        Me.txtNewYearlyPostAccount.MaxLength = 36
        Me.txtNewYearlyPostAccount.Name = "txtNewYearlyPostAccount"
        Me.txtNewYearlyPostAccount.Required = True
        Me.txtNewYearlyPostAccount.RequiresAdditionalValidation = True
        Me.txtNewYearlyPostAccount.SasForm = Me
        Me.txtNewYearlyPostAccount.SearchAddButton = False
        Me.txtNewYearlyPostAccount.SearchEditButton = False
        Me.txtNewYearlyPostAccount.Size = New System.Drawing.Size(446, 24)
        Me.txtNewYearlyPostAccount.SuDataControl = Me.dcMainDataControl
        Me.txtNewYearlyPostAccount.TabIndex = 2
        Me.txtNewYearlyPostAccount.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtNewYearlyPostAccount.txtEntryValue = resources.GetObject("txtNewYearlyPostAccount.txtEntryValue")
        Me.txtNewYearlyPostAccount.ValidationMask = "0123456789 "
        Me.txtNewYearlyPostAccount.ValidationMessageReference = Nothing
        '
        'chkUpdateSpecificYears
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkUpdateSpecificYears.Appearance = Appearance1
        Me.chkUpdateSpecificYears.IgnoreAddNew = True
        Me.chkUpdateSpecificYears.IgnoreEdit = True
        Me.chkUpdateSpecificYears.Location = New System.Drawing.Point(13, 68)
        Me.chkUpdateSpecificYears.Name = "chkUpdateSpecificYears"
        Me.chkUpdateSpecificYears.Size = New System.Drawing.Size(188, 20)
        Me.chkUpdateSpecificYears.SuDataControl = Me.dcMainDataControl
        Me.chkUpdateSpecificYears.TabIndex = 3
        Me.chkUpdateSpecificYears.Text = "Update Specific Years"
        Me.chkUpdateSpecificYears.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOldYearlyPostAccount
        '
        Me.txtOldYearlyPostAccount.DataFieldName = NortaNix.SU.Fields.PostAccountKey
        Me.txtOldYearlyPostAccount.DataTableName = NortaNix.SU.Tables.PostAccounts
        Me.txtOldYearlyPostAccount.IDColumn = True
        Me.txtOldYearlyPostAccount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOldYearlyPostAccount.LabelText = "Old Yearly Post Account"
        Me.txtOldYearlyPostAccount.Location = New System.Drawing.Point(13, 20)
        Me.txtOldYearlyPostAccount.MaxLength = 36
        Me.txtOldYearlyPostAccount.Name = "txtOldYearlyPostAccount"
        Me.txtOldYearlyPostAccount.Required = True
        Me.txtOldYearlyPostAccount.SasForm = Me
        Me.txtOldYearlyPostAccount.SearchImage = JalnoRen.SasControls.SearchImages.ComboAndButtonDisable
        Me.txtOldYearlyPostAccount.SearchPerform = False
        Me.txtOldYearlyPostAccount.Size = New System.Drawing.Size(466, 24)
        Me.txtOldYearlyPostAccount.SuDataControl = Me.dcMainDataControl
        Me.txtOldYearlyPostAccount.TabIndex = 0
        Me.txtOldYearlyPostAccount.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtOldYearlyPostAccount.txtEntryValue = resources.GetObject("txtOldYearlyPostAccount.txtEntryValue")
        Me.txtOldYearlyPostAccount.ValidationMessageReference = Nothing
        '
        'splMain
        '
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 44)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.panInner)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdCOA)
        Me.splMain.Panel2.Controls.Add(Me.tsCOA)
        Me.splMain.Size = New System.Drawing.Size(608, 394)
        Me.splMain.SplitterDistance = 121
        Me.splMain.TabIndex = 0
        '
        'grdCOA
        '
        Me.grdCOA.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.cai_AvailablePostAccounts
        Me.grdCOA.AllowFiltering = True
        Me.grdCOA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCOA.DataTableName = NortaNix.SU.Tables.PostAccounts
        Me.grdCOA.DataView = Nothing
        Me.grdCOA.Editable = JalnoRen.SasControls.GridEditOptions.AllowAddNewAndEdit
        Me.grdCOA.ImageList = Me.imgList
        Me.grdCOA.Location = New System.Drawing.Point(0, 27)
        Me.grdCOA.Name = "grdCOA"
        Me.grdCOA.SelectAllButton = Me.tsbSelectAll
        Me.grdCOA.SelectedCheckBox = True
        Me.grdCOA.Size = New System.Drawing.Size(608, 242)
        Me.grdCOA.SortColumns = 1
        Me.grdCOA.SuDataControl = Me.dcMainDataControl
        Me.grdCOA.TabIndex = 3
        Me.grdCOA.Text = "Chart of Account Numbers"
        Me.grdCOA.UnSelectAllButton = Me.tsbUnselectAll
        '
        'tsbSelectAll
        '
        Me.tsbSelectAll.AutoToolTip = False
        Me.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbSelectAll.Text = "Select All"
        '
        'tsbUnselectAll
        '
        Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbUnselectAll.Text = "Unselect All"
        '
        'tsCOA
        '
        Me.tsCOA.AutoSize = False
        Me.tsCOA.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsSep1, Me.tsbUnselectAll, Me.tsSep2})
        Me.tsCOA.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsCOA.Location = New System.Drawing.Point(0, 0)
        Me.tsCOA.Name = "tsCOA"
        Me.tsCOA.Size = New System.Drawing.Size(608, 24)
        Me.tsCOA.TabIndex = 2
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
        'frmGlChangePostAccount
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(608, 486)
        Me.Controls.Add(Me.splMain)
        Me.DescriptionFieldName = NortaNix.SU.Fields.PostAccountDescription
        Me.IdFieldName = NortaNix.SU.Fields.PostAccountChartOfAccountKey
        Me.KeyFieldName = NortaNix.SU.Fields.PostAccountKey
        Me.Name = "frmGlChangePostAccount"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.dpsGlYearlyPostAccounts
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.dpsPostAccountWithOptions
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.dpsPostAccount
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Old Yearly Post Account Search"
        Me.Text = "Change Yearly Post Accounts"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkUpdateSpecificYears, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.grdCOA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsCOA.ResumeLayout(False)
        Me.tsCOA.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdCOA As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsCOA As System.Windows.Forms.ToolStrip
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
End Class
