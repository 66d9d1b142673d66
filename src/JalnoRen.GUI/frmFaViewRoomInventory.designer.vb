<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaViewRoomInventory
    Inherits frmFaMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaViewRoomInventory))
        Me.grdSearch = New JalnoRen.SasControls.SuGrid
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'grdSearch
        '
        Me.grdSearch.AllowFiltering = True
        Me.grdSearch.DataView = Nothing
        Me.grdSearch.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdSearch.DisplayLayout.GroupByBox.Prompt = " "
        Me.grdSearch.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdSearch.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.grdSearch.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.grdSearch.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.grdSearch.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdSearch.DisplayLayout.Override.NullText = ""
        Me.grdSearch.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdSearch.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdSearch.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdSearch.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdSearch.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSearch.Editable = JalnoRen.SasControls.GridEditOptions.AllowView
        Me.grdSearch.EditableGrid = False
        Me.grdSearch.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.StretchToFit
        Me.grdSearch.Location = New System.Drawing.Point(0, 44)
        Me.grdSearch.Name = "grdSearch"
        Me.grdSearch.Size = New System.Drawing.Size(834, 503)
        Me.grdSearch.SortColumns = 0
        Me.grdSearch.TabIndex = 0
        '
        'frmFaViewRoomInventory
        '
        Me.ClientSize = New System.Drawing.Size(834, 595)
        Me.Controls.Add(Me.grdSearch)
        Me.Name = "frmFaViewRoomInventory"
        Me.PrintableGrid = Me.grdSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.vw_FAViewRoomInventory
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "View Room Inventory Status"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.grdSearch, 0)
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdSearch As JalnoRen.SasControls.SuGrid

End Class
