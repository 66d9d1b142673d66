<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmFaBatch
    Inherits JalnoRen.GUI.frmFaMaint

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
        Dim FixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaBatch))
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = FixedAssets1
        Me.dcMainDataControl.SearchDataView = Nothing
        '
        'frmFaBatch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = FixedAssets1
        Me.ClientSize = New System.Drawing.Size(548, 222)
        Me.HelpPrefix = "SAS"
        Me.Name = "frmFaBatch"
        Me.OverrideHelpFormText = "Batch_Options"
        Me.OverrideHelpTopic = "Batch_Options.htm"
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmFaBatchAddNewAssets
    Inherits frmFaBatch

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaBatchAddNewAssets))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkPostToGeneralLedger = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtDescription = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkPostToGeneralLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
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
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.chkPostToGeneralLedger)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(527, 134)
        Me.panInner.TabIndex = 19
        '
        'chkPostToGeneralLedger
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkPostToGeneralLedger.Appearance = Appearance1
        Me.chkPostToGeneralLedger.Checked = True
        Me.chkPostToGeneralLedger.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostToGeneralLedger.DataFieldName = NortaNix.SU.Fields.Post
        Me.chkPostToGeneralLedger.DataTableName = NortaNix.SU.Tables.FaBatch
        Me.chkPostToGeneralLedger.DefaultChecked = True
        Me.chkPostToGeneralLedger.Location = New System.Drawing.Point(24, 64)
        Me.chkPostToGeneralLedger.Modified = True
        Me.chkPostToGeneralLedger.Name = "chkPostToGeneralLedger"
        Me.chkPostToGeneralLedger.Size = New System.Drawing.Size(140, 20)
        Me.chkPostToGeneralLedger.SuDataControl = Me.dcMainDataControl
        Me.chkPostToGeneralLedger.TabIndex = 3
        Me.chkPostToGeneralLedger.Text = "Post to General Ledger"
        Me.chkPostToGeneralLedger.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.ProcessMonthDate
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.FaBatch
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.DateEdit
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(24, 41)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.PrimaryKeyValue = resources.GetObject("txtMonth.PrimaryKeyValue")
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(231, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtDescription.DataTableName = NortaNix.SU.Tables.FaBatch
        Me.txtDescription.IDColumn = True
        Me.txtDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDescription.LabelText = "Batch Description"
        Me.txtDescription.Location = New System.Drawing.Point(24, 17)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.PrimaryKeyValue = resources.GetObject("txtDescription.PrimaryKeyValue")
        Me.txtDescription.SasForm = Me
        Me.txtDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDescription.SearchPerform = False
        Me.txtDescription.Size = New System.Drawing.Size(480, 24)
        Me.txtDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDescription.txtEntryValue = resources.GetObject("txtDescription.txtEntryValue")
        Me.txtDescription.ValidationMessageReference = Nothing
        '
        'frmFaBatchAddNewAssets
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.AddNew
        Me.ClientSize = New System.Drawing.Size(527, 226)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.HelpPrefix = "SAS"
        Me.IdFieldName = NortaNix.SU.Fields.Description
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmFaBatchAddNewAssets"
        Me.OverrideHelpFormText = "Batch_Options"
        Me.OverrideHelpTopic = "Batch_Options.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.fn_Sam_FaMaint_sq_Batch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].fn_Sam_FaMaint_sr_Batch
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Add New Assets Batch Search"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "_none"), New System.Data.SqlClient.SqlParameter("@Posted", False)}
        Me.Text = "Add New Assets Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkPostToGeneralLedger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkPostToGeneralLedger As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDescription As JalnoRen.SasControls.SuComboEntry
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmFaBatchAdjustAssets
    Inherits frmFaBatch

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaBatchAdjustAssets))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtDescription = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(527, 104)
        Me.panInner.TabIndex = 19
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.ProcessMonthDate
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.FaBatch
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.DateEdit
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(24, 41)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.PrimaryKeyValue = Nothing
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(231, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtDescription.DataTableName = NortaNix.SU.Tables.FaBatch
        Me.txtDescription.IDColumn = True
        Me.txtDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDescription.LabelText = "Batch Description"
        Me.txtDescription.Location = New System.Drawing.Point(24, 17)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.PrimaryKeyValue = resources.GetObject("txtDescription.PrimaryKeyValue")
        Me.txtDescription.SasForm = Me
        Me.txtDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDescription.SearchPerform = False
        Me.txtDescription.Size = New System.Drawing.Size(480, 24)
        Me.txtDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDescription.txtEntryValue = resources.GetObject("txtDescription.txtEntryValue")
        Me.txtDescription.ValidationMessageReference = Nothing
        '
        'frmFaBatchAdjustAssets
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.Adjust
        Me.ClientSize = New System.Drawing.Size(527, 196)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.Description
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmFaBatchAdjustAssets"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.fn_Sam_FaMaint_sq_Batch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].fn_Sam_FaMaint_sr_Batch
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Adjust Assets Batch Search"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "_none"), New System.Data.SqlClient.SqlParameter("@Posted", False)}
        Me.Text = "Adjust Assets Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDescription As JalnoRen.SasControls.SuComboEntry
End Class
