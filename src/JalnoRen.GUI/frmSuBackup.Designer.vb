<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuBackup
    Inherits JalnoRen.GUI.frmSuMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuBackup))
        Me.txtServerPath = New JalnoRen.SasControls.SUEntry
        Me.txtLocalPath = New JalnoRen.SasControls.SUEntry
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkCopy = New JalnoRen.SasControls.SuCheckBox
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtShare = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        '
        'txtServerPath
        '
        Me.txtServerPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServerPath.Editable = False
        Me.txtServerPath.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtServerPath.LabelText = "SQL Server Backup Path"
        Me.txtServerPath.Location = New System.Drawing.Point(13, 14)
        Me.txtServerPath.MaxLength = 1000
        Me.txtServerPath.Name = "txtServerPath"
        Me.txtServerPath.Required = True
        Me.txtServerPath.SasForm = Me
        Me.txtServerPath.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtServerPath.Size = New System.Drawing.Size(622, 22)
        Me.txtServerPath.SuDataControl = Me.dcMainDataControl
        Me.txtServerPath.TabIndex = 0
        Me.txtServerPath.TabStop = False
        Me.txtServerPath.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtServerPath.TextBoxReadOnly = True
        Me.txtServerPath.Visible = False
        '
        'txtLocalPath
        '
        Me.txtLocalPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocalPath.Editable = False
        Me.txtLocalPath.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLocalPath.LabelText = "Path for Backup Copy"
        Me.txtLocalPath.Location = New System.Drawing.Point(13, 56)
        Me.txtLocalPath.MaxLength = 1000
        Me.txtLocalPath.Name = "txtLocalPath"
        Me.txtLocalPath.SasForm = Me
        Me.txtLocalPath.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtLocalPath.SearchPerform = False
        Me.txtLocalPath.Size = New System.Drawing.Size(622, 22)
        Me.txtLocalPath.SuDataControl = Me.dcMainDataControl
        Me.txtLocalPath.TabIndex = 2
        Me.txtLocalPath.TabStop = False
        Me.txtLocalPath.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtLocalPath.TextBoxReadOnly = True
        Me.txtLocalPath.ToolTipOverride = "Directory"
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.chkCopy)
        Me.panInner.Controls.Add(Me.txtComment)
        Me.panInner.Controls.Add(Me.txtShare)
        Me.panInner.Controls.Add(Me.txtServerPath)
        Me.panInner.Controls.Add(Me.txtLocalPath)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(648, 447)
        Me.panInner.TabIndex = 0
        '
        'chkCopy
        '
        Me.chkCopy.Location = New System.Drawing.Point(13, 36)
        Me.chkCopy.Name = "chkCopy"
        Me.chkCopy.Size = New System.Drawing.Size(174, 20)
        Me.chkCopy.TabIndex = 1
        Me.chkCopy.Text = "Make Backup Copy"
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelText = "Comment"
        Me.txtComment.Location = New System.Drawing.Point(13, 78)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Required = True
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtComment.Size = New System.Drawing.Size(622, 22)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 3
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(160, 0)
        '
        'txtShare
        '
        Me.txtShare.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShare.Editable = False
        Me.txtShare.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShare.LabelText = "Path to Shared Backup Folder"
        Me.txtShare.Location = New System.Drawing.Point(13, 14)
        Me.txtShare.MaxLength = 1000
        Me.txtShare.Name = "txtShare"
        Me.txtShare.SasForm = Me
        Me.txtShare.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtShare.SearchPerform = False
        Me.txtShare.Size = New System.Drawing.Size(622, 22)
        Me.txtShare.SuDataControl = Me.dcMainDataControl
        Me.txtShare.TabIndex = 0
        Me.txtShare.TabStop = False
        Me.txtShare.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtShare.TextBoxReadOnly = True
        Me.txtShare.ToolTipOverride = "Directory"
        '
        'frmSuBackup
        '
        Me.ClientSize = New System.Drawing.Size(648, 517)
        Me.Controls.Add(Me.panInner)
        Me.HelpPrefix = ""
        Me.Name = "frmSuBackup"
        Me.OverrideHelpTopic = "Backing_Up.htm"
        Me.ShowRepeatBar = False
        Me.Text = "Backup Database"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtServerPath As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLocalPath As JalnoRen.SasControls.SUEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtShare As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkCopy As JalnoRen.SasControls.SuCheckBox
End Class
