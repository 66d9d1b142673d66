<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bTSA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bTSA))
        Me.txtSortGroup = New JalnoRen.SasControls.SuComboEntry()
        Me.txtStatus = New JalnoRen.SasControls.SuComboEntry()
        Me.txtSick = New JalnoRen.SasControls.SuComboEntry()
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry()
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txtFiscalYearEnd)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtSick)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtStatus)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtSortGroup)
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
        'txtSortGroup
        '
        Me.txtSortGroup.DataFieldName = NortaNix.SU.Fields.Worksite
        Me.txtSortGroup.DataTableName = NortaNix.SU.Tables.Pr403bSetup
        Me.txtSortGroup.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSortGroup.LabelText = "Worksite"
        Me.txtSortGroup.Location = New System.Drawing.Point(19, 19)
        Me.txtSortGroup.Name = "txtSortGroup"
        Me.txtSortGroup.SasForm = Me
        Me.txtSortGroup.SearchAddButton = False
        Me.txtSortGroup.SearchEditButton = False
        Me.txtSortGroup.Size = New System.Drawing.Size(356, 24)
        Me.txtSortGroup.SuDataControl = Me.dcMainDataControl
        Me.txtSortGroup.TabIndex = 0
        Me.txtSortGroup.Tag = "EmplSorts"
        Me.txtSortGroup.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtSortGroup.txtEntryValue = CType(resources.GetObject("txtSortGroup.txtEntryValue"), Object)
        '
        'txtStatus
        '
        Me.txtStatus.DataFieldName = NortaNix.SU.Fields.EmplStatusCode
        Me.txtStatus.DataTableName = NortaNix.SU.Tables.Pr403bSetup
        Me.txtStatus.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStatus.LabelText = "Employment Status"
        Me.txtStatus.Location = New System.Drawing.Point(19, 43)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.SasForm = Me
        Me.txtStatus.SearchAddButton = False
        Me.txtStatus.SearchEditButton = False
        Me.txtStatus.Size = New System.Drawing.Size(356, 24)
        Me.txtStatus.SuDataControl = Me.dcMainDataControl
        Me.txtStatus.TabIndex = 1
        Me.txtStatus.Tag = "EmplRef"
        Me.txtStatus.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtStatus.txtEntryValue = CType(resources.GetObject("txtStatus.txtEntryValue"), Object)
        '
        'txtSick
        '
        Me.txtSick.DataFieldName = NortaNix.SU.Fields.EmplDec
        Me.txtSick.DataTableName = NortaNix.SU.Tables.Pr403bSetup
        Me.txtSick.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSick.LabelText = "Deferred Sick Leave Severance Pay"
        Me.txtSick.Location = New System.Drawing.Point(19, 67)
        Me.txtSick.Name = "txtSick"
        Me.txtSick.SasForm = Me
        Me.txtSick.SearchAddButton = False
        Me.txtSick.SearchEditButton = False
        Me.txtSick.Size = New System.Drawing.Size(356, 26)
        Me.txtSick.SuDataControl = Me.dcMainDataControl
        Me.txtSick.TabIndex = 2
        Me.txtSick.Tag = "EmplDec"
        Me.txtSick.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtSick.txtEntryValue = CType(resources.GetObject("txtSick.txtEntryValue"), Object)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.LastPeriodMonth
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.CompanySetup
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(19, 93)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(202, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 3
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        '
        'frmPr403bTSA
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPr403bTSA"
        Me.OverrideHelpTopic = "403b_Reporting_-_TSA.htm"
        Me.Text = "403b Reporting - TSA"
        Me.splReportOptions.Panel2.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSortGroup As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStatus As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSick As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
End Class
