<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmApExpenseOutstandingPayables
    Inherits JalnoRen.GUI.frmApMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApExpenseOutstandingPayables))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdOutstanding = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        CType(Me.grdOutstanding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = CType(JalnoRen.SasControls.DataOptions.UseSave, JalnoRen.SasControls.DataOptions)
        Me.dcMainDataControl.ReloadOnSave = True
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
        Me.panInner.Controls.Add(Me.grdOutstanding)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(697, 405)
        Me.panInner.TabIndex = 18
        '
        'grdOutstanding
        '
        Me.grdOutstanding.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.JoinVendor
        Me.grdOutstanding.AllowFiltering = True
        Me.grdOutstanding.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdOutstanding.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdOutstanding.DataTableName = NortaNix.SU.Tables.OutstandingPayables
        Me.grdOutstanding.DataView = Nothing
        Me.grdOutstanding.DoValidate = False
        Me.grdOutstanding.Editable = JalnoRen.SasControls.GridEditOptions.CheckBoxAndAmount
        Me.grdOutstanding.ImageList = Me.imgList
        Me.grdOutstanding.Location = New System.Drawing.Point(3, 3)
        Me.grdOutstanding.Name = "grdOutstanding"
        Me.grdOutstanding.SearchPerform = False
        Me.grdOutstanding.SetToTop = False
        Me.grdOutstanding.Size = New System.Drawing.Size(691, 399)
        Me.grdOutstanding.SortColumns = 0
        Me.grdOutstanding.SuDataControl = Me.dcMainDataControl
        Me.grdOutstanding.TabIndex = 0
        Me.grdOutstanding.Text = "Outstanding Payables"
        Me.grdOutstanding.ValidateColumnType = False
        '
        'frmApExpenseOutstandingPayables
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.Expense
        Me.ClientSize = New System.Drawing.Size(697, 475)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApExpenseOutstandingPayables"
        Me.PrintableGrid = Me.grdOutstanding
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].usp_SelectOutstandingPayables
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Expense Outstanding Payables"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdOutstanding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdOutstanding As JalnoRen.SasControls.SuGrid
End Class
