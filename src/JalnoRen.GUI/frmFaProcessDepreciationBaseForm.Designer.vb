<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFaProcessDepreciationBaseForm
    Inherits JalnoRen.GUI.frmFaMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents splDepr As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdTotals As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDepreciation As JalnoRen.SasControls.SuGrid

    'Far Point requires RunDesigner in the InitializeComponent below
    '(right click frmProjects in the solution explorer and select View Designer to run the 
    ' Far point grid designer) , If you don't perform the steps to run 
    ' the designer, you may have run time exceptions...
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaProcessDepreciationBaseForm))
        Me.panInner = New System.Windows.Forms.Panel
        Me.splDepr = New JalnoRen.SasControls.suSplitter
        Me.grdDepreciation = New JalnoRen.SasControls.SuGrid
        Me.grdTotals = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        Me.splDepr.Panel1.SuspendLayout()
        Me.splDepr.Panel2.SuspendLayout()
        Me.splDepr.SuspendLayout()
        CType(Me.grdDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.DataReader
        Me.dcMainDataControl.ProcedureSelect = NortaNix.SU.Procedures.Select.DepreciationSummary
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
        Me.panInner.Controls.Add(Me.splDepr)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(689, 385)
        Me.panInner.TabIndex = 0
        '
        'splDepr
        '
        Me.splDepr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDepr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDepr.Location = New System.Drawing.Point(0, 0)
        Me.splDepr.Name = "splDepr"
        '
        'splDepr.Panel1
        '
        Me.splDepr.Panel1.Controls.Add(Me.grdDepreciation)
        '
        'splDepr.Panel2
        '
        Me.splDepr.Panel2.Controls.Add(Me.grdTotals)
        Me.splDepr.SasForm = Nothing
        Me.splDepr.Size = New System.Drawing.Size(689, 385)
        Me.splDepr.SplitterDistance = 400
        Me.splDepr.TabIndex = 0
        Me.splDepr.TabStop = False
        '
        'grdDepreciation
        '
        Me.grdDepreciation.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AddNothing
        Me.grdDepreciation.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdDepreciation.AllowFiltering = True
        Me.grdDepreciation.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdDepreciation.DataTableName = NortaNix.SU.Tables.DepreciationBaseSummary
        Me.grdDepreciation.DataView = Nothing
        Me.grdDepreciation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDepreciation.DoValidate = False
        Me.grdDepreciation.Editable = JalnoRen.SasControls.GridEditOptions.AllowDelete
        Me.grdDepreciation.EditableGrid = False
        Me.grdDepreciation.ImageList = Me.imgList
        Me.grdDepreciation.Location = New System.Drawing.Point(0, 0)
        Me.grdDepreciation.Name = "grdDepreciation"
        Me.grdDepreciation.Size = New System.Drawing.Size(396, 381)
        Me.grdDepreciation.TabIndex = 0
        Me.grdDepreciation.Text = "Depreciation"
        '
        'grdTotals
        '
        Me.grdTotals.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.JustFunds
        Me.grdTotals.DataTableName = NortaNix.SU.Tables.DepreciationBaseSummary
        Me.grdTotals.DataView = Nothing
        Me.grdTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTotals.DoValidate = False
        Me.grdTotals.Editable = JalnoRen.SasControls.GridEditOptions.AllowDelete
        Me.grdTotals.EditableGrid = False
        Me.grdTotals.ImageList = Me.imgList
        Me.grdTotals.Location = New System.Drawing.Point(0, 0)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Size = New System.Drawing.Size(281, 381)
        Me.grdTotals.SortColumns = JalnoRen.SasControls.SortColumnOptions.None
        Me.grdTotals.TabIndex = 0
        Me.grdTotals.Text = "Fund Totals"
        '
        'frmFaProcessDepreciationBaseForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.ProcessDepreciation
        Me.ClientSize = New System.Drawing.Size(689, 477)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmFaProcessDepreciationBaseForm"
        Me.PrintableGrid = Me.grdDepreciation
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FaBatch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Batch
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Process Depreciation"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.splDepr.Panel1.ResumeLayout(False)
        Me.splDepr.Panel2.ResumeLayout(False)
        Me.splDepr.ResumeLayout(False)
        CType(Me.grdDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
