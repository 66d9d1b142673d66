<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlChartOfAccounts
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panGeneral As System.Windows.Forms.Panel
    Friend WithEvents panInquiry As System.Windows.Forms.Panel
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkReversingGAAP As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tcCoa As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpInquiry As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtChartOfAccountName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAccountType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtChartOfAccountNumber As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtYearlyPostChartOfAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents tpAccountGroups As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdAccountGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdChartOfAccountsReferences As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents lblNoInquiry As System.Windows.Forms.Label
    Private WithEvents grdInquiry As JalnoRen.SasControls.SuGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlChartOfAccounts))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panGeneral = New System.Windows.Forms.Panel()
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox()
        Me.grdChartOfAccountsReferences = New JalnoRen.SasControls.SuGrid()
        Me.txtYearlyPostChartOfAccountKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtChartOfAccountName = New JalnoRen.SasControls.SUEntry()
        Me.txtAccountType = New JalnoRen.SasControls.SuComboEntry()
        Me.txtChartOfAccountNumber = New JalnoRen.SasControls.SuComboEntry()
        Me.tpAccountGroups = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdAccountGroups = New JalnoRen.SasControls.SuGrid()
        Me.tpInquiry = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panInquiry = New System.Windows.Forms.Panel()
        Me.grdInquiry = New JalnoRen.SasControls.SuGrid()
        Me.chkReversingGAAP = New JalnoRen.SasControls.SuCheckBox()
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry()
        Me.lblNoInquiry = New System.Windows.Forms.Label()
        Me.tcCoa = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.tpGeneral.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdChartOfAccountsReferences, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAccountGroups.SuspendLayout()
        CType(Me.grdAccountGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpInquiry.SuspendLayout()
        Me.panInquiry.SuspendLayout()
        CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkReversingGAAP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcCoa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcCoa.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "General"
        Me.dcMainDataControl.MainDataGroup = "General"
        Me.dcMainDataControl.ReloadOnSave = True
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
        'tpGeneral
        '
        Me.tpGeneral.AutoScroll = True
        Me.tpGeneral.Controls.Add(Me.panGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(1, 23)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(780, 468)
        '
        'panGeneral
        '
        Me.panGeneral.AutoScroll = True
        Me.panGeneral.AutoScrollMinSize = New System.Drawing.Size(580, 207)
        Me.panGeneral.Controls.Add(Me.chkActive)
        Me.panGeneral.Controls.Add(Me.grdChartOfAccountsReferences)
        Me.panGeneral.Controls.Add(Me.txtYearlyPostChartOfAccountKey)
        Me.panGeneral.Controls.Add(Me.txtChartOfAccountName)
        Me.panGeneral.Controls.Add(Me.txtAccountType)
        Me.panGeneral.Controls.Add(Me.txtChartOfAccountNumber)
        Me.panGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGeneral.Location = New System.Drawing.Point(0, 0)
        Me.panGeneral.Name = "panGeneral"
        Me.panGeneral.Size = New System.Drawing.Size(780, 468)
        Me.panGeneral.TabIndex = 0
        '
        'chkActive
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance1
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.coa_ActiveInd
        Me.chkActive.DataTableName = NortaNix.SU.Tables.coa_Coa
        Me.chkActive.DefaultChecked = True
        Me.chkActive.InSystemDataChangeFunctions = False
        Me.chkActive.Location = New System.Drawing.Point(502, 13)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(64, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdChartOfAccountsReferences
        '
        Me.grdChartOfAccountsReferences.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.range
        Me.grdChartOfAccountsReferences.AllowUserSort = False
        Me.grdChartOfAccountsReferences.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdChartOfAccountsReferences.BatchKeyFieldName = NortaNix.SU.Fields.coa_ChartOfAccountKey
        Me.grdChartOfAccountsReferences.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdChartOfAccountsReferences.DataTableName = NortaNix.SU.Tables.coa_ChartOfAccountReference
        Me.grdChartOfAccountsReferences.DataView = Nothing
        Me.grdChartOfAccountsReferences.ImageList = Me.imgList
        Me.grdChartOfAccountsReferences.Location = New System.Drawing.Point(3, 110)
        Me.grdChartOfAccountsReferences.Name = "grdChartOfAccountsReferences"
        Me.grdChartOfAccountsReferences.Size = New System.Drawing.Size(774, 355)
        Me.grdChartOfAccountsReferences.SortColumns = 0
        Me.grdChartOfAccountsReferences.SuDataControl = Me.dcMainDataControl
        Me.grdChartOfAccountsReferences.TabIndex = 5
        Me.grdChartOfAccountsReferences.Text = "References"
        Me.grdChartOfAccountsReferences.ValidateColumnType = False
        Me.grdChartOfAccountsReferences.Visible = False
        '
        'txtYearlyPostChartOfAccountKey
        '
        Me.txtYearlyPostChartOfAccountKey.DataFieldName = NortaNix.SU.Fields.coa_YearlyPostChartOfAccountKey
        Me.txtYearlyPostChartOfAccountKey.DataTableName = NortaNix.SU.Tables.coa_Coa
        Me.txtYearlyPostChartOfAccountKey.Editable = False
        Me.txtYearlyPostChartOfAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtYearlyPostChartOfAccountKey.LabelText = "Yearly Post Account"
        Me.txtYearlyPostChartOfAccountKey.Location = New System.Drawing.Point(16, 81)
        Me.txtYearlyPostChartOfAccountKey.MaxLength = 36
        Me.txtYearlyPostChartOfAccountKey.Name = "txtYearlyPostChartOfAccountKey"
        Me.txtYearlyPostChartOfAccountKey.RequiresAdditionalValidation = True
        Me.txtYearlyPostChartOfAccountKey.SasForm = Me
        Me.txtYearlyPostChartOfAccountKey.Size = New System.Drawing.Size(446, 24)
        Me.txtYearlyPostChartOfAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtYearlyPostChartOfAccountKey.TabIndex = 4
        Me.txtYearlyPostChartOfAccountKey.TabStop = False
        Me.txtYearlyPostChartOfAccountKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtYearlyPostChartOfAccountKey.TextBoxReadOnly = True
        Me.txtYearlyPostChartOfAccountKey.txtEntryValue = CType(resources.GetObject("txtYearlyPostChartOfAccountKey.txtEntryValue"), Object)
        Me.txtYearlyPostChartOfAccountKey.ValidationMask = "0123456789 .-"
        Me.txtYearlyPostChartOfAccountKey.ValidationMessageReference = Nothing
        '
        'txtChartOfAccountName
        '
        Me.txtChartOfAccountName.DataFieldName = NortaNix.SU.Fields.coa_ChartOfAccountName
        Me.txtChartOfAccountName.DataTableName = NortaNix.SU.Tables.coa_Coa
        Me.txtChartOfAccountName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountName.LabelText = "Chart of Account Description"
        Me.txtChartOfAccountName.Location = New System.Drawing.Point(16, 59)
        Me.txtChartOfAccountName.MaxLength = 40
        Me.txtChartOfAccountName.Name = "txtChartOfAccountName"
        Me.txtChartOfAccountName.Required = True
        Me.txtChartOfAccountName.SasForm = Me
        Me.txtChartOfAccountName.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtChartOfAccountName.Size = New System.Drawing.Size(468, 22)
        Me.txtChartOfAccountName.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountName.TabIndex = 3
        Me.txtChartOfAccountName.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtChartOfAccountName.ValidationMessageReference = Nothing
        '
        'txtAccountType
        '
        Me.txtAccountType.AllowComma = False
        Me.txtAccountType.AllowDecimals = False
        Me.txtAccountType.AllowNegatives = False
        Me.txtAccountType.DataFieldName = NortaNix.SU.Fields.coa_AccountTypeID
        Me.txtAccountType.DataTableName = NortaNix.SU.Tables.coa_Coa
        Me.txtAccountType.EditType = JalnoRen.SasControls.EditTypes.SearchCombo
        Me.txtAccountType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountType.LabelText = "Account Type ID"
        Me.txtAccountType.Location = New System.Drawing.Point(16, 35)
        Me.txtAccountType.MaxLength = 0
        Me.txtAccountType.Name = "txtAccountType"
        Me.txtAccountType.Required = True
        Me.txtAccountType.SasForm = Me
        Me.txtAccountType.Size = New System.Drawing.Size(337, 24)
        Me.txtAccountType.SuDataControl = Me.dcMainDataControl
        Me.txtAccountType.TabIndex = 2
        Me.txtAccountType.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtAccountType.txtEntryValue = CType(resources.GetObject("txtAccountType.txtEntryValue"), Object)
        Me.txtAccountType.ValidationMessageReference = Nothing
        '
        'txtChartOfAccountNumber
        '
        Me.txtChartOfAccountNumber.DataFieldName = NortaNix.SU.Fields.coa_ChartOfAccountNumber
        Me.txtChartOfAccountNumber.DataTableName = NortaNix.SU.Tables.coa_Coa
        Me.txtChartOfAccountNumber.IDColumn = True
        Me.txtChartOfAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountNumber.LabelText = "Chart of Account Number"
        Me.txtChartOfAccountNumber.Location = New System.Drawing.Point(16, 11)
        Me.txtChartOfAccountNumber.MaxLength = 36
        Me.txtChartOfAccountNumber.Name = "txtChartOfAccountNumber"
        Me.txtChartOfAccountNumber.Required = True
        Me.txtChartOfAccountNumber.SasForm = Me
        Me.txtChartOfAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtChartOfAccountNumber.SearchPerform = False
        Me.txtChartOfAccountNumber.Size = New System.Drawing.Size(466, 24)
        Me.txtChartOfAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountNumber.TabIndex = 0
        Me.txtChartOfAccountNumber.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtChartOfAccountNumber.txtEntryValue = CType(resources.GetObject("txtChartOfAccountNumber.txtEntryValue"), Object)
        Me.txtChartOfAccountNumber.ValidationMessageReference = Nothing
        '
        'tpAccountGroups
        '
        Me.tpAccountGroups.Controls.Add(Me.grdAccountGroups)
        Me.tpAccountGroups.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAccountGroups.Name = "tpAccountGroups"
        Me.tpAccountGroups.Size = New System.Drawing.Size(780, 446)
        '
        'grdAccountGroups
        '
        Me.grdAccountGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.range
        Me.grdAccountGroups.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAccountGroups.DataTableName = NortaNix.SU.Tables.coa_ChartOfAccountGroupDetail
        Me.grdAccountGroups.DataView = Nothing
        Me.grdAccountGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAccountGroups.Editable = JalnoRen.SasControls.GridEditOptions.AllowAddNew
        Me.grdAccountGroups.Location = New System.Drawing.Point(0, 0)
        Me.grdAccountGroups.Name = "grdAccountGroups"
        Me.grdAccountGroups.Size = New System.Drawing.Size(780, 446)
        Me.grdAccountGroups.SuDataControl = Me.dcMainDataControl
        Me.grdAccountGroups.TabIndex = 0
        Me.grdAccountGroups.Text = "Account Groups"
        '
        'tpInquiry
        '
        Me.tpInquiry.Controls.Add(Me.panInquiry)
        Me.tpInquiry.Controls.Add(Me.lblNoInquiry)
        Me.tpInquiry.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpInquiry.Name = "tpInquiry"
        Me.tpInquiry.Size = New System.Drawing.Size(780, 446)
        '
        'panInquiry
        '
        Me.panInquiry.AutoScroll = True
        Me.panInquiry.AutoScrollMinSize = New System.Drawing.Size(450, 144)
        Me.panInquiry.Controls.Add(Me.grdInquiry)
        Me.panInquiry.Controls.Add(Me.chkReversingGAAP)
        Me.panInquiry.Controls.Add(Me.txtFiscalYearEnd)
        Me.panInquiry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInquiry.Location = New System.Drawing.Point(0, 0)
        Me.panInquiry.Name = "panInquiry"
        Me.panInquiry.Size = New System.Drawing.Size(780, 446)
        Me.panInquiry.TabIndex = 0
        '
        'grdInquiry
        '
        Me.grdInquiry.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdInquiry.DataTableName = NortaNix.SU.Tables.gl_TransactionDetailDisplay
        Me.grdInquiry.DataView = Nothing
        Me.grdInquiry.Editable = JalnoRen.SasControls.GridEditOptions.DoNotAllowAddNew
        Me.grdInquiry.EditableGrid = False
        Me.grdInquiry.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.HideColumns
        Me.grdInquiry.ImageList = Me.imgList
        Me.grdInquiry.Location = New System.Drawing.Point(3, 55)
        Me.grdInquiry.Name = "grdInquiry"
        Me.grdInquiry.Size = New System.Drawing.Size(774, 388)
        Me.grdInquiry.SortColumns = 0
        Me.grdInquiry.TabIndex = 2
        Me.grdInquiry.Text = "Inquiry"
        '
        'chkReversingGAAP
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkReversingGAAP.Appearance = Appearance2
        Me.chkReversingGAAP.DataFieldName = NortaNix.SU.Fields.ReversingGAAP
        Me.chkReversingGAAP.InSystemDataChangeFunctions = False
        Me.chkReversingGAAP.Location = New System.Drawing.Point(251, 13)
        Me.chkReversingGAAP.Name = "chkReversingGAAP"
        Me.chkReversingGAAP.Size = New System.Drawing.Size(194, 20)
        Me.chkReversingGAAP.TabIndex = 1
        Me.chkReversingGAAP.Text = "Include Reversing GAAP Entries"
        Me.chkReversingGAAP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.FiscalYearEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.glYP_AccountPeriods
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.DateNumOnly
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(10, 13)
        Me.txtFiscalYearEnd.MaxLength = 10
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(215, 24)
        Me.txtFiscalYearEnd.TabIndex = 0
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        '
        'lblNoInquiry
        '
        Me.lblNoInquiry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoInquiry.Location = New System.Drawing.Point(0, 0)
        Me.lblNoInquiry.Name = "lblNoInquiry"
        Me.lblNoInquiry.Size = New System.Drawing.Size(780, 446)
        Me.lblNoInquiry.TabIndex = 2
        Me.lblNoInquiry.Text = "There are no entries for this account."
        Me.lblNoInquiry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoInquiry.Visible = False
        '
        'tcCoa
        '
        Me.tcCoa.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.tcCoa.Controls.Add(Me.tpGeneral)
        Me.tcCoa.Controls.Add(Me.tpAccountGroups)
        Me.tcCoa.Controls.Add(Me.tpInquiry)
        Me.tcCoa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcCoa.Location = New System.Drawing.Point(0, 22)
        Me.tcCoa.Name = "tcCoa"
        Me.tcCoa.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tcCoa.Size = New System.Drawing.Size(784, 494)
        Me.tcCoa.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        UltraTab2.Key = "AccountGroups"
        UltraTab2.TabPage = Me.tpAccountGroups
        UltraTab2.Text = "Account Groups"
        UltraTab3.Key = "Inquiry"
        UltraTab3.TabPage = Me.tpInquiry
        UltraTab3.Text = "Inquiry"
        Me.tcCoa.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.tcCoa.TabStop = False
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(780, 468)
        '
        'frmGlChartOfAccounts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.tcCoa)
        Me.DescriptionFieldName = NortaNix.SU.Fields.coa_ChartOfAccountName
        Me.IdFieldName = NortaNix.SU.Fields.coa_ChartOfAccountNumber
        Me.KeyFieldName = NortaNix.SU.Fields.coa_ChartOfAccountKey
        Me.Name = "frmGlChartOfAccounts"
        Me.PrintableGrid = Me.grdChartOfAccountsReferences
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.SelectGlChartOfAccountsTypeComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SelectGlChartOfAccountsNumberDescriptionSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SelectGlChartOfAccounts
        Me.SearchCaption = "Chart of Accounts Search"
        Me.ShowExportGrid = True
        Me.ShowPrintGrid = True
        Me.ShowSearchBar = True
        Me.TabControl = Me.tcCoa
        Me.Text = "Chart of Accounts"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcCoa, 0)
        Me.tpGeneral.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdChartOfAccountsReferences, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAccountGroups.ResumeLayout(False)
        CType(Me.grdAccountGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpInquiry.ResumeLayout(False)
        Me.panInquiry.ResumeLayout(False)
        CType(Me.grdInquiry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkReversingGAAP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcCoa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcCoa.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
