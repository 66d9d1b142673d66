<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPrEmployeeSortGroups
    Inherits frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployeeSortGroups))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.grdCustomLookupFields = New JalnoRen.SasControls.SuGrid()
        Me.txtCustomCodeTypeDescription = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        CType(Me.grdCustomLookupFields,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = false
        Me.dcMainDataControl.ReloadOnSave = true
        '
        'panInner
        '
        Me.panInner.AutoScroll = true
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(494, 75)
        Me.panInner.Controls.Add(Me.grdCustomLookupFields)
        Me.panInner.Controls.Add(Me.txtCustomCodeTypeDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(660, 313)
        Me.panInner.TabIndex = 11
        '
        'grdCustomLookupFields
        '
        Me.grdCustomLookupFields.AddBlankLine = true
        Me.grdCustomLookupFields.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdCustomLookupFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grdCustomLookupFields.DataTableName = NortaNix.SU.Tables.prSortValues
        Me.grdCustomLookupFields.DataView = Nothing
        Me.grdCustomLookupFields.DeleteButton = true
        Me.grdCustomLookupFields.DeleteExecute = false
        Me.grdCustomLookupFields.ImageList = Me.imgList
        Me.grdCustomLookupFields.Location = New System.Drawing.Point(0, 48)
        Me.grdCustomLookupFields.Name = "grdCustomLookupFields"
        Me.grdCustomLookupFields.Size = New System.Drawing.Size(657, 262)
        Me.grdCustomLookupFields.SuDataControl = Me.dcMainDataControl
        Me.grdCustomLookupFields.TabIndex = 3
        Me.grdCustomLookupFields.Text = "Sort Group Values"
        '
        'txtCustomCodeTypeDescription
        '
        Me.txtCustomCodeTypeDescription.DataFieldName = NortaNix.SU.Fields.CodeDescription
        Me.txtCustomCodeTypeDescription.DataTableName = NortaNix.SU.Tables.prSort
        Me.txtCustomCodeTypeDescription.IDColumn = true
        Me.txtCustomCodeTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCustomCodeTypeDescription.LabelText = "Sort Group Description"
        Me.txtCustomCodeTypeDescription.Location = New System.Drawing.Point(23, 18)
        Me.txtCustomCodeTypeDescription.MaxLength = 40
        Me.txtCustomCodeTypeDescription.Name = "txtCustomCodeTypeDescription"
        Me.txtCustomCodeTypeDescription.Required = true
        Me.txtCustomCodeTypeDescription.SasForm = Me
        Me.txtCustomCodeTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtCustomCodeTypeDescription.SearchPerform = false
        Me.txtCustomCodeTypeDescription.Size = New System.Drawing.Size(500, 24)
        Me.txtCustomCodeTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCustomCodeTypeDescription.TabIndex = 2
        Me.txtCustomCodeTypeDescription.Tag = "EmplSorts"
        Me.txtCustomCodeTypeDescription.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtCustomCodeTypeDescription.txtEntryValue = CType(resources.GetObject("txtCustomCodeTypeDescription.txtEntryValue"),Object)
        '
        'frmPrEmployeeSortGroups
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ChildGrid = Me.grdCustomLookupFields
        Me.ClientSize = New System.Drawing.Size(660, 383)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.prSortID
        Me.KeyFieldName = NortaNix.SU.Fields.prSortDescription
        Me.Name = "frmPrEmployeeSortGroups"
        Me.PrintableGrid = Me.grdCustomLookupFields
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.prSortGroupSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].prSortDetail
        Me.SearchCaption = "Sort Groups Search"
        Me.ShowPrintGrid = true
        Me.ShowRepeatBar = false
        Me.Text = "Sort Groups"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(false)
        CType(Me.grdCustomLookupFields,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents grdCustomLookupFields As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtCustomCodeTypeDescription As JalnoRen.SasControls.SuComboEntry
End Class
