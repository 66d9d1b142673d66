<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmSuBatchPost
    Inherits JalnoRen.GUI.frmSuMaint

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

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtRecurringMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkDeleteZeros As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim SasBusiness1 As JalnoRen.Business.SasBusiness = New JalnoRen.Business.SasBusiness
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuBatchPost))
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkNewBudget = New JalnoRen.SasControls.SuCheckBox
        Me.chkDeleteZeros = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtDescription = New JalnoRen.SasControls.SUEntry
        Me.chkPostToGL = New JalnoRen.SasControls.SuCheckBox
        Me.txtRecurringMonth = New JalnoRen.SasControls.SuDateEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkNewBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDeleteZeros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPostToGL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = SasBusiness1
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.chkNewBudget)
        Me.panInner.Controls.Add(Me.chkDeleteZeros)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtDescription)
        Me.panInner.Controls.Add(Me.chkPostToGL)
        Me.panInner.Controls.Add(Me.txtRecurringMonth)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(450, 163)
        Me.panInner.TabIndex = 14
        '
        'chkNewBudget
        '
        Appearance14.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkNewBudget.Appearance = Appearance14
        Me.chkNewBudget.Enabled = False
        Me.chkNewBudget.Location = New System.Drawing.Point(20, 113)
        Me.chkNewBudget.Name = "chkNewBudget"
        Me.chkNewBudget.Size = New System.Drawing.Size(139, 22)
        Me.chkNewBudget.SuDataControl = Me.dcMainDataControl
        Me.chkNewBudget.TabIndex = 5
        Me.chkNewBudget.Text = "New Budget"
        Me.chkNewBudget.Visible = False
        '
        'chkDeleteZeros
        '
        Appearance15.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkDeleteZeros.Appearance = Appearance15
        Me.chkDeleteZeros.Location = New System.Drawing.Point(20, 68)
        Me.chkDeleteZeros.Name = "chkDeleteZeros"
        Me.chkDeleteZeros.Size = New System.Drawing.Size(139, 22)
        Me.chkDeleteZeros.SuDataControl = Me.dcMainDataControl
        Me.chkDeleteZeros.TabIndex = 2
        Me.chkDeleteZeros.Text = "Delete Zero Entries"
        Me.chkDeleteZeros.Visible = False
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.BatchMonth
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.RecurringMonthEdit
        Me.txtMonth.Enabled = False
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(20, 45)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.PrimaryKeyValue = CType(resources.GetObject("txtMonth.PrimaryKeyValue"), Object)
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.SearchPerform = False
        Me.txtMonth.Size = New System.Drawing.Size(232, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtMonth.TextBoxReadOnly = True
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtDescription.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtDescription.Enabled = False
        Me.txtDescription.IDColumn = True
        Me.txtDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDescription.LabelText = "Batch Description"
        Me.txtDescription.Location = New System.Drawing.Point(20, 23)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.PrimaryKeyValue = CType(resources.GetObject("txtDescription.PrimaryKeyValue"), Object)
        Me.txtDescription.Required = True
        Me.txtDescription.SasForm = Me
        Me.txtDescription.SearchImage = JalnoRen.SasControls.SearchImages.NoSearch
        Me.txtDescription.SearchPerform = False
        Me.txtDescription.Size = New System.Drawing.Size(424, 22)
        Me.txtDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDescription.TextBoxReadOnly = True
        Me.txtDescription.ValidationMessageReference = Nothing
        '
        'chkPostToGL
        '
        Appearance16.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPostToGL.Appearance = Appearance16
        Me.chkPostToGL.Editable = False
        Me.chkPostToGL.Location = New System.Drawing.Point(20, 68)
        Me.chkPostToGL.Name = "chkPostToGL"
        Me.chkPostToGL.Size = New System.Drawing.Size(139, 22)
        Me.chkPostToGL.SuDataControl = Me.dcMainDataControl
        Me.chkPostToGL.TabIndex = 4
        Me.chkPostToGL.Text = "Post to General Ledger"
        Me.chkPostToGL.Visible = False
        '
        'txtRecurringMonth
        '
        Me.txtRecurringMonth.DataFieldName = NortaNix.SU.Fields.RecurringMonth
        Me.txtRecurringMonth.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtRecurringMonth.EditType = JalnoRen.SasControls.EditTypes.RecurringMonthEdit
        Me.txtRecurringMonth.IgnoreAddNew = True
        Me.txtRecurringMonth.IgnoreEdit = True
        Me.txtRecurringMonth.IgnoreSave = True
        Me.txtRecurringMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRecurringMonth.LabelText = "New Processing Month"
        Me.txtRecurringMonth.Location = New System.Drawing.Point(20, 90)
        Me.txtRecurringMonth.Name = "txtRecurringMonth"
        Me.txtRecurringMonth.PrimaryKeyValue = CType(resources.GetObject("txtRecurringMonth.PrimaryKeyValue"), Object)
        Me.txtRecurringMonth.RequiresAdditionalValidation = True
        Me.txtRecurringMonth.SasForm = Me
        Me.txtRecurringMonth.SearchPerform = False
        Me.txtRecurringMonth.Size = New System.Drawing.Size(248, 23)
        Me.txtRecurringMonth.SuDataControl = Me.dcMainDataControl
        Me.txtRecurringMonth.TabIndex = 3
        Me.txtRecurringMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtRecurringMonth.ValidationMessageReference = Nothing
        Me.txtRecurringMonth.Visible = False
        '
        'frmSuBatchPost
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = SasBusiness1
        Me.ClientSize = New System.Drawing.Size(450, 233)
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.pkey
        Me.Name = "frmSuBatchPost"
        Me.ShowRepeatBar = False
        Me.Text = "Post Entries"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkNewBudget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDeleteZeros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPostToGL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkPostToGL As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkNewBudget As JalnoRen.SasControls.SuCheckBox

End Class
