Imports System.Globalization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFaImport
    Inherits frmFaMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtDatabase As JalnoRen.SasControls.suEntry
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optMerge As JalnoRen.SasControls.suRadioButton
    Friend WithEvents optOverwrite As JalnoRen.SasControls.suRadioButton
    Friend WithEvents grpMerge As JalnoRen.SasControls.suRadioGroup
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optKeep As JalnoRen.SasControls.suRadioButton
    Friend WithEvents optReplace As JalnoRen.SasControls.suRadioButton
    Friend WithEvents grpOverwrite As JalnoRen.SasControls.suRadioGroup
    Friend WithEvents epOverwrite As System.Windows.Forms.ErrorProvider
    Friend WithEvents epMerge As System.Windows.Forms.ErrorProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaImport))
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpMerge = New JalnoRen.SasControls.suRadioGroup
        Me.optKeep = New JalnoRen.SasControls.suRadioButton
        Me.optReplace = New JalnoRen.SasControls.suRadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.epMerge = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpOverwrite = New JalnoRen.SasControls.suRadioGroup
        Me.optMerge = New JalnoRen.SasControls.suRadioButton
        Me.optOverwrite = New JalnoRen.SasControls.suRadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.epOverwrite = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtDatabase = New JalnoRen.SasControls.suEntry
        Me.panInner.SuspendLayout()
        Me.grpMerge.SuspendLayout()
        CType(Me.epMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOverwrite.SuspendLayout()
        CType(Me.epOverwrite, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'dlgOpen
        '
        Me.dlgOpen.DefaultExt = "mdb"
        Me.dlgOpen.Filter = "Microsoft Access Database|*.mdb"
        Me.dlgOpen.Title = "Select Fixed Asset File to Import"
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(537, 254)
        Me.panInner.Controls.Add(Me.grpMerge)
        Me.panInner.Controls.Add(Me.grpOverwrite)
        Me.panInner.Controls.Add(Me.txtDatabase)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(537, 261)
        Me.panInner.TabIndex = 0
        '
        'grpMerge
        '
        Me.grpMerge.Controls.Add(Me.optKeep)
        Me.grpMerge.Controls.Add(Me.optReplace)
        Me.grpMerge.Controls.Add(Me.Label2)
        Me.grpMerge.Enabled = False
        Me.grpMerge.ErrorProviderCritical = Me.epMerge
        Me.grpMerge.Location = New System.Drawing.Point(24, 152)
        Me.grpMerge.Name = "grpMerge"
        Me.grpMerge.RadioButtonStartingPosition = New System.Drawing.Point(10, 15)
        Me.grpMerge.RadioFieldValue = resources.GetObject("grpMerge.RadioFieldValue")
        Me.grpMerge.Size = New System.Drawing.Size(368, 88)
        Me.grpMerge.TabIndex = 2
        Me.grpMerge.TabStop = False
        Me.grpMerge.Text = "Merge Option"
        '
        'optKeep
        '
        Me.optKeep.FieldValue = resources.GetObject("optKeep.FieldValue")
        Me.optKeep.Location = New System.Drawing.Point(232, 47)
        Me.optKeep.Name = "optKeep"
        Me.optKeep.Size = New System.Drawing.Size(128, 24)
        Me.optKeep.TabIndex = 2
        Me.optKeep.Text = "Keep Existing"
        '
        'optReplace
        '
        Me.optReplace.FieldValue = resources.GetObject("optReplace.FieldValue")
        Me.optReplace.Location = New System.Drawing.Point(232, 23)
        Me.optReplace.Name = "optReplace"
        Me.optReplace.Size = New System.Drawing.Size(128, 24)
        Me.optReplace.TabIndex = 1
        Me.optReplace.Text = "Replace Duplicates"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 61)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Since you have chosen to Merge, do you wish to replace duplicate records from th" & _
            "e imported data or keep your existing data?"
        '
        'epMerge
        '
        Me.epMerge.ContainerControl = Me
        Me.epMerge.Icon = CType(resources.GetObject("epMerge.Icon"), System.Drawing.Icon)
        '
        'grpOverwrite
        '
        Me.grpOverwrite.Controls.Add(Me.optMerge)
        Me.grpOverwrite.Controls.Add(Me.optOverwrite)
        Me.grpOverwrite.Controls.Add(Me.Label1)
        Me.grpOverwrite.ErrorProviderCritical = Me.epOverwrite
        Me.grpOverwrite.Location = New System.Drawing.Point(24, 56)
        Me.grpOverwrite.Name = "grpOverwrite"
        Me.grpOverwrite.RadioButtonStartingPosition = New System.Drawing.Point(10, 15)
        Me.grpOverwrite.RadioFieldValue = resources.GetObject("grpOverwrite.RadioFieldValue")
        Me.grpOverwrite.Size = New System.Drawing.Size(368, 72)
        Me.grpOverwrite.TabIndex = 1
        Me.grpOverwrite.TabStop = False
        Me.grpOverwrite.Text = "Overwrite or Merge"
        '
        'optMerge
        '
        Me.optMerge.FieldValue = resources.GetObject("optMerge.FieldValue")
        Me.optMerge.Location = New System.Drawing.Point(232, 40)
        Me.optMerge.Name = "optMerge"
        Me.optMerge.Size = New System.Drawing.Size(80, 24)
        Me.optMerge.TabIndex = 2
        Me.optMerge.Text = "Merge"
        '
        'optOverwrite
        '
        Me.optOverwrite.FieldValue = resources.GetObject("optOverwrite.FieldValue")
        Me.optOverwrite.Location = New System.Drawing.Point(232, 16)
        Me.optOverwrite.Name = "optOverwrite"
        Me.optOverwrite.Size = New System.Drawing.Size(80, 24)
        Me.optOverwrite.TabIndex = 1
        Me.optOverwrite.Text = "Overwrite"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Do you want to Overwrite or Merge with the existing FAI files in SAS?"
        '
        'epOverwrite
        '
        Me.epOverwrite.ContainerControl = Me
        Me.epOverwrite.Icon = CType(resources.GetObject("epOverwrite.Icon"), System.Drawing.Icon)
        '
        'txtDatabase
        '
        Me.txtDatabase.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDatabase.LabelText = "Database to Import"
        Me.txtDatabase.Location = New System.Drawing.Point(24, 24)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.SasForm = Me
        Me.txtDatabase.SearchPerform = False
        Me.txtDatabase.Size = New System.Drawing.Size(496, 20)
        Me.txtDatabase.TabIndex = 0
        Me.txtDatabase.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'frmFaImport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(537, 353)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmFaImport"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.ImportFixedAssets
        Me.ShowRepeatBar = False
        Me.Text = "Import FAI Files"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpMerge.ResumeLayout(False)
        CType(Me.epMerge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOverwrite.ResumeLayout(False)
        CType(Me.epOverwrite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
