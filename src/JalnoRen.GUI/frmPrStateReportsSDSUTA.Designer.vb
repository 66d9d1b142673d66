<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsSDSUTA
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsSDSUTA))
    Me.txtEmployerAccountNumber = New JalnoRen.SasControls.SUEntry
    Me.txtEndingQuarter = New JalnoRen.SasControls.SuComboEntry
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
    Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
    '
    'grdHoursWorked
    '
    Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
    Me.grdHoursWorked.Size = New System.Drawing.Size(780, 518)
    '
    'panInner
    '
    Me.panInner.Controls.Add(Me.txtEmployerAccountNumber)
    Me.panInner.Controls.Add(Me.txtEndingQuarter)
    '
    'grd12thPayrolls
    '
    Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
    Me.grd12thPayrolls.Size = New System.Drawing.Size(780, 518)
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
    'txtEmployerAccountNumber
    '
    Me.txtEmployerAccountNumber.DataFieldName = NortaNix.SU.Fields.PrEmployerAccountNo
    Me.txtEmployerAccountNumber.DataTableName = NortaNix.SU.Tables.PrDistributionLayouts
    Me.txtEmployerAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtEmployerAccountNumber.LabelText = "Employer Account Number "
    Me.txtEmployerAccountNumber.Location = New System.Drawing.Point(22, 45)
    Me.txtEmployerAccountNumber.MaxLength = 6
    Me.txtEmployerAccountNumber.MinLength = 6
    Me.txtEmployerAccountNumber.Name = "txtEmployerAccountNumber"
    Me.txtEmployerAccountNumber.Required = True
    Me.txtEmployerAccountNumber.RequiresAdditionalValidation = True
    Me.txtEmployerAccountNumber.SasForm = Me
    Me.txtEmployerAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
    Me.txtEmployerAccountNumber.Size = New System.Drawing.Size(237, 22)
    Me.txtEmployerAccountNumber.SuDataControl = Me.dcMainDataControl
    Me.txtEmployerAccountNumber.TabIndex = 4
    Me.txtEmployerAccountNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
    Me.txtEmployerAccountNumber.ValidationMask = "0123456789"
    '
    'txtEndingQuarter
    '
    Me.txtEndingQuarter.DataFieldName = NortaNix.SU.Fields.PrReportEndingQtr
    Me.txtEndingQuarter.DataTableName = NortaNix.SU.Tables.PrDistributionLayouts
    Me.txtEndingQuarter.EditType = JalnoRen.SasControls.EditTypes.Date
    Me.txtEndingQuarter.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtEndingQuarter.LabelText = "Ending Quarter"
    Me.txtEndingQuarter.Location = New System.Drawing.Point(22, 21)
    Me.txtEndingQuarter.MaxLength = 10
    Me.txtEndingQuarter.Name = "txtEndingQuarter"
    Me.txtEndingQuarter.Required = True
    Me.txtEndingQuarter.SasForm = Me
    Me.txtEndingQuarter.Size = New System.Drawing.Size(250, 24)
    Me.txtEndingQuarter.SuDataControl = Me.dcMainDataControl
    Me.txtEndingQuarter.TabIndex = 5
    Me.txtEndingQuarter.TextBoxLocation = New System.Drawing.Point(140, 0)
    Me.txtEndingQuarter.txtEntryValue = CType(resources.GetObject("txtEndingQuarter.txtEntryValue"), Object)
    '
    'frmPrStateReportsSDSUTA
    '
    Me.ClientSize = New System.Drawing.Size(784, 564)
    Me.Name = "frmPrStateReportsSDSUTA"
    Me.Text = "South Dakota Unemployment Report"
    CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
    Me.panInner.ResumeLayout(False)
    CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents txtEmployerAccountNumber As JalnoRen.SasControls.SUEntry
  Friend WithEvents txtEndingQuarter As JalnoRen.SasControls.SuComboEntry
End Class
