<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrBatches
    Inherits JalnoRen.GUI.frmHrMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrBatches))
            Dim UltraCheckEditor1_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
            Me.panInner = New System.Windows.Forms.Panel
            Me.chkRecurring = New JalnoRen.SasControls.SuCheckBox
            Me.txtLastDateWorked = New JalnoRen.SasControls.SuDateEntry
            Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
            Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
            Me.panInner.SuspendLayout()
            CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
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
            Me.panInner.Controls.Add(Me.chkRecurring)
            Me.panInner.Controls.Add(Me.txtLastDateWorked)
            Me.panInner.Controls.Add(Me.txtFiscalYearEnd)
            Me.panInner.Controls.Add(Me.txtBatchDescription)
            Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
            Me.panInner.Location = New System.Drawing.Point(0, 44)
            Me.panInner.Name = "panInner"
            Me.panInner.Size = New System.Drawing.Size(536, 149)
            Me.panInner.TabIndex = 0
            '
            'chkRecurring
            '
            UltraCheckEditor1_Appearance.ForeColorDisabled = System.Drawing.SystemColors.WindowText
            UltraCheckEditor1_Appearance.TextHAlignAsString = "Left"
            UltraCheckEditor1_Appearance.TextVAlignAsString = "Middle"
            Me.chkRecurring.Appearance = UltraCheckEditor1_Appearance
            Me.chkRecurring.DataFieldName = NortaNix.SU.Fields.RegularLabor
            Me.chkRecurring.DataTableName = NortaNix.SU.Tables.Batches
            Me.chkRecurring.Location = New System.Drawing.Point(20, 85)
            Me.chkRecurring.Name = "chkRecurring"
            Me.chkRecurring.Size = New System.Drawing.Size(120, 20)
            Me.chkRecurring.SuDataControl = Me.dcMainDataControl
            Me.chkRecurring.TabIndex = 3
            Me.chkRecurring.Text = "Recurring Entry"
            Me.chkRecurring.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'txtLastDateWorked
            '
            Me.txtLastDateWorked.DataFieldName = NortaNix.SU.Fields.LastIssueDate
            Me.txtLastDateWorked.DataTableName = NortaNix.SU.Tables.Batches
            Me.txtLastDateWorked.LabelLocation = New System.Drawing.Point(0, 0)
            Me.txtLastDateWorked.LabelText = "Last Worked Date"
            Me.txtLastDateWorked.Location = New System.Drawing.Point(20, 63)
            Me.txtLastDateWorked.Name = "txtLastDateWorked"
            Me.txtLastDateWorked.Required = True
            Me.txtLastDateWorked.SasForm = Me
            Me.txtLastDateWorked.Size = New System.Drawing.Size(213, 23)
            Me.txtLastDateWorked.SuDataControl = Me.dcMainDataControl
            Me.txtLastDateWorked.TabIndex = 2
            Me.txtLastDateWorked.TextBoxLocation = New System.Drawing.Point(105, 0)
            Me.txtLastDateWorked.ValidationMessageReference = Nothing
            '
            'txtFiscalYearEnd
            '
            Me.txtFiscalYearEnd.AllowComma = False
            Me.txtFiscalYearEnd.AllowDecimals = False
            Me.txtFiscalYearEnd.AllowNegatives = False
            Me.txtFiscalYearEnd.AllowZeros = False
            Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.BatchAttempts
            Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.Batches
            Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.NumDecimal
            Me.txtFiscalYearEnd.Incrementable = True
            Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
            Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
            Me.txtFiscalYearEnd.Location = New System.Drawing.Point(20, 41)
            Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
            Me.txtFiscalYearEnd.MaxLength = 4
            Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
            Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
            Me.txtFiscalYearEnd.Required = True
            Me.txtFiscalYearEnd.SasForm = Me
            Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.HistoryMagnify
            Me.txtFiscalYearEnd.Size = New System.Drawing.Size(185, 22)
            Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
            Me.txtFiscalYearEnd.TabIndex = 1
            Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(105, 0)
            Me.txtFiscalYearEnd.ValidationMessageReference = Nothing
            '
            'txtBatchDescription
            '
            Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.LastName
            Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Batches
            Me.txtBatchDescription.DefaultText = "Sick Bank Entries"
            Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
            Me.txtBatchDescription.LabelText = "Batch Description"
            Me.txtBatchDescription.Location = New System.Drawing.Point(20, 19)
            Me.txtBatchDescription.MaxLength = 50
            Me.txtBatchDescription.Name = "txtBatchDescription"
            Me.txtBatchDescription.SasForm = Me
            Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.AddNew16px
            Me.txtBatchDescription.SearchPerform = False
            Me.txtBatchDescription.Size = New System.Drawing.Size(469, 22)
            Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
            Me.txtBatchDescription.TabIndex = 0
            Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
            Me.txtBatchDescription.ValidationMessageReference = Nothing
            '
            'frmHrBatches
            '
            Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.PayPeriodEntries
            Me.ClientSize = New System.Drawing.Size(536, 241)
            Me.Controls.Add(Me.panInner)
            Me.DescriptionFieldName = NortaNix.SU.Fields.LastName
            Me.HelpPrefix = "SAS"
            Me.KeyFieldName = NortaNix.SU.Fields.BatchID
            Me.Name = "frmHrBatches"
            Me.OverrideHelpFormText = "Batch_Options"
            Me.OverrideHelpTopic = "Batch_Options.htm"
            Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PayPeriodBatches
            Me.ProcedureSelect = NortaNix.SU.Procedures.Select.PayPeriodBatches
            Me.SearchAddIfEmpty = True
            Me.SearchCaption = "Select the Pay Period Entries batch to post these entries into."
            Me.ShowRepeatBar = False
            Me.Text = "Pay Period Entry Batch"
            Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
            Me.Controls.SetChildIndex(Me.panInner, 0)
            Me.panInner.ResumeLayout(False)
            CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents panInner As System.Windows.Forms.Panel
        Friend WithEvents chkRecurring As JalnoRen.SasControls.SuCheckBox
        Friend WithEvents txtLastDateWorked As JalnoRen.SasControls.SuDateEntry
        Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
        Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    End Class
