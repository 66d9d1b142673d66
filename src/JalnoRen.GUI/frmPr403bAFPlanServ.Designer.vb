<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bAFPlanServ
    Inherits frmPr403b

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bAFPlanServ))
		Me.txtPlanNumber = New JalnoRen.SasControls.SUEntry
		Me.txtEmail = New JalnoRen.SasControls.SuComboEntry
		Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry
		Me.splReportOptions.Panel2.SuspendLayout()
		Me.splReportOptions.SuspendLayout()
		CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'splReportOptions.Panel2
		'
		Me.splReportOptions.Panel2.Controls.Add(Me.txtFiscalYearEnd)
		Me.splReportOptions.Panel2.Controls.Add(Me.txtEmail)
		Me.splReportOptions.Panel2.Controls.Add(Me.txtPlanNumber)
		Me.splReportOptions.Size = New System.Drawing.Size(789, 468)
		Me.splReportOptions.SplitterDistance = 384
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
		Me.grdPrBatches.Size = New System.Drawing.Size(372, 353)
		'
		'txtPlanNumber
		'
		Me.txtPlanNumber.DataFieldName = NortaNix.SU.Fields.PlanNumber
		Me.txtPlanNumber.DataTableName = NortaNix.SU.Tables.Pr403bPlan
		Me.txtPlanNumber.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtPlanNumber.LabelText = "Plan Number"
		Me.txtPlanNumber.Location = New System.Drawing.Point(13, 19)
		Me.txtPlanNumber.MaxLength = 50
		Me.txtPlanNumber.Name = "txtPlanNumber"
		Me.txtPlanNumber.Required = True
		Me.txtPlanNumber.SasForm = Me
		Me.txtPlanNumber.SearchImage = JalnoRen.SasControls.SearchImages.ApplicationSetting
		Me.txtPlanNumber.Size = New System.Drawing.Size(379, 22)
		Me.txtPlanNumber.SuDataControl = Me.dcMainDataControl
		Me.txtPlanNumber.TabIndex = 0
		Me.txtPlanNumber.TextBoxLocation = New System.Drawing.Point(90, 0)
		'
		'txtEmail
		'
		Me.txtEmail.DataFieldName = NortaNix.SU.Fields.EmailType
		Me.txtEmail.DataTableName = NortaNix.SU.Tables.Pr403bPlan
		Me.txtEmail.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtEmail.LabelText = "Email Address"
		Me.txtEmail.Location = New System.Drawing.Point(13, 41)
		Me.txtEmail.Name = "txtEmail"
		Me.txtEmail.SasForm = Me
		Me.txtEmail.SearchAddButton = False
		Me.txtEmail.SearchEditButton = False
		Me.txtEmail.Size = New System.Drawing.Size(341, 24)
		Me.txtEmail.SuDataControl = Me.dcMainDataControl
		Me.txtEmail.TabIndex = 1
		Me.txtEmail.Tag = "EmailField"
		Me.txtEmail.TextBoxLocation = New System.Drawing.Point(90, 0)
		Me.txtEmail.txtEntryValue = CType(resources.GetObject("txtEmail.txtEntryValue"), Object)
		'
		'txtFiscalYearEnd
		'
		Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.FiscalYearEnd
		Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.Pr403bPlanYear
		Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
		Me.txtFiscalYearEnd.Location = New System.Drawing.Point(13, 65)
		Me.txtFiscalYearEnd.MaxLength = 4
		Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
		Me.txtFiscalYearEnd.Required = True
		Me.txtFiscalYearEnd.SasForm = Me
		Me.txtFiscalYearEnd.SearchAddButton = False
		Me.txtFiscalYearEnd.SearchEditButton = False
		Me.txtFiscalYearEnd.Size = New System.Drawing.Size(172, 24)
		Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
		Me.txtFiscalYearEnd.TabIndex = 2
		Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(90, 0)
		Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
		'
		'frmPr403bAFPlanServ
		'
		Me.ClientSize = New System.Drawing.Size(793, 564)
		Me.Name = "frmPr403bAFPlanServ"
		Me.OverrideHelpTopic = "403b_Reporting_-_AFPlanServ.htm"
		Me.Text = "403b Reporting - AFPlanServ"
		Me.splReportOptions.Panel2.ResumeLayout(False)
		Me.splReportOptions.ResumeLayout(False)
		CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents txtPlanNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmail As JalnoRen.SasControls.SuComboEntry
	Private WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
End Class
