<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmAp1099Adjust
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
        Dim business1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAp1099Adjust))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtVendorID = New JalnoRen.SasControls.SuComboEntry
        Me.grd1099 = New JalnoRen.SasControls.SuGrid
        Me.splAdjust = New JalnoRen.SasControls.suSplitter
        Me.splBottom = New JalnoRen.SasControls.suSplitter
        Me.grdAdjustments = New JalnoRen.SasControls.SuGrid
        Me.grdTotals = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        CType(Me.grd1099, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splAdjust, System.Windows.Forms.SplitContainer).Panel1.SuspendLayout()
        CType(Me.splAdjust, System.Windows.Forms.SplitContainer).Panel2.SuspendLayout()
        CType(Me.splAdjust, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.splBottom, System.Windows.Forms.SplitContainer).Panel1.SuspendLayout()
        CType(Me.splBottom, System.Windows.Forms.SplitContainer).Panel2.SuspendLayout()
        CType(Me.splBottom, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.grdAdjustments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = business1
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'panInner
        '
        Me.panInner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtVendorID)
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 57)
        Me.panInner.TabIndex = 0
        '
        'txtVendorID
        '
        Me.txtVendorID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorID.DataFieldName = NortaNix.SU.Fields.VendorID
        Me.txtVendorID.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtVendorID.EditType = JalnoRen.SasControls.EditTypes.Combo
        Me.txtVendorID.IDColumn = True
        Me.txtVendorID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorID.LabelText = "Vendor ID"
        Me.txtVendorID.Location = New System.Drawing.Point(12, 19)
        Me.txtVendorID.MaxLength = 10
        Me.txtVendorID.Name = "txtVendorID"
        Me.txtVendorID.PrimaryKeyValue = resources.GetObject("txtVendorID.PrimaryKeyValue")
        Me.txtVendorID.SasForm = Me
        Me.txtVendorID.SearchImage = JalnoRen.SasControls.SearchImages.TwoCharacters
        Me.txtVendorID.SearchPerform = False
        Me.txtVendorID.Size = New System.Drawing.Size(257, 24)
        Me.txtVendorID.SuDataControl = Me.dcMainDataControl
        Me.txtVendorID.TabIndex = 1
        Me.txtVendorID.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtVendorID.txtEntryValue = resources.GetObject("txtVendorID.txtEntryValue")
        '
        'grd1099
        '
        Me.grd1099.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.GroupByInvoice
        Me.grd1099.AllowFiltering = True
        Me.grd1099.DataTableName = NortaNix.SU.Tables.GridAP1099
        Me.grd1099.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd1099.ImageList = Me.imgList
        Me.grd1099.Location = New System.Drawing.Point(0, 0)
        Me.grd1099.Name = "grd1099"
        Me.grd1099.Size = New System.Drawing.Size(780, 264)
        Me.grd1099.SortColumns = 0
        Me.grd1099.SuDataControl = Me.dcMainDataControl
        Me.grd1099.TabIndex = 0
        Me.grd1099.Text = "Invoices"
        '
        'splAdjust
        '
        Me.splAdjust.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splAdjust.Location = New System.Drawing.Point(0, 79)
        Me.splAdjust.Name = "splAdjust"
        Me.splAdjust.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splAdjust.Panel1
        '
        Me.splAdjust.Panel1.Controls.Add(Me.grd1099)
        '
        'splAdjust.Panel2
        '
        Me.splAdjust.Panel2.Controls.Add(Me.splBottom)
        Me.splAdjust.Size = New System.Drawing.Size(784, 440)
        Me.splAdjust.SplitterDistance = 268
        Me.splAdjust.TabIndex = 1
        Me.splAdjust.TabStop = False
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Name = "splBottom"
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.grdAdjustments)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.grdTotals)
        Me.splBottom.Size = New System.Drawing.Size(784, 168)
        Me.splBottom.SplitterDistance = 392
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'grdAdjustments
        '
        Me.grdAdjustments.AddBlankLine = True
        Me.grdAdjustments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.GroupByInvoice
        Me.grdAdjustments.AllowFiltering = True
        Me.grdAdjustments.DataTableName = NortaNix.SU.Tables.GridAdjustments
        Me.grdAdjustments.DeleteButton = True
        Me.grdAdjustments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAdjustments.ImageList = Me.imgList
        Me.grdAdjustments.Location = New System.Drawing.Point(0, 0)
        Me.grdAdjustments.Name = "grdAdjustments"
        Me.grdAdjustments.Size = New System.Drawing.Size(388, 164)
        Me.grdAdjustments.SuDataControl = Me.dcMainDataControl
        Me.grdAdjustments.TabIndex = 0
        Me.grdAdjustments.Text = "Adjustments"
        '
        'grdTotals
        '
        Me.grdTotals.AllowFiltering = True
        Me.grdTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTotals.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdTotals.EditableGrid = False
        Me.grdTotals.ImageList = Me.imgList
        Me.grdTotals.Location = New System.Drawing.Point(0, 0)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Size = New System.Drawing.Size(384, 164)
        Me.grdTotals.SortColumns = 0
        Me.grdTotals.TabIndex = 0
        Me.grdTotals.Text = "Totals"
        '
        'frmAp1099Adjust
        '
        Me.BusLayer = business1
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.Controls.Add(Me.splAdjust)
        Me.DescriptionFieldName = NortaNix.SU.Fields.CompanyName
        Me.IdFieldName = NortaNix.SU.Fields.Vendor1099ID
        Me.KeyFieldName = NortaNix.SU.Fields.VendorID
        Me.Name = "frmAp1099Adjust"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.spa_ap_1099_TransactionVendor
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.spa_ap_1099_TransactionSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.spa_ap_1099_Transaction_select
        Me.SearchCaption = "Vendor ID Search"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Adjust 1099 Amounts"
        Me.Controls.SetChildIndex(Me.splAdjust, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grd1099, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.splAdjust, System.Windows.Forms.SplitContainer).Panel1.ResumeLayout(False)
        CType(Me.splAdjust, System.Windows.Forms.SplitContainer).Panel2.ResumeLayout(False)
        CType(Me.splAdjust, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.splBottom, System.Windows.Forms.SplitContainer).Panel1.ResumeLayout(False)
        CType(Me.splBottom, System.Windows.Forms.SplitContainer).Panel2.ResumeLayout(False)
        CType(Me.splBottom, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.grdAdjustments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtVendorID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grd1099 As JalnoRen.SasControls.SuGrid
    Friend WithEvents splAdjust As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdAdjustments As JalnoRen.SasControls.SuGrid
    Friend WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdTotals As JalnoRen.SasControls.SuGrid
End Class
