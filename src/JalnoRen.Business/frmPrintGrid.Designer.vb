<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintGrid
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintGrid))
        Me.txtGrid = New JalnoRen.SasControls.SuComboEntry
        Me.txtPages = New JalnoRen.SasControls.SUEntry
        Me.txtOrientation = New JalnoRen.SasControls.SuComboEntry
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.AutoScroll = True
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtOrientation)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtPages)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtGrid)
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(439, 245)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 245)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(439, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 245)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(439, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 267)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(439, 28)
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 295)
        Me.sbStatus.Size = New System.Drawing.Size(439, 20)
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
        '
        'txtGrid
        '
        Me.txtGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGrid.DisplayMember = "GridToPrint"
        Me.txtGrid.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGrid.LabelText = "Grid to Print"
        Me.txtGrid.Location = New System.Drawing.Point(23, 24)
        Me.txtGrid.Name = "txtGrid"
        Me.txtGrid.PrimaryKeyValue = CType(resources.GetObject("txtGrid.PrimaryKeyValue"), Object)
        Me.txtGrid.SasForm = Me
        Me.txtGrid.Size = New System.Drawing.Size(404, 24)
        Me.txtGrid.TabIndex = 0
        Me.txtGrid.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtGrid.txtEntryValue = CType(resources.GetObject("txtGrid.txtEntryValue"), Object)
        '
        'txtPages
        '
        Me.txtPages.AllowComma = False
        Me.txtPages.AllowDecimals = False
        Me.txtPages.AllowNegatives = False
        Me.txtPages.AllowZeros = False
        Me.txtPages.DefaultText = "1"
        Me.txtPages.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtPages.Incrementable = True
        Me.txtPages.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPages.LabelText = "Width in Pages"
        Me.txtPages.Location = New System.Drawing.Point(23, 48)
        Me.txtPages.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtPages.MaxLength = 2
        Me.txtPages.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPages.Name = "txtPages"
        Me.txtPages.PrimaryKeyValue = CType(resources.GetObject("txtPages.PrimaryKeyValue"), Object)
        Me.txtPages.Required = True
        Me.txtPages.SasForm = Me
        Me.txtPages.SearchImage = JalnoRen.SasControls.SearchImages.Calendar
        Me.txtPages.Size = New System.Drawing.Size(184, 22)
        Me.txtPages.TabIndex = 1
        Me.txtPages.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPages.TextBoxText = "1"
        '
        'txtOrientation
        '
        Me.txtOrientation.DataFieldName = NortaNix.SU.Fields.Orientation
        Me.txtOrientation.DataTableName = NortaNix.SU.Tables.Others
        Me.txtOrientation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOrientation.LabelText = "Orientation"
        Me.txtOrientation.Location = New System.Drawing.Point(23, 70)
        Me.txtOrientation.MaxLength = 0
        Me.txtOrientation.Name = "txtOrientation"
        Me.txtOrientation.PrimaryKeyValue = CType(resources.GetObject("txtOrientation.PrimaryKeyValue"), Object)
        Me.txtOrientation.SasForm = Me
        Me.txtOrientation.Size = New System.Drawing.Size(308, 24)
        Me.txtOrientation.TabIndex = 7
        Me.txtOrientation.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtOrientation.txtEntryValue = CType(resources.GetObject("txtOrientation.txtEntryValue"), Object)
        '
        'frmPrintGrid
        '
        Me.ClientSize = New System.Drawing.Size(439, 315)
        Me.Name = "frmPrintGrid"
        Me.Text = "Print Grid"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtGrid As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPages As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOrientation As JalnoRen.SasControls.SuComboEntry
End Class
