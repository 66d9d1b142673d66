<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuUpdate))
        Me.prbSteps = New System.Windows.Forms.ProgressBar
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblStep = New System.Windows.Forms.Label
        Me.txtOutput = New System.Windows.Forms.TextBox
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        Me.barMenu.Visible = False
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtOutput)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.prbSteps)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.lblVersion)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.lblStep)
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(525, 67)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 67)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(525, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 67)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(525, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 89)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(525, 28)
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 117)
        Me.sbStatus.Size = New System.Drawing.Size(525, 20)
        Me.sbStatus.Visible = False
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
        'prbSteps
        '
        Me.prbSteps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbSteps.Location = New System.Drawing.Point(28, 90)
        Me.prbSteps.Name = "prbSteps"
        Me.prbSteps.Size = New System.Drawing.Size(468, 23)
        Me.prbSteps.TabIndex = 20
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(25, 31)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(51, 13)
        Me.lblVersion.TabIndex = 19
        Me.lblVersion.Text = "Version..."
        '
        'lblStep
        '
        Me.lblStep.AutoSize = True
        Me.lblStep.Location = New System.Drawing.Point(25, 60)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(38, 13)
        Me.lblStep.TabIndex = 18
        Me.lblStep.Text = "Step..."
        '
        'txtOutput
        '
        Me.txtOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutput.Location = New System.Drawing.Point(229, 25)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutput.Size = New System.Drawing.Size(239, 36)
        Me.txtOutput.TabIndex = 21
        Me.txtOutput.Visible = False
        '
        'frmSuUpdate
        '
        Me.ClientSize = New System.Drawing.Size(525, 137)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Name = "frmSuUpdate"
        Me.Text = "Database Version Update"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        Me.SasBaseForm_Fill_Panel.PerformLayout()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prbSteps As System.Windows.Forms.ProgressBar
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
End Class
