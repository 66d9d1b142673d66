<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLFunds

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtFundDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFundNumber As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpID As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkGASB34Fund As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpFundYears As System.Windows.Forms.GroupBox
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFiscalYearBegin As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents grdCheckingAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdRequiredAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkActivity As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdFundYears As JalnoRen.SasControls.SuGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLFunds))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grdRequiredAccounts = New JalnoRen.SasControls.SuGrid
        Me.grdCheckingAccounts = New JalnoRen.SasControls.SuGrid
        Me.grpID = New System.Windows.Forms.GroupBox
        Me.chkActivity = New JalnoRen.SasControls.SuCheckBox
        Me.chkGASB34Fund = New JalnoRen.SasControls.SuCheckBox
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtFundNumber = New JalnoRen.SasControls.SuComboEntry
        Me.txtFundDescription = New JalnoRen.SasControls.SUEntry
        Me.grpFundYears = New System.Windows.Forms.GroupBox
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuDateEntry
        Me.txtFiscalYearBegin = New JalnoRen.SasControls.SuDateEntry
        Me.grdFundYears = New JalnoRen.SasControls.SuGrid
        Me.panInner = New System.Windows.Forms.Panel
        Me.splFunds = New JalnoRen.SasControls.suSplitter
        Me.splFundsLeft = New JalnoRen.SasControls.suSplitter
        Me.splFundsRight = New JalnoRen.SasControls.suSplitter
        CType(Me.grdRequiredAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpID.SuspendLayout()
        CType(Me.chkActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGASB34Fund, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFundYears.SuspendLayout()
        CType(Me.grdFundYears, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.splFunds.Panel1, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splFunds.Panel2, System.Windows.Forms.SplitterPanel).SuspendLayout()
        Me.splFunds.SuspendLayout()
        CType(Me.splFundsLeft.Panel1, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splFundsLeft.Panel2, System.Windows.Forms.SplitterPanel).SuspendLayout()
        Me.splFundsLeft.SuspendLayout()
        CType(Me.splFundsRight.Panel1, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splFundsRight.Panel2, System.Windows.Forms.SplitterPanel).SuspendLayout()
        Me.splFundsRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'grdRequiredAccounts
        '
        Me.grdRequiredAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ForeignKey
        Me.grdRequiredAccounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdRequiredAccounts.DataTableName = NortaNix.SU.Tables.RequiredFiscalYears
        Me.grdRequiredAccounts.DataView = Nothing
        Me.grdRequiredAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRequiredAccounts.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.ChildTable
        Me.grdRequiredAccounts.HeadersVisible = False
        Me.grdRequiredAccounts.ImageList = Me.imgList
        Me.grdRequiredAccounts.Location = New System.Drawing.Point(0, 0)
        Me.grdRequiredAccounts.Name = "grdRequiredAccounts"
        Me.grdRequiredAccounts.Size = New System.Drawing.Size(541, 298)
        Me.grdRequiredAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdRequiredAccounts.TabIndex = 0
        Me.grdRequiredAccounts.Text = "Required Accounts"
        '
        'grdCheckingAccounts
        '
        Me.grdCheckingAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ForeignKey
        Me.grdCheckingAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCheckingAccounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdCheckingAccounts.DataTableName = NortaNix.SU.Tables.CheckingAccounts
        Me.grdCheckingAccounts.DataView = Nothing
        Me.grdCheckingAccounts.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.ChildTable
        Me.grdCheckingAccounts.HeadersVisible = False
        Me.grdCheckingAccounts.ImageList = Me.imgList
        Me.grdCheckingAccounts.Location = New System.Drawing.Point(-2, 88)
        Me.grdCheckingAccounts.Name = "grdCheckingAccounts"
        Me.grdCheckingAccounts.Size = New System.Drawing.Size(544, 75)
        Me.grdCheckingAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdCheckingAccounts.TabIndex = 5
        Me.grdCheckingAccounts.Text = "Checking Accounts"
        '
        'grpID
        '
        Me.grpID.Controls.Add(Me.chkActivity)
        Me.grpID.Controls.Add(Me.chkGASB34Fund)
        Me.grpID.Controls.Add(Me.chkActive)
        Me.grpID.Controls.Add(Me.txtFundNumber)
        Me.grpID.Controls.Add(Me.txtFundDescription)
        Me.grpID.Location = New System.Drawing.Point(0, 3)
        Me.grpID.Name = "grpID"
        Me.grpID.Size = New System.Drawing.Size(535, 82)
        Me.grpID.TabIndex = 0
        Me.grpID.TabStop = False
        '
        'chkActivity
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkActivity.Appearance = Appearance1
        Me.chkActivity.DataFieldName = NortaNix.SU.Fields.Activity
        Me.chkActivity.DataTableName = NortaNix.SU.Tables.Fund
        Me.chkActivity.Location = New System.Drawing.Point(415, 37)
        Me.chkActivity.Name = "chkActivity"
        Me.chkActivity.Size = New System.Drawing.Size(104, 18)
        Me.chkActivity.SuDataControl = Me.dcMainDataControl
        Me.chkActivity.TabIndex = 3
        Me.chkActivity.Text = "Activity Fund"
        Me.chkActivity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkGASB34Fund
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkGASB34Fund.Appearance = Appearance3
        Me.chkGASB34Fund.DataFieldName = NortaNix.SU.Fields.GASB34Fund
        Me.chkGASB34Fund.DataTableName = NortaNix.SU.Tables.Fund
        Me.chkGASB34Fund.Location = New System.Drawing.Point(415, 55)
        Me.chkGASB34Fund.Name = "chkGASB34Fund"
        Me.chkGASB34Fund.Size = New System.Drawing.Size(104, 18)
        Me.chkGASB34Fund.SuDataControl = Me.dcMainDataControl
        Me.chkGASB34Fund.TabIndex = 4
        Me.chkGASB34Fund.Text = "GASB 34 Fund"
        Me.chkGASB34Fund.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkActive
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance2
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkActive.DataTableName = NortaNix.SU.Tables.Fund
        Me.chkActive.DefaultChecked = True
        Me.chkActive.Location = New System.Drawing.Point(415, 19)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(104, 18)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 2
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFundNumber
        '
        Me.txtFundNumber.DataFieldName = NortaNix.SU.Fields.FundNumber
        Me.txtFundNumber.DataTableName = NortaNix.SU.Tables.Fund
        Me.txtFundNumber.IDColumn = True
        Me.txtFundNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFundNumber.LabelText = "Fund Number"
        Me.txtFundNumber.Location = New System.Drawing.Point(6, 17)
        Me.txtFundNumber.MaxLength = 2
        Me.txtFundNumber.Name = "txtFundNumber"
        Me.txtFundNumber.Required = True
        Me.txtFundNumber.SasForm = Me
        Me.txtFundNumber.SearchImage = JalnoRen.SasControls.SearchImages.Tiny
        Me.txtFundNumber.SearchPerform = False
        Me.txtFundNumber.Size = New System.Drawing.Size(225, 24)
        Me.txtFundNumber.SuDataControl = Me.dcMainDataControl
        Me.txtFundNumber.TabIndex = 0
        Me.txtFundNumber.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFundNumber.txtEntryValue = resources.GetObject("txtFundNumber.txtEntryValue")
        Me.txtFundNumber.ValidationMask = "1234567890"
        '
        'txtFundDescription
        '
        Me.txtFundDescription.DataFieldName = NortaNix.SU.Fields.FundDescription
        Me.txtFundDescription.DataTableName = NortaNix.SU.Tables.Fund
        Me.txtFundDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFundDescription.LabelText = "Fund Description"
        Me.txtFundDescription.Location = New System.Drawing.Point(6, 41)
        Me.txtFundDescription.MaxLength = 40
        Me.txtFundDescription.Name = "txtFundDescription"
        Me.txtFundDescription.Required = True
        Me.txtFundDescription.SasForm = Me
        Me.txtFundDescription.SearchImage = JalnoRen.SasControls.SearchImages.HugeText
        Me.txtFundDescription.Size = New System.Drawing.Size(408, 22)
        Me.txtFundDescription.SuDataControl = Me.dcMainDataControl
        Me.txtFundDescription.TabIndex = 1
        Me.txtFundDescription.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'grpFundYears
        '
        Me.grpFundYears.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFundYears.Controls.Add(Me.txtFiscalYearEnd)
        Me.grpFundYears.Controls.Add(Me.txtFiscalYearBegin)
        Me.grpFundYears.Location = New System.Drawing.Point(3, 3)
        Me.grpFundYears.Name = "grpFundYears"
        Me.grpFundYears.Size = New System.Drawing.Size(229, 71)
        Me.grpFundYears.TabIndex = 0
        Me.grpFundYears.TabStop = False
        Me.grpFundYears.Text = "Fiscal Year Dates"
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.FiscalYearEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.Fund
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(6, 42)
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.RequiresAdditionalValidation = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(224, 23)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 1
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtFiscalYearEnd.ValidCode = JalnoRen.SasControls.ValidationCodes.Valid
        '
        'txtFiscalYearBegin
        '
        Me.txtFiscalYearBegin.DataFieldName = NortaNix.SU.Fields.FiscalYearBegin
        Me.txtFiscalYearBegin.DataTableName = NortaNix.SU.Tables.Fund
        Me.txtFiscalYearBegin.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearBegin.LabelText = "Fiscal Year Begin"
        Me.txtFiscalYearBegin.Location = New System.Drawing.Point(6, 19)
        Me.txtFiscalYearBegin.Name = "txtFiscalYearBegin"
        Me.txtFiscalYearBegin.Required = True
        Me.txtFiscalYearBegin.RequiresAdditionalValidation = True
        Me.txtFiscalYearBegin.SasForm = Me
        Me.txtFiscalYearBegin.Size = New System.Drawing.Size(224, 23)
        Me.txtFiscalYearBegin.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearBegin.TabIndex = 0
        Me.txtFiscalYearBegin.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtFiscalYearBegin.ValidCode = JalnoRen.SasControls.ValidationCodes.Valid
        '
        'grdFundYears
        '
        Me.grdFundYears.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ForeignKey
        Me.grdFundYears.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFundYears.DataTableName = NortaNix.SU.Tables.FundYears
        Me.grdFundYears.DataView = Nothing
        Me.grdFundYears.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFundYears.Editable = JalnoRen.SasControls.GridEditOptions.EnableModification
        Me.grdFundYears.EditableGrid = False
        Me.grdFundYears.ImageList = Me.imgList
        Me.grdFundYears.Location = New System.Drawing.Point(0, 0)
        Me.grdFundYears.Name = "grdFundYears"
        Me.grdFundYears.Size = New System.Drawing.Size(231, 390)
        Me.grdFundYears.SuDataControl = Me.dcMainDataControl
        Me.grdFundYears.TabIndex = 0
        Me.grdFundYears.TabStop = False
        Me.grdFundYears.Text = "Fund Years"
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(784, 271)
        Me.panInner.Controls.Add(Me.splFunds)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 472)
        Me.panInner.TabIndex = 0
        '
        'splFunds
        '
        Me.splFunds.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFunds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFunds.Location = New System.Drawing.Point(0, 0)
        Me.splFunds.Name = "splFunds"
        '
        'splFunds.Panel1
        '
        Me.splFunds.Panel1.Controls.Add(Me.splFundsLeft)
        '
        'splFunds.Panel2
        '
        Me.splFunds.Panel2.Controls.Add(Me.splFundsRight)
        Me.splFunds.Size = New System.Drawing.Size(784, 472)
        Me.splFunds.SplitterDistance = 545
        Me.splFunds.TabIndex = 0
        Me.splFunds.TabStop = False
        '
        'splFundsLeft
        '
        Me.splFundsLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFundsLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFundsLeft.Location = New System.Drawing.Point(0, 0)
        Me.splFundsLeft.Name = "splFundsLeft"
        Me.splFundsLeft.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splFundsLeft.Panel1
        '
        Me.splFundsLeft.Panel1.Controls.Add(Me.grpID)
        Me.splFundsLeft.Panel1.Controls.Add(Me.grdCheckingAccounts)
        '
        'splFundsLeft.Panel2
        '
        Me.splFundsLeft.Panel2.Controls.Add(Me.grdRequiredAccounts)
        Me.splFundsLeft.Size = New System.Drawing.Size(545, 472)
        Me.splFundsLeft.SplitterDistance = 166
        Me.splFundsLeft.TabIndex = 0
        Me.splFundsLeft.TabStop = False
        '
        'splFundsRight
        '
        Me.splFundsRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFundsRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFundsRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splFundsRight.Location = New System.Drawing.Point(0, 0)
        Me.splFundsRight.Name = "splFundsRight"
        Me.splFundsRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splFundsRight.Panel1
        '
        Me.splFundsRight.Panel1.Controls.Add(Me.grpFundYears)
        '
        'splFundsRight.Panel2
        '
        Me.splFundsRight.Panel2.Controls.Add(Me.grdFundYears)
        Me.splFundsRight.Size = New System.Drawing.Size(235, 472)
        Me.splFundsRight.SplitterDistance = 74
        Me.splFundsRight.TabIndex = 0
        Me.splFundsRight.TabStop = False
        '
        'frmGLFunds
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.FundDescription
        Me.IdFieldName = NortaNix.SU.Fields.FundNumber
        Me.KeyFieldName = NortaNix.SU.Fields.FundID
        Me.Name = "frmGLFunds"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Funds
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Funds
        Me.SearchCaption = "Funds Search"
        Me.Text = "Funds"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.grdRequiredAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpID.ResumeLayout(False)
        CType(Me.chkActivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGASB34Fund, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFundYears.ResumeLayout(False)
        CType(Me.grdFundYears, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        Me.splFunds.Panel1.ResumeLayout(False)
        Me.splFunds.Panel2.ResumeLayout(False)
        Me.splFunds.ResumeLayout(False)
        Me.splFundsLeft.Panel1.ResumeLayout(False)
        Me.splFundsLeft.Panel2.ResumeLayout(False)
        Me.splFundsLeft.ResumeLayout(False)
        Me.splFundsRight.Panel1.ResumeLayout(False)
        Me.splFundsRight.Panel2.ResumeLayout(False)
        Me.splFundsRight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub 'InitializeComponent
    Friend WithEvents splFunds As JalnoRen.SasControls.suSplitter
    Friend WithEvents splFundsLeft As JalnoRen.SasControls.suSplitter
    Friend WithEvents splFundsRight As JalnoRen.SasControls.suSplitter

End Class
