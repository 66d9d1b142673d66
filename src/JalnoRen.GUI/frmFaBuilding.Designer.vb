<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaBuilding
    Inherits JalnoRen.GUI.frmFaMaint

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

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBuildingDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBuildingID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSiteKey As JalnoRen.SasControls.SuComboEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaBuilding))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtSiteKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBuildingDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBuildingID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtSiteKey)
        Me.panInner.Controls.Add(Me.txtBuildingDescription)
        Me.panInner.Controls.Add(Me.txtBuildingID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(498, 115)
        Me.panInner.TabIndex = 16
        '
        'txtSiteKey
        '
        Me.txtSiteKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteKey.DataFieldName = NortaNix.SU.Fields.SiteKey
        Me.txtSiteKey.DataTableName = NortaNix.SU.Tables.faBuilding
        Me.txtSiteKey.EditType = JalnoRen.SasControls.EditTypes.dropdown
        Me.txtSiteKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteKey.LabelText = "Site ID"
        Me.txtSiteKey.Location = New System.Drawing.Point(15, 45)
        Me.txtSiteKey.MaxLength = 10
        Me.txtSiteKey.Name = "txtSiteKey"
        Me.txtSiteKey.PrimaryKeyValue = resources.GetObject("txtSiteKey.PrimaryKeyValue")
        Me.txtSiteKey.Required = True
        Me.txtSiteKey.SasForm = Me
        Me.txtSiteKey.Size = New System.Drawing.Size(332, 24)
        Me.txtSiteKey.SuDataControl = Me.dcMainDataControl
        Me.txtSiteKey.TabIndex = 1
        Me.txtSiteKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtSiteKey.txtEntryValue = resources.GetObject("txtSiteKey.txtEntryValue")
        '
        'txtBuildingDescription
        '
        Me.txtBuildingDescription.DataFieldName = NortaNix.SU.Fields.BuildingDescription
        Me.txtBuildingDescription.DataTableName = NortaNix.SU.Tables.faBuilding
        Me.txtBuildingDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingDescription.LabelText = "Building Description"
        Me.txtBuildingDescription.Location = New System.Drawing.Point(15, 69)
        Me.txtBuildingDescription.MaxLength = 40
        Me.txtBuildingDescription.Name = "txtBuildingDescription"
        Me.txtBuildingDescription.PrimaryKeyValue = resources.GetObject("txtBuildingDescription.PrimaryKeyValue")
        Me.txtBuildingDescription.Required = True
        Me.txtBuildingDescription.SasForm = Me
        Me.txtBuildingDescription.SearchImage = JalnoRen.SasControls.SearchImages.edit
        Me.txtBuildingDescription.Size = New System.Drawing.Size(464, 22)
        Me.txtBuildingDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBuildingDescription.TabIndex = 2
        Me.txtBuildingDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtBuildingID
        '
        Me.txtBuildingID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBuildingID.DataFieldName = NortaNix.SU.Fields.BuildingID
        Me.txtBuildingID.DataTableName = NortaNix.SU.Tables.faBuilding
        Me.txtBuildingID.EditType = JalnoRen.SasControls.EditTypes.dropdown
        Me.txtBuildingID.IDColumn = True
        Me.txtBuildingID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingID.LabelText = "Building ID"
        Me.txtBuildingID.Location = New System.Drawing.Point(15, 21)
        Me.txtBuildingID.MaxLength = 10
        Me.txtBuildingID.Name = "txtBuildingID"
        Me.txtBuildingID.PrimaryKeyValue = resources.GetObject("txtBuildingID.PrimaryKeyValue")
        Me.txtBuildingID.SasForm = Me
        Me.txtBuildingID.SearchImage = JalnoRen.SasControls.SearchImages.glass
        Me.txtBuildingID.SearchPerform = False
        Me.txtBuildingID.Size = New System.Drawing.Size(352, 24)
        Me.txtBuildingID.SuDataControl = Me.dcMainDataControl
        Me.txtBuildingID.TabIndex = 0
        Me.txtBuildingID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtBuildingID.txtEntryValue = resources.GetObject("txtBuildingID.txtEntryValue")
        '
        'frmFaBuilding
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = FixedAssets1
        Me.ClientSize = New System.Drawing.Size(498, 213)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.BuildingID
        Me.KeyFieldName = NortaNix.SU.Fields.BuildingsKey
        Me.Name = "frmFaBuilding"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.faSitesSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.faBuildingsSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.faBuildingSelect
        Me.SearchCaption = "Building Search"
        Me.Text = "Buildings"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
