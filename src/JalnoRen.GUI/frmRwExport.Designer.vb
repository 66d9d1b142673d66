Imports JalnoRen.SasControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmRwExport
    Inherits SasBaseClasses.frmMiscBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblExportOptions As System.Windows.Forms.Label
    Friend WithEvents dlgSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pgExport As System.Windows.Forms.PropertyGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwExport))
        Me.lblExportOptions = New System.Windows.Forms.Label
        Me.dlgSaveFile = New System.Windows.Forms.SaveFileDialog
        Me.pgExport = New System.Windows.Forms.PropertyGrid
        Me.txtFileType = New JalnoRen.SasControls.SuComboEntry
        Me.txtFileName = New JalnoRen.SasControls.SUEntry
        Me.chkOpenAfterSave = New JalnoRen.SasControls.SuCheckBox
        Me.chkSuppressCarriageReturns = New JalnoRen.SasControls.SuCheckBox
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOpenAfterSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSuppressCarriageReturns, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkSuppressCarriageReturns)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkOpenAfterSave)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtFileType)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtFileName)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.pgExport)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.lblExportOptions)
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(633, 486)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 486)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(633, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 486)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(633, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 508)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(633, 28)
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 536)
        Me.sbStatus.Size = New System.Drawing.Size(633, 20)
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
        'lblExportOptions
        '
        Me.lblExportOptions.Location = New System.Drawing.Point(12, 92)
        Me.lblExportOptions.Name = "lblExportOptions"
        Me.lblExportOptions.Size = New System.Drawing.Size(88, 16)
        Me.lblExportOptions.TabIndex = 4
        Me.lblExportOptions.Text = "File Settings"
        '
        'dlgSaveFile
        '
        Me.dlgSaveFile.FileName = "ReportExport"
        '
        'pgExport
        '
        Me.pgExport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgExport.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.pgExport.Location = New System.Drawing.Point(116, 92)
        Me.pgExport.Name = "pgExport"
        Me.pgExport.Size = New System.Drawing.Size(493, 377)
        Me.pgExport.TabIndex = 20
        Me.pgExport.ToolbarVisible = False
        '
        'txtFileType
        '
        Me.txtFileType.DataFieldName = NortaNix.SU.Fields.mlkpFIELDcode_990
        Me.txtFileType.DataTableName = NortaNix.SU.Tables.mlkpTABLEcode
        Me.txtFileType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileType.LabelText = "File Type"
        Me.txtFileType.Location = New System.Drawing.Point(12, 39)
        Me.txtFileType.MaxLength = CType(0, Long)
        Me.txtFileType.Name = "txtFileType"
        Me.txtFileType.Required = True
        Me.txtFileType.SasForm = Me
        Me.txtFileType.Size = New System.Drawing.Size(333, 24)
        Me.txtFileType.TabIndex = 15
        Me.txtFileType.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFileType.txtEntryValue = CType(resources.GetObject("txtFileType.txtEntryValue"), Object)
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.DataFieldName = NortaNix.SU.Fields.mlkpFIELDsystemSetting_1168
        Me.txtFileName.DataTableName = NortaNix.SU.Tables.mlkpTABLEcode
        Me.txtFileName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileName.LabelText = "File Name"
        Me.txtFileName.Location = New System.Drawing.Point(12, 17)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Required = True
        Me.txtFileName.SasForm = Me
        Me.txtFileName.SearchPerform = False
        Me.txtFileName.Size = New System.Drawing.Size(597, 22)
        Me.txtFileName.TabIndex = 14
        Me.txtFileName.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFileName.ValidationMask = "1234567890ABCDEFGHIJKLMNOPQRSTUVWXYZ.\:"
        '
        'chkOpenAfterSave
        '
        Me.chkOpenAfterSave.Location = New System.Drawing.Point(13, 66)
        Me.chkOpenAfterSave.Name = "chkOpenAfterSave"
        Me.chkOpenAfterSave.Size = New System.Drawing.Size(118, 20)
        Me.chkOpenAfterSave.TabIndex = 16
        Me.chkOpenAfterSave.Text = "Open After Save"
        '
        'chkSuppressCarriageReturns
        '
        Me.chkSuppressCarriageReturns.Location = New System.Drawing.Point(158, 66)
        Me.chkSuppressCarriageReturns.Name = "chkSuppressCarriageReturns"
        Me.chkSuppressCarriageReturns.Size = New System.Drawing.Size(164, 20)
        Me.chkSuppressCarriageReturns.TabIndex = 17
        Me.chkSuppressCarriageReturns.Text = "Suppress Carriage Returns"
        Me.chkSuppressCarriageReturns.Visible = False
        '
        'frmRwExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(633, 556)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Module = NortaNix.SU.LookUpValues.Modules.ReportWriter
        Me.Name = "frmRwExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Options"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOpenAfterSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSuppressCarriageReturns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtFileType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFileName As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkOpenAfterSave As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSuppressCarriageReturns As JalnoRen.SasControls.SuCheckBox

End Class
