Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports NortaNix
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

<System.CLSCompliant(False)> <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApCostCentersCombine
	Inherits JalnoRen.GUI.frmSuCombineIDs

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then

				components.Dispose()

			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApCostCentersCombine))
		CType(Me.grdCombine, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'grdCombine
		'
		Me.grdCombine.DisplayLayout.ForceSerialization = True
		Me.grdCombine.OverrideHelpTopic = "CSH-AP_Combine_Cost_Centers_IDs_to_Combine_List.htm"
		Me.grdCombine.Size = New System.Drawing.Size(648, 447)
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
        'frmApCostCentersCombine
        '
        Me.ClientSize = New System.Drawing.Size(648, 517)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Module = NortaNix.SU.LookUpValues.Modules.APCostCenters
		Me.Name = "frmApCostCentersCombine"
		Me.Text = "Combine Cost Centers"
		CType(Me.grdCombine, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
