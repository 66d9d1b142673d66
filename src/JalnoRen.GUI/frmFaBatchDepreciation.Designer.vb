<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmFaBatchDepreciation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaBatchDepreciation))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBatchDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(526, 108)
        Me.panInner.Controls.Add(Me.txtDescription)
        Me.panInner.Controls.Add(Me.txtBatchDate)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(528, 132)
        Me.panInner.TabIndex = 0
        '
        'txtDescription
        '
        Me.txtDescription.DataFieldName = NortaNix.SU.Fields.BAT_Descrip
        Me.txtDescription.DataTableName = NortaNix.SU.Tables.BatchAll
        Me.txtDescription.IDColumn = True
        Me.txtDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDescription.LabelText = "Batch Description"
        Me.txtDescription.Location = New System.Drawing.Point(24, 18)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.PrimaryKeyValue = CType(resources.GetObject("txtDescription.PrimaryKeyValue"), Object)
        Me.txtDescription.SasForm = Me
        Me.txtDescription.SearchImage = JalnoRen.SasControls.SearchImages.Batch
        Me.txtDescription.SearchPerform = False
        Me.txtDescription.Size = New System.Drawing.Size(480, 22)
        Me.txtDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDescription.ValidationMessageReference = Nothing
        '
        'txtBatchDate
        '
        Me.txtBatchDate.DataFieldName = NortaNix.SU.Fields.BAT_Date
        Me.txtBatchDate.DataTableName = NortaNix.SU.Tables.BatchAll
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
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.DEP_TranMonth
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.BatchAll
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.YearMonth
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
        'frmFaBatchDepreciation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.Depreciation
        Me.ClientSize = New System.Drawing.Size(528, 224)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.BAT_Descrip
        Me.KeyFieldName = NortaNix.SU.Fields.BAT_BatchID
        Me.Name = "frmFaBatchDepreciation"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Batch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Batch
        Me.SearchAddIfEmpty = True
        Me.SearchButtonAdd = False
        Me.SearchCaption = "Process Depreciation Batch Search"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "_none"), New System.Data.SqlClient.SqlParameter("@Posted", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, False)}
        Me.ShowRepeatBar = False
        Me.Text = "Process Depreciation Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBatchDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDescription As JalnoRen.SasControls.SUEntry

End Class
