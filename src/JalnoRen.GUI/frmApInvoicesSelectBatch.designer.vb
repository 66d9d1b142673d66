<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.CLSCompliant(False)> _
Partial Class frmApInvoicesSelectBatch
    Inherits frmApBatch

    'Form overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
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
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim AccountsPayable1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInvoicesSelectBatch))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtOverrideCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtToDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtFromDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.BusLayer = AccountsPayable1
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
        Me.panInner.Controls.Add(Me.txtOverrideCheckingAccountKey)
        Me.panInner.Controls.Add(Me.txtToDate)
        Me.panInner.Controls.Add(Me.txtFromDate)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(572, 160)
        Me.panInner.TabIndex = 0
        '
        'txtOverrideCheckingAccountKey
        '
        Me.txtOverrideCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.ID_Ck_Account
        Me.txtOverrideCheckingAccountKey.DataTableName = NortaNix.SU.Tables.AP_Batch
        Me.txtOverrideCheckingAccountKey.EditType = JalnoRen.SasControls.EditTypes.ComboValue
        Me.txtOverrideCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOverrideCheckingAccountKey.LabelText = "Override Checking Account ID"
        Me.txtOverrideCheckingAccountKey.Location = New System.Drawing.Point(16, 86)
        Me.txtOverrideCheckingAccountKey.MaxLength = 10
        Me.txtOverrideCheckingAccountKey.Name = "txtOverrideCheckingAccountKey"
        Me.txtOverrideCheckingAccountKey.PrimaryKeyValue = CType(resources.GetObject("txtOverrideCheckingAccountKey.PrimaryKeyValue"), Object)
        Me.txtOverrideCheckingAccountKey.SasForm = Me
        Me.txtOverrideCheckingAccountKey.Size = New System.Drawing.Size(322, 24)
        Me.txtOverrideCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtOverrideCheckingAccountKey.TabIndex = 3
        Me.txtOverrideCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtOverrideCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtOverrideCheckingAccountKey.txtEntryValue"), Object)
        Me.txtOverrideCheckingAccountKey.ValidationMessageReference = Nothing
        '
        'txtToDate
        '
        Me.txtToDate.DataFieldName = NortaNix.SU.Fields.Date_To
        Me.txtToDate.DataTableName = NortaNix.SU.Tables.AP_Batch
        Me.txtToDate.DoDefault = False
        Me.txtToDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtToDate.LabelText = "To Date"
        Me.txtToDate.Location = New System.Drawing.Point(16, 63)
        Me.txtToDate.Name = "txtToDate"
        Me.txtToDate.PrimaryKeyValue = Nothing
        Me.txtToDate.RequiresAdditionalValidation = True
        Me.txtToDate.SasForm = Me
        Me.txtToDate.Size = New System.Drawing.Size(284, 23)
        Me.txtToDate.SuDataControl = Me.dcMainDataControl
        Me.txtToDate.TabIndex = 2
        Me.txtToDate.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtToDate.ValidationMessageReference = Nothing
        '
        'txtFromDate
        '
        Me.txtFromDate.DataFieldName = NortaNix.SU.Fields.Date_From
        Me.txtFromDate.DataTableName = NortaNix.SU.Tables.AP_Batch
        Me.txtFromDate.DoDefault = False
        Me.txtFromDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDate.LabelText = "From Date"
        Me.txtFromDate.Location = New System.Drawing.Point(16, 40)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.PrimaryKeyValue = Nothing
        Me.txtFromDate.RequiresAdditionalValidation = True
        Me.txtFromDate.SasForm = Me
        Me.txtFromDate.Size = New System.Drawing.Size(284, 23)
        Me.txtFromDate.SuDataControl = Me.dcMainDataControl
        Me.txtFromDate.TabIndex = 1
        Me.txtFromDate.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtFromDate.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.Batch_Description
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.AP_Batch
        Me.txtBatchDescription.DefaultText = "Select Invoices to Pay"
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(16, 18)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.PrimaryKeyValue = CType(resources.GetObject("txtBatchDescription.PrimaryKeyValue"), Object)
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(544, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'frmApInvoicesSelectBatch
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.ApSelectForPayment
        Me.BusLayer = AccountsPayable1
        Me.ClientSize = New System.Drawing.Size(572, 230)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.Batch_Description
        Me.KeyFieldName = NortaNix.SU.Fields.ID_Batch
        Me.Name = "frmApInvoicesSelectBatch"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Select_Invoices_To_Pay_Batch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Select_Invoices_To_Pay_Batch
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Select Invoices to Pay Batch Search"
        Me.ShowRepeatBar = False
        Me.Text = "Select Invoices to Pay Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtToDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFromDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOverrideCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
End Class
