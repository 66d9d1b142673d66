<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlStateReportsSD
    Inherits frmGlStateReports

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReportsSD))
        Me.grpOptional = New System.Windows.Forms.GroupBox()
        Me.chkExpFac = New JalnoRen.SasControls.SuCheckBox()
        Me.chkExpSubObj = New JalnoRen.SasControls.SuCheckBox()
        Me.chkBalSubAcct = New JalnoRen.SasControls.SuCheckBox()
        Me.chkExpOpUnit = New JalnoRen.SasControls.SuCheckBox()
        Me.chkRevOpUnit = New JalnoRen.SasControls.SuCheckBox()
        Me.txtDistrictNumber = New JalnoRen.SasControls.SuComboEntry()
        Me.dcEdit = New JalnoRen.SasControls.SuDataControl()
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
        Me.grpOptional.SuspendLayout()
        CType(Me.chkExpFac, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExpSubObj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBalSubAcct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExpOpUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRevOpUnit, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'suSpread_Sheet1
        '
        Me.suSpread_Sheet1.SheetName = "Sheet1"
        '
        'grdMissing
        '
        Me.grdMissing.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        '
        'splReports
        '
        Me.splReports.Panel1Collapsed = True
        Me.splReports.Size = New System.Drawing.Size(980, 407)
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.txtDistrictNumber)
        Me.panGenerate.Controls.Add(Me.grpOptional)
        Me.panGenerate.Size = New System.Drawing.Size(976, 153)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYear, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYearEndDate, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.grpOptional, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtDistrictNumber, 0)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.DisplayLayout.ForceSerialization = True
        '
        'splGenerate
        '
        Me.splGenerate.SplitterDistance = 157
        '
        'splEditGrids
        '
        Me.splEditGrids.Size = New System.Drawing.Size(980, 529)
        '
        'grdEdit
        '
        Me.grdEdit.DisplayLayout.ForceSerialization = True
        Me.grdEdit.Size = New System.Drawing.Size(482, 525)
        Me.grdEdit.SuDataControl = Me.dcEdit
        '
        'grdReports
        '
        Me.grdReports.DisplayLayout.ForceSerialization = True
        Me.grdReports.Size = New System.Drawing.Size(403, 511)
        '
        'grdFunds
        '
        Me.grdFunds.DisplayLayout.ForceSerialization = True
        Me.grdFunds.Size = New System.Drawing.Size(976, 403)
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
        'grpOptional
        '
        Me.grpOptional.Controls.Add(Me.chkExpFac)
        Me.grpOptional.Controls.Add(Me.chkExpSubObj)
        Me.grpOptional.Controls.Add(Me.chkBalSubAcct)
        Me.grpOptional.Controls.Add(Me.chkExpOpUnit)
        Me.grpOptional.Controls.Add(Me.chkRevOpUnit)
        Me.grpOptional.Location = New System.Drawing.Point(264, 14)
        Me.grpOptional.Name = "grpOptional"
        Me.grpOptional.Size = New System.Drawing.Size(227, 132)
        Me.grpOptional.TabIndex = 3
        Me.grpOptional.TabStop = False
        Me.grpOptional.Text = "Optional Parts to Include"
        '
        'chkExpFac
        '
        Me.chkExpFac.DataFieldName = NortaNix.SU.Fields.ffund_del_person
        Me.chkExpFac.DataTableName = NortaNix.SU.Tables.AR_State_Report_Year_Detail
        Me.chkExpFac.Location = New System.Drawing.Point(17, 59)
        Me.chkExpFac.Name = "chkExpFac"
        Me.chkExpFac.Size = New System.Drawing.Size(167, 20)
        Me.chkExpFac.SuDataControl = Me.dcMainDataControl
        Me.chkExpFac.TabIndex = 2
        Me.chkExpFac.Text = "Expenditure Facility"
        '
        'chkExpSubObj
        '
        Me.chkExpSubObj.DataFieldName = NortaNix.SU.Fields.flabor
        Me.chkExpSubObj.DataTableName = NortaNix.SU.Tables.AR_State_Report_Year_Detail
        Me.chkExpSubObj.Location = New System.Drawing.Point(17, 99)
        Me.chkExpSubObj.Name = "chkExpSubObj"
        Me.chkExpSubObj.Size = New System.Drawing.Size(167, 20)
        Me.chkExpSubObj.SuDataControl = Me.dcMainDataControl
        Me.chkExpSubObj.TabIndex = 4
        Me.chkExpSubObj.Text = "Expenditure Sub Object"
        '
        'chkBalSubAcct
        '
        Me.chkBalSubAcct.DataFieldName = NortaNix.SU.Fields.fequipment
        Me.chkBalSubAcct.DataTableName = NortaNix.SU.Tables.AR_State_Report_Year_Detail
        Me.chkBalSubAcct.Location = New System.Drawing.Point(17, 19)
        Me.chkBalSubAcct.Name = "chkBalSubAcct"
        Me.chkBalSubAcct.Size = New System.Drawing.Size(167, 20)
        Me.chkBalSubAcct.SuDataControl = Me.dcMainDataControl
        Me.chkBalSubAcct.TabIndex = 0
        Me.chkBalSubAcct.Text = "Balance Sheet Sub Account"
        '
        'chkExpOpUnit
        '
        Me.chkExpOpUnit.DataFieldName = NortaNix.SU.Fields.fsupplies
        Me.chkExpOpUnit.DataTableName = NortaNix.SU.Tables.AR_State_Report_Year_Detail
        Me.chkExpOpUnit.Location = New System.Drawing.Point(17, 79)
        Me.chkExpOpUnit.Name = "chkExpOpUnit"
        Me.chkExpOpUnit.Size = New System.Drawing.Size(167, 20)
        Me.chkExpOpUnit.SuDataControl = Me.dcMainDataControl
        Me.chkExpOpUnit.TabIndex = 3
        Me.chkExpOpUnit.Text = "Expenditure Operational Unit"
        '
        'chkRevOpUnit
        '
        Me.chkRevOpUnit.DataFieldName = NortaNix.SU.Fields.ffed_summer
        Me.chkRevOpUnit.DataTableName = NortaNix.SU.Tables.AR_State_Report_Year_Detail
        Me.chkRevOpUnit.Location = New System.Drawing.Point(17, 39)
        Me.chkRevOpUnit.Name = "chkRevOpUnit"
        Me.chkRevOpUnit.Size = New System.Drawing.Size(167, 20)
        Me.chkRevOpUnit.SuDataControl = Me.dcMainDataControl
        Me.chkRevOpUnit.TabIndex = 1
        Me.chkRevOpUnit.Text = "Revenue Operational Unit"
        '
        'txtDistrictNumber
        '
        Me.txtDistrictNumber.DataFieldName = NortaNix.SU.Fields.ffund_del_all_la_ext
        Me.txtDistrictNumber.DataTableName = NortaNix.SU.Tables.Companies
        Me.txtDistrictNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrictNumber.LabelText = "District Number"
        Me.txtDistrictNumber.Location = New System.Drawing.Point(11, 61)
        Me.txtDistrictNumber.Name = "txtDistrictNumber"
        Me.txtDistrictNumber.Required = True
        Me.txtDistrictNumber.SasForm = Me
        Me.txtDistrictNumber.Size = New System.Drawing.Size(247, 24)
        Me.txtDistrictNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDistrictNumber.TabIndex = 2
        Me.txtDistrictNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDistrictNumber.txtEntryValue = CType(resources.GetObject("txtDistrictNumber.txtEntryValue"), Object)
        '
        'dcEdit
        '
        Me.dcEdit.DataGroup = "Edit"
        Me.dcEdit.DataOption = JalnoRen.SasControls.DataOptions.List
        Me.dcEdit.IgnoreAddNew = True
        Me.dcEdit.IgnoreEdit = True
        Me.dcEdit.MainDataGroup = "Edit"
        Me.dcEdit.SuDataControl = Me.dcMainDataControl
        '
        'frmGlStateReportsSD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(984, 664)
        Me.ExportableGrid = Me.grdEdit
        Me.Name = "frmGlStateReportsSD"
        Me.Text = "South Dakota Annual Report"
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
        Me.grpOptional.ResumeLayout(False)
        CType(Me.chkExpFac, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExpSubObj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBalSubAcct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExpOpUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRevOpUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDistrictNumber As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpOptional As System.Windows.Forms.GroupBox
    Friend WithEvents chkExpFac As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkExpSubObj As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkBalSubAcct As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkExpOpUnit As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkRevOpUnit As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents dcEdit As JalnoRen.SasControls.SuDataControl
End Class
