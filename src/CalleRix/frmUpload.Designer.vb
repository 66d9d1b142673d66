<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpload
    Inherits SasBaseClasses.frmMiscBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpload))
        Me.proStatus = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.proStatus)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 310)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(608, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 310)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(608, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 332)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(608, 28)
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        Me.imgList.Images.SetKeyName(12, "lightning")
        '
        'proStatus
        '
        Me.proStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.proStatus.Location = New System.Drawing.Point(0, 287)
        Me.proStatus.Name = "proStatus"
        Me.proStatus.Size = New System.Drawing.Size(608, 23)
        Me.proStatus.TabIndex = 0
        Me.proStatus.Text = "[Formatted]"
        '
        'frmUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(608, 380)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Name = "frmUpload"
        Me.Text = "Upload Database to EVDEREL"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents proStatus As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
End Class
