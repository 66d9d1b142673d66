<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmSuCombineIDs
    Inherits frmSuMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuCombineIDs))
		Me.panInner = New System.Windows.Forms.Panel
		Me.grdCombine = New JalnoRen.SasControls.SuGrid
		Me.panInner.SuspendLayout()
		CType(Me.grdCombine, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'dcMainDataControl
		'
		Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.ComboBoxIDListSearchGridInput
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
		Me.panInner.Controls.Add(Me.grdCombine)
		Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panInner.Location = New System.Drawing.Point(0, 22)
		Me.panInner.Name = "panInner"
		Me.panInner.Size = New System.Drawing.Size(648, 447)
		Me.panInner.TabIndex = 18
		'
		'grdCombine
		'
		Me.grdCombine.AddBlankLine = True
		Me.grdCombine.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ActiveOnly
		Me.grdCombine.Cursor = System.Windows.Forms.Cursors.Default
		Me.grdCombine.DataView = Nothing
		Me.grdCombine.DeleteButton = True
		Me.grdCombine.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdCombine.ImageList = Me.imgList
		Me.grdCombine.Location = New System.Drawing.Point(0, 0)
		Me.grdCombine.Name = "grdCombine"
		Me.grdCombine.Size = New System.Drawing.Size(648, 447)
		Me.grdCombine.TabIndex = 0
		Me.grdCombine.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextCell
		Me.grdCombine.Text = "IDs to Combine"
		'
		'frmSuCombineIDs
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(648, 517)
		Me.Controls.Add(Me.panInner)
		Me.Name = "frmSuCombineIDs"
		Me.PrintableGrid = Me.grdCombine
		Me.ProcedureSelect = NortaNix.SU.Procedures.Select.EPROCEDURE_IDS_NAMES_ALL_SELECT
		Me.ShowPrintGrid = True
		Me.ShowRepeatBar = False
		Me.Text = "Combine IDs"
		Me.Controls.SetChildIndex(Me.panInner, 0)
		Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
		Me.panInner.ResumeLayout(False)
		CType(Me.grdCombine, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Protected WithEvents grdCombine As JalnoRen.SasControls.SuGrid

End Class
