<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmGlStateReportsMO
    Inherits JalnoRen.GUI.frmGlStateReports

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReportsMO))
        Me.txtDistrictNumber = New JalnoRen.SasControls.SUEntry
        Me.txtText1 = New JalnoRen.SasControls.SuComboEntry
        Me.txtAmountToEdit = New JalnoRen.SasControls.SuComboEntry
        CType(Me.tcAR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcAR.SuspendLayout()
        Me.tpGenerate.SuspendLayout()
        Me.tpEdit.SuspendLayout()
        Me.tpMissing.SuspendLayout()
        CType(Me.suSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMissing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprAR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBudgetBatches.SuspendLayout()
        Me.splReports.Panel1.SuspendLayout()
        Me.splReports.Panel2.SuspendLayout()
        Me.splReports.SuspendLayout()
        Me.panGenerate.SuspendLayout()
        CType(Me.grdBudgetBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splGenerate.Panel1.SuspendLayout()
        Me.splGenerate.Panel2.SuspendLayout()
        Me.splGenerate.SuspendLayout()
        Me.splEdit.Panel1.SuspendLayout()
        Me.splEdit.Panel2.SuspendLayout()
        Me.splEdit.SuspendLayout()
        Me.splEditGrids.Panel1.SuspendLayout()
        Me.splEditGrids.Panel2.SuspendLayout()
        Me.splEditGrids.SuspendLayout()
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFunds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGASBRevenue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcAR
        '
        Me.tcAR.TabPageMargins.ForceSerialization = True
        '
        'tpGenerate
        '
        Me.tpGenerate.Location = New System.Drawing.Point(1, 23)
        '
        'tpEdit
        '
        Me.tpEdit.Location = New System.Drawing.Point(-10000, -10000)
        '
        'suSpread_Sheet1
        '
        Me.suSpread_Sheet1.SheetName = "Sheet1"
        '
        'grdMissing
        '
        Me.grdMissing.DisplayLayout.ForceSerialization = True
        '
        'sprAR
        '
        Me.sprAR.Size = New System.Drawing.Size(976, 525)
        '
        'splReports
        '
        Me.splReports.Size = New System.Drawing.Size(980, 448)
        '
        'txtFiscalYearEndDate
        '
        Me.txtFiscalYearEndDate.Size = New System.Drawing.Size(235, 23)
        Me.txtFiscalYearEndDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.Size = New System.Drawing.Size(208, 24)
        Me.txtFiscalYear.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.txtText1)
        Me.panGenerate.Controls.Add(Me.txtDistrictNumber)
        Me.panGenerate.Size = New System.Drawing.Size(976, 112)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYear, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYearEndDate, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtDistrictNumber, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtText1, 0)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.DisplayLayout.ForceSerialization = True
        '
        'splGenerate
        '
        Me.splGenerate.SplitterDistance = 116
        '
        'splEdit
        '
        Me.splEdit.Panel1.Controls.Add(Me.txtAmountToEdit)
        '
        'splEditGrids
        '
        Me.splEditGrids.Panel2Collapsed = True
        Me.splEditGrids.Size = New System.Drawing.Size(980, 529)
        '
        'grdEdit
        '
        Me.grdEdit.DisplayLayout.ForceSerialization = True
        Me.grdEdit.Size = New System.Drawing.Size(482, 575)
        '
        'grdReports
        '
        Me.grdReports.DisplayLayout.ForceSerialization = True
        Me.grdReports.Size = New System.Drawing.Size(403, 419)
        '
        'grdFunds
        '
        Me.grdFunds.DisplayLayout.ForceSerialization = True
        Me.grdFunds.Size = New System.Drawing.Size(565, 444)
        '
        'grdGASBRevenue
        '
        Me.grdGASBRevenue.DisplayLayout.ForceSerialization = True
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
        'txtDistrictNumber
        '
        Me.txtDistrictNumber.DataFieldName = NortaNix.SU.Fields.DistrictCode
        Me.txtDistrictNumber.DataTableName = NortaNix.SU.Tables.StateReports
        Me.txtDistrictNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrictNumber.LabelText = "County/District Code"
        Me.txtDistrictNumber.Location = New System.Drawing.Point(11, 61)
        Me.txtDistrictNumber.MaxLength = 6
        Me.txtDistrictNumber.MinLength = 6
        Me.txtDistrictNumber.Name = "txtDistrictNumber"
        Me.txtDistrictNumber.Required = True
        Me.txtDistrictNumber.SasForm = Me
        Me.txtDistrictNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDistrictNumber.Size = New System.Drawing.Size(197, 22)
        Me.txtDistrictNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDistrictNumber.TabIndex = 2
        Me.txtDistrictNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtDistrictNumber.ValidationMask = "0123456789"
        '
        'txtText1
        '
        Me.txtText1.DataFieldName = NortaNix.SU.Fields.Text1
        Me.txtText1.DataTableName = NortaNix.SU.Tables.StateReports
        Me.txtText1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtText1.LabelText = "Amounts for Report"
        Me.txtText1.Location = New System.Drawing.Point(11, 83)
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Required = True
        Me.txtText1.SasForm = Me
        Me.txtText1.Size = New System.Drawing.Size(219, 24)
        Me.txtText1.SuDataControl = Me.dcMainDataControl
        Me.txtText1.TabIndex = 3
        Me.txtText1.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtText1.txtEntryValue = CType(resources.GetObject("txtText1.txtEntryValue"), Object)
        '
        'txtAmountToEdit
        '
        Me.txtAmountToEdit.DataFieldName = NortaNix.SU.Fields.Text1
        Me.txtAmountToEdit.DataTableName = NortaNix.SU.Tables.StateReports
        Me.txtAmountToEdit.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAmountToEdit.LabelText = "Amounts for Report"
        Me.txtAmountToEdit.Location = New System.Drawing.Point(478, 3)
        Me.txtAmountToEdit.Name = "txtAmountToEdit"
        Me.txtAmountToEdit.Required = True
        Me.txtAmountToEdit.SasForm = Me
        Me.txtAmountToEdit.Size = New System.Drawing.Size(219, 24)
        Me.txtAmountToEdit.TabIndex = 4
        Me.txtAmountToEdit.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtAmountToEdit.txtEntryValue = CType(resources.GetObject("txtAmountToEdit.txtEntryValue"), Object)
        '
        'frmGlStateReportsMO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(984, 664)
        Me.Name = "frmGlStateReportsMO"
        Me.Text = "Missouri Annual Report"
        CType(Me.tcAR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcAR.ResumeLayout(False)
        Me.tpGenerate.ResumeLayout(False)
        Me.tpEdit.ResumeLayout(False)
        Me.tpMissing.ResumeLayout(False)
        CType(Me.suSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMissing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprAR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBudgetBatches.ResumeLayout(False)
        Me.splReports.Panel1.ResumeLayout(False)
        Me.splReports.Panel1.PerformLayout()
        Me.splReports.Panel2.ResumeLayout(False)
        Me.splReports.ResumeLayout(False)
        Me.panGenerate.ResumeLayout(False)
        CType(Me.grdBudgetBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splGenerate.Panel1.ResumeLayout(False)
        Me.splGenerate.Panel2.ResumeLayout(False)
        Me.splGenerate.ResumeLayout(False)
        Me.splEdit.Panel1.ResumeLayout(False)
        Me.splEdit.Panel2.ResumeLayout(False)
        Me.splEdit.ResumeLayout(False)
        Me.splEditGrids.Panel1.ResumeLayout(False)
        Me.splEditGrids.Panel2.ResumeLayout(False)
        Me.splEditGrids.ResumeLayout(False)
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFunds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGASBRevenue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtText1 As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDistrictNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAmountToEdit As JalnoRen.SasControls.SuComboEntry
End Class
