Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmFaAssetsAdjust
    Inherits JalnoRen.GUI.frmFaMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtDepreciationAccumulated As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDepreciationCurrentYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtReplacementCost As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAssetKey As JalnoRen.SasControls.SuComboEntry

    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaAssetsAdjust))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtDepreciationAccumulated = New JalnoRen.SasControls.SUEntry
        Me.txtDepreciationCurrentYear = New JalnoRen.SasControls.SUEntry
        Me.txtReplacementCost = New JalnoRen.SasControls.SUEntry
        Me.txtAssetKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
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
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtDepreciationAccumulated)
        Me.panInner.Controls.Add(Me.txtDepreciationCurrentYear)
        Me.panInner.Controls.Add(Me.txtReplacementCost)
        Me.panInner.Controls.Add(Me.txtAssetKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(490, 160)
        Me.panInner.TabIndex = 18
        '
        'txtDepreciationAccumulated
        '
        Me.txtDepreciationAccumulated.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtDepreciationAccumulated.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepreciationAccumulated.LabelText = "Depreciation Accumulated"
        Me.txtDepreciationAccumulated.Location = New System.Drawing.Point(16, 84)
        Me.txtDepreciationAccumulated.MaxLength = 14
        Me.txtDepreciationAccumulated.Name = "txtDepreciationAccumulated"
        Me.txtDepreciationAccumulated.PrimaryKeyValue = CType(resources.GetObject("txtDepreciationAccumulated.PrimaryKeyValue"), Object)
        Me.txtDepreciationAccumulated.SasForm = Me
        Me.txtDepreciationAccumulated.SearchAddButton = False
        Me.txtDepreciationAccumulated.SearchEditButton = False
        Me.txtDepreciationAccumulated.SearchImage = JalnoRen.SasControls.SearchImages.AddNew
        Me.txtDepreciationAccumulated.Size = New System.Drawing.Size(296, 22)
        Me.txtDepreciationAccumulated.SuDataControl = Me.dcMainDataControl
        Me.txtDepreciationAccumulated.TabIndex = 3
        Me.txtDepreciationAccumulated.Tag = "DepreciationAccumulated"
        Me.txtDepreciationAccumulated.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtDepreciationAccumulated.ValidationMessageReference = Nothing
        '
        'txtDepreciationCurrentYear
        '
        Me.txtDepreciationCurrentYear.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtDepreciationCurrentYear.Enabled = False
        Me.txtDepreciationCurrentYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepreciationCurrentYear.LabelText = "Depreciation Current Year"
        Me.txtDepreciationCurrentYear.Location = New System.Drawing.Point(16, 62)
        Me.txtDepreciationCurrentYear.MaxLength = 14
        Me.txtDepreciationCurrentYear.Name = "txtDepreciationCurrentYear"
        Me.txtDepreciationCurrentYear.OverrideHelpTopic = "CSH-FAI_Adjust_Assets_Depreciation_Field.htm"
        Me.txtDepreciationCurrentYear.PrimaryKeyValue = CType(resources.GetObject("txtDepreciationCurrentYear.PrimaryKeyValue"), Object)
        Me.txtDepreciationCurrentYear.SasForm = Me
        Me.txtDepreciationCurrentYear.SearchImage = JalnoRen.SasControls.SearchImages.Calendar
        Me.txtDepreciationCurrentYear.Size = New System.Drawing.Size(296, 22)
        Me.txtDepreciationCurrentYear.SuDataControl = Me.dcMainDataControl
        Me.txtDepreciationCurrentYear.TabIndex = 2
        Me.txtDepreciationCurrentYear.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtDepreciationCurrentYear.TextBoxReadOnly = True
        Me.txtDepreciationCurrentYear.ValidationMessageReference = Nothing
        '
        'txtReplacementCost
        '
        Me.txtReplacementCost.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtReplacementCost.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReplacementCost.LabelText = "Replacement Cost"
        Me.txtReplacementCost.Location = New System.Drawing.Point(16, 40)
        Me.txtReplacementCost.MaxLength = 14
        Me.txtReplacementCost.Name = "txtReplacementCost"
        Me.txtReplacementCost.OverrideHelpTopic = "CSH-FAI_Adjust_Assets_Replacement_Cost_Field.htm"
        Me.txtReplacementCost.OverrideSearchTitle = "Replacement Cost Search"
        Me.txtReplacementCost.PrimaryKeyValue = CType(resources.GetObject("txtReplacementCost.PrimaryKeyValue"), Object)
        Me.txtReplacementCost.SasForm = Me
        Me.txtReplacementCost.SearchAddButton = False
        Me.txtReplacementCost.SearchEditButton = False
        Me.txtReplacementCost.SearchImage = JalnoRen.SasControls.SearchImages.AddNew
        Me.txtReplacementCost.Size = New System.Drawing.Size(296, 22)
        Me.txtReplacementCost.SuDataControl = Me.dcMainDataControl
        Me.txtReplacementCost.TabIndex = 1
        Me.txtReplacementCost.Tag = "ReplacementCost"
        Me.txtReplacementCost.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtReplacementCost.ValidationMessageReference = Nothing
        '
        'txtAssetKey
        '
        Me.txtAssetKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAssetKey.DataFieldName = NortaNix.SU.Fields.AssetKey
        Me.txtAssetKey.DataTableName = NortaNix.SU.Tables.FaAssets
        Me.txtAssetKey.IDColumn = True
        Me.txtAssetKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAssetKey.LabelText = "Asset Tag"
        Me.txtAssetKey.Location = New System.Drawing.Point(16, 16)
        Me.txtAssetKey.MaxLength = 20
        Me.txtAssetKey.Name = "txtAssetKey"
        Me.txtAssetKey.PrimaryKeyValue = CType(resources.GetObject("txtAssetKey.PrimaryKeyValue"), Object)
        Me.txtAssetKey.SasForm = Me
        Me.txtAssetKey.Size = New System.Drawing.Size(459, 24)
        Me.txtAssetKey.SuDataControl = Me.dcMainDataControl
        Me.txtAssetKey.TabIndex = 0
        Me.txtAssetKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtAssetKey.txtEntryValue = CType(resources.GetObject("txtAssetKey.txtEntryValue"), Object)
        '
        'frmFaAssetsAdjust
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.FixedAssets
        Me.ClientSize = New System.Drawing.Size(490, 252)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.AssetAdjustKey
        Me.KeyFieldName = NortaNix.SU.Fields.AssetKey
        Me.Name = "frmFaAssetsAdjust"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FaAssetsAdjustSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].FaAssetsAdjustSelect
        Me.SearchButtonAdd = False
        Me.SearchCaption = "Adjust Assets Search"
        Me.Text = "Adjust Assets"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
