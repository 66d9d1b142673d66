<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
Global.System.CLSCompliant(False)> _
Partial Class frmApCafeInv
    Inherits JalnoRen.GUI.frmApMaint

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
        Dim o_AccountsPayable As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApCafeInv))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkStartBatchOver = New JalnoRen.SasControls.SuCheckBox
        Me.txtDueDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtInvoiceDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtFundKey = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkStartBatchOver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = o_AccountsPayable
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.chkStartBatchOver)
        Me.panInner.Controls.Add(Me.txtDueDate)
        Me.panInner.Controls.Add(Me.txtInvoiceDate)
        Me.panInner.Controls.Add(Me.txtFundKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(453, 143)
        Me.panInner.TabIndex = 0
        '
        'chkStartBatchOver
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkStartBatchOver.Appearance = Appearance1
        Me.chkStartBatchOver.FieldSequence = CType(9, Short)
        Me.chkStartBatchOver.Location = New System.Drawing.Point(23, 94)
        Me.chkStartBatchOver.Name = "chkStartBatchOver"
        Me.chkStartBatchOver.Required = False
        Me.chkStartBatchOver.Size = New System.Drawing.Size(214, 22)
        Me.chkStartBatchOver.SuDataControl = Me.dcMainDataControl
        Me.chkStartBatchOver.TabIndex = 3
        Me.chkStartBatchOver.Text = "Start Batch Information Over"
        '
        'txtDueDate
        '
        Me.txtDueDate.DataFieldName = NortaNix.SU.Fields.DueDate
        Me.txtDueDate.DataTableName = NortaNix.SU.Tables.apinvoice
        Me.txtDueDate.FieldSequence = CType(6, Short)
        Me.txtDueDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDueDate.LabelText = "Due Date"
        Me.txtDueDate.Location = New System.Drawing.Point(23, 71)
        Me.txtDueDate.Name = "txtDueDate"
        Me.txtDueDate.PrimaryKeyValue = Nothing
        Me.txtDueDate.SasForm = Me
        Me.txtDueDate.Size = New System.Drawing.Size(311, 23)
        Me.txtDueDate.SuDataControl = Me.dcMainDataControl
        Me.txtDueDate.TabIndex = 2
        Me.txtDueDate.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtDueDate.ValidationMessageReference = Nothing
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.DataFieldName = NortaNix.SU.Fields.InvoiceDate
        Me.txtInvoiceDate.DataTableName = NortaNix.SU.Tables.apinvoice
        Me.txtInvoiceDate.FieldSequence = CType(5, Short)
        Me.txtInvoiceDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvoiceDate.LabelText = "Invoice Date"
        Me.txtInvoiceDate.Location = New System.Drawing.Point(23, 48)
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.PrimaryKeyValue = Nothing
        Me.txtInvoiceDate.SasForm = Me
        Me.txtInvoiceDate.Size = New System.Drawing.Size(311, 23)
        Me.txtInvoiceDate.SuDataControl = Me.dcMainDataControl
        Me.txtInvoiceDate.TabIndex = 1
        Me.txtInvoiceDate.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtInvoiceDate.ValidationMessageReference = Nothing
        '
        'txtFundKey
        '
        Me.txtFundKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFundKey.DataFieldName = NortaNix.SU.Fields.CafeFundKey
        Me.txtFundKey.EditType = JalnoRen.SasControls.EditTypes.Tableentry
        Me.txtFundKey.FieldSequence = CType(2, Short)
        Me.txtFundKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFundKey.LabelText = "Cafeteria Compensation Fund Number"
        Me.txtFundKey.Location = New System.Drawing.Point(23, 24)
        Me.txtFundKey.MaxLength = 2
        Me.txtFundKey.MinLength = 2
        Me.txtFundKey.Name = "txtFundKey"
        Me.txtFundKey.PrimaryKeyValue = CType(resources.GetObject("txtFundKey.PrimaryKeyValue"), Object)
        Me.txtFundKey.Required = True
        Me.txtFundKey.SasForm = Me
        Me.txtFundKey.Size = New System.Drawing.Size(362, 24)
        Me.txtFundKey.SuDataControl = Me.dcMainDataControl
        Me.txtFundKey.TabIndex = 0
        Me.txtFundKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtFundKey.txtEntryValue = CType(resources.GetObject("txtFundKey.txtEntryValue"), Object)
        '
        'frmApCafeInv
        '
        Me.BusLayer = o_AccountsPayable
        Me.ClientSize = New System.Drawing.Size(453, 213)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApCafeInv"
        Me.ShowRepeatBar = False
        Me.Text = "Generate Cafeteria Compensation Invoices"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkStartBatchOver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkStartBatchOver As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtDueDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtInvoiceDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFundKey As JalnoRen.SasControls.SuComboEntry
End Class
