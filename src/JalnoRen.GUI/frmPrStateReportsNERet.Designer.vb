<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsNERet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsNERet))
        Me.txtAddressChangeDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtClassified = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtCounty = New JalnoRen.SasControls.SUEntry
        Me.txtDistrict = New JalnoRen.SasControls.SUEntry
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
        Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        Me.grdHoursWorked.Size = New System.Drawing.Size(780, 518)
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtDistrict)
        Me.panInner.Controls.Add(Me.txtAddressChangeDate)
        Me.panInner.Controls.Add(Me.txtClassified)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        Me.panInner.Controls.Add(Me.txtCounty)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        Me.grd12thPayrolls.Size = New System.Drawing.Size(780, 518)
        '
        'txtAddressChangeDate
        '
        Me.txtAddressChangeDate.DataFieldName = NortaNix.SU.Fields.EmplDate
        Me.txtAddressChangeDate.DataTableName = NortaNix.SU.Tables.EmployeeBenefits
        Me.txtAddressChangeDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddressChangeDate.LabelText = "Date of Address Change"
        Me.txtAddressChangeDate.Location = New System.Drawing.Point(23, 87)
        Me.txtAddressChangeDate.Name = "txtAddressChangeDate"
        Me.txtAddressChangeDate.SasForm = Me
        Me.txtAddressChangeDate.SearchAddButton = False
        Me.txtAddressChangeDate.SearchEditButton = False
        Me.txtAddressChangeDate.Size = New System.Drawing.Size(408, 24)
        Me.txtAddressChangeDate.SuDataControl = Me.dcMainDataControl
        Me.txtAddressChangeDate.TabIndex = 7
        Me.txtAddressChangeDate.Tag = "EmplDate"
        Me.txtAddressChangeDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtAddressChangeDate.txtEntryValue = CType(resources.GetObject("txtAddressChangeDate.txtEntryValue"), Object)
        '
        'txtClassified
        '
        Me.txtClassified.DataFieldName = NortaNix.SU.Fields.EmplRef
        Me.txtClassified.DataTableName = NortaNix.SU.Tables.EmployeeBenefits
        Me.txtClassified.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClassified.LabelText = "Classified/Non-Classified"
        Me.txtClassified.Location = New System.Drawing.Point(23, 111)
        Me.txtClassified.Name = "txtClassified"
        Me.txtClassified.SasForm = Me
        Me.txtClassified.SearchAddButton = False
        Me.txtClassified.SearchEditButton = False
        Me.txtClassified.Size = New System.Drawing.Size(408, 24)
        Me.txtClassified.SuDataControl = Me.dcMainDataControl
        Me.txtClassified.TabIndex = 8
        Me.txtClassified.Tag = "EmplRef"
        Me.txtClassified.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtClassified.txtEntryValue = CType(resources.GetObject("txtClassified.txtEntryValue"), Object)
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.EndingMonthDate
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.EmployeeBenefits
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.M_Year
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(23, 19)
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 5
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtCounty
        '
        Me.txtCounty.DataFieldName = NortaNix.SU.Fields.County
        Me.txtCounty.DataTableName = NortaNix.SU.Tables.EmployeeBenefits
        Me.txtCounty.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCounty.LabelText = "County"
        Me.txtCounty.Location = New System.Drawing.Point(23, 43)
        Me.txtCounty.MaxLength = 2
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Required = True
        Me.txtCounty.SasForm = Me
        Me.txtCounty.SearchImage = JalnoRen.SasControls.SearchImages.LookUp
        Me.txtCounty.Size = New System.Drawing.Size(213, 22)
        Me.txtCounty.SuDataControl = Me.dcMainDataControl
        Me.txtCounty.TabIndex = 6
        Me.txtCounty.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtCounty.ValidationMask = "0123456789"
        '
        'txtDistrict
        '
        Me.txtDistrict.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDistrict.DataFieldName = NortaNix.SU.Fields.District
        Me.txtDistrict.DataTableName = NortaNix.SU.Tables.EmployeeBenefits
        Me.txtDistrict.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrict.LabelText = "District"
        Me.txtDistrict.Location = New System.Drawing.Point(23, 65)
        Me.txtDistrict.MaxLength = 4
        Me.txtDistrict.Name = "txtDistrict"
        Me.txtDistrict.Required = True
        Me.txtDistrict.SasForm = Me
        Me.txtDistrict.SearchImage = JalnoRen.SasControls.SearchImages.LookUp
        Me.txtDistrict.Size = New System.Drawing.Size(213, 22)
        Me.txtDistrict.SuDataControl = Me.dcMainDataControl
        Me.txtDistrict.TabIndex = 9
        Me.txtDistrict.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'frmPrStateReportsNERet
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsNERet"
        Me.Text = "Nebraska Monthly Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDistrict As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddressChangeDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtClassified As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCounty As JalnoRen.SasControls.SUEntry
End Class
