<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwMainScreen
    Inherits JalnoRen.GUI.frmRwMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdReportGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcReports As JalnoRen.SasControls.SuDataControl
    Friend WithEvents grdReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents splReports As JalnoRen.SasControls.suSplitter

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ReportWriter1 As JalnoRen.Business.ReportWriter = New JalnoRen.Business.ReportWriter
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwMainScreen))
        Me.panInner = New System.Windows.Forms.Panel
        Me.splReports = New JalnoRen.SasControls.suSplitter
        Me.grdReportGroups = New JalnoRen.SasControls.SuGrid
        Me.grdReports = New JalnoRen.SasControls.SuGrid
        Me.dcReports = New JalnoRen.SasControls.SuDataControl
        Me.panInner.SuspendLayout()
        Me.splReports.Panel1.SuspendLayout()
        Me.splReports.Panel2.SuspendLayout()
        Me.splReports.SuspendLayout()
        CType(Me.grdReportGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = ReportWriter1
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.None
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
        Me.panInner.Controls.Add(Me.splReports)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(622, 361)
        Me.panInner.TabIndex = 18
        '
        'splReports
        '
        Me.splReports.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splReports.Location = New System.Drawing.Point(0, 0)
        Me.splReports.Name = "splReports"
        '
        'splReports.Panel1
        '
        Me.splReports.Panel1.Controls.Add(Me.grdReportGroups)
        Me.splReports.Panel1MinSize = 100
        '
        'splReports.Panel2
        '
        Me.splReports.Panel2.Controls.Add(Me.grdReports)
        Me.splReports.Panel2MinSize = 100
        Me.splReports.Size = New System.Drawing.Size(622, 361)
        Me.splReports.SplitterDistance = 311
        Me.splReports.TabIndex = 4
        Me.splReports.TabStop = False
        '
        'grdReportGroups
        '
        Me.grdReportGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdReportGroups.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.Default
        Me.grdReportGroups.BatchKey = CType(0, Long)
        Me.grdReportGroups.BatchKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReportGroups.BusLayer = Nothing
        Me.grdReportGroups.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdReportGroups.DataGroup = ""
        Me.grdReportGroups.DataTableName = NortaNix.SU.Tables.ReportGroup
        Me.grdReportGroups.DataView = Nothing
        Me.grdReportGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReportGroups.Editable = JalnoRen.SasControls.GridEditOptions.None
        Me.grdReportGroups.EditableGrid = False
        Me.grdReportGroups.ExtraDataSet = Nothing
        Me.grdReportGroups.FieldSequence = CType(0, Short)
        Me.grdReportGroups.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.None
        Me.grdReportGroups.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdReportGroups.IDColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReportGroups.ImageList = Me.imgList
        Me.grdReportGroups.Location = New System.Drawing.Point(0, 0)
        Me.grdReportGroups.Name = "grdReportGroups"
        Me.grdReportGroups.NonDuplicableFieldName = NortaNix.SU.Fields.None
        Me.grdReportGroups.PrimaryKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReportGroups.RepeatBar = Nothing
        Me.grdReportGroups.SasForm = Nothing
        Me.grdReportGroups.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Me.grdReportGroups.SelectAllButton = Nothing
        Me.grdReportGroups.Size = New System.Drawing.Size(307, 357)
        Me.grdReportGroups.SortFields = ""
        Me.grdReportGroups.SuDataControl = Me.dcMainDataControl
        Me.grdReportGroups.TabIndex = 0
        Me.grdReportGroups.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdReportGroups.Text = "Report Groups"
        Me.grdReportGroups.TextFieldName = NortaNix.SU.Fields.None
        Me.grdReportGroups.ToolTipManager = Nothing
        Me.grdReportGroups.TotalAmountColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReportGroups.TotalByColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReportGroups.UnSelectAllButton = Nothing
        Me.grdReportGroups.ValidationInformation = Nothing
        '
        'grdReports
        '
        Me.grdReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdReports.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.Default
        Me.grdReports.BatchKey = CType(0, Long)
        Me.grdReports.BatchKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReports.BusLayer = Nothing
        Me.grdReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdReports.DataGroup = ""
        Me.grdReports.DataTableName = NortaNix.SU.Tables.Reports
        Me.grdReports.DataView = Nothing
        Me.grdReports.DeleteButton = True
        Me.grdReports.DeleteExecute = False
        Me.grdReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReports.Editable = JalnoRen.SasControls.GridEditOptions.None
        Me.grdReports.EditableGrid = False
        Me.grdReports.ExtraDataSet = Nothing
        Me.grdReports.FieldSequence = CType(0, Short)
        Me.grdReports.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.None
        Me.grdReports.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdReports.IDColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReports.ImageList = Me.imgList
        Me.grdReports.Location = New System.Drawing.Point(0, 0)
        Me.grdReports.Name = "grdReports"
        Me.grdReports.NonDuplicableFieldName = NortaNix.SU.Fields.None
        Me.grdReports.PrimaryKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReports.RepeatBar = Nothing
        Me.grdReports.SasForm = Nothing
        Me.grdReports.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Me.grdReports.SelectAllButton = Nothing
        Me.grdReports.Size = New System.Drawing.Size(303, 357)
        Me.grdReports.SortFields = ""
        Me.grdReports.SuDataControl = Me.dcReports
        Me.grdReports.TabIndex = 2
        Me.grdReports.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdReports.Text = "Reports"
        Me.grdReports.TextFieldName = NortaNix.SU.Fields.None
        Me.grdReports.ToolTipManager = Nothing
        Me.grdReports.TotalAmountColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReports.TotalByColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdReports.UnSelectAllButton = Nothing
        Me.grdReports.ValidationInformation = Nothing
        '
        'dcReports
        '
        Me.dcReports.BatchKey = CType(0, Long)
        Me.dcReports.BatchKeyName = NortaNix.SU.Fields.ViewGroupKey
        Me.dcReports.BatchType = NortaNix.SU.LookUpValues.BatchTypes.None
        Me.dcReports.BusLayer = Nothing
        Me.dcReports.CurrentControl = Nothing
        Me.dcReports.DataGroup = ""
        Me.dcReports.DataIsChanged = False
        Me.dcReports.DataIsNew = True
        Me.dcReports.DataOption = JalnoRen.SasControls.DataOptions.None
        Me.dcReports.DataValid = True
        Me.dcReports.DeleteRow = False
        Me.dcReports.EditDataRow = Nothing
        Me.dcReports.EditDataSet = Nothing
        Me.dcReports.ExtraDataSet = Nothing
        Me.dcReports.FieldSequence = CType(0, Short)
        Me.dcReports.IdentityControl = Nothing
        Me.dcReports.InDataEditEvents = False
        Me.dcReports.InDataGroupChangedEvents = False
        Me.dcReports.MainDataGroup = ""
        Me.dcReports.OwnerName = "rwReports"
        Me.dcReports.Parameters = Nothing
        Me.dcReports.ParentForm = Nothing
        Me.dcReports.PreviousControl = Nothing
        Me.dcReports.PrimaryKeyName = NortaNix.SU.Fields.None
        Me.dcReports.ProcedureSearch = NortaNix.SU.Procedures.Search.SearchReportDetails
        Me.dcReports.ProcedureSelect = NortaNix.SU.Procedures.Select.SelectReportWriter
        Me.dcReports.SaveEventArgs = Nothing
        Me.dcReports.SearchColumnFilters = Nothing
        Me.dcReports.SearchColumnSorts = Nothing
        Me.dcReports.SearchDataViewIndex = -1
        Me.dcReports.SearchSettingsSaved = False
        Me.dcReports.SuDataControl = Nothing
        Me.dcReports.Tag = Nothing
        Me.dcReports.TextFieldName = NortaNix.SU.Fields.None
        Me.dcReports.UpdateOpt = JalnoRen.SasControls.UpdateOptions.None
        '
        'frmRwMainScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = ReportWriter1
        Me.ClientSize = New System.Drawing.Size(622, 431)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmRwMainScreen"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SearchRwReportWriter
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SelectReportWriter
        Me.SearchCaption = "Reports Search"
        Me.ShowRepeatBar = False
        Me.Sort = "ViewGroupName"
        Me.Text = "Report Writer"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.splReports.Panel1.ResumeLayout(False)
        Me.splReports.Panel2.ResumeLayout(False)
        Me.splReports.ResumeLayout(False)
        CType(Me.grdReportGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
