<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmGlWyomingParrascope
    Inherits JalnoRen.GUI.frmGLMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlWyomingParrascope))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tabReportOptions As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim tabViewData As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tpReportOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.splMain = New JalnoRen.SasControls.suSplitter()
        Me.chkRememberCredentials = New JalnoRen.SasControls.SuCheckBox()
        Me.txtMemberID = New JalnoRen.SasControls.SUEntry()
        Me.txtPassword = New JalnoRen.SasControls.SUEntry()
        Me.txtUserName = New JalnoRen.SasControls.SUEntry()
        Me.tsProjectSelect = New System.Windows.Forms.ToolStrip()
        Me.tsbSelectAllProjects = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUnSelectAllProjects = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdProjects = New JalnoRen.SasControls.SuGrid()
        Me.tpViewData = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdViewData = New JalnoRen.SasControls.SuGrid()
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.tpReportOptions.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.chkRememberCredentials, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsProjectSelect.SuspendLayout()
        CType(Me.grdProjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpViewData.SuspendLayout()
        CType(Me.grdViewData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "ReportOptions"
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.ReadAndWritable
        Me.dcMainDataControl.MainDataGroup = "ReportOptions"
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "")
        Me.imgList.Images.SetKeyName(1, "")
        Me.imgList.Images.SetKeyName(2, "")
        Me.imgList.Images.SetKeyName(3, "")
        Me.imgList.Images.SetKeyName(4, "")
        Me.imgList.Images.SetKeyName(5, "")
        Me.imgList.Images.SetKeyName(6, "")
        '
        'tpReportOptions
        '
        Me.tpReportOptions.Controls.Add(Me.splMain)
        Me.tpReportOptions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpReportOptions.Name = "tpReportOptions"
        Me.tpReportOptions.Size = New System.Drawing.Size(717, 422)
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 0)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.chkRememberCredentials)
        Me.splMain.Panel1.Controls.Add(Me.txtMemberID)
        Me.splMain.Panel1.Controls.Add(Me.txtPassword)
        Me.splMain.Panel1.Controls.Add(Me.txtUserName)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsProjectSelect)
        Me.splMain.Panel2.Controls.Add(Me.grdProjects)
        Me.splMain.Size = New System.Drawing.Size(717, 422)
        Me.splMain.SplitterDistance = 118
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'chkRememberCredentials
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkRememberCredentials.Appearance = Appearance3
        Me.chkRememberCredentials.DataFieldName = NortaNix.SU.Fields.RememberCredentials
        Me.chkRememberCredentials.DataTableName = NortaNix.SU.Tables.tblGLSetup
        Me.chkRememberCredentials.Location = New System.Drawing.Point(14, 79)
        Me.chkRememberCredentials.Name = "chkRememberCredentials"
        Me.chkRememberCredentials.Size = New System.Drawing.Size(84, 32)
        Me.chkRememberCredentials.SuDataControl = Me.dcMainDataControl
        Me.chkRememberCredentials.TabIndex = 3
        Me.chkRememberCredentials.Text = "Remember Credentials"
        '
        'txtMemberID
        '
        Me.txtMemberID.DataFieldName = NortaNix.SU.Fields.MemberId
        Me.txtMemberID.DataTableName = NortaNix.SU.Tables.tblGLSetup
        Me.txtMemberID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMemberID.LabelText = "Member ID"
        Me.txtMemberID.Location = New System.Drawing.Point(14, 13)
        Me.txtMemberID.MaxLength = 10
        Me.txtMemberID.Name = "txtMemberID"
        Me.txtMemberID.Required = True
        Me.txtMemberID.SasForm = Me
        Me.txtMemberID.SearchImage = JalnoRen.SasControls.SearchImages.Standard
        Me.txtMemberID.Size = New System.Drawing.Size(137, 22)
        Me.txtMemberID.SuDataControl = Me.dcMainDataControl
        Me.txtMemberID.TabIndex = 0
        Me.txtMemberID.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtMemberID.ValidationMask = "0123456789"
        '
        'txtPassword
        '
        Me.txtPassword.DataFieldName = NortaNix.SU.Fields.Password
        Me.txtPassword.DataTableName = NortaNix.SU.Tables.tblGLSetup
        Me.txtPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword.LabelText = "Password"
        Me.txtPassword.Location = New System.Drawing.Point(14, 57)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Required = True
        Me.txtPassword.SasForm = Me
        Me.txtPassword.SearchImage = JalnoRen.SasControls.SearchImages.Standard
        Me.txtPassword.Size = New System.Drawing.Size(221, 22)
        Me.txtPassword.SuDataControl = Me.dcMainDataControl
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'txtUserName
        '
        Me.txtUserName.DataFieldName = NortaNix.SU.Fields.UserName
        Me.txtUserName.DataTableName = NortaNix.SU.Tables.tblGLSetup
        Me.txtUserName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserName.LabelText = "User Name"
        Me.txtUserName.Location = New System.Drawing.Point(14, 35)
        Me.txtUserName.MaxLength = 20
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Required = True
        Me.txtUserName.SasForm = Me
        Me.txtUserName.SearchImage = JalnoRen.SasControls.SearchImages.Standard
        Me.txtUserName.Size = New System.Drawing.Size(221, 22)
        Me.txtUserName.SuDataControl = Me.dcMainDataControl
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'tsProjectSelect
        '
        Me.tsProjectSelect.AutoSize = False
        Me.tsProjectSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAllProjects, Me.ToolStripSeparator1, Me.tsbUnSelectAllProjects, Me.ToolStripSeparator2})
        Me.tsProjectSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsProjectSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsProjectSelect.Name = "tsProjectSelect"
        Me.tsProjectSelect.Size = New System.Drawing.Size(713, 24)
        Me.tsProjectSelect.TabIndex = 0
        '
        'tsbSelectAllProjects
        '
        Me.tsbSelectAllProjects.AutoToolTip = False
        Me.tsbSelectAllProjects.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAllProjects.Image = CType(resources.GetObject("tsbSelectAllProjects.Image"), System.Drawing.Image)
        Me.tsbSelectAllProjects.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAllProjects.Name = "tsbSelectAllProjects"
        Me.tsbSelectAllProjects.Size = New System.Drawing.Size(59, 21)
        Me.tsbSelectAllProjects.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbUnSelectAllProjects
        '
        Me.tsbUnSelectAllProjects.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnSelectAllProjects.Image = CType(resources.GetObject("tsbUnSelectAllProjects.Image"), System.Drawing.Image)
        Me.tsbUnSelectAllProjects.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnSelectAllProjects.Name = "tsbUnSelectAllProjects"
        Me.tsbUnSelectAllProjects.Size = New System.Drawing.Size(73, 21)
        Me.tsbUnSelectAllProjects.Text = "Unselect All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdProjects
        '
        Me.grdProjects.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.GroupName
        Me.grdProjects.AllowFiltering = True
        Me.grdProjects.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdProjects.DataTableName = NortaNix.SU.Tables.tblGroupAccount
        Me.grdProjects.DataView = Nothing
        Me.grdProjects.DoValidate = False
        Me.grdProjects.Editable = JalnoRen.SasControls.GridEditOptions.AllEnabled
        Me.grdProjects.ImageList = Me.imgList
        Me.grdProjects.Location = New System.Drawing.Point(0, 27)
        Me.grdProjects.Name = "grdProjects"
        Me.grdProjects.SelectAllButton = Me.tsbSelectAllProjects
        Me.grdProjects.SelectedCheckBox = True
        Me.grdProjects.Size = New System.Drawing.Size(713, 271)
        Me.grdProjects.SortColumns = 1
        Me.grdProjects.SuDataControl = Me.dcMainDataControl
        Me.grdProjects.TabIndex = 1
        Me.grdProjects.Text = "Account Groups"
        Me.grdProjects.UnSelectAllButton = Me.tsbUnSelectAllProjects
        '
        'tpViewData
        '
        Me.tpViewData.Controls.Add(Me.grdViewData)
        Me.tpViewData.Location = New System.Drawing.Point(1, 23)
        Me.tpViewData.Name = "tpViewData"
        Me.tpViewData.Size = New System.Drawing.Size(717, 422)
        '
        'grdViewData
        '
        Me.grdViewData.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdViewData.AllowUserPinning = True
        Me.grdViewData.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdViewData.DataView = Nothing
        Me.grdViewData.DisplayLayout.UseFixedHeaders = True
        Me.grdViewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdViewData.ImageList = Me.imgList
        Me.grdViewData.Location = New System.Drawing.Point(0, 0)
        Me.grdViewData.Name = "grdViewData"
        Me.grdViewData.Size = New System.Drawing.Size(717, 422)
        Me.grdViewData.SortColumns = 0
        Me.grdViewData.SuDataControl = Me.dcMainDataControl
        Me.grdViewData.TabIndex = 1
        Me.grdViewData.Text = "View Data"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpShared)
        Me.tcMain.Controls.Add(Me.tpReportOptions)
        Me.tcMain.Controls.Add(Me.tpViewData)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.tpShared
        Me.tcMain.Size = New System.Drawing.Size(721, 448)
        Me.tcMain.TabIndex = 0
        tabReportOptions.Key = "ReportOptions"
        tabReportOptions.TabPage = Me.tpReportOptions
        tabReportOptions.Text = "Report Options"
        tabViewData.Key = "ViewData"
        tabViewData.TabPage = Me.tpViewData
        tabViewData.Text = "View Data"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {tabReportOptions, tabViewData})
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(717, 422)
        '
        'frmGlWyomingParrascope
        '
        Me.ClientSize = New System.Drawing.Size(721, 518)
        Me.Controls.Add(Me.tcMain)
        Me.ExportableGrid = Me.grdViewData
        Me.Name = "frmGlWyomingParrascope"
        Me.PrintableGrid = Me.grdProjects
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.spCSF_GLWyomingParrascope
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcMain
        Me.Text = "Parrascope Reporting"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.tpReportOptions.ResumeLayout(False)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.chkRememberCredentials, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsProjectSelect.ResumeLayout(False)
        Me.tsProjectSelect.PerformLayout()
        CType(Me.grdProjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpViewData.ResumeLayout(False)
        CType(Me.grdViewData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMemberID As SasControls.SUEntry
    Friend WithEvents txtPassword As SasControls.SUEntry
    Friend WithEvents txtUserName As SasControls.SUEntry
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpReportOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpViewData As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents splMain As SasControls.suSplitter
    Friend WithEvents tsProjectSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAllProjects As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnSelectAllProjects As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents grdProjects As SasControls.SuGrid
    Friend WithEvents grdViewData As SasControls.SuGrid
    Friend WithEvents chkRememberCredentials As SasControls.SuCheckBox
End Class
