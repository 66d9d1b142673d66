#Region " Imports "

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports JalnoRen.Business

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlCashReceiptsBatches
    Inherits frmGlBatch

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkRecurring As SasControls.SuCheckBox
    Friend WithEvents chkReversingGaap As SasControls.SuCheckBox
    Friend WithEvents txtMonth As SasControls.SuDateEntry
    Friend WithEvents txtPostingTypeLkUpKey As SasControls.SuComboEntry
    Friend WithEvents txtBatchDate As SasControls.SuDateEntry
    Friend WithEvents txtBatchDescription As SasControls.SUEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim GeneralLedger1 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlCashReceiptsBatches))
		Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Me.txtBatchDate = New JalnoRen.SasControls.SuDateEntry
		Me.panInner = New System.Windows.Forms.Panel
		Me.chkReversingGaap = New JalnoRen.SasControls.SuCheckBox
		Me.txtPostingTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
		Me.chkRecurring = New JalnoRen.SasControls.SuCheckBox
		Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
		Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
		Me.panInner.SuspendLayout()
		CType(Me.chkReversingGaap, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'dcMainDataControl
		'
		Me.dcMainDataControl.AllowSaveAs = False
		Me.dcMainDataControl.BusLayer = GeneralLedger1
		Me.dcMainDataControl.SearchDataView = Nothing
		'
		'txtBatchDate
		'
		Me.txtBatchDate.DataFieldName = NortaNix.SU.Fields.Batch_BtDate
		Me.txtBatchDate.DataTableName = NortaNix.SU.Tables.Batch
		Me.txtBatchDate.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtBatchDate.LabelText = "Batch Date"
		Me.txtBatchDate.Location = New System.Drawing.Point(24, 38)
		Me.txtBatchDate.Name = "txtBatchDate"
		Me.txtBatchDate.PrimaryKeyValue = Nothing
		Me.txtBatchDate.Required = True
		Me.txtBatchDate.SasForm = Me
		Me.txtBatchDate.Size = New System.Drawing.Size(216, 23)
		Me.txtBatchDate.SuDataControl = Me.dcMainDataControl
		Me.txtBatchDate.TabIndex = 1
		Me.txtBatchDate.TextBoxLocation = New System.Drawing.Point(105, 0)
		Me.txtBatchDate.ValidationMessageReference = Nothing
		'
		'panInner
		'
		Me.panInner.AutoScroll = True
		Me.panInner.Controls.Add(Me.chkReversingGaap)
		Me.panInner.Controls.Add(Me.txtPostingTypeLkUpKey)
		Me.panInner.Controls.Add(Me.txtBatchDate)
		Me.panInner.Controls.Add(Me.chkRecurring)
		Me.panInner.Controls.Add(Me.txtMonth)
		Me.panInner.Controls.Add(Me.txtBatchDescription)
		Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panInner.Location = New System.Drawing.Point(0, 44)
		Me.panInner.Name = "panInner"
		Me.panInner.Size = New System.Drawing.Size(516, 174)
		Me.panInner.TabIndex = 18
		'
		'chkReversingGaap
		'
		Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
		Appearance2.TextHAlignAsString = "Left"
		Appearance2.TextVAlignAsString = "Middle"
		Me.chkReversingGaap.Appearance = Appearance2
		Me.chkReversingGaap.DataFieldName = NortaNix.SU.Fields.Batch_BtRevGAAP
		Me.chkReversingGaap.DataTableName = NortaNix.SU.Tables.Batch
		Me.chkReversingGaap.Location = New System.Drawing.Point(24, 134)
		Me.chkReversingGaap.Name = "chkReversingGaap"
		Me.chkReversingGaap.Size = New System.Drawing.Size(120, 20)
		Me.chkReversingGaap.SuDataControl = Me.dcMainDataControl
		Me.chkReversingGaap.TabIndex = 5
		Me.chkReversingGaap.Text = "Reversing GAAP"
		Me.chkReversingGaap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtPostingTypeLkUpKey
		'
		Me.txtPostingTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.LookUp_LuValue
		Me.txtPostingTypeLkUpKey.DataTableName = NortaNix.SU.Tables.LookUp
		Me.txtPostingTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtPostingTypeLkUpKey.LabelText = "Cash Account Posting Type"
		Me.txtPostingTypeLkUpKey.Location = New System.Drawing.Point(24, 84)
		Me.txtPostingTypeLkUpKey.MaxLength = 0
		Me.txtPostingTypeLkUpKey.Name = "txtPostingTypeLkUpKey"
		Me.txtPostingTypeLkUpKey.PrimaryKeyValue = resources.GetObject("txtPostingTypeLkUpKey.PrimaryKeyValue")
		Me.txtPostingTypeLkUpKey.Required = True
		Me.txtPostingTypeLkUpKey.SasForm = Me
		Me.txtPostingTypeLkUpKey.Size = New System.Drawing.Size(255, 30)
		Me.txtPostingTypeLkUpKey.SuDataControl = Me.dcMainDataControl
		Me.txtPostingTypeLkUpKey.TabIndex = 3
		Me.txtPostingTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(105, 0)
		Me.txtPostingTypeLkUpKey.txtEntryValue = resources.GetObject("txtPostingTypeLkUpKey.txtEntryValue")
		'
		'chkRecurring
		'
		Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
		Appearance1.TextHAlignAsString = "Left"
		Appearance1.TextVAlignAsString = "Middle"
		Me.chkRecurring.Appearance = Appearance1
		Me.chkRecurring.DataFieldName = NortaNix.SU.Fields.Batch_BTRecur
		Me.chkRecurring.DataTableName = NortaNix.SU.Tables.Batch
		Me.chkRecurring.Location = New System.Drawing.Point(24, 114)
		Me.chkRecurring.Name = "chkRecurring"
		Me.chkRecurring.Size = New System.Drawing.Size(120, 20)
		Me.chkRecurring.SuDataControl = Me.dcMainDataControl
		Me.chkRecurring.TabIndex = 4
		Me.chkRecurring.Text = "Recurring Entries"
		Me.chkRecurring.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtMonth
		'
		Me.txtMonth.DataFieldName = NortaNix.SU.Fields.Batch_BtMonth
		Me.txtMonth.DataTableName = NortaNix.SU.Tables.Batch
		Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.MonthYear
		Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtMonth.LabelText = "Processing Month"
		Me.txtMonth.Location = New System.Drawing.Point(24, 61)
		Me.txtMonth.Name = "txtMonth"
		Me.txtMonth.PrimaryKeyValue = resources.GetObject("txtMonth.PrimaryKeyValue")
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
		Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.Batch_BtDesc
		Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Batch
		Me.txtBatchDescription.DefaultText = "Cash Receipts Entries"
		Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtBatchDescription.LabelText = "Batch Description"
		Me.txtBatchDescription.Location = New System.Drawing.Point(24, 16)
		Me.txtBatchDescription.MaxLength = 50
		Me.txtBatchDescription.Name = "txtBatchDescription"
		Me.txtBatchDescription.PrimaryKeyValue = resources.GetObject("txtBatchDescription.PrimaryKeyValue")
		Me.txtBatchDescription.SasForm = Me
		Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.None
		Me.txtBatchDescription.SearchPerform = False
		Me.txtBatchDescription.Size = New System.Drawing.Size(462, 22)
		Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
		Me.txtBatchDescription.TabIndex = 0
		Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
		Me.txtBatchDescription.ValidationMessageReference = Nothing
		'
		'frmGlCashReceiptsBatches
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.GL_CRBatch
		Me.BusLayer = GeneralLedger1
		Me.ClientSize = New System.Drawing.Size(516, 266)
		Me.CloseOnSave = True
		Me.Controls.Add(Me.panInner)
		Me.FormType = NortaNix.SU.FormTypes.SasAttach
		Me.IdFieldName = NortaNix.SU.Fields.Batch_BtDesc
		Me.KeyFieldName = NortaNix.SU.Fields.Batch_BtKey
		Me.Name = "frmGlCashReceiptsBatches"
		Me.ProcedureSearch = NortaNix.SU.Procedures.Search.p_Batch_S_GL_CR
		Me.ProcedureSelect = NortaNix.SU.Procedures.Select.p_Batch_SL_GL_CR
		Me.SearchAddIfEmpty = True
		Me.SearchCaption = "Cash Receipts Batch Search"
		Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", CType("_none", Object)), New System.Data.SqlClient.SqlParameter("@Posted", CType(False, Object))}
		Me.ShowRepeatBar = False
		Me.Text = "Cash Receipts Batch"
		Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
		Me.Controls.SetChildIndex(Me.panInner, 0)
		Me.panInner.ResumeLayout(False)
		CType(Me.chkReversingGaap, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

    End Sub

End Class
