<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsNDPERS
    Inherits JalnoRen.GUI.frmPrStateReports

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsNDPERS))
        Me.txtDefaultPlan = New JalnoRen.SasControls.SuComboEntry
        Me.txtPlan = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtDistrictNumber = New JalnoRen.SasControls.SUEntry
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDeducts
        '
        Me.grdDeducts.AllowUserPinning = True
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtDefaultPlan)
        Me.panInner.Controls.Add(Me.txtPlan)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        Me.panInner.Controls.Add(Me.txtDistrictNumber)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
        '
        'txtDefaultPlan
        '
        Me.txtDefaultPlan.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDefaultPlan.DataFieldName = NortaNix.SU.Fields.PRSTTERM_PR_STT_TERM_DEFAULT_POPLETTER_CODE
        Me.txtDefaultPlan.DataTableName = NortaNix.SU.Tables.PR_STT_TERM
        Me.txtDefaultPlan.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultPlan.LabelText = "Default"
        Me.txtDefaultPlan.Location = New System.Drawing.Point(433, 63)
        Me.txtDefaultPlan.MaxLength = 4
        Me.txtDefaultPlan.Name = "txtDefaultPlan"
        Me.txtDefaultPlan.SasForm = Me
        Me.txtDefaultPlan.Size = New System.Drawing.Size(147, 24)
        Me.txtDefaultPlan.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultPlan.TabIndex = 9
        Me.txtDefaultPlan.TextBoxLocation = New System.Drawing.Point(60, 0)
        Me.txtDefaultPlan.txtEntryValue = CType(resources.GetObject("txtDefaultPlan.txtEntryValue"), Object)
        '
        'txtPlan
        '
        Me.txtPlan.DataFieldName = NortaNix.SU.Fields.PRSTTCL_PR_STT_TAX_CLASS_POPLETTER_CODE
        Me.txtPlan.DataTableName = NortaNix.SU.Tables.PR_STT_TERM
        Me.txtPlan.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlan.LabelText = "Plan"
        Me.txtPlan.Location = New System.Drawing.Point(25, 63)
        Me.txtPlan.Name = "txtPlan"
        Me.txtPlan.SasForm = Me
        Me.txtPlan.SearchAddButton = False
        Me.txtPlan.SearchEditButton = False
        Me.txtPlan.Size = New System.Drawing.Size(408, 24)
        Me.txtPlan.SuDataControl = Me.dcMainDataControl
        Me.txtPlan.TabIndex = 8
        Me.txtPlan.Tag = "EmplRef"
        Me.txtPlan.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPlan.txtEntryValue = CType(resources.GetObject("txtPlan.txtEntryValue"), Object)
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.PRRPT_TERM_ENDING_MONTH
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.PR_STT_TERM
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(25, 17)
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 6
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtDistrictNumber
        '
        Me.txtDistrictNumber.DataFieldName = NortaNix.SU.Fields.PRCMP_CO_ORG_CODE_ID
        Me.txtDistrictNumber.DataTableName = NortaNix.SU.Tables.PR_STT_TERM
        Me.txtDistrictNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrictNumber.LabelText = "ORG Code ID"
        Me.txtDistrictNumber.Location = New System.Drawing.Point(25, 41)
        Me.txtDistrictNumber.MaxLength = 6
        Me.txtDistrictNumber.Name = "txtDistrictNumber"
        Me.txtDistrictNumber.Required = True
        Me.txtDistrictNumber.SasForm = Me
        Me.txtDistrictNumber.SearchImage = JalnoRen.SasControls.SearchImages.Company
        Me.txtDistrictNumber.Size = New System.Drawing.Size(233, 22)
        Me.txtDistrictNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDistrictNumber.TabIndex = 7
        Me.txtDistrictNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'frmPrStateReportsNDPERS
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsNDPERS"
        Me.Text = "North Dakota Public Employees Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDefaultPlan As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPlan As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDistrictNumber As JalnoRen.SasControls.SUEntry
End Class
