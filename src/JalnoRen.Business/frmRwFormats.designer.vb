<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwFormats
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwFormats))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.grpSample = New System.Windows.Forms.GroupBox()
        Me.lblSample = New System.Windows.Forms.Label()
        Me.txtDecimals = New JalnoRen.SasControls.SUEntry()
        Me.chkComma = New JalnoRen.SasControls.SuCheckBox()
        Me.chkDollar = New JalnoRen.SasControls.SuCheckBox()
        Me.chkPercent = New JalnoRen.SasControls.SuCheckBox()
        Me.grdFormats = New JalnoRen.SasControls.SuGrid()
        Me.spFormats = New System.Windows.Forms.SplitContainer()
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSample.SuspendLayout()
        CType(Me.chkComma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDollar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFormats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spFormats.Panel1.SuspendLayout()
        Me.spFormats.Panel2.SuspendLayout()
        Me.spFormats.SuspendLayout()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.spFormats)
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(605, 329)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 329)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(605, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 329)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(605, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 351)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(605, 28)
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 379)
        Me.sbStatus.Size = New System.Drawing.Size(605, 20)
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
        'grpSample
        '
        Me.grpSample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSample.Controls.Add(Me.lblSample)
        Me.grpSample.Location = New System.Drawing.Point(18, 19)
        Me.grpSample.Name = "grpSample"
        Me.grpSample.Size = New System.Drawing.Size(270, 63)
        Me.grpSample.TabIndex = 0
        Me.grpSample.TabStop = False
        Me.grpSample.Text = "Sample"
        '
        'lblSample
        '
        Me.lblSample.AutoSize = True
        Me.lblSample.Location = New System.Drawing.Point(18, 29)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(16, 13)
        Me.lblSample.TabIndex = 0
        Me.lblSample.Text = "..."
        '
        'txtDecimals
        '
        Me.txtDecimals.AllowComma = False
        Me.txtDecimals.AllowDecimals = False
        Me.txtDecimals.AllowNegatives = False
        Me.txtDecimals.Decimals = CType(0, Byte)
        Me.txtDecimals.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtDecimals.Incrementable = True
        Me.txtDecimals.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDecimals.LabelText = "Decimal Places"
        Me.txtDecimals.Location = New System.Drawing.Point(18, 111)
        Me.txtDecimals.MaxLength = 2
        Me.txtDecimals.Name = "txtDecimals"
        Me.txtDecimals.SasForm = Me
        Me.txtDecimals.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtDecimals.Size = New System.Drawing.Size(188, 20)
        Me.txtDecimals.TabIndex = 1
        Me.txtDecimals.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDecimals.TextBoxText = "0"
        Me.txtDecimals.Visible = False
        '
        'chkComma
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkComma.Appearance = Appearance2
        Me.chkComma.InSystemDataChangeFunctions = False
        Me.chkComma.Location = New System.Drawing.Point(18, 147)
        Me.chkComma.Name = "chkComma"
        Me.chkComma.Size = New System.Drawing.Size(150, 20)
        Me.chkComma.TabIndex = 2
        Me.chkComma.Text = "Display Comma"
        Me.chkComma.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkComma.Visible = False
        '
        'chkDollar
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkDollar.Appearance = Appearance1
        Me.chkDollar.InSystemDataChangeFunctions = False
        Me.chkDollar.Location = New System.Drawing.Point(18, 173)
        Me.chkDollar.Name = "chkDollar"
        Me.chkDollar.Size = New System.Drawing.Size(150, 20)
        Me.chkDollar.TabIndex = 3
        Me.chkDollar.Text = "Display Dollar Sign"
        Me.chkDollar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDollar.Visible = False
        '
        'chkPercent
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkPercent.Appearance = Appearance3
        Me.chkPercent.InSystemDataChangeFunctions = False
        Me.chkPercent.Location = New System.Drawing.Point(18, 199)
        Me.chkPercent.Name = "chkPercent"
        Me.chkPercent.Size = New System.Drawing.Size(150, 20)
        Me.chkPercent.TabIndex = 4
        Me.chkPercent.Text = "Display Percent Sign"
        Me.chkPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPercent.Visible = False
        '
        'grdFormats
        '
        Me.grdFormats.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFormats.DataTableName = NortaNix.SU.Tables.Report_Writer_Field_Formats
        Me.grdFormats.DataView = Nothing
        Me.grdFormats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFormats.Editable = JalnoRen.SasControls.GridEditOptions.AllowDelete
        Me.grdFormats.EditableGrid = False
        Me.grdFormats.ImageList = Me.imgList
        Me.grdFormats.Location = New System.Drawing.Point(0, 0)
        Me.grdFormats.Name = "grdFormats"
        Me.grdFormats.Size = New System.Drawing.Size(301, 329)
        Me.grdFormats.TabIndex = 1
        '
        'spFormats
        '
        Me.spFormats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spFormats.Location = New System.Drawing.Point(0, 0)
        Me.spFormats.Name = "spFormats"
        '
        'spFormats.Panel1
        '
        Me.spFormats.Panel1.Controls.Add(Me.grdFormats)
        '
        'spFormats.Panel2
        '
        Me.spFormats.Panel2.Controls.Add(Me.chkPercent)
        Me.spFormats.Panel2.Controls.Add(Me.chkDollar)
        Me.spFormats.Panel2.Controls.Add(Me.chkComma)
        Me.spFormats.Panel2.Controls.Add(Me.txtDecimals)
        Me.spFormats.Panel2.Controls.Add(Me.grpSample)
        Me.spFormats.Size = New System.Drawing.Size(605, 329)
        Me.spFormats.SplitterDistance = 301
        Me.spFormats.TabIndex = 18
        Me.spFormats.TabStop = False
        '
        'frmRwFormats
        '
        Me.ClientSize = New System.Drawing.Size(605, 399)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Name = "frmRwFormats"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].FIELDS_S5
        Me.Text = "Data Format"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSample.ResumeLayout(False)
        Me.grpSample.PerformLayout()
        CType(Me.chkComma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDollar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFormats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spFormats.Panel1.ResumeLayout(False)
        Me.spFormats.Panel2.ResumeLayout(False)
        Me.spFormats.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSample As System.Windows.Forms.GroupBox
    Friend WithEvents lblSample As System.Windows.Forms.Label
    Friend WithEvents txtDecimals As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkComma As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDollar As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPercent As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdFormats As JalnoRen.SasControls.SuGrid
    Friend WithEvents spFormats As System.Windows.Forms.SplitContainer
End Class
