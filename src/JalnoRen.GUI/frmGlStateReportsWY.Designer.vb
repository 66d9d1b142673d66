<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 System.CLSCompliant(False)> _
Partial Class frmGlStateReportsWY
    Inherits frmGlStateReports

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReportsWY))
        Me.txtDistrictNumber = New JalnoRen.SasControls.SuComboEntry
        Me.chkRollInvalidParts = New JalnoRen.SasControls.SuCheckBox
        Me.chkRollInvalidFacilities = New JalnoRen.SasControls.SuCheckBox
        Me.dcEdit = New JalnoRen.SasControls.SuDataControl
        Me.chkExclude = New JalnoRen.SasControls.SuCheckBox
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
        CType(Me.chkRollInvalidParts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRollInvalidFacilities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExclude, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.sprAR.Size = New System.Drawing.Size(486, 575)
        '
        'splReports
        '
        Me.splReports.Panel1Collapsed = True
        Me.splReports.Size = New System.Drawing.Size(980, 462)
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.chkExclude)
        Me.panGenerate.Controls.Add(Me.txtDistrictNumber)
        Me.panGenerate.Controls.Add(Me.chkRollInvalidParts)
        Me.panGenerate.Controls.Add(Me.chkRollInvalidFacilities)
        Me.panGenerate.Size = New System.Drawing.Size(976, 98)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYear, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYearEndDate, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.chkRollInvalidFacilities, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.chkRollInvalidParts, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtDistrictNumber, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.chkExclude, 0)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.DisplayLayout.ForceSerialization = True
        '
        'splGenerate
        '
        Me.splGenerate.SplitterDistance = 102
        '
        'splEdit
        '
        Me.splEdit.Panel1Collapsed = True
        '
        'splEditGrids
        '
        Me.splEditGrids.Panel1Collapsed = True
        Me.splEditGrids.Size = New System.Drawing.Size(980, 568)
        '
        'grdEdit
        '
        Me.grdEdit.AddBlankLine = True
        Me.grdEdit.DeleteButton = True
        Me.grdEdit.DisplayLayout.ForceSerialization = True
        Me.grdEdit.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Grid
        Me.grdEdit.Size = New System.Drawing.Size(976, 564)
        Me.grdEdit.SortColumns = 6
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
        Me.grdFunds.Size = New System.Drawing.Size(976, 458)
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
        Me.txtDistrictNumber.DataFieldName = Global.NortaNix.SU.Fields.txtDistrictCode
        Me.txtDistrictNumber.DataTableName = Global.NortaNix.SU.Tables.Districts
        Me.txtDistrictNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrictNumber.LabelText = "District Code"
        Me.txtDistrictNumber.Location = New System.Drawing.Point(11, 61)
        Me.txtDistrictNumber.Name = "txtDistrictNumber"
        Me.txtDistrictNumber.Required = True
        Me.txtDistrictNumber.SasForm = Me
        Me.txtDistrictNumber.Size = New System.Drawing.Size(247, 24)
        Me.txtDistrictNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDistrictNumber.TabIndex = 2
        Me.txtDistrictNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDistrictNumber.txtEntryValue = resources.GetObject("txtDistrictNumber.txtEntryValue")
        '
        'chkRollInvalidParts
        '
        Me.chkRollInvalidParts.DataFieldName = Global.NortaNix.SU.Fields.RollInvalidParts
        Me.chkRollInvalidParts.DataTableName = Global.NortaNix.SU.Tables.ARGenerateCriteria
        Me.chkRollInvalidParts.Location = New System.Drawing.Point(284, 14)
        Me.chkRollInvalidParts.Name = "chkRollInvalidParts"
        Me.chkRollInvalidParts.Size = New System.Drawing.Size(156, 29)
        Me.chkRollInvalidParts.SuDataControl = Me.dcMainDataControl
        Me.chkRollInvalidParts.TabIndex = 3
        Me.chkRollInvalidParts.Text = "Roll Invalid Parts (Function, Object, Source)"
        '
        'chkRollInvalidFacilities
        '
        Me.chkRollInvalidFacilities.DataFieldName = Global.NortaNix.SU.Fields.RollInvalidFacilities
        Me.chkRollInvalidFacilities.DataTableName = Global.NortaNix.SU.Tables.ARGenerateCriteria
        Me.chkRollInvalidFacilities.Location = New System.Drawing.Point(284, 43)
        Me.chkRollInvalidFacilities.Name = "chkRollInvalidFacilities"
        Me.chkRollInvalidFacilities.Size = New System.Drawing.Size(156, 20)
        Me.chkRollInvalidFacilities.SuDataControl = Me.dcMainDataControl
        Me.chkRollInvalidFacilities.TabIndex = 4
        Me.chkRollInvalidFacilities.Text = "Roll Invalid Facilities"
        '
        'dcEdit
        '
        Me.dcEdit.DataGroup = "Edit"
        Me.dcEdit.DataOption = JalnoRen.SasControls.DataOptions.GetData
        Me.dcEdit.IgnoreAddNew = True
        Me.dcEdit.IgnoreEdit = True
        Me.dcEdit.MainDataGroup = "Edit"
        Me.dcEdit.ReloadOnSave = True
        Me.dcEdit.SuDataControl = Me.dcMainDataControl
        '
        'chkExclude
        '
        Me.chkExclude.DataFieldName = Global.NortaNix.SU.Fields.ExcludePaidToFrom
        Me.chkExclude.DataTableName = Global.NortaNix.SU.Tables.ARGenerateCriteria
        Me.chkExclude.Location = New System.Drawing.Point(284, 63)
        Me.chkExclude.Name = "chkExclude"
        Me.chkExclude.Size = New System.Drawing.Size(156, 20)
        Me.chkExclude.SuDataControl = Me.dcMainDataControl
        Me.chkExclude.TabIndex = 5
        Me.chkExclude.Text = "Exclude Paid To/From"
        '
        'frmGlStateReportsWY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(984, 664)
        Me.Name = "frmGlStateReportsWY"
        Me.Text = "Wyoming Annual Report"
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
        CType(Me.chkRollInvalidParts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRollInvalidFacilities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExclude, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDistrictNumber As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkRollInvalidParts As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkRollInvalidFacilities As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents dcEdit As JalnoRen.SasControls.SuDataControl
    Friend WithEvents chkExclude As JalnoRen.SasControls.SuCheckBox
End Class
