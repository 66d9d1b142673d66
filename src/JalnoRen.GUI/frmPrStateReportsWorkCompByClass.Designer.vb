<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsWorkCompByClass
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsWorkCompByClass))
        Me.txtEmployerAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtSelectBy = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtContact = New JalnoRen.SasControls.SUEntry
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
        Me.panInner.Controls.Add(Me.txtEmployerAccountNumber)
        Me.panInner.Controls.Add(Me.txtSelectBy)
        Me.panInner.Controls.Add(Me.txtEndingDate)
        Me.panInner.Controls.Add(Me.txtContact)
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
        Me.txtEmployerAccountNumber.DataFieldName = NortaNix.SU.Fields.EmployerAccountNumber
        Me.txtEmployerAccountNumber.DataTableName = NortaNix.SU.Tables.ReportControl
        Me.txtEmployerAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAccountNumber.LabelText = "Employer Account Number "
        Me.txtEmployerAccountNumber.Location = New System.Drawing.Point(21, 41)
        Me.txtEmployerAccountNumber.MaxLength = 7
        Me.txtEmployerAccountNumber.Name = "txtEmployerAccountNumber"
        Me.txtEmployerAccountNumber.SasForm = Me
        Me.txtEmployerAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.SalesTrx
        Me.txtEmployerAccountNumber.Size = New System.Drawing.Size(231, 22)
        Me.txtEmployerAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAccountNumber.TabIndex = 1
        Me.txtEmployerAccountNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtSelectBy
        '
        Me.txtSelectBy.DataFieldName = NortaNix.SU.Fields.SelectBy
        Me.txtSelectBy.DataTableName = NortaNix.SU.Tables.ReportControl
        Me.txtSelectBy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSelectBy.LabelText = "Reporting Period"
        Me.txtSelectBy.Location = New System.Drawing.Point(21, 85)
        Me.txtSelectBy.Name = "txtSelectBy"
        Me.txtSelectBy.Required = True
        Me.txtSelectBy.SasForm = Me
        Me.txtSelectBy.SearchAddButton = False
        Me.txtSelectBy.SearchEditButton = False
        Me.txtSelectBy.Size = New System.Drawing.Size(269, 24)
        Me.txtSelectBy.SuDataControl = Me.dcMainDataControl
        Me.txtSelectBy.TabIndex = 3
        Me.txtSelectBy.Tag = ""
        Me.txtSelectBy.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtSelectBy.txtEntryValue = CType(resources.GetObject("txtSelectBy.txtEntryValue"), Object)
        '
        'txtEndingDate
        '
        Me.txtEndingDate.DataFieldName = NortaNix.SU.Fields.EndingDate
        Me.txtEndingDate.DataTableName = NortaNix.SU.Tables.ReportControl
        Me.txtEndingDate.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtEndingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingDate.LabelText = "Ending Date"
        Me.txtEndingDate.Location = New System.Drawing.Point(21, 17)
        Me.txtEndingDate.MaxLength = 7
        Me.txtEndingDate.Name = "txtEndingDate"
        Me.txtEndingDate.Required = True
        Me.txtEndingDate.SasForm = Me
        Me.txtEndingDate.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingDate.SuDataControl = Me.dcMainDataControl
        Me.txtEndingDate.TabIndex = 0
        Me.txtEndingDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingDate.txtEntryValue = CType(resources.GetObject("txtEndingDate.txtEntryValue"), Object)
        '
        'txtContact
        '
        Me.txtContact.DataFieldName = NortaNix.SU.Fields.Contact
        Me.txtContact.DataTableName = NortaNix.SU.Tables.ReportControl
        Me.txtContact.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContact.LabelText = "Contact"
        Me.txtContact.Location = New System.Drawing.Point(21, 63)
        Me.txtContact.MaxLength = 20
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Required = True
        Me.txtContact.SasForm = Me
        Me.txtContact.SearchImage = JalnoRen.SasControls.SearchImages.SalesTrx
        Me.txtContact.Size = New System.Drawing.Size(346, 22)
        Me.txtContact.SuDataControl = Me.dcMainDataControl
        Me.txtContact.TabIndex = 2
        Me.txtContact.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'frmPrStateReportsWorkCompByClass
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsWorkCompByClass"
        Me.Text = "Workers Compensation Report by Class"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEmployerAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSelectBy As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEndingDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtContact As JalnoRen.SasControls.SUEntry
End Class
