Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApInvoicesSelect
    Inherits frmApMaint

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
        Dim Debug_SU_BusLayer_SU As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInvoicesSelect))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdSelect = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        CType(Me.grdSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = Debug_SU_BusLayer_SU
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.Select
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
        Me.panInner.Controls.Add(Me.grdSelect)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 496)
        Me.panInner.TabIndex = 19
        '
        'grdSelect
        '
        Me.grdSelect.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Accounts_Payable_Management
        Me.grdSelect.AllowFiltering = True
        Me.grdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdSelect.DataTableName = NortaNix.SU.Tables.AccountsPayableHistory
        Me.grdSelect.DataView = Nothing
        Me.grdSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSelect.DoValidate = False
        Me.grdSelect.Editable = JalnoRen.SasControls.GridEditOptions.Update
        Me.grdSelect.ImageList = Me.imgList
        Me.grdSelect.Location = New System.Drawing.Point(0, 0)
        Me.grdSelect.Name = "grdSelect"
        Me.grdSelect.SearchPerform = False
        Me.grdSelect.SetToTop = False
        Me.grdSelect.Size = New System.Drawing.Size(792, 496)
        Me.grdSelect.SortColumns = 0
        Me.grdSelect.SuDataControl = Me.dcMainDataControl
        Me.grdSelect.TabIndex = 0
        Me.grdSelect.Text = "Invoices"
        Me.grdSelect.ValidateColumnType = False
        '
        'frmApInvoicesSelect
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.ApInvoices
        Me.BusLayer = Debug_SU_BusLayer_SU
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApInvoicesSelect"
        Me.PrintableGrid = Me.grdSelect
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.OutstandingInvoices
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Select Invoices to Pay"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdSelect As JalnoRen.SasControls.SuGrid

End Class
