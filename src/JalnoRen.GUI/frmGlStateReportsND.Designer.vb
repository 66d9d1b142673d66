<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlStateReportsND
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReportsND))
        Me.txtCounty = New JalnoRen.SasControls.SUEntry()
        Me.txtDistrict = New JalnoRen.SasControls.SUEntry()
        Me.txtLevyColumn = New JalnoRen.SasControls.SuComboEntry()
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
        Me.SuspendLayout()
        '
        'tcAR
        '
        Me.tcAR.TabPageMargins.ForceSerialization = True
        '
        'suSpread_Sheet1
        '
        Me.suSpread_Sheet1.SheetName = "Sheet1"
        '
        'grdMissing
        '
        Me.grdMissing.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdMissing.DisplayLayout.GroupByBox.Prompt = " "
        Me.grdMissing.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdMissing.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.grdMissing.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdMissing.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdMissing.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdMissing.DisplayLayout.Override.NullText = ""
        Me.grdMissing.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdMissing.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdMissing.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdMissing.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdMissing.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        '
        'splReports
        '
        Me.splReports.Size = New System.Drawing.Size(980, 405)
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.txtLevyColumn)
        Me.panGenerate.Controls.Add(Me.txtDistrict)
        Me.panGenerate.Controls.Add(Me.txtCounty)
        Me.panGenerate.Size = New System.Drawing.Size(976, 155)
        Me.panGenerate.Controls.SetChildIndex(Me.txtCounty, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYear, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYearEndDate, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtDistrict, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtLevyColumn, 0)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.DisplayLayout.ForceSerialization = True
        '
        'splGenerate
        '
        Me.splGenerate.SplitterDistance = 159
        '
        'splEditGrids
        '
        Me.splEditGrids.Size = New System.Drawing.Size(980, 529)
        '
        'grdEdit
        '
        Me.grdEdit.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdEdit.DisplayLayout.GroupByBox.Prompt = " "
        Me.grdEdit.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdEdit.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.grdEdit.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEdit.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEdit.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdEdit.DisplayLayout.Override.NullText = ""
        Me.grdEdit.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdEdit.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdEdit.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdEdit.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdEdit.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdEdit.Size = New System.Drawing.Size(482, 525)
        '
        'grdReports
        '
        Me.grdReports.DisplayLayout.ForceSerialization = True
        Me.grdReports.Size = New System.Drawing.Size(403, 376)
        '
        'grdFunds
        '
        Me.grdFunds.DisplayLayout.ForceSerialization = True
        Me.grdFunds.Size = New System.Drawing.Size(565, 401)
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
        'txtCounty
        '
        Me.txtCounty.DataFieldName = NortaNix.SU.Fields.CountyCode
        Me.txtCounty.DataTableName = NortaNix.SU.Tables.PRCoDefault
        Me.txtCounty.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCounty.LabelText = "County Number"
        Me.txtCounty.Location = New System.Drawing.Point(11, 61)
        Me.txtCounty.MaxLength = 2
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.SasForm = Me
        Me.txtCounty.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtCounty.Size = New System.Drawing.Size(182, 22)
        Me.txtCounty.SuDataControl = Me.dcMainDataControl
        Me.txtCounty.TabIndex = 2
        Me.txtCounty.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtDistrict
        '
        Me.txtDistrict.DataFieldName = NortaNix.SU.Fields.DistrictNumber
        Me.txtDistrict.DataTableName = NortaNix.SU.Tables.PRCoDefault
        Me.txtDistrict.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrict.LabelText = "District Number"
        Me.txtDistrict.Location = New System.Drawing.Point(11, 83)
        Me.txtDistrict.MaxLength = 3
        Me.txtDistrict.Name = "txtDistrict"
        Me.txtDistrict.SasForm = Me
        Me.txtDistrict.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtDistrict.Size = New System.Drawing.Size(182, 22)
        Me.txtDistrict.SuDataControl = Me.dcMainDataControl
        Me.txtDistrict.TabIndex = 3
        Me.txtDistrict.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtLevyColumn
        '
        Me.txtLevyColumn.DataFieldName = NortaNix.SU.Fields.SelectedColumn
        Me.txtLevyColumn.DataTableName = NortaNix.SU.Tables.PRCoDefault
        Me.txtLevyColumn.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLevyColumn.LabelText = "Certificate of Levy: Column to Display Budget"
        Me.txtLevyColumn.Location = New System.Drawing.Point(11, 105)
        Me.txtLevyColumn.Name = "txtLevyColumn"
        Me.txtLevyColumn.Required = True
        Me.txtLevyColumn.SasForm = Me
        Me.txtLevyColumn.Size = New System.Drawing.Size(247, 47)
        Me.txtLevyColumn.SuDataControl = Me.dcMainDataControl
        Me.txtLevyColumn.TabIndex = 4
        Me.txtLevyColumn.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtLevyColumn.txtEntryValue = CType(resources.GetObject("txtLevyColumn.txtEntryValue"), Object)
        '
        'frmGlStateReportsND
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(984, 664)
        Me.Name = "frmGlStateReportsND"
        Me.Text = "North Dakota Annual Report"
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
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDistrict As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCounty As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLevyColumn As JalnoRen.SasControls.SuComboEntry
End Class
