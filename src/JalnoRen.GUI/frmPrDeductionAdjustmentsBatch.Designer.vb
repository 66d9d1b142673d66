<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrDeductionAdjustmentsBatch
	Inherits frmPrBatch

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrDeductionAdjustmentsBatch))
		Dim ImagePayroll As JalnoRen.Business.Payroll = New JalnoRen.Business.Payroll
		Dim BusPayroll As JalnoRen.Business.Payroll = New JalnoRen.Business.Payroll
		Me.panInner = New System.Windows.Forms.Panel
		Me.chkRecurringEntries = New JalnoRen.SasControls.SuCheckBox
		Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
		Me.panInner.SuspendLayout()
		CType(Me.chkRecurringEntries, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'dcMainDataControl
		'
		Me.dcMainDataControl.BusLayer = CType(ImagePayroll, JalnoRen.Interfaces.IBusiness)
		'
		'panInner
		'
		Me.panInner.AutoScroll = True
		Me.panInner.Controls.Add(Me.chkRecurringEntries)
		Me.panInner.Controls.Add(Me.txtBatchDescription)
		Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panInner.Location = New System.Drawing.Point(0, 22)
		Me.panInner.Name = "panInner"
		Me.panInner.Size = New System.Drawing.Size(553, 108)
		Me.panInner.TabIndex = 0
		'
		'chkRecurringEntries
		'
		Me.chkRecurringEntries.DataFieldName = NortaNix.SU.Fields.F_DA_Recur_Flg
		Me.chkRecurringEntries.DataTableName = NortaNix.SU.Tables.Deduction_Adjustment
		Me.chkRecurringEntries.Location = New System.Drawing.Point(12, 40)
		Me.chkRecurringEntries.Name = "chkRecurringEntries"
		Me.chkRecurringEntries.Size = New System.Drawing.Size(119, 20)
		Me.chkRecurringEntries.SuDataControl = Me.dcMainDataControl
		Me.chkRecurringEntries.TabIndex = 1
		Me.chkRecurringEntries.Text = "Recurring Entries"
		'
		'txtBatchDescription
		'
		Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.F_Batch_Desc
		Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Deduction_Adjustment
		Me.txtBatchDescription.DefaultText = "Deduction/Tax Adjustments"
		Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtBatchDescription.LabelText = "Batch Description"
		Me.txtBatchDescription.Location = New System.Drawing.Point(12, 18)
		Me.txtBatchDescription.MaxLength = 50
		Me.txtBatchDescription.Name = "txtBatchDescription"
		Me.txtBatchDescription.PrimaryKeyValue = resources.GetObject("txtBatchDescription.PrimaryKeyValue")
		Me.txtBatchDescription.SasForm = Me
		Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchLookupImage
		Me.txtBatchDescription.SearchPerform = False
		Me.txtBatchDescription.Size = New System.Drawing.Size(502, 22)
		Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
		Me.txtBatchDescription.TabIndex = 0
		Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
		Me.txtBatchDescription.ValidationMessageReference = Nothing
		'
		'frmPrDeductionAdjustmentsBatch
		'
		Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.DEDUCTION_ADJUSTMENTS
		Me.BusLayer = BusPayroll
		Me.ClientSize = New System.Drawing.Size(553, 178)
		Me.CloseOnSave = True
		Me.Controls.Add(Me.panInner)
		Me.FormType = NortaNix.SU.FormTypes.BatchMaintForm
		Me.IdFieldName = NortaNix.SU.Fields.F_Batch_Desc
		Me.KeyFieldName = NortaNix.SU.Fields.F_Batch_Id
		Me.Name = "frmPrDeductionAdjustmentsBatch"
		Me.ProcedureSearch = NortaNix.SU.Procedures.Search.AR_100
		Me.ProcedureSelect = NortaNix.SU.Procedures.Select.AR_100
		Me.SearchAddIfEmpty = True
		Me.SearchCaption = "Deduction/Tax Adjustments Batch Search"
		Me.ShowRepeatBar = False
		Me.Text = "Deduction/Tax Adjustments Batch"
		Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
		Me.Controls.SetChildIndex(Me.panInner, 0)
		Me.panInner.ResumeLayout(False)
		CType(Me.chkRecurringEntries, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents panInner As System.Windows.Forms.Panel
	Friend WithEvents chkRecurringEntries As JalnoRen.SasControls.SuCheckBox
	Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
End Class
