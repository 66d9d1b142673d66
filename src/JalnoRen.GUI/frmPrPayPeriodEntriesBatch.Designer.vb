<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPrPayPeriodEntriesBatch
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
           Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrPayPeriodEntriesBatch))
           Me.panInner = New System.Windows.Forms.Panel
           Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
           Me.chkUpdatePayRates = New JalnoRen.SasControls.SuCheckBox
           Me.chkExpensePayroll = New JalnoRen.SasControls.SuCheckBox
           Me.txtLastWorkedDate = New JalnoRen.SasControls.SuDateEntry
           Me.chkRecurringEntries = New JalnoRen.SasControls.SuCheckBox
           Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
           Me.panInner.SuspendLayout()
           CType(Me.chkUpdatePayRates, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.chkExpensePayroll, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.chkRecurringEntries, System.ComponentModel.ISupportInitialize).BeginInit()
           Me.SuspendLayout()
           '
           'dcMainDataControl
           '
           Me.dcMainDataControl.AllowSaveAs = false
           '
           'panInner
           '
           Me.panInner.AutoScroll = true
           Me.panInner.Controls.Add(Me.txtBatchDescription)
           Me.panInner.Controls.Add(Me.chkUpdatePayRates)
           Me.panInner.Controls.Add(Me.chkExpensePayroll)
           Me.panInner.Controls.Add(Me.txtLastWorkedDate)
           Me.panInner.Controls.Add(Me.chkRecurringEntries)
           Me.panInner.Controls.Add(Me.txtFiscalYearEnd)
           Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
           Me.panInner.Location = New System.Drawing.Point(0, 22)
           Me.panInner.Name = "panInner"
           Me.panInner.Size = New System.Drawing.Size(583, 168)
           Me.panInner.TabIndex = 0
           '
           'txtBatchDescription
           '
           Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BA__Batch_Description
           Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.BA_Batches
           Me.txtBatchDescription.DefaultText = "Pay Period Entries"
           Me.txtBatchDescription.IDColumn = false
           Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
           Me.txtBatchDescription.LabelText = "Batch Description"
           Me.txtBatchDescription.Location = New System.Drawing.Point(12, 18)
           Me.txtBatchDescription.MaxLength = 50
           Me.txtBatchDescription.Name = "txtBatchDescription"
           Me.txtBatchDescription.SasForm = Me
           Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.[Get]
           Me.txtBatchDescription.SearchPerform = false
           Me.txtBatchDescription.Size = New System.Drawing.Size(502, 22)
           Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
           Me.txtBatchDescription.TabIndex = 0
           Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
           Me.txtBatchDescription.ValidationMessageReference = Nothing
           '
           'chkUpdatePayRates
           '
           Me.chkUpdatePayRates.Location = New System.Drawing.Point(12, 126)
           Me.chkUpdatePayRates.Name = "chkUpdatePayRates"
           Me.chkUpdatePayRates.Size = New System.Drawing.Size(119, 20)
           Me.chkUpdatePayRates.SuDataControl = Me.dcMainDataControl
           Me.chkUpdatePayRates.TabIndex = 5
           Me.chkUpdatePayRates.Text = "Update Pay Rates"
           Me.chkUpdatePayRates.Visible = false
           '
           'chkExpensePayroll
           '
           Me.chkExpensePayroll.DataFieldName = NortaNix.SU.Fields.Payroll__Expense_Payroll
           Me.chkExpensePayroll.DataTableName = NortaNix.SU.Tables.BA_Batches
           Me.chkExpensePayroll.Location = New System.Drawing.Point(12, 106)
           Me.chkExpensePayroll.Name = "chkExpensePayroll"
           Me.chkExpensePayroll.Size = New System.Drawing.Size(119, 20)
           Me.chkExpensePayroll.SuDataControl = Me.dcMainDataControl
           Me.chkExpensePayroll.TabIndex = 4
           Me.chkExpensePayroll.Text = "Expense Payroll"
           '
           'txtLastWorkedDate
           '
           Me.txtLastWorkedDate.DataFieldName = NortaNix.SU.Fields.PR__Last_Worked_Date
           Me.txtLastWorkedDate.DataTableName = NortaNix.SU.Tables.PR_Pay_Periods
           Me.txtLastWorkedDate.LabelLocation = New System.Drawing.Point(0, 0)
           Me.txtLastWorkedDate.LabelText = "Last Worked Date"
           Me.txtLastWorkedDate.Location = New System.Drawing.Point(12, 62)
           Me.txtLastWorkedDate.Name = "txtLastWorkedDate"
           Me.txtLastWorkedDate.Required = true
           Me.txtLastWorkedDate.SasForm = Me
           Me.txtLastWorkedDate.Size = New System.Drawing.Size(212, 24)
           Me.txtLastWorkedDate.SuDataControl = Me.dcMainDataControl
           Me.txtLastWorkedDate.TabIndex = 2
           Me.txtLastWorkedDate.TextBoxLocation = New System.Drawing.Point(105, 0)
           '
           'chkRecurringEntries
           '
           Me.chkRecurringEntries.DataFieldName = NortaNix.SU.Fields.Payroll__Recurring_Entries
           Me.chkRecurringEntries.DataTableName = NortaNix.SU.Tables.BA_Batches
           Me.chkRecurringEntries.Location = New System.Drawing.Point(12, 86)
           Me.chkRecurringEntries.Name = "chkRecurringEntries"
           Me.chkRecurringEntries.Size = New System.Drawing.Size(119, 20)
           Me.chkRecurringEntries.SuDataControl = Me.dcMainDataControl
           Me.chkRecurringEntries.TabIndex = 3
           Me.chkRecurringEntries.Text = "Recurring Entries"
           '
           'txtFiscalYearEnd
           '
           Me.txtFiscalYearEnd.AllowComma = false
           Me.txtFiscalYearEnd.AllowDecimals = false
           Me.txtFiscalYearEnd.AllowNegatives = false
           Me.txtFiscalYearEnd.AllowNulls = false
           Me.txtFiscalYearEnd.AllowZeros = false
           Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.PR__FY_End_MMYY
           Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.PR_Pay_Periods
           Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.LongNumber
           Me.txtFiscalYearEnd.Incrementable = true
           Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
           Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
           Me.txtFiscalYearEnd.Location = New System.Drawing.Point(12, 40)
           Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
           Me.txtFiscalYearEnd.MaxLength = 4
           Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
           Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
           Me.txtFiscalYearEnd.Required = true
           Me.txtFiscalYearEnd.RequiresAdditionalValidation = true
           Me.txtFiscalYearEnd.SasForm = Me
           Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.Directory
           Me.txtFiscalYearEnd.Size = New System.Drawing.Size(197, 22)
           Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
           Me.txtFiscalYearEnd.TabIndex = 1
           Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(105, 0)
           '
           'frmPrPayPeriodEntriesBatch
           '
           Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.PayPeriodEntriesBatch
           Me.ClientSize = New System.Drawing.Size(583, 238)
           Me.Controls.Add(Me.panInner)
           Me.Name = "frmPrPayPeriodEntriesBatch"
           Me.SearchCaption = "Pay Period Entries Batch Search"
           Me.Text = "Pay Period Entries Batch"
           Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
           Me.Controls.SetChildIndex(Me.panInner, 0)
           Me.panInner.ResumeLayout(false)
           CType(Me.chkUpdatePayRates, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.chkExpensePayroll, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.chkRecurringEntries, System.ComponentModel.ISupportInitialize).EndInit()
           Me.ResumeLayout(false)

       End Sub
       Protected WithEvents panInner As System.Windows.Forms.Panel
       Protected WithEvents txtLastWorkedDate As JalnoRen.SasControls.SuDateEntry
       Protected WithEvents chkRecurringEntries As JalnoRen.SasControls.SuCheckBox
       Protected WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
       Protected WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
       Protected WithEvents chkExpensePayroll As JalnoRen.SasControls.SuCheckBox
       Protected WithEvents chkUpdatePayRates As JalnoRen.SasControls.SuCheckBox
   End Class
