<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmRwSubreports
    Inherits SasBaseClasses.frmMiscBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwSubreports))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.splLinks = New System.Windows.Forms.SplitContainer()
        Me.btnCreateLink = New System.Windows.Forms.Button()
        Me.splFields = New System.Windows.Forms.SplitContainer()
        Me.trMainFields = New JalnoRen.SasControls.SuTreeView()
        Me.trSubFields = New JalnoRen.SasControls.SuTreeView()
        Me.grdLinks = New JalnoRen.SasControls.SuGrid()
        Me.txtSubreport = New JalnoRen.SasControls.SUEntry()
        Me.lblNoLinksMsg = New System.Windows.Forms.Label()
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        Me.splLinks.Panel1.SuspendLayout()
        Me.splLinks.Panel2.SuspendLayout()
        Me.splLinks.SuspendLayout()
        Me.splFields.Panel1.SuspendLayout()
        Me.splFields.Panel2.SuspendLayout()
        Me.splFields.SuspendLayout()
        CType(Me.trMainFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trSubFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLinks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(679, 386)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 386)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(679, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 386)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(679, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 408)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(679, 28)
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 436)
        Me.sbStatus.Size = New System.Drawing.Size(679, 20)
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "")
        Me.imgList.Images.SetKeyName(1, "")
        Me.imgList.Images.SetKeyName(2, "")
        Me.imgList.Images.SetKeyName(3, "")
        Me.imgList.Images.SetKeyName(4, "")
        Me.imgList.Images.SetKeyName(5, "")
        Me.imgList.Images.SetKeyName(6, "")
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.lblNoLinksMsg)
        Me.panInner.Controls.Add(Me.splLinks)
        Me.panInner.Controls.Add(Me.txtSubreport)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(679, 386)
        Me.panInner.TabIndex = 18
        '
        'splLinks
        '
        Me.splLinks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splLinks.Location = New System.Drawing.Point(3, 60)
        Me.splLinks.Name = "splLinks"
        Me.splLinks.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splLinks.Panel1
        '
        Me.splLinks.Panel1.Controls.Add(Me.btnCreateLink)
        Me.splLinks.Panel1.Controls.Add(Me.splFields)
        '
        'splLinks.Panel2
        '
        Me.splLinks.Panel2.Controls.Add(Me.grdLinks)
        Me.splLinks.Size = New System.Drawing.Size(674, 324)
        Me.splLinks.SplitterDistance = 162
        Me.splLinks.TabIndex = 1
        Me.splLinks.Visible = False
        '
        'btnCreateLink
        '
        Me.btnCreateLink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateLink.Location = New System.Drawing.Point(3, 138)
        Me.btnCreateLink.Name = "btnCreateLink"
        Me.btnCreateLink.Size = New System.Drawing.Size(671, 23)
        Me.btnCreateLink.TabIndex = 1
        Me.btnCreateLink.Text = "<- Create Link ->"
        Me.btnCreateLink.UseVisualStyleBackColor = True
        '
        'splFields
        '
        Me.splFields.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splFields.Location = New System.Drawing.Point(3, 3)
        Me.splFields.Name = "splFields"
        '
        'splFields.Panel1
        '
        Me.splFields.Panel1.Controls.Add(Me.trMainFields)
        '
        'splFields.Panel2
        '
        Me.splFields.Panel2.Controls.Add(Me.trSubFields)
        Me.splFields.Size = New System.Drawing.Size(671, 135)
        Me.splFields.SplitterDistance = 335
        Me.splFields.TabIndex = 0
        '
        'trMainFields
        '
        Me.trMainFields.ChildNodeFieldName = NortaNix.SU.Fields.CfgReportDetail_SourceField
        Me.trMainFields.DataType = JalnoRen.SasControls.TreeDataType.Report
        Me.trMainFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trMainFields.HideSelection = False
        Me.trMainFields.KeyFieldName = NortaNix.SU.Fields.CfgReportDetail_Rowid
        Me.trMainFields.Location = New System.Drawing.Point(0, 0)
        Me.trMainFields.Name = "trMainFields"
        Me.trMainFields.ParentNodeFieldName = NortaNix.SU.Fields.CfgReportDetail_ParentRowid
        Me.trMainFields.ProcedureSelect = NortaNix.SU.Procedures.Select.Prc_Sel_CfgReportDetail
        Me.trMainFields.Size = New System.Drawing.Size(335, 135)
        Me.trMainFields.TabIndex = 9
        '
        'trSubFields
        '
        Me.trSubFields.ChildNodeFieldName = NortaNix.SU.Fields.CfgReportDetail_SourceField
        Me.trSubFields.DataType = JalnoRen.SasControls.TreeDataType.Report
        Me.trSubFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trSubFields.HideSelection = False
        Me.trSubFields.KeyFieldName = NortaNix.SU.Fields.CfgReportDetail_Rowid
        Me.trSubFields.Location = New System.Drawing.Point(0, 0)
        Me.trSubFields.Name = "trSubFields"
        Me.trSubFields.ParentNodeFieldName = NortaNix.SU.Fields.CfgReportDetail_ParentRowid
        Me.trSubFields.ProcedureSelect = NortaNix.SU.Procedures.Select.Prc_Sel_CfgReportDetail
        Me.trSubFields.Size = New System.Drawing.Size(332, 135)
        Me.trSubFields.TabIndex = 9
        '
        'grdLinks
        '
        Me.grdLinks.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdLinks.DataView = Nothing
        Me.grdLinks.DeleteButton = True
        Me.grdLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLinks.Editable = JalnoRen.SasControls.GridEditOptions.Click
        Me.grdLinks.EditableGrid = False
        Me.grdLinks.ImageList = Me.imgList
        Me.grdLinks.Location = New System.Drawing.Point(0, 0)
        Me.grdLinks.Name = "grdLinks"
        Me.grdLinks.Size = New System.Drawing.Size(674, 158)
        Me.grdLinks.TabIndex = 3
        Me.grdLinks.Text = "Link"
        '
        'txtSubreport
        '
        Me.txtSubreport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubreport.DataFieldName = NortaNix.SU.Fields.CfgReport_ReportName
        Me.txtSubreport.DataTableName = NortaNix.SU.Tables.CfgReport
        Me.txtSubreport.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSubreport.LabelText = "Subreport Name"
        Me.txtSubreport.Location = New System.Drawing.Point(13, 19)
        Me.txtSubreport.MaxLength = 255
        Me.txtSubreport.Name = "txtSubreport"
        Me.txtSubreport.Required = True
        Me.txtSubreport.SasForm = Me
        Me.txtSubreport.Size = New System.Drawing.Size(654, 22)
        Me.txtSubreport.TabIndex = 0
        Me.txtSubreport.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'lblNoLinksMsg
        '
        Me.lblNoLinksMsg.AutoSize = True
        Me.lblNoLinksMsg.Location = New System.Drawing.Point(175, 150)
        Me.lblNoLinksMsg.Name = "lblNoLinksMsg"
        Me.lblNoLinksMsg.Size = New System.Drawing.Size(329, 13)
        Me.lblNoLinksMsg.TabIndex = 2
        Me.lblNoLinksMsg.Text = "Subreports on ReportHeaders and ReportFooters cannot use Links."
        Me.lblNoLinksMsg.Visible = False
        '
        'frmRwSubreports
        '
        Me.ClientSize = New System.Drawing.Size(679, 456)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.CfgReport_Description
        Me.KeyFieldName = NortaNix.SU.Fields.CfgReport_ReportName
        Me.Name = "frmRwSubreports"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Prc_Sel_CfgReport
        Me.Text = "Subreport Properties"
        Me.Controls.SetChildIndex(Me.sbStatus, 0)
        Me.Controls.SetChildIndex(Me._SasBaseForm_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._SasBaseForm_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._SasBaseForm_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me._SasBaseForm_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me.SasBaseForm_Fill_Panel, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        Me.panInner.PerformLayout()
        Me.splLinks.Panel1.ResumeLayout(False)
        Me.splLinks.Panel2.ResumeLayout(False)
        Me.splLinks.ResumeLayout(False)
        Me.splFields.Panel1.ResumeLayout(False)
        Me.splFields.Panel2.ResumeLayout(False)
        Me.splFields.ResumeLayout(False)
        CType(Me.trMainFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trSubFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLinks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtSubreport As JalnoRen.SasControls.SUEntry
    Friend WithEvents splLinks As System.Windows.Forms.SplitContainer
    Friend WithEvents grdLinks As JalnoRen.SasControls.SuGrid
    Friend WithEvents btnCreateLink As System.Windows.Forms.Button
    Friend WithEvents splFields As System.Windows.Forms.SplitContainer
    Friend WithEvents trMainFields As JalnoRen.SasControls.SuTreeView
    Friend WithEvents trSubFields As JalnoRen.SasControls.SuTreeView
    Friend WithEvents lblNoLinksMsg As System.Windows.Forms.Label

End Class
