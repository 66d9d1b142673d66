<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmGlAddNewAccounts
    Inherits frmGLMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlAddNewAccounts))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtYearlyPostAccount = New JalnoRen.SasControls.SuComboEntry
        Me.tsChartOfAccounts = New System.Windows.Forms.ToolStrip
        Me.btnDeleteAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.txtAccountType = New JalnoRen.SasControls.SuComboEntry
        Me.txtAccountTypeMask = New JalnoRen.SasControls.SUEntry
        Me.grdChartOfAccounts = New JalnoRen.SasControls.SuGrid
        Me.txtNewDescription = New JalnoRen.SasControls.SUEntry
        Me.txtNewReferenceKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtOldReferenceKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.tsChartOfAccounts.SuspendLayout()
        CType(Me.grdChartOfAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtYearlyPostAccount)
        Me.panInner.Controls.Add(Me.tsChartOfAccounts)
        Me.panInner.Controls.Add(Me.txtAccountType)
        Me.panInner.Controls.Add(Me.txtAccountTypeMask)
        Me.panInner.Controls.Add(Me.grdChartOfAccounts)
        Me.panInner.Controls.Add(Me.txtNewDescription)
        Me.panInner.Controls.Add(Me.txtNewReferenceKey)
        Me.panInner.Controls.Add(Me.txtOldReferenceKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 0
        '
        'txtYearlyPostAccount
        '
        Me.txtYearlyPostAccount.IgnoreValidate = True
        Me.txtYearlyPostAccount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtYearlyPostAccount.LabelText = "Yearly Post Account"
        Me.txtYearlyPostAccount.Location = New System.Drawing.Point(21, 83)
        Me.txtYearlyPostAccount.MaxLength = 0
        Me.txtYearlyPostAccount.Name = "txtYearlyPostAccount"
        Me.txtYearlyPostAccount.SasForm = Me
        Me.txtYearlyPostAccount.SearchAddButton = False
        Me.txtYearlyPostAccount.SearchEditButton = False
        Me.txtYearlyPostAccount.Size = New System.Drawing.Size(401, 24)
        Me.txtYearlyPostAccount.SuDataControl = Me.dcMainDataControl
        Me.txtYearlyPostAccount.TabIndex = 3
        Me.txtYearlyPostAccount.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtYearlyPostAccount.txtEntryValue = CType(resources.GetObject("txtYearlyPostAccount.txtEntryValue"), Object)
        Me.txtYearlyPostAccount.ValidationMessageReference = Nothing
        Me.txtYearlyPostAccount.Visible = False
        '
        'tsChartOfAccounts
        '
        Me.tsChartOfAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsChartOfAccounts.AutoSize = False
        Me.tsChartOfAccounts.Dock = System.Windows.Forms.DockStyle.None
        Me.tsChartOfAccounts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDeleteAll, Me.ToolStripSeparator2})
        Me.tsChartOfAccounts.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsChartOfAccounts.Location = New System.Drawing.Point(3, 86)
        Me.tsChartOfAccounts.Name = "tsChartOfAccounts"
        Me.tsChartOfAccounts.Size = New System.Drawing.Size(778, 24)
        Me.tsChartOfAccounts.TabIndex = 7
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.AutoToolTip = False
        Me.btnDeleteAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDeleteAll.Image = CType(resources.GetObject("btnDeleteAll.Image"), System.Drawing.Image)
        Me.btnDeleteAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(61, 21)
        Me.btnDeleteAll.Text = "Delete All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'txtAccountType
        '
        Me.txtAccountType.AllowComma = False
        Me.txtAccountType.AllowDecimals = False
        Me.txtAccountType.AllowNegatives = False
        Me.txtAccountType.DataFieldName = NortaNix.SU.Fields.AccountTypeId
        Me.txtAccountType.DataTableName = NortaNix.SU.Tables.AccountType
        Me.txtAccountType.EditType = JalnoRen.SasControls.EditTypes.LookUp
        Me.txtAccountType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountType.LabelText = "Account Type ID"
        Me.txtAccountType.Location = New System.Drawing.Point(435, 13)
        Me.txtAccountType.MaxLength = 0
        Me.txtAccountType.Name = "txtAccountType"
        Me.txtAccountType.SasForm = Me
        Me.txtAccountType.SearchAddButton = False
        Me.txtAccountType.SearchEditButton = False
        Me.txtAccountType.Size = New System.Drawing.Size(292, 24)
        Me.txtAccountType.SuDataControl = Me.dcMainDataControl
        Me.txtAccountType.TabIndex = 4
        Me.txtAccountType.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtAccountType.txtEntryValue = CType(resources.GetObject("txtAccountType.txtEntryValue"), Object)
        Me.txtAccountType.ValidationMessageReference = Nothing
        '
        'txtAccountTypeMask
        '
        Me.txtAccountTypeMask.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccountTypeMask.DataFieldName = NortaNix.SU.Fields.AccountTypeMask
        Me.txtAccountTypeMask.DataTableName = NortaNix.SU.Tables.AccountType
        Me.txtAccountTypeMask.Decimals = CType(0, Byte)
        Me.txtAccountTypeMask.Enabled = False
        Me.txtAccountTypeMask.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountTypeMask.LabelText = "Account Type Mask"
        Me.txtAccountTypeMask.Location = New System.Drawing.Point(435, 37)
        Me.txtAccountTypeMask.MaxLength = 40
        Me.txtAccountTypeMask.Name = "txtAccountTypeMask"
        Me.txtAccountTypeMask.SasForm = Me
        Me.txtAccountTypeMask.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtAccountTypeMask.Size = New System.Drawing.Size(337, 22)
        Me.txtAccountTypeMask.SuDataControl = Me.dcMainDataControl
        Me.txtAccountTypeMask.TabIndex = 5
        Me.txtAccountTypeMask.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtAccountTypeMask.TextBoxReadOnly = True
        Me.txtAccountTypeMask.ValidationMask = "X 1234567890"
        '
        'grdChartOfAccounts
        '
        Me.grdChartOfAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.GLAccountNumberBank
        Me.grdChartOfAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdChartOfAccounts.DataTableName = NortaNix.SU.Tables.GL
        Me.grdChartOfAccounts.DataView = Nothing
        Me.grdChartOfAccounts.DeleteButton = True
        Me.grdChartOfAccounts.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdChartOfAccounts.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdChartOfAccounts.DisplayLayout.MaxColScrollRegions = 1
        Me.grdChartOfAccounts.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdChartOfAccounts.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdChartOfAccounts.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdChartOfAccounts.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdChartOfAccounts.DisplayLayout.Override.CellPadding = 0
        Me.grdChartOfAccounts.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdChartOfAccounts.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Me.grdChartOfAccounts.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdChartOfAccounts.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdChartOfAccounts.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdChartOfAccounts.ImageList = Me.imgList
        Me.grdChartOfAccounts.Location = New System.Drawing.Point(3, 110)
        Me.grdChartOfAccounts.Name = "grdChartOfAccounts"
        Me.grdChartOfAccounts.Size = New System.Drawing.Size(778, 383)
        Me.grdChartOfAccounts.TabIndex = 6
        Me.grdChartOfAccounts.Text = "Accounts to Add"
        '
        'txtNewDescription
        '
        Me.txtNewDescription.DataFieldName = NortaNix.SU.Fields.GLAccountDescription
        Me.txtNewDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewDescription.LabelText = "New Description"
        Me.txtNewDescription.Location = New System.Drawing.Point(21, 61)
        Me.txtNewDescription.MaxLength = 40
        Me.txtNewDescription.Name = "txtNewDescription"
        Me.txtNewDescription.SasForm = Me
        Me.txtNewDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtNewDescription.Size = New System.Drawing.Size(496, 22)
        Me.txtNewDescription.SuDataControl = Me.dcMainDataControl
        Me.txtNewDescription.TabIndex = 2
        Me.txtNewDescription.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtNewReferenceKey
        '
        Me.txtNewReferenceKey.DataFieldName = NortaNix.SU.Fields.GLAccountNumber
        Me.txtNewReferenceKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewReferenceKey.LabelText = "New"
        Me.txtNewReferenceKey.Location = New System.Drawing.Point(21, 37)
        Me.txtNewReferenceKey.MaxLength = 10
        Me.txtNewReferenceKey.Name = "txtNewReferenceKey"
        Me.txtNewReferenceKey.OverrideHelpTopic = "CSH-GL_Add_New_Accounts_New_Reference_Field.htm"
        Me.txtNewReferenceKey.Required = True
        Me.txtNewReferenceKey.RequiresAdditionalValidation = True
        Me.txtNewReferenceKey.SasForm = Me
        Me.txtNewReferenceKey.Size = New System.Drawing.Size(362, 24)
        Me.txtNewReferenceKey.SuDataControl = Me.dcMainDataControl
        Me.txtNewReferenceKey.TabIndex = 1
        Me.txtNewReferenceKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtNewReferenceKey.txtEntryValue = CType(resources.GetObject("txtNewReferenceKey.txtEntryValue"), Object)
        '
        'txtOldReferenceKey
        '
        Me.txtOldReferenceKey.DataFieldName = NortaNix.SU.Fields.GLAccountNumber
        Me.txtOldReferenceKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOldReferenceKey.LabelText = "Old"
        Me.txtOldReferenceKey.Location = New System.Drawing.Point(21, 13)
        Me.txtOldReferenceKey.MaxLength = 10
        Me.txtOldReferenceKey.Name = "txtOldReferenceKey"
        Me.txtOldReferenceKey.OverrideHelpTopic = "CSH-GL_Add_New_Accounts_Old_Reference_Field.htm"
        Me.txtOldReferenceKey.Required = True
        Me.txtOldReferenceKey.RequiresAdditionalValidation = True
        Me.txtOldReferenceKey.SasForm = Me
        Me.txtOldReferenceKey.Size = New System.Drawing.Size(362, 24)
        Me.txtOldReferenceKey.SuDataControl = Me.dcMainDataControl
        Me.txtOldReferenceKey.TabIndex = 0
        Me.txtOldReferenceKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtOldReferenceKey.txtEntryValue = CType(resources.GetObject("txtOldReferenceKey.txtEntryValue"), Object)
        '
        'frmGlAddNewAccounts
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmGlAddNewAccounts"
        Me.PrintableGrid = Me.grdChartOfAccounts
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Add New Accounts"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.tsChartOfAccounts.ResumeLayout(False)
        Me.tsChartOfAccounts.PerformLayout()
        CType(Me.grdChartOfAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtNewReferenceKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtOldReferenceKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtNewDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdChartOfAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtAccountType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAccountTypeMask As JalnoRen.SasControls.SUEntry
    Friend WithEvents tsChartOfAccounts As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDeleteAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtYearlyPostAccount As JalnoRen.SasControls.SuComboEntry
End Class
