<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bDrabeTra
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bDrabeTra))
        Me.txtGroupNum = New JalnoRen.SasControls.SUEntry()
        Me.txtRunDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtEffectiveDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtDefaultModeType = New JalnoRen.SasControls.SuComboEntry()
        Me.txtModeType = New JalnoRen.SasControls.SuComboEntry()
        Me.txtPlanType = New JalnoRen.SasControls.SUEntry()
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPlanType)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtModeType)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtDefaultModeType)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtRunDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtEffectiveDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtGroupNum)
        '
        'grdDeducts
        '
        Me.grdDeducts.AllowUserPinning = true
        Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
        '
        'grdContributions
        '
        Me.grdContributions.AllowUserPinning = true
        Me.grdContributions.Size = New System.Drawing.Size(780, 518)
        '
        'grdPrBatches
        '
        Me.grdPrBatches.DisplayLayout.ForceSerialization = true
        '
        'txtGroupNum
        '
        Me.txtGroupNum.DataFieldName = NortaNix.SU.Fields.Deduc_GroupNum
        Me.txtGroupNum.DataTableName = NortaNix.SU.Tables.DeductionTypeCodes
        Me.txtGroupNum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGroupNum.LabelText = "Group Number"
        Me.txtGroupNum.Location = New System.Drawing.Point(29, 20)
        Me.txtGroupNum.MaxLength = 6
        Me.txtGroupNum.Name = "txtGroupNum"
        Me.txtGroupNum.Required = true
        Me.txtGroupNum.SasForm = Me
        Me.txtGroupNum.SearchImage = JalnoRen.SasControls.SearchImages.Preview
        Me.txtGroupNum.Size = New System.Drawing.Size(189, 22)
        Me.txtGroupNum.SuDataControl = Me.dcMainDataControl
        Me.txtGroupNum.TabIndex = 0
        Me.txtGroupNum.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtRunDate
        '
        Me.txtRunDate.IgnoreAddNew = true
        Me.txtRunDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRunDate.LabelText = "File Creation Date"
        Me.txtRunDate.Location = New System.Drawing.Point(29, 64)
        Me.txtRunDate.Name = "txtRunDate"
        Me.txtRunDate.OverrideHelpTopic = "CSH-403b_Reporting_From_Date_Field.htm"
        Me.txtRunDate.Required = true
        Me.txtRunDate.SasForm = Me
        Me.txtRunDate.Size = New System.Drawing.Size(225, 23)
        Me.txtRunDate.TabIndex = 2
        Me.txtRunDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtEffectiveDate
        '
        Me.txtEffectiveDate.IgnoreAddNew = true
        Me.txtEffectiveDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEffectiveDate.LabelText = "Effective Date"
        Me.txtEffectiveDate.Location = New System.Drawing.Point(29, 87)
        Me.txtEffectiveDate.Name = "txtEffectiveDate"
        Me.txtEffectiveDate.OverrideHelpTopic = "CSH-403b_Reporting_To_Date_Field.htm"
        Me.txtEffectiveDate.Required = true
        Me.txtEffectiveDate.RequiresAdditionalValidation = true
        Me.txtEffectiveDate.SasForm = Me
        Me.txtEffectiveDate.Size = New System.Drawing.Size(225, 23)
        Me.txtEffectiveDate.TabIndex = 3
        Me.txtEffectiveDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtDefaultModeType
        '
        Me.txtDefaultModeType.DataFieldName = NortaNix.SU.Fields.Deduc_DefaultModeType
        Me.txtDefaultModeType.DataTableName = NortaNix.SU.Tables.DeductionTypeCodes
        Me.txtDefaultModeType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultModeType.LabelText = "Default Mode Type"
        Me.txtDefaultModeType.Location = New System.Drawing.Point(29, 110)
        Me.txtDefaultModeType.Name = "txtDefaultModeType"
        Me.txtDefaultModeType.Required = true
        Me.txtDefaultModeType.SasForm = Me
        Me.txtDefaultModeType.SearchAddButton = false
        Me.txtDefaultModeType.SearchEditButton = false
        Me.txtDefaultModeType.Size = New System.Drawing.Size(245, 24)
        Me.txtDefaultModeType.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultModeType.TabIndex = 4
        Me.txtDefaultModeType.Tag = ""
        Me.txtDefaultModeType.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDefaultModeType.txtEntryValue = CType(resources.GetObject("txtDefaultModeType.txtEntryValue"),Object)
        '
        'txtModeType
        '
        Me.txtModeType.DataFieldName = NortaNix.SU.Fields.EmckypaIM_ModeType
        Me.txtModeType.DataTableName = NortaNix.SU.Tables.DeductionTypeCodes
        Me.txtModeType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtModeType.LabelText = "Mode Type"
        Me.txtModeType.Location = New System.Drawing.Point(29, 134)
        Me.txtModeType.Name = "txtModeType"
        Me.txtModeType.SasForm = Me
        Me.txtModeType.SearchAddButton = false
        Me.txtModeType.SearchEditButton = false
        Me.txtModeType.Size = New System.Drawing.Size(346, 24)
        Me.txtModeType.SuDataControl = Me.dcMainDataControl
        Me.txtModeType.TabIndex = 5
        Me.txtModeType.Tag = "EmplRef"
        Me.txtModeType.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtModeType.txtEntryValue = CType(resources.GetObject("txtModeType.txtEntryValue"),Object)
        '
        'txtPlanType
        '
        Me.txtPlanType.DataFieldName = NortaNix.SU.Fields.Deduc_PlanType
        Me.txtPlanType.DataTableName = NortaNix.SU.Tables.DeductionTypeCodes
        Me.txtPlanType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanType.LabelText = "Plan Type"
        Me.txtPlanType.Location = New System.Drawing.Point(29, 42)
        Me.txtPlanType.MaxLength = 10
        Me.txtPlanType.Name = "txtPlanType"
        Me.txtPlanType.Required = true
        Me.txtPlanType.SasForm = Me
        Me.txtPlanType.SearchImage = JalnoRen.SasControls.SearchImages.Preview
        Me.txtPlanType.Size = New System.Drawing.Size(200, 22)
        Me.txtPlanType.SuDataControl = Me.dcMainDataControl
        Me.txtPlanType.TabIndex = 1
        Me.txtPlanType.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'frmPr403bDrabeTra
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPr403bDrabeTra"
        Me.OverrideHelpTopic = "403b_Reporting_-_DrabeTra.htm"
        Me.Text = "403b Reporting - DrabeTra"
        Me.splReportOptions.Panel2.ResumeLayout(false)
        Me.splReportOptions.ResumeLayout(false)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents txtGroupNum As SasControls.SUEntry
    Friend WithEvents txtRunDate As SasControls.SuDateEntry
    Friend WithEvents txtEffectiveDate As SasControls.SuDateEntry
    Friend WithEvents txtModeType As SasControls.SuComboEntry
    Friend WithEvents txtDefaultModeType As SasControls.SuComboEntry
    Friend WithEvents txtPlanType As SasControls.SUEntry
End Class
