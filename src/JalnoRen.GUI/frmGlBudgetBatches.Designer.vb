<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmGlBudgetBatches
    Inherits JalnoRen.GUI.frmGlBatch

#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlBudgetBatches))
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtBatchDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtFiscalYearEndToDisplayDate = New JalnoRen.SasControls.SuComboEntry
        Me.chkNewBudget = New JalnoRen.SasControls.SuCheckBox
        Me.chkRecurring = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkNewBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtBatchDate)
        Me.panInner.Controls.Add(Me.txtFiscalYearEndToDisplayDate)
        Me.panInner.Controls.Add(Me.chkNewBudget)
        Me.panInner.Controls.Add(Me.chkRecurring)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(502, 169)
        Me.panInner.TabIndex = 0
        '
        'txtBatchDate
        '
        Me.txtBatchDate.DataFieldName = NortaNix.SU.Fields.GLBUDGETBATCHES_BATCHDATE
        Me.txtBatchDate.DataTableName = NortaNix.SU.Tables.GLBUDGETBATCHES
        Me.txtBatchDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDate.LabelText = "Batch Date"
        Me.txtBatchDate.Location = New System.Drawing.Point(16, 41)
        Me.txtBatchDate.Name = "txtBatchDate"
        Me.txtBatchDate.Required = True
        Me.txtBatchDate.SasForm = Me
        Me.txtBatchDate.Size = New System.Drawing.Size(216, 23)
        Me.txtBatchDate.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDate.TabIndex = 1
        Me.txtBatchDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtFiscalYearEndToDisplayDate
        '
        Me.txtFiscalYearEndToDisplayDate.EditType = JalnoRen.SasControls.EditTypes.ComboBox
        Me.txtFiscalYearEndToDisplayDate.DataFieldName = NortaNix.SU.Fields.GLBUDGETBATCHES_FISCALYEARENDTODISPLAYDATE
        Me.txtFiscalYearEndToDisplayDate.DataTableName = NortaNix.SU.Tables.GLBUDGETBATCHES
        Me.txtFiscalYearEndToDisplayDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEndToDisplayDate.LabelText = "Fiscal Year End To Display Date"
        Me.txtFiscalYearEndToDisplayDate.Location = New System.Drawing.Point(16, 87)
        Me.txtFiscalYearEndToDisplayDate.Name = "txtFiscalYearEndToDisplayDate"
        Me.txtFiscalYearEndToDisplayDate.SasForm = Me
        Me.txtFiscalYearEndToDisplayDate.SearchAddButton = False
        Me.txtFiscalYearEndToDisplayDate.SearchEditButton = False
        Me.txtFiscalYearEndToDisplayDate.Size = New System.Drawing.Size(216, 27)
        Me.txtFiscalYearEndToDisplayDate.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEndToDisplayDate.TabIndex = 3
        Me.txtFiscalYearEndToDisplayDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFiscalYearEndToDisplayDate.txtEntryValue = CType(resources.GetObject("txtFiscalYearEndToDisplayDate.txtEntryValue"), Object)
        Me.txtFiscalYearEndToDisplayDate.ValidationMessageReference = Nothing
        '
        'chkNewBudget
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkNewBudget.Appearance = Appearance6
        Me.chkNewBudget.DataFieldName = NortaNix.SU.Fields.GLBUDGETBATCHES_NEW
        Me.chkNewBudget.DataTableName = NortaNix.SU.Tables.GLBUDGETBATCHES
        Me.chkNewBudget.Location = New System.Drawing.Point(16, 134)
        Me.chkNewBudget.Name = "chkNewBudget"
        Me.chkNewBudget.Size = New System.Drawing.Size(120, 20)
        Me.chkNewBudget.SuDataControl = Me.dcMainDataControl
        Me.chkNewBudget.TabIndex = 5
        Me.chkNewBudget.Text = "New Budget"
        Me.chkNewBudget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRecurring
        '
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.chkRecurring.Appearance = Appearance8
        Me.chkRecurring.DataFieldName = NortaNix.SU.Fields.GLBUDGETBATCHES_RECURRING
        Me.chkRecurring.DataTableName = NortaNix.SU.Tables.GLBUDGETBATCHES
        Me.chkRecurring.Location = New System.Drawing.Point(16, 114)
        Me.chkRecurring.Name = "chkRecurring"
        Me.chkRecurring.Size = New System.Drawing.Size(120, 20)
        Me.chkRecurring.SuDataControl = Me.dcMainDataControl
        Me.chkRecurring.TabIndex = 4
        Me.chkRecurring.Text = "Recurring Entries"
        Me.chkRecurring.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.GLBUDGETBATCHES_MONTH
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.GLBUDGETBATCHES
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.Month
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(16, 64)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(216, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 2
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.GLBUDGETBATCHES_BATCHDESCRIPTION
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.GLBUDGETBATCHES
        Me.txtBatchDescription.DefaultText = "Budget Entries"
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(16, 19)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(474, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'frmGlBudgetBatches
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.GLBudgetBatch
        Me.ClientSize = New System.Drawing.Size(502, 261)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.FormType = NortaNix.SU.FormTypes.SingleRecord
        Me.IdFieldName = NortaNix.SU.Fields.GLBUDGETBATCHES_BATCHDESCRIPTION
        Me.KeyFieldName = NortaNix.SU.Fields.GLBUDGETBATCHES_BATCH
        Me.Name = "frmGlBudgetBatches"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Select_GLBudgetBatches_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].Select_GLBudgetBatches
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Budget Batch Search"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "_none"), New System.Data.SqlClient.SqlParameter("@Posted", False)}
        Me.ShowRepeatBar = False
        Me.Text = "Budget Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkNewBudget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkRecurring As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFiscalYearEndToDisplayDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkNewBudget As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtBatchDate As JalnoRen.SasControls.SuDateEntry
#End Region

End Class
