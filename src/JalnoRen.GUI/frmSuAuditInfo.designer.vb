<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmSuAuditInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuAuditInfo))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpChanges = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdMulti = New JalnoRen.SasControls.SuGrid
        Me.btnEmployeeDeductions = New System.Windows.Forms.Button
        Me.optDeletes = New JalnoRen.SasControls.SuOptionButton
        Me.optUpdates = New JalnoRen.SasControls.SuOptionButton
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.grdTableChanges = New JalnoRen.SasControls.SuGrid
        Me.grdRecordChanges = New JalnoRen.SasControls.SuGrid
        Me.txtTableName = New JalnoRen.SasControls.SuComboEntry
        Me.tpAuditTriggers = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdTriggers = New JalnoRen.SasControls.SuGrid
        Me.dcTriggers = New JalnoRen.SasControls.SuDataControl
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.splChanges = New JalnoRen.SasControls.suSplitter
        Me.tpChanges.SuspendLayout()
        Me.panInner.SuspendLayout()
        CType(Me.grdMulti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdTableChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRecordChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAuditTriggers.SuspendLayout()
        CType(Me.grdTriggers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.splChanges.Panel1.SuspendLayout()
        Me.splChanges.Panel2.SuspendLayout()
        Me.splChanges.SuspendLayout()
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
        'tpChanges
        '
        Me.tpChanges.Controls.Add(Me.panInner)
        Me.tpChanges.Location = New System.Drawing.Point(1, 23)
        Me.tpChanges.Name = "tpChanges"
        Me.tpChanges.Size = New System.Drawing.Size(793, 438)
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.btnEmployeeDeductions)
        Me.panInner.Controls.Add(Me.optDeletes)
        Me.panInner.Controls.Add(Me.optUpdates)
        Me.panInner.Controls.Add(Me.splMain)
        Me.panInner.Controls.Add(Me.txtTableName)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(793, 438)
        Me.panInner.TabIndex = 0
        '
        'grdMulti
        '
        Me.grdMulti.DataView = Nothing
        Me.grdMulti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMulti.Location = New System.Drawing.Point(0, 0)
        Me.grdMulti.Name = "grdMulti"
        Me.grdMulti.Size = New System.Drawing.Size(387, 184)
        Me.grdMulti.TabIndex = 5
        Me.grdMulti.Text = "Table Changes"
        '
        'btnEmployeeDeductions
        '
        Me.btnEmployeeDeductions.Location = New System.Drawing.Point(583, 19)
        Me.btnEmployeeDeductions.Name = "btnEmployeeDeductions"
        Me.btnEmployeeDeductions.Size = New System.Drawing.Size(75, 23)
        Me.btnEmployeeDeductions.TabIndex = 4
        Me.btnEmployeeDeductions.Text = "Emp Ded"
        Me.btnEmployeeDeductions.UseVisualStyleBackColor = True
        '
        'optDeletes
        '
        Me.optDeletes.AutoSize = True
        Me.optDeletes.Location = New System.Drawing.Point(449, 19)
        Me.optDeletes.Name = "optDeletes"
        Me.optDeletes.Size = New System.Drawing.Size(61, 17)
        Me.optDeletes.TabIndex = 3
        Me.optDeletes.Text = "Deletes"
        Me.optDeletes.UseVisualStyleBackColor = True
        '
        'optUpdates
        '
        Me.optUpdates.AutoSize = True
        Me.optUpdates.Checked = True
        Me.optUpdates.Location = New System.Drawing.Point(384, 19)
        Me.optUpdates.Name = "optUpdates"
        Me.optUpdates.Size = New System.Drawing.Size(65, 17)
        Me.optUpdates.TabIndex = 2
        Me.optUpdates.TabStop = True
        Me.optUpdates.Text = "Updates"
        Me.optUpdates.UseVisualStyleBackColor = True
        '
        'splMain
        '
        Me.splMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Location = New System.Drawing.Point(3, 60)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.splChanges)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdRecordChanges)
        Me.splMain.Size = New System.Drawing.Size(790, 378)
        Me.splMain.SplitterDistance = 188
        Me.splMain.TabIndex = 1
        Me.splMain.TabStop = False
        '
        'grdTableChanges
        '
        Me.grdTableChanges.DataView = Nothing
        Me.grdTableChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTableChanges.Editable = JalnoRen.SasControls.GridEditOptions.NoEdit
        Me.grdTableChanges.EditableGrid = False
        Me.grdTableChanges.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Standard
        Me.grdTableChanges.Location = New System.Drawing.Point(0, 0)
        Me.grdTableChanges.Name = "grdTableChanges"
        Me.grdTableChanges.Size = New System.Drawing.Size(786, 184)
        Me.grdTableChanges.TabIndex = 0
        Me.grdTableChanges.Text = "Table Changes"
        '
        'grdRecordChanges
        '
        Me.grdRecordChanges.DataView = Nothing
        Me.grdRecordChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRecordChanges.Editable = JalnoRen.SasControls.GridEditOptions.NoEdit
        Me.grdRecordChanges.EditableGrid = False
        Me.grdRecordChanges.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Standard
        Me.grdRecordChanges.Location = New System.Drawing.Point(0, 0)
        Me.grdRecordChanges.Name = "grdRecordChanges"
        Me.grdRecordChanges.Size = New System.Drawing.Size(786, 182)
        Me.grdRecordChanges.SortColumns = 0
        Me.grdRecordChanges.TabIndex = 0
        Me.grdRecordChanges.Text = "Record Changes"
        '
        'txtTableName
        '
        Me.txtTableName.DataFieldName = NortaNix.SU.Fields.TableName
        Me.txtTableName.DataTableName = NortaNix.SU.Tables.Audit
        Me.txtTableName.Editable = False
        Me.txtTableName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTableName.LabelText = "Table Name"
        Me.txtTableName.Location = New System.Drawing.Point(24, 19)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.SasForm = Me
        Me.txtTableName.Size = New System.Drawing.Size(327, 24)
        Me.txtTableName.TabIndex = 0
        Me.txtTableName.TabStop = False
        Me.txtTableName.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtTableName.TextBoxReadOnly = True
        Me.txtTableName.txtEntryValue = resources.GetObject("txtTableName.txtEntryValue")
        '
        'tpAuditTriggers
        '
        Me.tpAuditTriggers.Controls.Add(Me.grdTriggers)
        Me.tpAuditTriggers.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAuditTriggers.Name = "tpAuditTriggers"
        Me.tpAuditTriggers.Size = New System.Drawing.Size(793, 438)
        '
        'grdTriggers
        '
        Me.grdTriggers.DataView = Nothing
        Me.grdTriggers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTriggers.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Standard
        Me.grdTriggers.Location = New System.Drawing.Point(0, 0)
        Me.grdTriggers.Name = "grdTriggers"
        Me.grdTriggers.Size = New System.Drawing.Size(793, 438)
        Me.grdTriggers.SuDataControl = Me.dcTriggers
        Me.grdTriggers.TabIndex = 0
        Me.grdTriggers.Text = "Audit Triggers"
        '
        'dcTriggers
        '
        Me.dcTriggers.DataOption = JalnoRen.SasControls.DataOptions.Grid
        Me.dcTriggers.ProcedureSearch = NortaNix.SU.Procedures.Search.vuAuditTrigger_001
        Me.dcTriggers.SuDataControl = Me.dcMainDataControl
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpShared)
        Me.tcMain.Controls.Add(Me.tpChanges)
        Me.tcMain.Controls.Add(Me.tpAuditTriggers)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.tpShared
        Me.tcMain.Size = New System.Drawing.Size(797, 464)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "Changes"
        UltraTab1.TabPage = Me.tpChanges
        UltraTab1.Text = "Changes"
        UltraTab2.Key = "AuditTriggers"
        UltraTab2.TabPage = Me.tpAuditTriggers
        UltraTab2.Text = "Audit Triggers"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(793, 438)
        '
        'splChanges
        '
        Me.splChanges.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splChanges.Location = New System.Drawing.Point(0, 0)
        Me.splChanges.Name = "splChanges"
        '
        'splChanges.Panel1
        '
        Me.splChanges.Panel1.Controls.Add(Me.grdTableChanges)
        '
        'splChanges.Panel2
        '
        Me.splChanges.Panel2.Controls.Add(Me.grdMulti)
        Me.splChanges.Panel2Collapsed = True
        Me.splChanges.Size = New System.Drawing.Size(790, 188)
        Me.splChanges.SplitterDistance = 395
        Me.splChanges.TabIndex = 0
        Me.splChanges.TabStop = False
        '
        'frmSuAuditInfo
        '
        Me.ClientSize = New System.Drawing.Size(797, 534)
        Me.Controls.Add(Me.tcMain)
        Me.IdFieldName = NortaNix.SU.Fields.TableName
        Me.Name = "frmSuAuditInfo"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.vuTable_002
        Me.TabControl = Me.tcMain
        Me.Text = "Audit Information"
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpChanges.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.panInner.PerformLayout()
        CType(Me.grdMulti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.grdTableChanges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRecordChanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAuditTriggers.ResumeLayout(False)
        CType(Me.grdTriggers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.splChanges.Panel1.ResumeLayout(False)
        Me.splChanges.Panel2.ResumeLayout(False)
        Me.splChanges.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents splMain As SasControls.suSplitter
    Friend WithEvents grdTableChanges As SasControls.SuGrid
    Friend WithEvents grdRecordChanges As SasControls.SuGrid
    Friend WithEvents txtTableName As SasControls.SuComboEntry
    Friend WithEvents optDeletes As SasControls.SuOptionButton
    Friend WithEvents optUpdates As SasControls.SuOptionButton
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpChanges As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpAuditTriggers As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdTriggers As SasControls.SuGrid
    Friend WithEvents dcTriggers As SasControls.SuDataControl
    Friend WithEvents btnEmployeeDeductions As System.Windows.Forms.Button
    Friend WithEvents grdMulti As SasControls.SuGrid
    Friend WithEvents splChanges As SasControls.suSplitter

End Class
