<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrSites
    Inherits frmHrMaint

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
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtSiteDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtSiteID = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(455, 85)
        Me.panInner.Controls.Add(Me.txtSiteDescription)
        Me.panInner.Controls.Add(Me.txtSiteID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(474, 97)
        Me.panInner.TabIndex = 12
        '
        'txtSiteDescription
        '
        Me.txtSiteDescription.DataFieldName = NortaNix.SU.Fields.SitesSiteDescription
        Me.txtSiteDescription.DataTableName = NortaNix.SU.Tables.Sites
        Me.txtSiteDescription.FieldSequence = CType(2, Short)
        Me.txtSiteDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteDescription.LabelText = "Site Description"
        Me.txtSiteDescription.Location = New System.Drawing.Point(8, 38)
        Me.txtSiteDescription.MaxLength = 40
        Me.txtSiteDescription.Name = "txtSiteDescription"
        Me.txtSiteDescription.PrimaryKeyValue = Nothing
        Me.txtSiteDescription.Required = True
        Me.txtSiteDescription.SasForm = Me
        Me.txtSiteDescription.SearchImage = JalnoRen.SasControls.SearchImages.DropDownList
        Me.txtSiteDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtSiteDescription.SuDataControl = Me.dcMainDataControl
        Me.txtSiteDescription.TabIndex = 1
        Me.txtSiteDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtSiteID
        '
        Me.txtSiteID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteID.DataFieldName = NortaNix.SU.Fields.SitesSiteID
        Me.txtSiteID.DataTableName = NortaNix.SU.Tables.Sites
        Me.txtSiteID.EditType = JalnoRen.SasControls.EditTypes.DirectSearchUpperCase
        Me.txtSiteID.FieldSequence = CType(1, Short)
        Me.txtSiteID.IDColumn = True
        Me.txtSiteID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteID.LabelText = "Site ID"
        Me.txtSiteID.Location = New System.Drawing.Point(8, 14)
        Me.txtSiteID.MaxLength = 10
        Me.txtSiteID.Name = "txtSiteID"
        Me.txtSiteID.SasForm = Me
        Me.txtSiteID.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtSiteID.SearchPerform = False
        Me.txtSiteID.Size = New System.Drawing.Size(284, 24)
        Me.txtSiteID.SuDataControl = Me.dcMainDataControl
        Me.txtSiteID.TabIndex = 0
        Me.txtSiteID.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'frmHrSites
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(474, 189)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.SitesSiteID
        Me.KeyFieldName = NortaNix.SU.Fields.SitesRowID
        Me.Name = "frmHrSites"
        Me.OverrideHelpTopic = "Sites_HR.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SiteBrowse
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Sites
        Me.SearchCaption = "Site Search"
        Me.Text = "Sites"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtSiteDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSiteID As JalnoRen.SasControls.SuComboEntry
End Class
