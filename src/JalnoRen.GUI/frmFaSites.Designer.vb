<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaSites
    Inherits frmFaMaint

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtSiteDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSiteID As JalnoRen.SasControls.SuComboEntry
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaSites))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtSiteDescription = New JalnoRen.SasControls.SUEntry
        Me.txtSiteID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = FixedAssets1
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
        Me.panInner.Controls.Add(Me.txtSiteDescription)
        Me.panInner.Controls.Add(Me.txtSiteID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(456, 97)
        Me.panInner.TabIndex = 12
        '
        'txtSiteDescription
        '
        Me.txtSiteDescription.DataFieldName = NortaNix.SU.Fields.fa_Sites_Description
        Me.txtSiteDescription.DataTableName = NortaNix.SU.Tables.fa_sites
        Me.txtSiteDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteDescription.LabelText = "Site Description"
        Me.txtSiteDescription.Location = New System.Drawing.Point(8, 40)
        Me.txtSiteDescription.MaxLength = 40
        Me.txtSiteDescription.Name = "txtSiteDescription"
        Me.txtSiteDescription.PrimaryKeyValue = Nothing
        Me.txtSiteDescription.Required = True
        Me.txtSiteDescription.SasForm = Me
        Me.txtSiteDescription.SearchImage = JalnoRen.SasControls.SearchImages.NoImage
        Me.txtSiteDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtSiteDescription.SuDataControl = Me.dcMainDataControl
        Me.txtSiteDescription.TabIndex = 1
        Me.txtSiteDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtSiteID
        '
        Me.txtSiteID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteID.DataFieldName = NortaNix.SU.Fields.fa_Sites_SiteID
        Me.txtSiteID.DataTableName = NortaNix.SU.Tables.fa_sites
        Me.txtSiteID.EditType = JalnoRen.SasControls.EditTypes.Alpha
        Me.txtSiteID.IDColumn = True
        Me.txtSiteID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteID.LabelText = "Site ID"
        Me.txtSiteID.Location = New System.Drawing.Point(8, 16)
        Me.txtSiteID.MaxLength = 10
        Me.txtSiteID.Name = "txtSiteID"
        Me.txtSiteID.PrimaryKeyValue = CType(resources.GetObject("txtSiteID.PrimaryKeyValue"), Object)
        Me.txtSiteID.SasForm = Me
        Me.txtSiteID.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtSiteID.SearchPerform = False
        Me.txtSiteID.Size = New System.Drawing.Size(322, 24)
        Me.txtSiteID.SuDataControl = Me.dcMainDataControl
        Me.txtSiteID.TabIndex = 0
        Me.txtSiteID.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtSiteID.TextBoxText = "WWWWWWWWWW"
        Me.txtSiteID.txtEntryValue = CType(resources.GetObject("txtSiteID.txtEntryValue"), Object)
        '
        'frmFaSites
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = FixedAssets1
        Me.ClientSize = New System.Drawing.Size(456, 189)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.fa_Sites_SiteID
        Me.KeyFieldName = NortaNix.SU.Fields.fa_sites_IDkey
        Me.Name = "frmFaSites"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SiteSKU
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Site
        Me.SearchCaption = "Site Search"
        Me.Text = "Sites"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
