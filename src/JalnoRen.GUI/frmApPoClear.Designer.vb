<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmApPoClear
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
        Dim AccountsPayable1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApPoClear))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtToDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtFromDate = New JalnoRen.SasControls.SuDateEntry()
        Me.grdOutstanding = New JalnoRen.SasControls.SuGrid()
        Me.panInner.SuspendLayout()
        CType(Me.grdOutstanding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = AccountsPayable1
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
        Me.panInner.Controls.Add(Me.txtToDate)
        Me.panInner.Controls.Add(Me.txtFromDate)
        Me.panInner.Controls.Add(Me.grdOutstanding)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 18
        '
        'txtToDate
        '
        Me.txtToDate.DataFieldName = NortaNix.SU.Fields.ITEM_OUT_ITEM_RETURN_DATE
        Me.txtToDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtToDate.LabelText = "To"
        Me.txtToDate.Location = New System.Drawing.Point(232, 15)
        Me.txtToDate.Name = "txtToDate"
        Me.txtToDate.PrimaryKeyValue = resources.GetObject("txtToDate.PrimaryKeyValue")
        Me.txtToDate.RequiresAdditionalValidation = True
        Me.txtToDate.SasForm = Me
        Me.txtToDate.Size = New System.Drawing.Size(170, 23)
        Me.txtToDate.TabIndex = 1
        Me.txtToDate.TextBoxLocation = New System.Drawing.Point(50, 0)
        '
        'txtFromDate
        '
        Me.txtFromDate.DataFieldName = NortaNix.SU.Fields.ITEM_OUT_END_DATE
        Me.txtFromDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDate.LabelText = "From"
        Me.txtFromDate.Location = New System.Drawing.Point(18, 15)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.PrimaryKeyValue = resources.GetObject("txtFromDate.PrimaryKeyValue")
        Me.txtFromDate.RequiresAdditionalValidation = True
        Me.txtFromDate.SasForm = Me
        Me.txtFromDate.Size = New System.Drawing.Size(170, 23)
        Me.txtFromDate.TabIndex = 0
        Me.txtFromDate.TextBoxLocation = New System.Drawing.Point(50, 0)
        '
        'grdOutstanding
        '
        Me.grdOutstanding.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ApPurchaseOrderHistoryItemOutstanding
        Me.grdOutstanding.AllowFiltering = True
        Me.grdOutstanding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdOutstanding.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdOutstanding.DataTableName = NortaNix.SU.Tables.ITEM_OUT
        Me.grdOutstanding.DoValidate = False
        Me.grdOutstanding.Editable = JalnoRen.SasControls.GridEditOptions.UpdateOnly
        Me.grdOutstanding.ImageList = Me.imgList
        Me.grdOutstanding.Location = New System.Drawing.Point(3, 55)
        Me.grdOutstanding.Name = "grdOutstanding"
        Me.grdOutstanding.SearchPerform = False
        Me.grdOutstanding.SetToTop = False
        Me.grdOutstanding.Size = New System.Drawing.Size(778, 436)
        Me.grdOutstanding.SortColumns = 0
        Me.grdOutstanding.SuDataControl = Me.dcMainDataControl
        Me.grdOutstanding.TabIndex = 2
        Me.grdOutstanding.Text = "Outstanding Purchase Orders"
        Me.grdOutstanding.ValidateColumnType = False
        '
        'frmApPoClear
        '
        Me.BusLayer = AccountsPayable1
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApPoClear"
        Me.PrintableGrid = Me.grdOutstanding
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].ApPoClearUpdate
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Cancel Outstanding Purchase Orders"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdOutstanding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdOutstanding As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtFromDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtToDate As JalnoRen.SasControls.SuDateEntry

End Class
