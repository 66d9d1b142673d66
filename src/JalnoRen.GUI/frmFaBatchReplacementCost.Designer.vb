<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaBatchReplacementCost
    Inherits JalnoRen.GUI.frmFaBatch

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaBatchReplacementCost))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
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
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(526, 127)
        Me.panInner.TabIndex = 19
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.ProcessMonth
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.Batch
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.monthyear
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(24, 39)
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
        Me.txtDescription.DataFieldName = NortaNix.SU.Fields.BatchDescription
        Me.txtDescription.DataTableName = NortaNix.SU.Tables.Batch
        Me.txtDescription.IDColumn = True
        Me.txtDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDescription.LabelText = "Batch Description"
        Me.txtDescription.Location = New System.Drawing.Point(24, 17)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.PrimaryKeyValue = resources.GetObject("txtDescription.PrimaryKeyValue")
        Me.txtDescription.SasForm = Me
        Me.txtDescription.SearchImage = JalnoRen.SasControls.SearchImages.calendar
        Me.txtDescription.SearchPerform = False
        Me.txtDescription.Size = New System.Drawing.Size(480, 22)
        Me.txtDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDescription.ValidationMessageReference = Nothing
        '
        'frmFaBatchReplacementCost
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.liReplacementCostBatchType
        Me.ClientSize = New System.Drawing.Size(526, 219)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.BatchDescription
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmFaBatchReplacementCost"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.faBatchSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.faBatchSelect
        Me.SearchAddIfEmpty = True
        Me.SearchButtonAdd = False
        Me.SearchCaption = "Process Replacement Cost Batch Search"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "_none"), New System.Data.SqlClient.SqlParameter("@Posted", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, False)}
        Me.ShowRepeatBar = False
        Me.Text = "Process Replacement Cost Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDescription As JalnoRen.SasControls.SUEntry
End Class
