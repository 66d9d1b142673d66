<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrCheckListInstances
    Inherits JalnoRen.GUI.frmHrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrCheckListInstances))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtComments = New JalnoRen.SasControls.SUEntry
        Me.txtEntityKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdCheckListTaskInstances = New JalnoRen.SasControls.SuGrid
        Me.txtCheckListInstanceDescription = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckListKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdCheckListTaskInstances, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.ReloadOnSave = True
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtComments)
        Me.panInner.Controls.Add(Me.txtEntityKey)
        Me.panInner.Controls.Add(Me.grdCheckListTaskInstances)
        Me.panInner.Controls.Add(Me.txtCheckListInstanceDescription)
        Me.panInner.Controls.Add(Me.txtCheckListKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 472)
        Me.panInner.TabIndex = 0
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.DataFieldName = Global.NortaNix.SU.Fields.btch_cmnt
        Me.txtComments.DataTableName = Global.NortaNix.SU.Tables.Batch
        Me.txtComments.FieldSequence = CType(12, Short)
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(21, 88)
        Me.txtComments.MaxLength = 1000
        Me.txtComments.MinimumSize = New System.Drawing.Size(476, 70)
        Me.txtComments.MultiLine = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtComments.Size = New System.Drawing.Size(760, 70)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 3
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtEntityKey
        '
        Me.txtEntityKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityKey.DataFieldName = Global.NortaNix.SU.Fields.strc_ntty_key
        Me.txtEntityKey.DataTableName = Global.NortaNix.SU.Tables.Batch
        Me.txtEntityKey.EditType = JalnoRen.SasControls.EditTypes.Upper
        Me.txtEntityKey.FieldSequence = CType(1, Short)
        Me.txtEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityKey.LabelText = "Employee ID"
        Me.txtEntityKey.Location = New System.Drawing.Point(21, 64)
        Me.txtEntityKey.MaxLength = 10
        Me.txtEntityKey.Name = "txtEntityKey"
        Me.txtEntityKey.SasForm = Me
        Me.txtEntityKey.Size = New System.Drawing.Size(327, 24)
        Me.txtEntityKey.SuDataControl = Me.dcMainDataControl
        Me.txtEntityKey.TabIndex = 2
        Me.txtEntityKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtEntityKey.txtEntryValue = CType(resources.GetObject("txtEntityKey.txtEntryValue"), Object)
        '
        'grdCheckListTaskInstances
        '
        Me.grdCheckListTaskInstances.AdditionalSelectInfo = CType(1, Long)
        Me.grdCheckListTaskInstances.AllowFiltering = True
        Me.grdCheckListTaskInstances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCheckListTaskInstances.BatchKeyFieldName = Global.NortaNix.SU.Fields.btch_key
        Me.grdCheckListTaskInstances.DataTableName = Global.NortaNix.SU.Tables.BtchItem
        Me.grdCheckListTaskInstances.DataView = Nothing
        Me.grdCheckListTaskInstances.ImageList = Me.imgList
        Me.grdCheckListTaskInstances.Location = New System.Drawing.Point(3, 164)
        Me.grdCheckListTaskInstances.Name = "grdCheckListTaskInstances"
        Me.grdCheckListTaskInstances.PrimaryKeyFieldName = Global.NortaNix.SU.Fields.btch_item_key
        Me.grdCheckListTaskInstances.Size = New System.Drawing.Size(778, 305)
        Me.grdCheckListTaskInstances.SuDataControl = Me.dcMainDataControl
        Me.grdCheckListTaskInstances.TabIndex = 4
        Me.grdCheckListTaskInstances.Text = "Checklist Instance Tasks"
        '
        'txtCheckListInstanceDescription
        '
        Me.txtCheckListInstanceDescription.DataFieldName = Global.NortaNix.SU.Fields.btch_ds
        Me.txtCheckListInstanceDescription.DataTableName = Global.NortaNix.SU.Tables.Batch
        Me.txtCheckListInstanceDescription.IDColumn = True
        Me.txtCheckListInstanceDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckListInstanceDescription.LabelText = "Checklist Instance Description"
        Me.txtCheckListInstanceDescription.Location = New System.Drawing.Point(21, 16)
        Me.txtCheckListInstanceDescription.MaxLength = 40
        Me.txtCheckListInstanceDescription.Name = "txtCheckListInstanceDescription"
        Me.txtCheckListInstanceDescription.SasForm = Me
        Me.txtCheckListInstanceDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtCheckListInstanceDescription.SearchPerform = False
        Me.txtCheckListInstanceDescription.Size = New System.Drawing.Size(479, 24)
        Me.txtCheckListInstanceDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCheckListInstanceDescription.TabIndex = 0
        Me.txtCheckListInstanceDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtCheckListInstanceDescription.txtEntryValue = CType(resources.GetObject("txtCheckListInstanceDescription.txtEntryValue"), Object)
        '
        'txtCheckListKey
        '
        Me.txtCheckListKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCheckListKey.DataFieldName = Global.NortaNix.SU.Fields.btch_item_ntty_key
        Me.txtCheckListKey.DataTableName = Global.NortaNix.SU.Tables.Batch
        Me.txtCheckListKey.EditType = JalnoRen.SasControls.EditTypes.Upper
        Me.txtCheckListKey.FieldSequence = CType(1, Short)
        Me.txtCheckListKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckListKey.LabelText = "Checklist ID"
        Me.txtCheckListKey.Location = New System.Drawing.Point(21, 40)
        Me.txtCheckListKey.MaxLength = 10
        Me.txtCheckListKey.Name = "txtCheckListKey"
        Me.txtCheckListKey.Required = True
        Me.txtCheckListKey.SasForm = Me
        Me.txtCheckListKey.Size = New System.Drawing.Size(327, 24)
        Me.txtCheckListKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckListKey.TabIndex = 1
        Me.txtCheckListKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtCheckListKey.txtEntryValue = CType(resources.GetObject("txtCheckListKey.txtEntryValue"), Object)
        '
        'frmHrCheckListInstances
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = Global.NortaNix.SU.Fields.btch_ds
        Me.KeyFieldName = Global.NortaNix.SU.Fields.btch_key
        Me.Name = "frmHrCheckListInstances"
        Me.PrintableGrid = Me.grdCheckListTaskInstances
        Me.ProcedureComboSearch = Global.NortaNix.SU.Procedures.Search.cbo_search_checklst_ntty_cbo_search
        Me.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.checklst_ntty_search
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.GetCheckListInstance
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Checklist Instances Search"
        Me.ShowPrintGrid = True
        Me.Text = "Checklist Instances"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdCheckListTaskInstances, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdCheckListTaskInstances As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtCheckListInstanceDescription As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckListKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEntityKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtComments As JalnoRen.SasControls.SUEntry
End Class
