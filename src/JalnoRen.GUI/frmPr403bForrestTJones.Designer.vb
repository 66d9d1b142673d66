<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bForrestTJones
    Inherits JalnoRen.GUI.frmPr403b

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bForrestTJones))
        Me.txtSick = New JalnoRen.SasControls.SuComboEntry
        Me.txtSortGroup = New JalnoRen.SasControls.SuComboEntry
        Me.txtVacation = New JalnoRen.SasControls.SuComboEntry
        Me.txtPersonal = New JalnoRen.SasControls.SuComboEntry
        Me.txtDefaultDays = New JalnoRen.SasControls.SUEntry
        Me.txtTotalDays = New JalnoRen.SasControls.SuComboEntry
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txtDefaultDays)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtTotalDays)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPersonal)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtSick)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtSortGroup)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtVacation)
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
        '
        'txtSick
        '
        Me.txtSick.DataFieldName = NortaNix.SU.Fields.PREMP_SickTpd
        Me.txtSick.DataTableName = NortaNix.SU.Tables.PR403BOPTIONS_
        Me.txtSick.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSick.LabelText = "Sick Leave"
        Me.txtSick.Location = New System.Drawing.Point(20, 43)
        Me.txtSick.Name = "txtSick"
        Me.txtSick.SasForm = Me
        Me.txtSick.SearchAddButton = False
        Me.txtSick.SearchEditButton = False
        Me.txtSick.Size = New System.Drawing.Size(229, 24)
        Me.txtSick.SuDataControl = Me.dcMainDataControl
        Me.txtSick.TabIndex = 1
        Me.txtSick.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtSick.txtEntryValue = CType(resources.GetObject("txtSick.txtEntryValue"), Object)
        '
        'txtSortGroup
        '
        Me.txtSortGroup.DataFieldName = NortaNix.SU.Fields.EmployeeSortGroup
        Me.txtSortGroup.DataTableName = NortaNix.SU.Tables.PR403BOPTIONS_
        Me.txtSortGroup.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSortGroup.LabelText = "Department"
        Me.txtSortGroup.Location = New System.Drawing.Point(20, 91)
        Me.txtSortGroup.Name = "txtSortGroup"
        Me.txtSortGroup.SasForm = Me
        Me.txtSortGroup.SearchAddButton = False
        Me.txtSortGroup.SearchEditButton = False
        Me.txtSortGroup.Size = New System.Drawing.Size(346, 24)
        Me.txtSortGroup.SuDataControl = Me.dcMainDataControl
        Me.txtSortGroup.TabIndex = 3
        Me.txtSortGroup.Tag = "EmplSorts"
        Me.txtSortGroup.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtSortGroup.txtEntryValue = CType(resources.GetObject("txtSortGroup.txtEntryValue"), Object)
        '
        'txtVacation
        '
        Me.txtVacation.DataFieldName = NortaNix.SU.Fields.PREMP_VacationTpd
        Me.txtVacation.DataTableName = NortaNix.SU.Tables.PR403BOPTIONS_
        Me.txtVacation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVacation.LabelText = "Vacation"
        Me.txtVacation.Location = New System.Drawing.Point(20, 19)
        Me.txtVacation.Name = "txtVacation"
        Me.txtVacation.SasForm = Me
        Me.txtVacation.SearchAddButton = False
        Me.txtVacation.SearchEditButton = False
        Me.txtVacation.Size = New System.Drawing.Size(229, 24)
        Me.txtVacation.SuDataControl = Me.dcMainDataControl
        Me.txtVacation.TabIndex = 0
        Me.txtVacation.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtVacation.txtEntryValue = CType(resources.GetObject("txtVacation.txtEntryValue"), Object)
        '
        'txtPersonal
        '
        Me.txtPersonal.DataFieldName = NortaNix.SU.Fields.PREMP_PersonalTpd
        Me.txtPersonal.DataTableName = NortaNix.SU.Tables.PR403BOPTIONS_
        Me.txtPersonal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPersonal.LabelText = "Personal Leave"
        Me.txtPersonal.Location = New System.Drawing.Point(20, 67)
        Me.txtPersonal.Name = "txtPersonal"
        Me.txtPersonal.SasForm = Me
        Me.txtPersonal.SearchAddButton = False
        Me.txtPersonal.SearchEditButton = False
        Me.txtPersonal.Size = New System.Drawing.Size(229, 24)
        Me.txtPersonal.SuDataControl = Me.dcMainDataControl
        Me.txtPersonal.TabIndex = 2
        Me.txtPersonal.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPersonal.txtEntryValue = CType(resources.GetObject("txtPersonal.txtEntryValue"), Object)
        '
        'txtDefaultDays
        '
        Me.txtDefaultDays.AllowComma = False
        Me.txtDefaultDays.AllowNegatives = False
        Me.txtDefaultDays.DataFieldName = NortaNix.SU.Fields.PREmployee_Days
        Me.txtDefaultDays.DataTableName = NortaNix.SU.Tables.PR403BOPTIONS_
        Me.txtDefaultDays.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtDefaultDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultDays.LabelText = "Default Total Days Worked"
        Me.txtDefaultDays.Location = New System.Drawing.Point(20, 139)
        Me.txtDefaultDays.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.txtDefaultDays.MaxLength = 6
        Me.txtDefaultDays.Name = "txtDefaultDays"
        Me.txtDefaultDays.Required = True
        Me.txtDefaultDays.SasForm = Me
        Me.txtDefaultDays.SearchImage = JalnoRen.SasControls.SearchImages.CodeLookup
        Me.txtDefaultDays.Size = New System.Drawing.Size(220, 26)
        Me.txtDefaultDays.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultDays.TabIndex = 5
        Me.txtDefaultDays.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtTotalDays
        '
        Me.txtTotalDays.DataFieldName = NortaNix.SU.Fields.PREMP_Amount
        Me.txtTotalDays.DataTableName = NortaNix.SU.Tables.PR403BOPTIONS_
        Me.txtTotalDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalDays.LabelText = "Total Days Worked"
        Me.txtTotalDays.Location = New System.Drawing.Point(20, 115)
        Me.txtTotalDays.Name = "txtTotalDays"
        Me.txtTotalDays.SasForm = Me
        Me.txtTotalDays.SearchAddButton = False
        Me.txtTotalDays.SearchEditButton = False
        Me.txtTotalDays.Size = New System.Drawing.Size(346, 24)
        Me.txtTotalDays.SuDataControl = Me.dcMainDataControl
        Me.txtTotalDays.TabIndex = 4
        Me.txtTotalDays.Tag = "EmplDec"
        Me.txtTotalDays.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtTotalDays.txtEntryValue = CType(resources.GetObject("txtTotalDays.txtEntryValue"), Object)
        '
        'frmPr403bForrestTJones
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPr403bForrestTJones"
        Me.OverrideHelpTopic = "403b_Reporting_-_Forrest_T_Jones.htm"
        Me.Text = "403b Reporting - Forrest T Jones"
        Me.splReportOptions.Panel2.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSick As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSortGroup As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtVacation As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPersonal As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDefaultDays As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTotalDays As JalnoRen.SasControls.SuComboEntry
End Class
