<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
Global.System.CLSCompliant(False)> _
Partial Class frmRwMenusCategories
    Inherits JalnoRen.GUI.frmRwMaint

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwMenusCategories))
		Me.panInner = New System.Windows.Forms.Panel()
		Me.splGeneral = New JalnoRen.SasControls.suSplitter()
		Me.grdCategoriesReports = New JalnoRen.SasControls.SuGrid()
		Me.grdFormsReports = New JalnoRen.SasControls.SuGrid()
		Me.panInner.SuspendLayout()
		Me.splGeneral.Panel1.SuspendLayout
		Me.splGeneral.Panel2.SuspendLayout
		Me.splGeneral.SuspendLayout
		CType(Me.grdCategoriesReports,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.grdFormsReports,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'panInner
		'
		Me.panInner.Controls.Add(Me.splGeneral)
		Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panInner.Location = New System.Drawing.Point(0,22)
		Me.panInner.Name = "panInner"
		Me.panInner.Size = New System.Drawing.Size(664,411)
		Me.panInner.TabIndex = 18
		'
		'splGeneral
		'
		Me.splGeneral.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splGeneral.Dock = System.Windows.Forms.DockStyle.Fill
		Me.splGeneral.Location = New System.Drawing.Point(0,0)
		Me.splGeneral.Name = "splGeneral"
		'
		'splGeneral.Panel1
		'
		Me.splGeneral.Panel1.Controls.Add(Me.grdCategoriesReports)
		'
		'splGeneral.Panel2
		'
		Me.splGeneral.Panel2.Controls.Add(Me.grdFormsReports)
		Me.splGeneral.Size = New System.Drawing.Size(664,411)
		Me.splGeneral.SplitterDistance = 329
		Me.splGeneral.TabIndex = 7
		Me.splGeneral.TabStop = false
		'
		'grdCategoriesReports
		'
		Me.grdCategoriesReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.cdsSort
		Me.grdCategoriesReports.AllowFiltering = true
		Me.grdCategoriesReports.Cursor = System.Windows.Forms.Cursors.Default
		Me.grdCategoriesReports.DataTableName = NortaNix.SU.Tables.tblRwCategories
		Me.grdCategoriesReports.DataView = Nothing
		Me.grdCategoriesReports.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdCategoriesReports.ImageList = Me.imgList
		Me.grdCategoriesReports.Location = New System.Drawing.Point(0,0)
		Me.grdCategoriesReports.Name = "grdCategoriesReports"
		Me.grdCategoriesReports.Size = New System.Drawing.Size(325,407)
		Me.grdCategoriesReports.SuDataControl = Me.dcMainDataControl
		Me.grdCategoriesReports.TabIndex = 1
		Me.grdCategoriesReports.Text = "Categories"
		'
		'grdFormsReports
		'
		Me.grdFormsReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.cdsSort
		Me.grdFormsReports.AllowFiltering = true
		Me.grdFormsReports.Cursor = System.Windows.Forms.Cursors.Default
		Me.grdFormsReports.DataTableName = NortaNix.SU.Tables.tblRwMenusForms
		Me.grdFormsReports.DataView = Nothing
		Me.grdFormsReports.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdFormsReports.ImageList = Me.imgList
		Me.grdFormsReports.Location = New System.Drawing.Point(0,0)
		Me.grdFormsReports.Name = "grdFormsReports"
		Me.grdFormsReports.Size = New System.Drawing.Size(327,407)
		Me.grdFormsReports.SuDataControl = Me.dcMainDataControl
		Me.grdFormsReports.TabIndex = 1
		Me.grdFormsReports.Text = "Screens"
		'
		'frmRwMenusCategories
		'
		Me.ClientSize = New System.Drawing.Size(664,481)
		Me.Controls.Add(Me.panInner)
		Me.Name = "frmRwMenusCategories"
		Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].tblRwReportsForm_Menus_Categories_Select
		Me.Text = "Categories/Screens"
		Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
		Me.Controls.SetChildIndex(Me.panInner, 0)
		Me.panInner.ResumeLayout(false)
		Me.splGeneral.Panel1.ResumeLayout(false)
		Me.splGeneral.Panel2.ResumeLayout(false)
		Me.splGeneral.ResumeLayout(false)
		CType(Me.grdCategoriesReports,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.grdFormsReports,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)

End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents splGeneral As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdFormsReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdCategoriesReports As JalnoRen.SasControls.SuGrid
End Class
