<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrMove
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMove))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtOldDescription = New JalnoRen.SasControls.SuComboEntry
        Me.txtNewKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.AllowSaveAs = False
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtOldDescription)
        Me.panInner.Controls.Add(Me.txtNewKey)
        Me.panInner.Controls.Add(Me.txtID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(515, 139)
        Me.panInner.TabIndex = 18
        '
        'txtOldDescription
        '
        Me.txtOldDescription.Editable = False
        Me.txtOldDescription.EditType = JalnoRen.SasControls.EditTypes.eShared
        Me.txtOldDescription.FieldSequence = CType(1, Short)
        Me.txtOldDescription.IgnoreSave = True
        Me.txtOldDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOldDescription.Location = New System.Drawing.Point(21, 43)
        Me.txtOldDescription.MaxLength = 10
        Me.txtOldDescription.Name = "txtOldDescription"
        Me.txtOldDescription.SasForm = Me
        Me.txtOldDescription.Size = New System.Drawing.Size(327, 24)
        Me.txtOldDescription.SuDataControl = Me.dcMainDataControl
        Me.txtOldDescription.TabIndex = 1
        Me.txtOldDescription.TabStop = False
        Me.txtOldDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtOldDescription.TextBoxReadOnly = True
        Me.txtOldDescription.txtEntryValue = CType(resources.GetObject("txtOldDescription.txtEntryValue"), Object)
        '
        'txtNewKey
        '
        Me.txtNewKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNewKey.EditType = JalnoRen.SasControls.EditTypes.eShared
        Me.txtNewKey.IgnoreEdit = True
        Me.txtNewKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewKey.Location = New System.Drawing.Point(21, 67)
        Me.txtNewKey.MaxLength = 10
        Me.txtNewKey.Name = "txtNewKey"
        Me.txtNewKey.Required = True
        Me.txtNewKey.SasForm = Me
        Me.txtNewKey.SearchAddButton = False
        Me.txtNewKey.SearchEditButton = False
        Me.txtNewKey.Size = New System.Drawing.Size(327, 24)
        Me.txtNewKey.SuDataControl = Me.dcMainDataControl
        Me.txtNewKey.TabIndex = 2
        Me.txtNewKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtNewKey.txtEntryValue = CType(resources.GetObject("txtNewKey.txtEntryValue"), Object)
        '
        'txtID
        '
        Me.txtID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtID.EditType = JalnoRen.SasControls.EditTypes.eShared
        Me.txtID.IDColumn = True
        Me.txtID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtID.Location = New System.Drawing.Point(21, 19)
        Me.txtID.MaxLength = 10
        Me.txtID.Name = "txtID"
        Me.txtID.Required = True
        Me.txtID.SasForm = Me
        Me.txtID.SearchImage = JalnoRen.SasControls.SearchImages.Magnifying
        Me.txtID.SearchPerform = False
        Me.txtID.Size = New System.Drawing.Size(347, 24)
        Me.txtID.SuDataControl = Me.dcMainDataControl
        Me.txtID.TabIndex = 0
        Me.txtID.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtID.txtEntryValue = CType(resources.GetObject("txtID.txtEntryValue"), Object)
        '
        'frmHrMove
        '
        Me.ClientSize = New System.Drawing.Size(515, 231)
        Me.Controls.Add(Me.panInner)
        Me.DoCancelClosing = False
        Me.Name = "frmHrMove"
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.ShowRepeatBar = False
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents panInner As System.Windows.Forms.Panel
    Protected WithEvents txtOldDescription As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtNewKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtID As JalnoRen.SasControls.SuComboEntry
End Class
