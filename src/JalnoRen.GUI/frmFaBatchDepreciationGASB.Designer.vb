<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaBatchDepreciationGASB
    Inherits JalnoRen.GUI.frmFaBatch

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaBatchDepreciationGASB))
        Dim appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBatchDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkPostToGeneralLedger = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(526, 108)
        Me.panInner.Controls.Add(Me.txtDescription)
        Me.panInner.Controls.Add(Me.txtBatchDate)
        Me.panInner.Controls.Add(Me.chkPostToGeneralLedger)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(527, 134)
        Me.panInner.TabIndex = 0
        '
        'txtDescription
        '
        Me.txtDescription.DataFieldName = NortaNix.SU.Fields.AssetBatchDesc
        Me.txtDescription.DataTableName = NortaNix.SU.Tables.as_AssetBatch
        Me.txtDescription.IDColumn = True
        Me.txtDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDescription.LabelText = "Batch Description"
        Me.txtDescription.Location = New System.Drawing.Point(24, 18)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.PrimaryKeyValue = CType(resources.GetObject("txtDescription.PrimaryKeyValue"), Object)
        Me.txtDescription.SasForm = Me
        Me.txtDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlassCriteria
        Me.txtDescription.SearchPerform = False
        Me.txtDescription.Size = New System.Drawing.Size(480, 22)
        Me.txtDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDescription.ValidationMessageReference = Nothing
        '
        'txtBatchDate
        '
        Me.txtBatchDate.DataFieldName = NortaNix.SU.Fields.AssetBatchDate
        Me.txtBatchDate.DataTableName = NortaNix.SU.Tables.as_AssetBatch
        Me.txtBatchDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDate.LabelText = "Batch Date"
        Me.txtBatchDate.Location = New System.Drawing.Point(24, 63)
        Me.txtBatchDate.Name = "txtBatchDate"
        Me.txtBatchDate.PrimaryKeyValue = CType(resources.GetObject("txtBatchDate.PrimaryKeyValue"), Object)
        Me.txtBatchDate.Required = True
        Me.txtBatchDate.RequiresAdditionalValidation = True
        Me.txtBatchDate.SasForm = Me
        Me.txtBatchDate.Size = New System.Drawing.Size(248, 23)
        Me.txtBatchDate.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDate.TabIndex = 2
        Me.txtBatchDate.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtBatchDate.ValidationMessageReference = Nothing
        '
        'chkPostToGeneralLedger
        '
        appearance23.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance23.TextHAlignAsString = "Left"
        appearance23.TextVAlignAsString = "Middle"
        Me.chkPostToGeneralLedger.Appearance = appearance23
        Me.chkPostToGeneralLedger.Checked = True
        Me.chkPostToGeneralLedger.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPostToGeneralLedger.DataFieldName = NortaNix.SU.Fields.PostedToGeneralLedger
        Me.chkPostToGeneralLedger.DataTableName = NortaNix.SU.Tables.as_AssetBatch
        Me.chkPostToGeneralLedger.DefaultChecked = True
        Me.chkPostToGeneralLedger.Location = New System.Drawing.Point(24, 86)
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
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.AssetBatchMonth
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.as_AssetBatch
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.MaskMonthYear
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(24, 40)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.PrimaryKeyValue = CType(resources.GetObject("txtMonth.PrimaryKeyValue"), Object)
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(231, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'frmFaBatchDepreciationGASB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.AssetDepreciation
        Me.ClientSize = New System.Drawing.Size(527, 226)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.AssetBatchDesc
        Me.KeyFieldName = NortaNix.SU.Fields.AssetBatchKey
        Me.Name = "frmFaBatchDepreciationGASB"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.faBatchSelectSearchList
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.faBatchSelect
        Me.SearchAddIfEmpty = True
        Me.SearchButtonAdd = False
        Me.SearchCaption = "Process Catch-Up Depreciation Batch Search"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "_none"), New System.Data.SqlClient.SqlParameter("@Posted", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, False)}
        Me.ShowRepeatBar = False
        Me.Text = "Process Catch-Up Depreciation Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkPostToGeneralLedger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBatchDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkPostToGeneralLedger As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDescription As JalnoRen.SasControls.SUEntry
End Class
