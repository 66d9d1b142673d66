Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
CLSCompliant(False)> _
Partial Class frmPrStateReportsIASUTA
	Inherits JalnoRen.GUI.frmPrStateReports
    
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsIASUTA))
        Me.txtEmployerAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEndingQuarter = New JalnoRen.SasControls.SuComboEntry
        Me.txtSortGroup = New JalnoRen.SasControls.SuComboEntry
        Me.txtDefault = New JalnoRen.SasControls.SUEntry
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
        Me.panInner.Controls.Add(Me.txtDefault)
        Me.panInner.Controls.Add(Me.txtSortGroup)
        Me.panInner.Controls.Add(Me.txtEmployerAccountNumber)
        Me.panInner.Controls.Add(Me.txtEndingQuarter)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
        '
        'txtEmployerAccountNumber
        '
        Me.txtEmployerAccountNumber.DataFieldName = NortaNix.SU.Fields.EmployerAccountNumber_Taxes_Paid_By_Employer_Table
        Me.txtEmployerAccountNumber.DataTableName = NortaNix.SU.Tables.Taxes_Paid_By_Employer
        Me.txtEmployerAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAccountNumber.LabelText = "Employer Account Number "
        Me.txtEmployerAccountNumber.Location = New System.Drawing.Point(20, 42)
        Me.txtEmployerAccountNumber.MaxLength = 8
        Me.txtEmployerAccountNumber.Name = "txtEmployerAccountNumber"
        Me.txtEmployerAccountNumber.Required = True
        Me.txtEmployerAccountNumber.RequiresAdditionalValidation = True
        Me.txtEmployerAccountNumber.SasForm = Me
        Me.txtEmployerAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.SSNSearch
        Me.txtEmployerAccountNumber.Size = New System.Drawing.Size(237, 22)
        Me.txtEmployerAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAccountNumber.TabIndex = 1
        Me.txtEmployerAccountNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmployerAccountNumber.ValidationMask = "0123456789"
        '
        'txtEndingQuarter
        '
        Me.txtEndingQuarter.DataFieldName = NortaNix.SU.Fields.EndingQuarter_Taxes_Paid_By_Employer_Table
        Me.txtEndingQuarter.DataTableName = NortaNix.SU.Tables.Taxes_Paid_By_Employer
        Me.txtEndingQuarter.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtEndingQuarter.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingQuarter.LabelText = "Ending Quarter"
        Me.txtEndingQuarter.Location = New System.Drawing.Point(20, 18)
        Me.txtEndingQuarter.MaxLength = 10
        Me.txtEndingQuarter.Name = "txtEndingQuarter"
        Me.txtEndingQuarter.Required = True
        Me.txtEndingQuarter.SasForm = Me
        Me.txtEndingQuarter.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingQuarter.SuDataControl = Me.dcMainDataControl
        Me.txtEndingQuarter.TabIndex = 0
        Me.txtEndingQuarter.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingQuarter.txtEntryValue = CType(resources.GetObject("txtEndingQuarter.txtEntryValue"), Object)
        '
        'txtSortGroup
        '
        Me.txtSortGroup.DataFieldName = NortaNix.SU.Fields.EmplSorts_Employer_ID_Table
        Me.txtSortGroup.DataTableName = NortaNix.SU.Tables.Employer_ID
        Me.txtSortGroup.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSortGroup.LabelText = "Reporting Unit"
        Me.txtSortGroup.Location = New System.Drawing.Point(20, 64)
        Me.txtSortGroup.Name = "txtSortGroup"
        Me.txtSortGroup.SasForm = Me
        Me.txtSortGroup.SearchAddButton = False
        Me.txtSortGroup.SearchEditButton = False
        Me.txtSortGroup.Size = New System.Drawing.Size(381, 24)
        Me.txtSortGroup.SuDataControl = Me.dcMainDataControl
        Me.txtSortGroup.TabIndex = 2
        Me.txtSortGroup.Tag = "EmplSorts"
        Me.txtSortGroup.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtSortGroup.txtEntryValue = CType(resources.GetObject("txtSortGroup.txtEntryValue"), Object)
        '
        'txtDefault
        '
        Me.txtDefault.DataFieldName = NortaNix.SU.Fields.Default_Unit_Taxes_Paid_By_Employer_Table
        Me.txtDefault.DataTableName = NortaNix.SU.Tables.Taxes_Paid_By_Employer
        Me.txtDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefault.LabelText = "Default"
        Me.txtDefault.Location = New System.Drawing.Point(407, 64)
        Me.txtDefault.MaxLength = 4
        Me.txtDefault.Name = "txtDefault"
        Me.txtDefault.SasForm = Me
        Me.txtDefault.SearchImage = JalnoRen.SasControls.SearchImages.SSNSearch
        Me.txtDefault.Size = New System.Drawing.Size(132, 22)
        Me.txtDefault.SuDataControl = Me.dcMainDataControl
        Me.txtDefault.TabIndex = 3
        Me.txtDefault.TextBoxLocation = New System.Drawing.Point(50, 0)
        Me.txtDefault.ValidationMask = "0123456789"
        '
        'frmPrStateReportsIASUTA
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsIASUTA"
        Me.Text = "Iowa Unemployment Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEmployerAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingQuarter As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSortGroup As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDefault As JalnoRen.SasControls.SUEntry
End Class
