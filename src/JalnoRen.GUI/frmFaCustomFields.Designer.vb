<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaCustomFields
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
    Friend WithEvents panText As System.Windows.Forms.Panel
    Friend WithEvents txtCustomFieldDescription As JalnoRen.SasControls.SuComboEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaCustomFields))
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        UltraTab2 = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpReference = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panReferenced = New System.Windows.Forms.Panel
        Me.grdCustomFieldsReference = New JalnoRen.SasControls.SuGrid
        Me.dcReferencedFields = New JalnoRen.SasControls.SuDataControl
        Me.txtCustomFieldDescription2 = New JalnoRen.SasControls.SuComboEntry
        Me.tpText = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panText = New System.Windows.Forms.Panel
        Me.txtCustomFieldDescription = New JalnoRen.SasControls.SuComboEntry
        Me.dcTextFields = New JalnoRen.SasControls.SuDataControl
        Me.tcCustomFields = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tcCustomFieldsSharedControlsPage = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpReference.SuspendLayout()
        Me.panReferenced.SuspendLayout()
        CType(Me.grdCustomFieldsReference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpText.SuspendLayout()
        Me.panText.SuspendLayout()
        CType(Me.tcCustomFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcCustomFields.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = FixedAssets1
        Me.dcMainDataControl.SearchDataView = Nothing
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
        'tpReference
        '
        Me.tpReference.Controls.Add(Me.panReferenced)
        Me.tpReference.Location = New System.Drawing.Point(1, 23)
        Me.tpReference.Name = "tpReference"
        Me.tpReference.Size = New System.Drawing.Size(569, 199)
        '
        'panReferenced
        '
        Me.panReferenced.AutoScroll = True
        Me.panReferenced.AutoScrollMinSize = New System.Drawing.Size(490, 185)
        Me.panReferenced.Controls.Add(Me.grdCustomFieldsReference)
        Me.panReferenced.Controls.Add(Me.txtCustomFieldDescription2)
        Me.panReferenced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panReferenced.Location = New System.Drawing.Point(0, 0)
        Me.panReferenced.Name = "panReferenced"
        Me.panReferenced.Size = New System.Drawing.Size(569, 199)
        Me.panReferenced.TabIndex = 13
        '
        'grdCustomFieldsReference
        '
        Me.grdCustomFieldsReference.AddBlankLine = True
        Me.grdCustomFieldsReference.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.All
        Me.grdCustomFieldsReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCustomFieldsReference.DataTableName = NortaNix.SU.Tables.SasCustomFieldsReferencedFields
        Me.grdCustomFieldsReference.DeleteButton = True
        Me.grdCustomFieldsReference.DeleteExecute = False
        Me.grdCustomFieldsReference.ImageList = Me.imgList
        Me.grdCustomFieldsReference.Location = New System.Drawing.Point(0, 44)
        Me.grdCustomFieldsReference.Name = "grdCustomFieldsReference"
        Me.grdCustomFieldsReference.Size = New System.Drawing.Size(565, 152)
        Me.grdCustomFieldsReference.SuDataControl = Me.dcReferencedFields
        Me.grdCustomFieldsReference.TabIndex = 1
        Me.grdCustomFieldsReference.Text = "Referenced Fields"
        '
        'dcReferencedFields
        '
        Me.dcReferencedFields.AllowSaveAs = False
        Me.dcReferencedFields.DataOption = JalnoRen.SasControls.DataOptions.AllPlusEqualsReverseLikeStartsReverse
        Me.dcReferencedFields.PrimaryKeyName = NortaNix.SU.Fields.AssetCustomFieldId
        Me.dcReferencedFields.ProcedureSearch = NortaNix.SU.Procedures.Search.SasCustomFieldsReferencedFieldsSearch
        Me.dcReferencedFields.ProcedureSelect = NortaNix.SU.Procedures.Select.SasCustomFieldsReferencedFieldsSelect
        Me.dcReferencedFields.ReloadOnSave = True
        '
        'txtCustomFieldDescription2
        '
        Me.txtCustomFieldDescription2.DataFieldName = NortaNix.SU.Fields.AssetCustomFieldReferencedFieldName
        Me.txtCustomFieldDescription2.DataTableName = NortaNix.SU.Tables.SasCustomFields
        Me.txtCustomFieldDescription2.IDColumn = True
        Me.txtCustomFieldDescription2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCustomFieldDescription2.LabelText = "Custom Field Description"
        Me.txtCustomFieldDescription2.Location = New System.Drawing.Point(8, 16)
        Me.txtCustomFieldDescription2.MaxLength = 40
        Me.txtCustomFieldDescription2.Name = "txtCustomFieldDescription2"
        Me.txtCustomFieldDescription2.PrimaryKeyValue = CType(resources.GetObject("txtCustomFieldDescription2.PrimaryKeyValue"), Object)
        Me.txtCustomFieldDescription2.Required = True
        Me.txtCustomFieldDescription2.SasForm = Me
        Me.txtCustomFieldDescription2.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtCustomFieldDescription2.SearchPerform = False
        Me.txtCustomFieldDescription2.Size = New System.Drawing.Size(500, 24)
        Me.txtCustomFieldDescription2.SuDataControl = Me.dcReferencedFields
        Me.txtCustomFieldDescription2.TabIndex = 0
        Me.txtCustomFieldDescription2.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtCustomFieldDescription2.txtEntryValue = CType(resources.GetObject("txtCustomFieldDescription2.txtEntryValue"), Object)
        '
        'tpText
        '
        Me.tpText.Controls.Add(Me.panText)
        Me.tpText.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpText.Name = "tpText"
        Me.tpText.Size = New System.Drawing.Size(569, 199)
        '
        'panText
        '
        Me.panText.AutoScroll = True
        Me.panText.Controls.Add(Me.txtCustomFieldDescription)
        Me.panText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panText.Location = New System.Drawing.Point(0, 0)
        Me.panText.Name = "panText"
        Me.panText.Size = New System.Drawing.Size(569, 199)
        Me.panText.TabIndex = 12
        '
        'txtCustomFieldDescription
        '
        Me.txtCustomFieldDescription.DataFieldName = NortaNix.SU.Fields.AssetCustomFieldReferencedFieldName
        Me.txtCustomFieldDescription.DataTableName = NortaNix.SU.Tables.SasCustomFields
        Me.txtCustomFieldDescription.IDColumn = True
        Me.txtCustomFieldDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCustomFieldDescription.LabelText = "Custom Field Description"
        Me.txtCustomFieldDescription.Location = New System.Drawing.Point(8, 16)
        Me.txtCustomFieldDescription.MaxLength = 40
        Me.txtCustomFieldDescription.Name = "txtCustomFieldDescription"
        Me.txtCustomFieldDescription.PrimaryKeyValue = CType(resources.GetObject("txtCustomFieldDescription.PrimaryKeyValue"), Object)
        Me.txtCustomFieldDescription.Required = True
        Me.txtCustomFieldDescription.SasForm = Me
        Me.txtCustomFieldDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtCustomFieldDescription.SearchPerform = False
        Me.txtCustomFieldDescription.Size = New System.Drawing.Size(515, 24)
        Me.txtCustomFieldDescription.SuDataControl = Me.dcTextFields
        Me.txtCustomFieldDescription.TabIndex = 0
        Me.txtCustomFieldDescription.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtCustomFieldDescription.txtEntryValue = CType(resources.GetObject("txtCustomFieldDescription.txtEntryValue"), Object)
        '
        'dcTextFields
        '
        Me.dcTextFields.AllowSaveAs = False
        Me.dcTextFields.DataOption = JalnoRen.SasControls.DataOptions.AllPlusEqualsReverseLikeStartsReverse
        Me.dcTextFields.PrimaryKeyName = NortaNix.SU.Fields.AssetCustomFieldId
        Me.dcTextFields.ProcedureSearch = NortaNix.SU.Procedures.Search.SasCustomFieldsReferencedFieldsSearch
        Me.dcTextFields.ProcedureSelect = NortaNix.SU.Procedures.Select.SasCustomFieldsTextFieldsSelect
        '
        'tcCustomFields
        '
        Me.tcCustomFields.Controls.Add(Me.tcCustomFieldsSharedControlsPage)
        Me.tcCustomFields.Controls.Add(Me.tpText)
        Me.tcCustomFields.Controls.Add(Me.tpReference)
        Me.tcCustomFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcCustomFields.Location = New System.Drawing.Point(0, 50)
        Me.tcCustomFields.Name = "tcCustomFields"
        Me.tcCustomFields.SharedControlsPage = Me.tcCustomFieldsSharedControlsPage
        Me.tcCustomFields.Size = New System.Drawing.Size(573, 225)
        Me.tcCustomFields.TabIndex = 18
        UltraTab1.Key = "Reference"
        UltraTab1.TabPage = Me.tpReference
        UltraTab1.Text = "Referenced Fields"
        UltraTab2.Key = "Text"
        UltraTab2.TabPage = Me.tpText
        UltraTab2.Text = "Text Fields"
        Me.tcCustomFields.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'tcCustomFieldsSharedControlsPage
        '
        Me.tcCustomFieldsSharedControlsPage.Location = New System.Drawing.Point(-10000, -10000)
        Me.tcCustomFieldsSharedControlsPage.Name = "tcCustomFieldsSharedControlsPage"
        Me.tcCustomFieldsSharedControlsPage.Size = New System.Drawing.Size(569, 199)
        '
        'frmFaCustomFields
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = FixedAssets1
        Me.ChildGrid = Me.grdCustomFieldsReference
        Me.ClientSize = New System.Drawing.Size(573, 323)
        Me.Controls.Add(Me.tcCustomFields)
        Me.IdFieldName = NortaNix.SU.Fields.AssetCustomFieldReferencedFieldName
        Me.KeyFieldName = NortaNix.SU.Fields.AssetCustomFieldId
        Me.Name = "frmFaCustomFields"
        Me.PrintableGrid = Me.grdCustomFieldsReference
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SasCustomFieldsReferencedFieldsSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SasCustomFieldsTextFieldsSelect
        Me.SearchCaption = "Custom Field Search"
        Me.ShowPrintGrid = True
        Me.TabControl = Me.tcCustomFields
        Me.Text = "Custom Fields"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcCustomFields, 0)
        Me.tpReference.ResumeLayout(False)
        Me.panReferenced.ResumeLayout(False)
        CType(Me.grdCustomFieldsReference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpText.ResumeLayout(False)
        Me.panText.ResumeLayout(False)
        CType(Me.tcCustomFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcCustomFields.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcCustomFields As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tcCustomFieldsSharedControlsPage As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpText As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpReference As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panReferenced As System.Windows.Forms.Panel
    Friend WithEvents grdCustomFieldsReference As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtCustomFieldDescription2 As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents dcReferencedFields As JalnoRen.SasControls.SuDataControl
    Friend WithEvents dcTextFields As JalnoRen.SasControls.SuDataControl

End Class
