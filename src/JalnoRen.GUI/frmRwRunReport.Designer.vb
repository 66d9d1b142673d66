<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), System.CLSCompliant(False)> _
Partial Class frmRwRunReport
    Inherits JalnoRen.GUI.frmRwMaint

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
    Friend WithEvents grpReportSelection As System.Windows.Forms.GroupBox
    Friend WithEvents grdReportParameters As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdVariables As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdOptionalFields As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdSorts As JalnoRen.SasControls.SuGrid
    Friend WithEvents grpSubHeading As System.Windows.Forms.GroupBox
    Friend WithEvents grpNegatives As System.Windows.Forms.GroupBox
    Friend WithEvents txtSubHeading As JalnoRen.SasControls.SUEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwRunReport))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.grpNegatives = New System.Windows.Forms.GroupBox()
        Me.chkIncludePageHeader = New JalnoRen.SasControls.SuCheckBox()
        Me.chkNegatives = New JalnoRen.SasControls.SuCheckBox()
        Me.grpSubHeading = New System.Windows.Forms.GroupBox()
        Me.txtSubHeading = New JalnoRen.SasControls.SUEntry()
        Me.grdSorts = New JalnoRen.SasControls.SuGrid()
        Me.grdOptionalFields = New JalnoRen.SasControls.SuGrid()
        Me.grdVariables = New JalnoRen.SasControls.SuGrid()
        Me.grdReportParameters = New JalnoRen.SasControls.SuGrid()
        Me.grpReportSelection = New System.Windows.Forms.GroupBox()
        Me.txtReportSelection = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        Me.grpNegatives.SuspendLayout()
        CType(Me.chkIncludePageHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNegatives, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSubHeading.SuspendLayout()
        CType(Me.grdSorts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdOptionalFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVariables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdReportParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReportSelection.SuspendLayout()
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
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(752, 460)
        Me.panInner.Controls.Add(Me.grpNegatives)
        Me.panInner.Controls.Add(Me.grpSubHeading)
        Me.panInner.Controls.Add(Me.grdSorts)
        Me.panInner.Controls.Add(Me.grdOptionalFields)
        Me.panInner.Controls.Add(Me.grdVariables)
        Me.panInner.Controls.Add(Me.grdReportParameters)
        Me.panInner.Controls.Add(Me.grpReportSelection)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(752, 481)
        Me.panInner.TabIndex = 0
        Me.panInner.Visible = False
        '
        'grpNegatives
        '
        Me.grpNegatives.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNegatives.Controls.Add(Me.chkIncludePageHeader)
        Me.grpNegatives.Controls.Add(Me.chkNegatives)
        Me.grpNegatives.Location = New System.Drawing.Point(6, 286)
        Me.grpNegatives.Name = "grpNegatives"
        Me.grpNegatives.Size = New System.Drawing.Size(740, 45)
        Me.grpNegatives.TabIndex = 4
        Me.grpNegatives.TabStop = False
        Me.grpNegatives.Visible = False
        '
        'chkIncludePageHeader
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkIncludePageHeader.Appearance = Appearance1
        Me.chkIncludePageHeader.Checked = True
        Me.chkIncludePageHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludePageHeader.Location = New System.Drawing.Point(255, 13)
        Me.chkIncludePageHeader.Modified = True
        Me.chkIncludePageHeader.Name = "chkIncludePageHeader"
        Me.chkIncludePageHeader.Size = New System.Drawing.Size(167, 20)
        Me.chkIncludePageHeader.TabIndex = 0
        Me.chkIncludePageHeader.Text = "Include Page Header/Footer"
        Me.chkIncludePageHeader.Visible = False
        '
        'chkNegatives
        '
        appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkNegatives.Appearance = appearance2
        Me.chkNegatives.Location = New System.Drawing.Point(11, 13)
        Me.chkNegatives.Modified = True
        Me.chkNegatives.Name = "chkNegatives"
        Me.chkNegatives.Size = New System.Drawing.Size(186, 20)
        Me.chkNegatives.TabIndex = 0
        Me.chkNegatives.Text = "Print Negative Numbers in Red"
        Me.chkNegatives.Visible = False
        '
        'grpSubHeading
        '
        Me.grpSubHeading.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSubHeading.Controls.Add(Me.txtSubHeading)
        Me.grpSubHeading.Location = New System.Drawing.Point(6, 178)
        Me.grpSubHeading.Name = "grpSubHeading"
        Me.grpSubHeading.Size = New System.Drawing.Size(740, 45)
        Me.grpSubHeading.TabIndex = 3
        Me.grpSubHeading.TabStop = False
        Me.grpSubHeading.Text = "Sub Heading"
        '
        'txtSubHeading
        '
        Me.txtSubHeading.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubHeading.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSubHeading.LabelText = "Sub Heading"
        Me.txtSubHeading.Location = New System.Drawing.Point(11, 18)
        Me.txtSubHeading.Name = "txtSubHeading"
        Me.txtSubHeading.SasForm = Me
        Me.txtSubHeading.SearchImage = JalnoRen.SasControls.SearchImages.Additional
        Me.txtSubHeading.Size = New System.Drawing.Size(723, 22)
        Me.txtSubHeading.SuDataControl = Me.dcMainDataControl
        Me.txtSubHeading.TabIndex = 0
        Me.txtSubHeading.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'grdSorts
        '
        Me.grdSorts.AllowUserSort = False
        Me.grdSorts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSorts.DataView = Nothing
        Me.grdSorts.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Header
        Me.grdSorts.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdSorts.ImageList = Me.imgList
        Me.grdSorts.Location = New System.Drawing.Point(6, 223)
        Me.grdSorts.Name = "grdSorts"
        Me.grdSorts.Size = New System.Drawing.Size(740, 63)
        Me.grdSorts.SuDataControl = Me.dcMainDataControl
        Me.grdSorts.TabIndex = 5
        Me.grdSorts.Text = "Report Sorting"
        Me.grdSorts.Visible = False
        '
        'grdOptionalFields
        '
        Me.grdOptionalFields.AllowUserSort = False
        Me.grdOptionalFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdOptionalFields.DataView = Nothing
        Me.grdOptionalFields.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Header
        Me.grdOptionalFields.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdOptionalFields.ImageList = Me.imgList
        Me.grdOptionalFields.Location = New System.Drawing.Point(6, 331)
        Me.grdOptionalFields.Name = "grdOptionalFields"
        Me.grdOptionalFields.Size = New System.Drawing.Size(740, 63)
        Me.grdOptionalFields.SuDataControl = Me.dcMainDataControl
        Me.grdOptionalFields.TabIndex = 6
        Me.grdOptionalFields.Text = "Optional Fields"
        Me.grdOptionalFields.Visible = False
        '
        'grdVariables
        '
        Me.grdVariables.AllowUserSort = False
        Me.grdVariables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVariables.DataView = Nothing
        Me.grdVariables.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Header
        Me.grdVariables.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdVariables.ImageList = Me.imgList
        Me.grdVariables.Location = New System.Drawing.Point(6, 52)
        Me.grdVariables.Name = "grdVariables"
        Me.grdVariables.Size = New System.Drawing.Size(740, 63)
        Me.grdVariables.SuDataControl = Me.dcMainDataControl
        Me.grdVariables.TabIndex = 1
        Me.grdVariables.Text = "Variable Fields"
        Me.grdVariables.Visible = False
        '
        'grdReportParameters
        '
        Me.grdReportParameters.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Description
        Me.grdReportParameters.AllowUserSort = False
        Me.grdReportParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdReportParameters.DataTableName = NortaNix.SU.Tables.tblReportParameters
        Me.grdReportParameters.DataView = Nothing
        Me.grdReportParameters.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Header
        Me.grdReportParameters.HeadersVisible = False
        Me.grdReportParameters.ImageList = Me.imgList
        Me.grdReportParameters.Location = New System.Drawing.Point(6, 115)
        Me.grdReportParameters.Name = "grdReportParameters"
        Me.grdReportParameters.SearchPerform = False
        Me.grdReportParameters.Size = New System.Drawing.Size(740, 63)
        Me.grdReportParameters.SuDataControl = Me.dcMainDataControl
        Me.grdReportParameters.TabIndex = 2
        Me.grdReportParameters.Text = "Report Parameters"
        Me.grdReportParameters.Visible = False
        '
        'grpReportSelection
        '
        Me.grpReportSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpReportSelection.Controls.Add(Me.txtReportSelection)
        Me.grpReportSelection.Location = New System.Drawing.Point(6, 6)
        Me.grpReportSelection.MinimumSize = New System.Drawing.Size(737, 46)
        Me.grpReportSelection.Name = "grpReportSelection"
        Me.grpReportSelection.Size = New System.Drawing.Size(740, 46)
        Me.grpReportSelection.TabIndex = 0
        Me.grpReportSelection.TabStop = False
        Me.grpReportSelection.Text = "Report Selection"
        Me.grpReportSelection.Visible = False
        '
        'txtReportSelection
        '
        Me.txtReportSelection.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Description
        Me.txtReportSelection.DataFieldName = NortaNix.SU.Fields.ReportSelectionDescription
        Me.txtReportSelection.DataTableName = NortaNix.SU.Tables.tblRwReportSelection
        Me.txtReportSelection.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportSelection.LabelText = "Report Selection Description"
        Me.txtReportSelection.Location = New System.Drawing.Point(11, 20)
        Me.txtReportSelection.MaxLength = 40
        Me.txtReportSelection.Name = "txtReportSelection"
        Me.txtReportSelection.Required = True
        Me.txtReportSelection.SasForm = Me
        Me.txtReportSelection.Size = New System.Drawing.Size(503, 24)
        Me.txtReportSelection.SuDataControl = Me.dcMainDataControl
        Me.txtReportSelection.TabIndex = 0
        Me.txtReportSelection.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtReportSelection.txtEntryValue = CType(resources.GetObject("txtReportSelection.txtEntryValue"), Object)
        '
        'frmRwRunReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(752, 551)
        Me.Controls.Add(Me.panInner)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRwRunReport"
        Me.OverrideHelpFormText = "Report_Printing_Options"
        Me.OverrideHelpTopic = "Report_Printing_Options.htm"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].spwRwRunReportGet
        Me.ShowRepeatBar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRwRunReport"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpNegatives.ResumeLayout(False)
        CType(Me.chkIncludePageHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNegatives, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSubHeading.ResumeLayout(False)
        CType(Me.grdSorts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdOptionalFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVariables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReportParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReportSelection.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkNegatives As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtReportSelection As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkIncludePageHeader As JalnoRen.SasControls.SuCheckBox

End Class
