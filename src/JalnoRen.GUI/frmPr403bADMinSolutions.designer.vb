<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bADMinSolutions
  Inherits frmPr403b

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bADMinSolutions))
    Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Me.txtStatusDate = New JalnoRen.SasControls.SuComboEntry
    Me.txtSubType = New JalnoRen.SasControls.SuComboEntry
    Me.txtEmail = New JalnoRen.SasControls.SuComboEntry
    Me.chkPretax = New JalnoRen.SasControls.SuCheckBox
    Me.chkRoth = New JalnoRen.SasControls.SuCheckBox
    Me.chkEmployer = New JalnoRen.SasControls.SuCheckBox
    Me.splReportOptions.Panel2.SuspendLayout()
    Me.splReportOptions.SuspendLayout()
    CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkPretax, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkRoth, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'splReportOptions.Panel2
    '
    Me.splReportOptions.Panel2.Controls.Add(Me.chkEmployer)
    Me.splReportOptions.Panel2.Controls.Add(Me.chkRoth)
    Me.splReportOptions.Panel2.Controls.Add(Me.chkPretax)
    Me.splReportOptions.Panel2.Controls.Add(Me.txtEmail)
    Me.splReportOptions.Panel2.Controls.Add(Me.txtStatusDate)
    Me.splReportOptions.Panel2.Controls.Add(Me.txtSubType)
    Me.splReportOptions.SplitterDistance = 370
    '
    'grdDeducts
    '
    Me.grdDeducts.AllowUserPinning = True
    Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
    '
    'grdContributions
    '
    Me.grdContributions.AllowUserPinning = True
    Me.grdContributions.Size = New System.Drawing.Size(780, 518)
    '
    'grdPrBatches
    '
    Me.grdPrBatches.DisplayLayout.ForceSerialization = True
    Me.grdPrBatches.Size = New System.Drawing.Size(363, 309)
    '
    'txtStatusDate
    '
    Me.txtStatusDate.DataFieldName = NortaNix.SU.Fields.EmplDate
    Me.txtStatusDate.DataTableName = NortaNix.SU.Tables.tlbBatchHistory
    Me.txtStatusDate.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtStatusDate.LabelText = "Employment Status Date"
    Me.txtStatusDate.Location = New System.Drawing.Point(14, 42)
    Me.txtStatusDate.Name = "txtStatusDate"
    Me.txtStatusDate.SasForm = Me
    Me.txtStatusDate.SearchAddButton = False
    Me.txtStatusDate.SearchEditButton = False
    Me.txtStatusDate.Size = New System.Drawing.Size(386, 24)
    Me.txtStatusDate.SuDataControl = Me.dcMainDataControl
    Me.txtStatusDate.TabIndex = 2
    Me.txtStatusDate.Tag = "EmplDate"
    Me.txtStatusDate.TextBoxLocation = New System.Drawing.Point(145, 0)
    Me.txtStatusDate.txtEntryValue = CType(resources.GetObject("txtStatusDate.txtEntryValue"), Object)
    '
    'txtSubType
    '
    Me.txtSubType.DataFieldName = NortaNix.SU.Fields.EmplRef
    Me.txtSubType.DataTableName = NortaNix.SU.Tables.tlbBatchHistory
    Me.txtSubType.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSubType.LabelText = "Employment Sub Type"
    Me.txtSubType.Location = New System.Drawing.Point(14, 18)
    Me.txtSubType.Name = "txtSubType"
    Me.txtSubType.SasForm = Me
    Me.txtSubType.SearchAddButton = False
    Me.txtSubType.SearchEditButton = False
    Me.txtSubType.Size = New System.Drawing.Size(386, 24)
    Me.txtSubType.SuDataControl = Me.dcMainDataControl
    Me.txtSubType.TabIndex = 1
    Me.txtSubType.Tag = "EmplRef"
    Me.txtSubType.TextBoxLocation = New System.Drawing.Point(145, 0)
    Me.txtSubType.txtEntryValue = CType(resources.GetObject("txtSubType.txtEntryValue"), Object)
    '
    'txtEmail
    '
    Me.txtEmail.DataFieldName = NortaNix.SU.Fields.Text2
    Me.txtEmail.DataTableName = NortaNix.SU.Tables.tlbBatchHistory
    Me.txtEmail.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtEmail.LabelText = "Email Address"
    Me.txtEmail.Location = New System.Drawing.Point(14, 66)
    Me.txtEmail.Name = "txtEmail"
    Me.txtEmail.SasForm = Me
    Me.txtEmail.SearchAddButton = False
    Me.txtEmail.SearchEditButton = False
    Me.txtEmail.Size = New System.Drawing.Size(386, 24)
    Me.txtEmail.SuDataControl = Me.dcMainDataControl
    Me.txtEmail.TabIndex = 4
    Me.txtEmail.Tag = "EmailField"
    Me.txtEmail.TextBoxLocation = New System.Drawing.Point(145, 0)
    Me.txtEmail.txtEntryValue = CType(resources.GetObject("txtEmail.txtEntryValue"), Object)
    '
    'chkPretax
    '
    Appearance16.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Me.chkPretax.Appearance = Appearance16
    Me.chkPretax.DataFieldName = NortaNix.SU.Fields.Type401k
    Me.chkPretax.DataTableName = NortaNix.SU.Tables.tlbBatchHistory
    Me.chkPretax.Location = New System.Drawing.Point(14, 90)
    Me.chkPretax.Name = "chkPretax"
    Me.chkPretax.Size = New System.Drawing.Size(159, 22)
    Me.chkPretax.SuDataControl = Me.dcMainDataControl
    Me.chkPretax.TabIndex = 5
    Me.chkPretax.Text = "Include Pretax Amounts"
    '
    'chkRoth
    '
    Appearance17.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Me.chkRoth.Appearance = Appearance17
    Me.chkRoth.DataFieldName = NortaNix.SU.Fields.TypeRoth
    Me.chkRoth.DataTableName = NortaNix.SU.Tables.tlbBatchHistory
    Me.chkRoth.Location = New System.Drawing.Point(14, 112)
    Me.chkRoth.Name = "chkRoth"
    Me.chkRoth.Size = New System.Drawing.Size(159, 22)
    Me.chkRoth.SuDataControl = Me.dcMainDataControl
    Me.chkRoth.TabIndex = 6
    Me.chkRoth.Text = "Include Roth Amounts"
    '
    'chkEmployer
    '
    Appearance18.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Me.chkEmployer.Appearance = Appearance18
    Me.chkEmployer.DataFieldName = NortaNix.SU.Fields.TypeNotApply
    Me.chkEmployer.DataTableName = NortaNix.SU.Tables.tlbBatchHistory
    Me.chkEmployer.Location = New System.Drawing.Point(14, 134)
    Me.chkEmployer.Name = "chkEmployer"
    Me.chkEmployer.Size = New System.Drawing.Size(159, 22)
    Me.chkEmployer.SuDataControl = Me.dcMainDataControl
    Me.chkEmployer.TabIndex = 7
    Me.chkEmployer.Text = "Include Employer Match"
    '
    'frmPr403bADMinSolutions
    '
    Me.ClientSize = New System.Drawing.Size(784, 564)
    Me.Name = "frmPr403bADMinSolutions"
    Me.OverrideHelpTopic = "403b_Reporting_-_ADMin_Solutions.htm"
    Me.Text = "403b Reporting - ADMin Solutions"
    Me.splReportOptions.Panel2.ResumeLayout(False)
    Me.splReportOptions.ResumeLayout(False)
    CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkPretax, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkRoth, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkEmployer, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents txtStatusDate As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents txtSubType As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents txtEmail As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents chkPretax As JalnoRen.SasControls.SuCheckBox
  Friend WithEvents chkEmployer As JalnoRen.SasControls.SuCheckBox
  Friend WithEvents chkRoth As JalnoRen.SasControls.SuCheckBox
End Class
