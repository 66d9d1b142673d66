Imports JalnoRen
Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlChangeCheckDate
    Inherits JalnoRen.GUI.frmGLMaint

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

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtNewCheckDate As SuDateEntry
    Friend WithEvents txtCheckDate As SuDateEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlChangeCheckDate))
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtNewCheckDate = New JalnoRen.SasControls.SuDateEntry()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtBatchDescription = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.AllowRecordChange = False
        Me.dcMainDataControl.BatchKeyName = NortaNix.SU.Fields.GLX_NAM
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
        'txtCheckDate
        '
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.CHK_DAT
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.GLM_TRN
        Me.txtCheckDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtCheckDate.Enabled = False
        Me.txtCheckDate.IgnoreValidate = True
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Old Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(16, 41)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.Required = True
        Me.txtCheckDate.RequiresAdditionalValidation = True
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(216, 23)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 1
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCheckDate.TextBoxReadOnly = True
        Me.txtCheckDate.ValidationMessageReference = Nothing
        '
        'txtNewCheckDate
        '
        Me.txtNewCheckDate.DataFieldName = NortaNix.SU.Fields.CHK_DAT
        Me.txtNewCheckDate.IgnoreEdit = True
        Me.txtNewCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewCheckDate.LabelText = "New Check Date"
        Me.txtNewCheckDate.Location = New System.Drawing.Point(16, 64)
        Me.txtNewCheckDate.Name = "txtNewCheckDate"
        Me.txtNewCheckDate.Required = True
        Me.txtNewCheckDate.RequiresAdditionalValidation = True
        Me.txtNewCheckDate.SasForm = Me
        Me.txtNewCheckDate.Size = New System.Drawing.Size(216, 23)
        Me.txtNewCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtNewCheckDate.TabIndex = 2
        Me.txtNewCheckDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtNewCheckDate.ValidationMessageReference = Nothing
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(506, 97)
        Me.panInner.Controls.Add(Me.txtNewCheckDate)
        Me.panInner.Controls.Add(Me.txtCheckDate)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(506, 126)
        Me.panInner.TabIndex = 18
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.AllowInvalidID = False
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.GLX_NAM
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.GLX_HDR
        Me.txtBatchDescription.IDColumn = True
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(16, 17)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.Required = True
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(468, 24)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchDescription.txtEntryValue = CType(resources.GetObject("txtBatchDescription.txtEntryValue"), Object)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'frmGlChangeCheckDate
        '
        Me.ClientSize = New System.Drawing.Size(506, 196)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.GLM_NO
        Me.KeyFieldName = NortaNix.SU.Fields.GLX_NAM
        Me.Name = "frmGlChangeCheckDate"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.pGx_HDRS_S
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.pGlmtrnSglm_Chk_Bat
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Check Batches Search"
        Me.ShowRepeatBar = False
        Me.Text = "Change Check Date for Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
