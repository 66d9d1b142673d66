<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwTextEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwTextEditor))
        Me.txtText = New JalnoRen.SasControls.SUEntry()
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
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtText)
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(545, 221)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 221)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(545, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 221)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(545, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 243)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(545, 28)
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 271)
        Me.sbStatus.Size = New System.Drawing.Size(545, 20)
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.Location = New System.Drawing.Point(325, 146)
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
        'txtText
        '
        Me.txtText.AcceptsReturn = True
        Me.txtText.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtText.BeforeEdit = ""
        Me.txtText.BeforeEdit2 = ""
        Me.txtText.BusLayer = Nothing
        Me.txtText.CommandParameters = Nothing
        Me.txtText.DataFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtText.DataGroup = ""
        Me.txtText.DataTableName = CType(0, NortaNix.SU.Tables)
        Me.txtText.DefaultText = ""
        Me.txtText.DisplayMember = ""
        Me.txtText.FieldSequence = CType(0, Short)
        Me.txtText.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtText.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtText.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtText.LabelPosition = CType(4, JalnoRen.SasControls.LabelPositions)
        Me.txtText.LabelText = ""
        Me.txtText.Location = New System.Drawing.Point(23, 0)
        Me.txtText.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtText.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtText.MultiLine = True
        Me.txtText.Name = "txtText"
        Me.txtText.OriginalText = ""
        Me.txtText.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtText.PreviousText = ""
        Me.txtText.PrimaryKeyValue = resources.GetObject("txtText.PrimaryKeyValue")
        Me.txtText.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtText.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtText.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtText.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtText.RepeatBar = Nothing
        Me.txtText.SasForm = Me
        Me.txtText.SearchColumnFilters = Nothing
        Me.txtText.SearchColumnSorts = Nothing
        Me.txtText.SearchDataRow = Nothing
        Me.txtText.SearchImage = JalnoRen.SasControls.SearchImages.Pencil
        Me.txtText.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtText.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtText.SearchSettingsSaved = False
        Me.txtText.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtText.Size = New System.Drawing.Size(519, 200)
        Me.txtText.SuDataControl = Nothing
        Me.txtText.TabIndex = 1
        Me.txtText.TextBoxLocation = New System.Drawing.Point(0, 24)
        Me.txtText.TextBoxModified = False
        Me.txtText.TextBoxText = ""
        Me.txtText.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtText.TextScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtText.TextSelectionLength = 0
        Me.txtText.TextSelectionStart = 0
        Me.txtText.ToolTipManager = Nothing
        Me.txtText.ValidationInformation = Nothing
        Me.txtText.ValidationMask = ""
        Me.txtText.ValidationMessageError = ""
        Me.txtText.ValidationMessageReference = ""
        Me.txtText.ValidationMessageWarning = ""
        Me.txtText.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtText.ValueMember = ""
        Me.txtText.WordWrap = False
        '
        'frmRwTextEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(545, 291)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRwTextEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Text Editor"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtText As JalnoRen.SasControls.SUEntry
End Class
