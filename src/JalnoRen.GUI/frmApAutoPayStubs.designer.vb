Option Strict Off

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
CLSCompliant(False)> _
Partial Class frmApAutoPayStubs
	Inherits frmApCheckPrint
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApAutoPayStubs))
		CType(Me.tcChecks, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panCheckPrint.SuspendLayout()
		CType(Me.mdvChecks, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tcChecks
		'
		Me.tcChecks.TabPageMargins.ForceSerialization = True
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
		'
		'frmApAutoPayStubs
		'
		Me.ClientSize = New System.Drawing.Size(713, 304)
		Me.Name = "frmApAutoPayStubs"
		Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "AccntsPyblChck"), New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", CType(565,NortaNix.SU.LookUpValues.BatchTypes)), New System.Data.SqlClient.SqlParameter("@Posted", CType(0,Boolean))}
		Me.Text = "Automatic Payment Stubs"
		CType(Me.tcChecks, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panCheckPrint.ResumeLayout(False)
		CType(Me.mdvChecks, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
