<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bASP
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bASP))
        Me.txtSortGroup = New JalnoRen.SasControls.SuComboEntry()
        Me.txtPartTime = New JalnoRen.SasControls.SuComboEntry()
        Me.txtUnionMember = New JalnoRen.SasControls.SuComboEntry()
        Me.txtEmail = New JalnoRen.SasControls.SuComboEntry()
        Me.chkHours = New JalnoRen.SasControls.SuCheckBox()
        Me.txtEnrolled = New JalnoRen.SasControls.SuComboEntry()
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions
        '
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txtEnrolled)
        Me.splReportOptions.Panel2.Controls.Add(Me.chkHours)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtEmail)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtUnionMember)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPartTime)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtSortGroup)
        Me.splReportOptions.Size = New System.Drawing.Size(906, 468)
        Me.splReportOptions.SplitterDistance = 387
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
        Me.grdPrBatches.Size = New System.Drawing.Size(378, 403)
        '
        'txtSortGroup
        '
        Me.txtSortGroup.DataFieldName = NortaNix.SU.Fields.TPERN_DIVISNCODE_VC25
        Me.txtSortGroup.DataTableName = NortaNix.SU.Tables.TPERN
        Me.txtSortGroup.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSortGroup.LabelText = "Division Code"
        Me.txtSortGroup.Location = New System.Drawing.Point(21, 18)
        Me.txtSortGroup.Name = "txtSortGroup"
        Me.txtSortGroup.SasForm = Me
        Me.txtSortGroup.SearchAddButton = False
        Me.txtSortGroup.SearchEditButton = False
        Me.txtSortGroup.Size = New System.Drawing.Size(346, 24)
        Me.txtSortGroup.SuDataControl = Me.dcMainDataControl
        Me.txtSortGroup.TabIndex = 0
        Me.txtSortGroup.Tag = "EmplSorts"
        Me.txtSortGroup.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtSortGroup.txtEntryValue = CType(resources.GetObject("txtSortGroup.txtEntryValue"), Object)
        '
        'txtPartTime
        '
        Me.txtPartTime.DataFieldName = NortaNix.SU.Fields.TPERN_PARTTIME_I2
        Me.txtPartTime.DataTableName = NortaNix.SU.Tables.TPERN
        Me.txtPartTime.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPartTime.LabelText = "Part Time"
        Me.txtPartTime.Location = New System.Drawing.Point(21, 42)
        Me.txtPartTime.Name = "txtPartTime"
        Me.txtPartTime.SasForm = Me
        Me.txtPartTime.SearchAddButton = False
        Me.txtPartTime.SearchEditButton = False
        Me.txtPartTime.Size = New System.Drawing.Size(346, 24)
        Me.txtPartTime.SuDataControl = Me.dcMainDataControl
        Me.txtPartTime.TabIndex = 2
        Me.txtPartTime.Tag = "EmplRef"
        Me.txtPartTime.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPartTime.txtEntryValue = CType(resources.GetObject("txtPartTime.txtEntryValue"), Object)
        '
        'txtUnionMember
        '
        Me.txtUnionMember.DataFieldName = NortaNix.SU.Fields.TPERN_UNIONMMBR_I2
        Me.txtUnionMember.DataTableName = NortaNix.SU.Tables.TPERN
        Me.txtUnionMember.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUnionMember.LabelText = "Union Member"
        Me.txtUnionMember.Location = New System.Drawing.Point(21, 66)
        Me.txtUnionMember.Name = "txtUnionMember"
        Me.txtUnionMember.SasForm = Me
        Me.txtUnionMember.SearchAddButton = False
        Me.txtUnionMember.SearchEditButton = False
        Me.txtUnionMember.Size = New System.Drawing.Size(346, 24)
        Me.txtUnionMember.SuDataControl = Me.dcMainDataControl
        Me.txtUnionMember.TabIndex = 5
        Me.txtUnionMember.Tag = "EmplRef"
        Me.txtUnionMember.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtUnionMember.txtEntryValue = CType(resources.GetObject("txtUnionMember.txtEntryValue"), Object)
        '
        'txtEmail
        '
        Me.txtEmail.DataFieldName = NortaNix.SU.Fields.TPERN_TEXT2_VC100
        Me.txtEmail.DataTableName = NortaNix.SU.Tables.TPERN
        Me.txtEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmail.LabelText = "Email Address"
        Me.txtEmail.Location = New System.Drawing.Point(21, 114)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.SasForm = Me
        Me.txtEmail.SearchAddButton = False
        Me.txtEmail.SearchEditButton = False
        Me.txtEmail.Size = New System.Drawing.Size(346, 24)
        Me.txtEmail.SuDataControl = Me.dcMainDataControl
        Me.txtEmail.TabIndex = 7
        Me.txtEmail.Tag = "EmailField"
        Me.txtEmail.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtEmail.txtEntryValue = CType(resources.GetObject("txtEmail.txtEntryValue"), Object)
        '
        'chkHours
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkHours.Appearance = Appearance1
        Me.chkHours.DataFieldName = NortaNix.SU.Fields.TPERN_HOURSWORKD_I2
        Me.chkHours.DataTableName = NortaNix.SU.Tables.TPERN
        Me.chkHours.Location = New System.Drawing.Point(21, 138)
        Me.chkHours.Name = "chkHours"
        Me.chkHours.Size = New System.Drawing.Size(118, 26)
        Me.chkHours.SuDataControl = Me.dcMainDataControl
        Me.chkHours.TabIndex = 8
        Me.chkHours.Text = "Include Hours Worked"
        '
        'txtEnrolled
        '
        Me.txtEnrolled.DataFieldName = NortaNix.SU.Fields.TPERN_POS_IV4
        Me.txtEnrolled.DataTableName = NortaNix.SU.Tables.TPERN
        Me.txtEnrolled.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEnrolled.LabelText = "Enrolled"
        Me.txtEnrolled.Location = New System.Drawing.Point(21, 90)
        Me.txtEnrolled.Name = "txtEnrolled"
        Me.txtEnrolled.SasForm = Me
        Me.txtEnrolled.SearchAddButton = False
        Me.txtEnrolled.SearchEditButton = False
        Me.txtEnrolled.Size = New System.Drawing.Size(346, 24)
        Me.txtEnrolled.SuDataControl = Me.dcMainDataControl
        Me.txtEnrolled.TabIndex = 6
        Me.txtEnrolled.Tag = "EmplRef"
        Me.txtEnrolled.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtEnrolled.txtEntryValue = CType(resources.GetObject("txtEnrolled.txtEntryValue"), Object)
        '
        'frmPr403bASP
        '
        Me.ClientSize = New System.Drawing.Size(910, 564)
        Me.Name = "frmPr403bASP"
        Me.OverrideHelpFormText = "403b_Reporting_-_403b_ASP"
        Me.OverrideHelpTopic = "403b_Reporting_-_403b_ASP.htm"
        Me.Text = "403b Reporting - 403b ASP"
        Me.splReportOptions.Panel2.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSortGroup As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtUnionMember As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPartTime As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmail As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkHours As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtEnrolled As JalnoRen.SasControls.SuComboEntry

End Class
