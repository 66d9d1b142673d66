<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlCrosswalk
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents splGrids As JalnoRen.SasControls.suSplitter
    Friend WithEvents panChartOfAccounts As System.Windows.Forms.Panel
    Friend WithEvents txtChartOfAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtChartOfAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panReferences As System.Windows.Forms.Panel
    Friend WithEvents txtReferenceKeyOld As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtReferenceKeyNew As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents tsParts As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDeleteAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdReferences As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsXwalk As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDeleteAllXwalk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdXwalk As JalnoRen.SasControls.SuGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlCrosswalk))
        Me.panInner = New System.Windows.Forms.Panel
        Me.panReferences = New System.Windows.Forms.Panel
        Me.txtReferenceKeyOld = New JalnoRen.SasControls.SuComboEntry
        Me.txtReferenceKeyNew = New JalnoRen.SasControls.SuComboEntry
        Me.splGrids = New JalnoRen.SasControls.suSplitter
        Me.tsParts = New System.Windows.Forms.ToolStrip
        Me.btnDeleteAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.grdReferences = New JalnoRen.SasControls.SuGrid
        Me.tsXwalk = New System.Windows.Forms.ToolStrip
        Me.btnDeleteAllXwalk = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdXwalk = New JalnoRen.SasControls.SuGrid
        Me.panChartOfAccounts = New System.Windows.Forms.Panel
        Me.txtNewChartOfAccountDescription = New JalnoRen.SasControls.SUEntry
        Me.txtChartOfAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtChartOfAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.panReferences.SuspendLayout()
        Me.splGrids.Panel1.SuspendLayout()
        Me.splGrids.Panel2.SuspendLayout()
        Me.splGrids.SuspendLayout()
        Me.tsParts.SuspendLayout()
        CType(Me.grdReferences, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsXwalk.SuspendLayout()
        CType(Me.grdXwalk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panChartOfAccounts.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.RedisplayAfterSave = False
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
        Me.panInner.Controls.Add(Me.panReferences)
        Me.panInner.Controls.Add(Me.splGrids)
        Me.panInner.Controls.Add(Me.panChartOfAccounts)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 0
        '
        'panReferences
        '
        Me.panReferences.AutoScroll = True
        Me.panReferences.Controls.Add(Me.txtReferenceKeyOld)
        Me.panReferences.Controls.Add(Me.txtReferenceKeyNew)
        Me.panReferences.Location = New System.Drawing.Point(3, 3)
        Me.panReferences.Name = "panReferences"
        Me.panReferences.Size = New System.Drawing.Size(334, 85)
        Me.panReferences.TabIndex = 0
        Me.panReferences.Visible = False
        '
        'txtReferenceKeyOld
        '
        Me.txtReferenceKeyOld.DataFieldName = NortaNix.SU.Fields.ChartOfAccountSegmentKey
        Me.txtReferenceKeyOld.DataTableName = NortaNix.SU.Tables.ChartOfAccountSegment
        Me.txtReferenceKeyOld.IgnoreEdit = True
        Me.txtReferenceKeyOld.IgnoreSave = True
        Me.txtReferenceKeyOld.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReferenceKeyOld.LabelText = "Old Reference Number"
        Me.txtReferenceKeyOld.Location = New System.Drawing.Point(9, 11)
        Me.txtReferenceKeyOld.MaxLength = 10
        Me.txtReferenceKeyOld.Name = "txtReferenceKeyOld"
        Me.txtReferenceKeyOld.OverrideHelpTopic = "CSH-GL_Crosswalk_Account_Numbers_Old_Reference_Piece_Field.htm"
        Me.txtReferenceKeyOld.SasForm = Me
        Me.txtReferenceKeyOld.Size = New System.Drawing.Size(311, 24)
        Me.txtReferenceKeyOld.SuDataControl = Me.dcMainDataControl
        Me.txtReferenceKeyOld.TabIndex = 0
        Me.txtReferenceKeyOld.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtReferenceKeyOld.txtEntryValue = CType(resources.GetObject("txtReferenceKeyOld.txtEntryValue"), Object)
        '
        'txtReferenceKeyNew
        '
        Me.txtReferenceKeyNew.DataFieldName = NortaNix.SU.Fields.ChartOfAccountSegmentKey
        Me.txtReferenceKeyNew.DataTableName = NortaNix.SU.Tables.ChartOfAccountSegment
        Me.txtReferenceKeyNew.IgnoreEdit = True
        Me.txtReferenceKeyNew.IgnoreSave = True
        Me.txtReferenceKeyNew.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReferenceKeyNew.LabelText = "New Reference Number"
        Me.txtReferenceKeyNew.Location = New System.Drawing.Point(9, 35)
        Me.txtReferenceKeyNew.MaxLength = 10
        Me.txtReferenceKeyNew.Name = "txtReferenceKeyNew"
        Me.txtReferenceKeyNew.OverrideHelpTopic = "CSH-GL_Crosswalk_Account_Numbers_New_Reference_Piece_Field.htm"
        Me.txtReferenceKeyNew.RequiresAdditionalValidation = True
        Me.txtReferenceKeyNew.SasForm = Me
        Me.txtReferenceKeyNew.Size = New System.Drawing.Size(311, 24)
        Me.txtReferenceKeyNew.SuDataControl = Me.dcMainDataControl
        Me.txtReferenceKeyNew.TabIndex = 1
        Me.txtReferenceKeyNew.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtReferenceKeyNew.txtEntryValue = CType(resources.GetObject("txtReferenceKeyNew.txtEntryValue"), Object)
        '
        'splGrids
        '
        Me.splGrids.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splGrids.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGrids.Location = New System.Drawing.Point(0, 94)
        Me.splGrids.Name = "splGrids"
        '
        'splGrids.Panel1
        '
        Me.splGrids.Panel1.Controls.Add(Me.tsParts)
        Me.splGrids.Panel1.Controls.Add(Me.grdReferences)
        '
        'splGrids.Panel2
        '
        Me.splGrids.Panel2.Controls.Add(Me.tsXwalk)
        Me.splGrids.Panel2.Controls.Add(Me.grdXwalk)
        Me.splGrids.Size = New System.Drawing.Size(784, 400)
        Me.splGrids.SplitterDistance = 389
        Me.splGrids.TabIndex = 2
        Me.splGrids.TabStop = False
        '
        'tsParts
        '
        Me.tsParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsParts.AutoSize = False
        Me.tsParts.Dock = System.Windows.Forms.DockStyle.None
        Me.tsParts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDeleteAll, Me.ToolStripSeparator1})
        Me.tsParts.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsParts.Location = New System.Drawing.Point(2, 2)
        Me.tsParts.Name = "tsParts"
        Me.tsParts.Size = New System.Drawing.Size(387, 24)
        Me.tsParts.TabIndex = 3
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'grdReferences
        '
        Me.grdReferences.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdReferences.DataView = Nothing
        Me.grdReferences.DeleteButton = True
        Me.grdReferences.ImageList = Me.imgList
        Me.grdReferences.Location = New System.Drawing.Point(2, 28)
        Me.grdReferences.Name = "grdReferences"
        Me.grdReferences.Size = New System.Drawing.Size(387, 372)
        Me.grdReferences.TabIndex = 4
        Me.grdReferences.Text = "Preview"
        '
        'tsXwalk
        '
        Me.tsXwalk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsXwalk.AutoSize = False
        Me.tsXwalk.Dock = System.Windows.Forms.DockStyle.None
        Me.tsXwalk.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDeleteAllXwalk, Me.ToolStripSeparator2})
        Me.tsXwalk.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsXwalk.Location = New System.Drawing.Point(2, 2)
        Me.tsXwalk.Name = "tsXwalk"
        Me.tsXwalk.Size = New System.Drawing.Size(386, 24)
        Me.tsXwalk.TabIndex = 5
        '
        'btnDeleteAllXwalk
        '
        Me.btnDeleteAllXwalk.AutoToolTip = False
        Me.btnDeleteAllXwalk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDeleteAllXwalk.Image = CType(resources.GetObject("btnDeleteAllXwalk.Image"), System.Drawing.Image)
        Me.btnDeleteAllXwalk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteAllXwalk.Name = "btnDeleteAllXwalk"
        Me.btnDeleteAllXwalk.Size = New System.Drawing.Size(61, 21)
        Me.btnDeleteAllXwalk.Text = "Delete All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdXwalk
        '
        Me.grdXwalk.AllowFiltering = True
        Me.grdXwalk.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdXwalk.DataView = Nothing
        Me.grdXwalk.DeleteButton = True
        Me.grdXwalk.Editable = JalnoRen.SasControls.GridEditOptions.EditOnClick
        Me.grdXwalk.EditableGrid = False
        Me.grdXwalk.ImageList = Me.imgList
        Me.grdXwalk.Location = New System.Drawing.Point(2, 28)
        Me.grdXwalk.Name = "grdXwalk"
        Me.grdXwalk.Size = New System.Drawing.Size(386, 372)
        Me.grdXwalk.TabIndex = 6
        Me.grdXwalk.Text = "Account Numbers to Update in Chart of Accounts"
        '
        'panChartOfAccounts
        '
        Me.panChartOfAccounts.AutoScroll = True
        Me.panChartOfAccounts.Controls.Add(Me.txtNewChartOfAccountDescription)
        Me.panChartOfAccounts.Controls.Add(Me.txtChartOfAccountNumber)
        Me.panChartOfAccounts.Controls.Add(Me.txtChartOfAccountKey)
        Me.panChartOfAccounts.Location = New System.Drawing.Point(3, 3)
        Me.panChartOfAccounts.Name = "panChartOfAccounts"
        Me.panChartOfAccounts.Size = New System.Drawing.Size(488, 85)
        Me.panChartOfAccounts.TabIndex = 1
        '
        'txtNewChartOfAccountDescription
        '
        Me.txtNewChartOfAccountDescription.DataFieldName = NortaNix.SU.Fields.NewChartOfAccountDescription
        Me.txtNewChartOfAccountDescription.DataTableName = NortaNix.SU.Tables.ChartOfAccount
        Me.txtNewChartOfAccountDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewChartOfAccountDescription.LabelText = "New Chart of Account Description"
        Me.txtNewChartOfAccountDescription.Location = New System.Drawing.Point(9, 57)
        Me.txtNewChartOfAccountDescription.MaxLength = 40
        Me.txtNewChartOfAccountDescription.Name = "txtNewChartOfAccountDescription"
        Me.txtNewChartOfAccountDescription.SasForm = Me
        Me.txtNewChartOfAccountDescription.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtNewChartOfAccountDescription.Size = New System.Drawing.Size(468, 22)
        Me.txtNewChartOfAccountDescription.SuDataControl = Me.dcMainDataControl
        Me.txtNewChartOfAccountDescription.TabIndex = 2
        Me.txtNewChartOfAccountDescription.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtNewChartOfAccountDescription.ValidationMessageReference = Nothing
        '
        'txtChartOfAccountNumber
        '
        Me.txtChartOfAccountNumber.AllowLookUpNotFound = True
        Me.txtChartOfAccountNumber.DataFieldName = NortaNix.SU.Fields.NewChartOfAccountNumber
        Me.txtChartOfAccountNumber.DataTableName = NortaNix.SU.Tables.ChartOfAccount
        Me.txtChartOfAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountNumber.LabelText = "New Chart of Account Number"
        Me.txtChartOfAccountNumber.Location = New System.Drawing.Point(9, 35)
        Me.txtChartOfAccountNumber.MaxLength = 36
        Me.txtChartOfAccountNumber.Name = "txtChartOfAccountNumber"
        Me.txtChartOfAccountNumber.Required = True
        Me.txtChartOfAccountNumber.RequiresAdditionalValidation = True
        Me.txtChartOfAccountNumber.SasForm = Me
        Me.txtChartOfAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtChartOfAccountNumber.SearchPerform = False
        Me.txtChartOfAccountNumber.Size = New System.Drawing.Size(446, 22)
        Me.txtChartOfAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountNumber.TabIndex = 1
        Me.txtChartOfAccountNumber.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtChartOfAccountNumber.ValidationMessageReference = Nothing
        '
        'txtChartOfAccountKey
        '
        Me.txtChartOfAccountKey.DataFieldName = NortaNix.SU.Fields.ChartOfAccountKey
        Me.txtChartOfAccountKey.DataTableName = NortaNix.SU.Tables.ChartOfAccount
        Me.txtChartOfAccountKey.IDColumn = True
        Me.txtChartOfAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKey.LabelText = "Old Chart of Account Number"
        Me.txtChartOfAccountKey.Location = New System.Drawing.Point(9, 11)
        Me.txtChartOfAccountKey.MaxLength = 36
        Me.txtChartOfAccountKey.Name = "txtChartOfAccountKey"
        Me.txtChartOfAccountKey.Required = True
        Me.txtChartOfAccountKey.RequiresAdditionalValidation = True
        Me.txtChartOfAccountKey.SasForm = Me
        Me.txtChartOfAccountKey.Size = New System.Drawing.Size(446, 24)
        Me.txtChartOfAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKey.TabIndex = 0
        Me.txtChartOfAccountKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtChartOfAccountKey.txtEntryValue = CType(resources.GetObject("txtChartOfAccountKey.txtEntryValue"), Object)
        Me.txtChartOfAccountKey.ValidationMessageReference = Nothing
        '
        'frmGlCrosswalk
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.ChartOfAccountDescription
        Me.ExportableGrid = Me.grdXwalk
        Me.IdFieldName = NortaNix.SU.Fields.ChartOfAccountNumber
        Me.KeyFieldName = NortaNix.SU.Fields.ChartOfAccountXwalkKey
        Me.Name = "frmGlCrosswalk"
        Me.PrintableGrid = Me.grdXwalk
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.ChartOfAccountXwalk
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.ChartOfAccountXwalk
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Sort = "OldChartOfAccountNumber"
        Me.Text = "Crosswalk Account Numbers"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.panReferences.ResumeLayout(False)
        Me.splGrids.Panel1.ResumeLayout(False)
        Me.splGrids.Panel2.ResumeLayout(False)
        Me.splGrids.ResumeLayout(False)
        Me.tsParts.ResumeLayout(False)
        Me.tsParts.PerformLayout()
        CType(Me.grdReferences, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsXwalk.ResumeLayout(False)
        Me.tsXwalk.PerformLayout()
        CType(Me.grdXwalk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panChartOfAccounts.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtNewChartOfAccountDescription As JalnoRen.SasControls.SUEntry
End Class
