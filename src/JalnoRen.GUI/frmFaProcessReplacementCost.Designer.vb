Option Explicit On 

<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaProcessReplacementCost
    Inherits JalnoRen.GUI.frmFaMaint

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdReplacementCost As JalnoRen.SasControls.SuGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaProcessReplacementCost))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.grdReplacementCost = New JalnoRen.SasControls.SuGrid()
        Me.panInner.SuspendLayout()
        CType(Me.grdReplacementCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = FixedAssets1
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.BatchDependent
        Me.dcMainDataControl.SearchDataView = Nothing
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(464, 99)
        Me.panInner.Controls.Add(Me.grdReplacementCost)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(727, 338)
        Me.panInner.TabIndex = 19
        '
        'grdReplacementCost
        '
        Me.grdReplacementCost.AllowFiltering = True
        Me.grdReplacementCost.BatchKeyFieldName = NortaNix.SU.Fields.Kj
        Me.grdReplacementCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdReplacementCost.DataTableName = NortaNix.SU.Tables.tmpFaProcessDepr
        Me.grdReplacementCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReplacementCost.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdReplacementCost.EditableGrid = False
        Me.grdReplacementCost.ImageList = Me.imgList
        Me.grdReplacementCost.Location = New System.Drawing.Point(0, 0)
        Me.grdReplacementCost.Name = "grdReplacementCost"
        Me.grdReplacementCost.Size = New System.Drawing.Size(727, 338)
        Me.grdReplacementCost.TabIndex = 0
        Me.grdReplacementCost.Text = "Replacement Cost"
        '
        'frmFaProcessReplacementCost
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.FaProcessReplacementCost
        Me.BusLayer = FixedAssets1
        Me.ClientSize = New System.Drawing.Size(727, 436)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmFaProcessReplacementCost"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FA_ProcessReplacementCost
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.FA_ProcessReplacementCostGET
        Me.ShowRepeatBar = False
        Me.Text = "Process Replacement Cost"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdReplacementCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
