<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrTimeCardBatch
    Inherits JalnoRen.GUI.frmPrBatch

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrTimeCardBatch))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtWeekEnding = New JalnoRen.SasControls.SuDateEntry
        Me.chkProrateOvertime = New JalnoRen.SasControls.SuCheckBox
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkProrateOvertime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtWeekEnding)
        Me.panInner.Controls.Add(Me.chkProrateOvertime)
        Me.panInner.Controls.Add(Me.txtFiscalYearEnd)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(559, 139)
        Me.panInner.TabIndex = 0
        '
        'txtWeekEnding
        '
        Me.txtWeekEnding.DataFieldName = NortaNix.SU.Fields.TimeCardBatchesControl_WeekEndingDateToDisplay
        Me.txtWeekEnding.DataTableName = NortaNix.SU.Tables.PRTimeCardBatchesControl
        Me.txtWeekEnding.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWeekEnding.LabelText = "Week Ending Date to Display"
        Me.txtWeekEnding.Location = New System.Drawing.Point(12, 62)
        Me.txtWeekEnding.Name = "txtWeekEnding"
        Me.txtWeekEnding.SasForm = Me
        Me.txtWeekEnding.Size = New System.Drawing.Size(212, 31)
        Me.txtWeekEnding.SuDataControl = Me.dcMainDataControl
        Me.txtWeekEnding.TabIndex = 2
        Me.txtWeekEnding.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'chkProrateOvertime
        '
        Me.chkProrateOvertime.DataFieldName = NortaNix.SU.Fields.TimeCardBatchesControl_ProrateOvertime_YN
        Me.chkProrateOvertime.DataTableName = NortaNix.SU.Tables.PRTimeCardBatchesControl
        Me.chkProrateOvertime.Location = New System.Drawing.Point(12, 93)
        Me.chkProrateOvertime.Name = "chkProrateOvertime"
        Me.chkProrateOvertime.Size = New System.Drawing.Size(119, 20)
        Me.chkProrateOvertime.SuDataControl = Me.dcMainDataControl
        Me.chkProrateOvertime.TabIndex = 3
        Me.chkProrateOvertime.Text = "Prorate Overtime"
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.AllowNulls = False
        Me.txtFiscalYearEnd.AllowZeros = False
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.BatchesControl_FiscalYearEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.PRTimeCardBatchesControl
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.numeric
        Me.txtFiscalYearEnd.Incrementable = True
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(12, 40)
        Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.RequiresAdditionalValidation = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.Standard
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(197, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 1
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BatchesControl_BatchDescription
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.BatchesControl
        Me.txtBatchDescription.DefaultText = "Time Cards"
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(12, 18)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(502, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'frmPrTimeCardBatch
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.TimeCards
        Me.ClientSize = New System.Drawing.Size(559, 209)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.FormType = NortaNix.SU.FormTypes.Parent
        Me.HelpPrefix = "SAS"
        Me.IdFieldName = NortaNix.SU.Fields.BatchesControl_BatchDescription
        Me.KeyFieldName = NortaNix.SU.Fields.BatchesControl_KeyBatchesControl
        Me.Name = "frmPrTimeCardBatch"
        Me.OverrideHelpFormText = "Batch_Options"
        Me.OverrideHelpTopic = "Batch_Options.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SelectBatchesControls
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.PR_UP_SelectPRTimeCardBatchesControl
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Time Card Batch Search"
        Me.ShowRepeatBar = False
        Me.Text = "Time Card Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkProrateOvertime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkProrateOvertime As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtWeekEnding As JalnoRen.SasControls.SuDateEntry
End Class
