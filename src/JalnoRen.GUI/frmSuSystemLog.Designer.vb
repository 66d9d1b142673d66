<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(false)> _
Partial Class frmSuSystemLog
    Inherits frmSuMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuSystemLog))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpCurrentUsers = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdCurrentUsers = New JalnoRen.SasControls.SuGrid
        Me.tpUserActivity = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdUserActivity = New JalnoRen.SasControls.SuGrid
        Me.tpErrorLog = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdErrorLog = New JalnoRen.SasControls.SuGrid
        Me.tcSystemLog = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpCurrentUsers.SuspendLayout()
        CType(Me.grdCurrentUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpUserActivity.SuspendLayout()
        CType(Me.grdUserActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpErrorLog.SuspendLayout()
        CType(Me.grdErrorLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcSystemLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcSystemLog.SuspendLayout()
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
        Me.imgList.Images.SetKeyName(12, "lightning")
        '
        'tpCurrentUsers
        '
        Me.tpCurrentUsers.Controls.Add(Me.grdCurrentUsers)
        Me.tpCurrentUsers.Location = New System.Drawing.Point(1, 23)
        Me.tpCurrentUsers.Name = "tpCurrentUsers"
        Me.tpCurrentUsers.Size = New System.Drawing.Size(644, 421)
        '
        'grdCurrentUsers
        '
        Me.grdCurrentUsers.AllowFiltering = True
        Me.grdCurrentUsers.DataView = Nothing
        Me.grdCurrentUsers.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdCurrentUsers.DisplayLayout.GroupByBox.Prompt = " "
        Me.grdCurrentUsers.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdCurrentUsers.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.grdCurrentUsers.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCurrentUsers.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCurrentUsers.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdCurrentUsers.DisplayLayout.Override.NullText = ""
        Me.grdCurrentUsers.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdCurrentUsers.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdCurrentUsers.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdCurrentUsers.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdCurrentUsers.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdCurrentUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCurrentUsers.DoValidate = False
        Me.grdCurrentUsers.Editable = JalnoRen.SasControls.GridEditOptions.Read
        Me.grdCurrentUsers.EditableGrid = False
        Me.grdCurrentUsers.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.ReadOnly
        Me.grdCurrentUsers.Location = New System.Drawing.Point(0, 0)
        Me.grdCurrentUsers.Name = "grdCurrentUsers"
        Me.grdCurrentUsers.Size = New System.Drawing.Size(644, 421)
        Me.grdCurrentUsers.TabIndex = 0
        Me.grdCurrentUsers.Text = "Current Users"
        Me.grdCurrentUsers.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'tpUserActivity
        '
        Me.tpUserActivity.Controls.Add(Me.grdUserActivity)
        Me.tpUserActivity.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpUserActivity.Name = "tpUserActivity"
        Me.tpUserActivity.Size = New System.Drawing.Size(644, 421)
        '
        'grdUserActivity
        '
        Me.grdUserActivity.AllowFiltering = True
        Me.grdUserActivity.DataView = Nothing
        Me.grdUserActivity.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdUserActivity.DisplayLayout.GroupByBox.Prompt = " "
        Me.grdUserActivity.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdUserActivity.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.grdUserActivity.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUserActivity.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUserActivity.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdUserActivity.DisplayLayout.Override.NullText = ""
        Me.grdUserActivity.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdUserActivity.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdUserActivity.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdUserActivity.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdUserActivity.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdUserActivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUserActivity.DoValidate = False
        Me.grdUserActivity.Editable = JalnoRen.SasControls.GridEditOptions.Read
        Me.grdUserActivity.EditableGrid = False
        Me.grdUserActivity.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.ReadOnly
        Me.grdUserActivity.Location = New System.Drawing.Point(0, 0)
        Me.grdUserActivity.Name = "grdUserActivity"
        Me.grdUserActivity.Size = New System.Drawing.Size(644, 421)
        Me.grdUserActivity.TabIndex = 0
        Me.grdUserActivity.Text = "User Activity"
        Me.grdUserActivity.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'tpErrorLog
        '
        Me.tpErrorLog.Controls.Add(Me.grdErrorLog)
        Me.tpErrorLog.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpErrorLog.Name = "tpErrorLog"
        Me.tpErrorLog.Size = New System.Drawing.Size(644, 421)
        '
        'grdErrorLog
        '
        Me.grdErrorLog.AllowFiltering = True
        Me.grdErrorLog.DataView = Nothing
        Me.grdErrorLog.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdErrorLog.DisplayLayout.GroupByBox.Prompt = " "
        Me.grdErrorLog.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdErrorLog.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.grdErrorLog.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdErrorLog.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdErrorLog.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdErrorLog.DisplayLayout.Override.NullText = ""
        Me.grdErrorLog.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdErrorLog.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdErrorLog.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdErrorLog.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdErrorLog.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdErrorLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdErrorLog.DoValidate = False
        Me.grdErrorLog.Editable = JalnoRen.SasControls.GridEditOptions.Read
        Me.grdErrorLog.EditableGrid = False
        Me.grdErrorLog.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.ReadOnly
        Me.grdErrorLog.Location = New System.Drawing.Point(0, 0)
        Me.grdErrorLog.Name = "grdErrorLog"
        Me.grdErrorLog.Size = New System.Drawing.Size(644, 421)
        Me.grdErrorLog.TabIndex = 1
        Me.grdErrorLog.Text = "System Log"
        Me.grdErrorLog.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'tcSystemLog
        '
        Me.tcSystemLog.Controls.Add(Me.tpShared)
        Me.tcSystemLog.Controls.Add(Me.tpUserActivity)
        Me.tcSystemLog.Controls.Add(Me.tpErrorLog)
        Me.tcSystemLog.Controls.Add(Me.tpCurrentUsers)
        Me.tcSystemLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcSystemLog.Location = New System.Drawing.Point(0, 22)
        Me.tcSystemLog.Name = "tcSystemLog"
        Me.tcSystemLog.SharedControlsPage = Me.tpShared
        Me.tcSystemLog.Size = New System.Drawing.Size(648, 447)
        Me.tcSystemLog.TabIndex = 18
        UltraTab1.Key = "CurrentUsers"
        UltraTab1.TabPage = Me.tpCurrentUsers
        UltraTab1.Text = "Current Users"
        UltraTab2.Key = "UserActivity"
        UltraTab2.TabPage = Me.tpUserActivity
        UltraTab2.Text = "User Activity"
        UltraTab3.Key = "ErrorLog"
        UltraTab3.TabPage = Me.tpErrorLog
        UltraTab3.Text = "System Log"
        Me.tcSystemLog.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(644, 421)
        '
        'frmSuSystemLog
        '
        Me.ClientSize = New System.Drawing.Size(648, 517)
        Me.Controls.Add(Me.tcSystemLog)
        Me.FormType = NortaNix.SU.FormTypes.Report
        Me.Name = "frmSuSystemLog"
        Me.ShowExportGrid = True
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Activity Log"
        Me.Controls.SetChildIndex(Me.tcSystemLog, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpCurrentUsers.ResumeLayout(False)
        CType(Me.grdCurrentUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpUserActivity.ResumeLayout(False)
        CType(Me.grdUserActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpErrorLog.ResumeLayout(False)
        CType(Me.grdErrorLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcSystemLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcSystemLog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcSystemLog As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpUserActivity As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpErrorLog As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdUserActivity As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdErrorLog As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpCurrentUsers As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdCurrentUsers As JalnoRen.SasControls.SuGrid
End Class
