<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPrStateReportsKCRet
    Inherits frmPrStateReports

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsKCRet))
        Me.txtDefaultContrib = New JalnoRen.SasControls.SUEntry
        Me.txtPeriodsContributed = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry
        Me.txtPPY = New JalnoRen.SasControls.SuComboEntry
        Me.txtDefaultPPY = New JalnoRen.SasControls.SUEntry
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDeducts
        '
        Me.grdDeducts.DisplayLayout.ForceSerialization = True
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtDefaultPPY)
        Me.panInner.Controls.Add(Me.txtPPY)
        Me.panInner.Controls.Add(Me.txtFiscalYearEnd)
        Me.panInner.Controls.Add(Me.txtDefaultContrib)
        Me.panInner.Controls.Add(Me.txtPeriodsContributed)
        Me.panInner.Controls.Add(Me.txtEndingMonth)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "Delete")
        Me.imgList.Images.SetKeyName(1, "MagnifyingGlass")
        Me.imgList.Images.SetKeyName(2, "CriticalError")
        Me.imgList.Images.SetKeyName(3, "WarningError")
        Me.imgList.Images.SetKeyName(4, "AddNew")
        Me.imgList.Images.SetKeyName(5, "Repeat")
        Me.imgList.Images.SetKeyName(6, "Calendar")
        Me.imgList.Images.SetKeyName(7, "Pencil")
        Me.imgList.Images.SetKeyName(8, "Edit")
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'txtDefaultContrib
        '
        Me.txtDefaultContrib.AllowComma = False
        Me.txtDefaultContrib.AllowDecimals = False
        Me.txtDefaultContrib.AllowNegatives = False
        Me.txtDefaultContrib.DataFieldName = NortaNix.SU.Fields.Employer_PrDpSDef
        Me.txtDefaultContrib.DataTableName = NortaNix.SU.Tables.PrState
        Me.txtDefaultContrib.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtDefaultContrib.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultContrib.LabelText = "Default"
        Me.txtDefaultContrib.Location = New System.Drawing.Point(456, 65)
        Me.txtDefaultContrib.MaxLength = 2
        Me.txtDefaultContrib.Name = "txtDefaultContrib"
        Me.txtDefaultContrib.Required = True
        Me.txtDefaultContrib.SasForm = Me
        Me.txtDefaultContrib.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDefaultContrib.Size = New System.Drawing.Size(106, 22)
        Me.txtDefaultContrib.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultContrib.TabIndex = 3
        Me.txtDefaultContrib.TextBoxLocation = New System.Drawing.Point(50, 0)
        '
        'txtPeriodsContributed
        '
        Me.txtPeriodsContributed.DataFieldName = NortaNix.SU.Fields.PrTbJH
        Me.txtPeriodsContributed.DataTableName = NortaNix.SU.Tables.PrTb
        Me.txtPeriodsContributed.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPeriodsContributed.LabelText = "Number of Periods Being Contributed"
        Me.txtPeriodsContributed.Location = New System.Drawing.Point(25, 64)
        Me.txtPeriodsContributed.Name = "txtPeriodsContributed"
        Me.txtPeriodsContributed.SasForm = Me
        Me.txtPeriodsContributed.SearchAddButton = False
        Me.txtPeriodsContributed.SearchEditButton = False
        Me.txtPeriodsContributed.Size = New System.Drawing.Size(431, 24)
        Me.txtPeriodsContributed.SuDataControl = Me.dcMainDataControl
        Me.txtPeriodsContributed.TabIndex = 2
        Me.txtPeriodsContributed.Tag = "EmplDec"
        Me.txtPeriodsContributed.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtPeriodsContributed.txtEntryValue = CType(resources.GetObject("txtPeriodsContributed.txtEntryValue"), Object)
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = NortaNix.SU.Fields.Quarter_End
        Me.txtEndingMonth.DataTableName = NortaNix.SU.Tables.PrState
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.Month
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(25, 16)
        Me.txtEndingMonth.MaxLength = 7
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.Required = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(290, 24)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 0
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), Object)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.Pp_Month
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.PrState
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(25, 40)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(272, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 1
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        Me.txtFiscalYearEnd.ValidationMask = "0123456789"
        '
        'txtPPY
        '
        Me.txtPPY.DataFieldName = NortaNix.SU.Fields.PrTbQK
        Me.txtPPY.DataTableName = NortaNix.SU.Tables.PrTb
        Me.txtPPY.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPPY.LabelText = "Number of Periods Per Year"
        Me.txtPPY.Location = New System.Drawing.Point(25, 88)
        Me.txtPPY.Name = "txtPPY"
        Me.txtPPY.SasForm = Me
        Me.txtPPY.SearchAddButton = False
        Me.txtPPY.SearchEditButton = False
        Me.txtPPY.Size = New System.Drawing.Size(431, 24)
        Me.txtPPY.SuDataControl = Me.dcMainDataControl
        Me.txtPPY.TabIndex = 4
        Me.txtPPY.Tag = "EmplDec"
        Me.txtPPY.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtPPY.txtEntryValue = CType(resources.GetObject("txtPPY.txtEntryValue"), Object)
        '
        'txtDefaultPPY
        '
        Me.txtDefaultPPY.AllowComma = False
        Me.txtDefaultPPY.AllowDecimals = False
        Me.txtDefaultPPY.AllowNegatives = False
        Me.txtDefaultPPY.DataFieldName = NortaNix.SU.Fields.BeneficiariesPerYear
        Me.txtDefaultPPY.DataTableName = NortaNix.SU.Tables.PrState
        Me.txtDefaultPPY.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtDefaultPPY.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultPPY.LabelText = "Default"
        Me.txtDefaultPPY.Location = New System.Drawing.Point(456, 89)
        Me.txtDefaultPPY.MaxLength = 2
        Me.txtDefaultPPY.Name = "txtDefaultPPY"
        Me.txtDefaultPPY.SasForm = Me
        Me.txtDefaultPPY.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDefaultPPY.Size = New System.Drawing.Size(106, 22)
        Me.txtDefaultPPY.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultPPY.TabIndex = 5
        Me.txtDefaultPPY.TextBoxLocation = New System.Drawing.Point(50, 0)
        '
        'frmPrStateReportsKCRet
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsKCRet"
        Me.Text = "Kansas City Retirement Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDefaultContrib As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPeriodsContributed As SasControls.SuComboEntry
    Friend WithEvents txtEndingMonth As SasControls.SuComboEntry
    Friend WithEvents txtPPY As SasControls.SuComboEntry
    Private WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDefaultPPY As JalnoRen.SasControls.SUEntry
End Class
