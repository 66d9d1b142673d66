<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlStateReportsSDGASB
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReportsSDGASB))
        Me.txtDistrictNumber = New JalnoRen.SasControls.SuComboEntry
        Ctype(Me.tcAR,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tcAR.SuspendLayout
        Me.tpGenerate.SuspendLayout
        Me.tpEdit.SuspendLayout
        Me.tpMissing.SuspendLayout
        Ctype(Me.suSpread_Sheet1,System.ComponentModel.ISupportInitialize).BeginInit
        Ctype(Me.grdMissing,System.ComponentModel.ISupportInitialize).BeginInit
        Ctype(Me.sprAR,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpBudgetBatches.SuspendLayout
        Me.splReports.Panel1.SuspendLayout
        Me.splReports.Panel2.SuspendLayout
        Me.splReports.SuspendLayout
        Me.panGenerate.SuspendLayout
        Ctype(Me.grdBudgetBatches,System.ComponentModel.ISupportInitialize).BeginInit
        Me.splGenerate.Panel1.SuspendLayout
        Me.splGenerate.Panel2.SuspendLayout
        Me.splGenerate.SuspendLayout
        Me.splEdit.Panel1.SuspendLayout
        Me.splEdit.Panel2.SuspendLayout
        Me.splEdit.SuspendLayout
        Me.splEditGrids.Panel1.SuspendLayout
        Me.splEditGrids.Panel2.SuspendLayout
        Me.splEditGrids.SuspendLayout
        Ctype(Me.grdEdit,System.ComponentModel.ISupportInitialize).BeginInit
        Ctype(Me.grdReports,System.ComponentModel.ISupportInitialize).BeginInit
        Ctype(Me.grdFunds,System.ComponentModel.ISupportInitialize).BeginInit
        Ctype(Me.grdGASBRevenue,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'tcAR
        '
        Me.tcAR.TabPageMargins.ForceSerialization = true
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
        Me.grdMissing.DisplayLayout.ForceSerialization = true
        '
        'splReports
        '
        Me.splReports.Size = New System.Drawing.Size(980, 470)
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.txtDistrictNumber)
        Me.panGenerate.Size = New System.Drawing.Size(976, 90)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYear, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYearEndDate, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtDistrictNumber, 0)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.DisplayLayout.ForceSerialization = true
        '
        'splGenerate
        '
        Me.splGenerate.SplitterDistance = 94
        '
        'splEditGrids
        '
        Me.splEditGrids.Size = New System.Drawing.Size(980, 529)
        '
        'grdEdit
        '
        Me.grdEdit.DisplayLayout.ForceSerialization = true
        Me.grdEdit.Size = New System.Drawing.Size(482, 525)
        '
        'grdReports
        '
        Me.grdReports.DisplayLayout.ForceSerialization = true
        Me.grdReports.Size = New System.Drawing.Size(403, 441)
        '
        'grdFunds
        '
        Me.grdFunds.DisplayLayout.ForceSerialization = true
        Me.grdFunds.Size = New System.Drawing.Size(565, 466)
        '
        'grdGASBRevenue
        '
        Me.grdGASBRevenue.DisplayLayout.ForceSerialization = true
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"),System.Windows.Forms.ImageListStreamer)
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
        Me.txtDistrictNumber.DataFieldName = NortaNix.SU.Fields.GASB4201
        Me.txtDistrictNumber.DataTableName = NortaNix.SU.Tables.StateReports
        Me.txtDistrictNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrictNumber.LabelText = "District Number"
        Me.txtDistrictNumber.Location = New System.Drawing.Point(11, 61)
        Me.txtDistrictNumber.Name = "txtDistrictNumber"
        Me.txtDistrictNumber.Required = true
        Me.txtDistrictNumber.SasForm = Me
        Me.txtDistrictNumber.Size = New System.Drawing.Size(247, 24)
        Me.txtDistrictNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDistrictNumber.TabIndex = 3
        Me.txtDistrictNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDistrictNumber.txtEntryValue = CType(resources.GetObject("txtDistrictNumber.txtEntryValue"),Object)
        '
        'frmGlStateReportsSDGASB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.ClientSize = New System.Drawing.Size(984, 664)
        Me.Name = "frmGlStateReportsSDGASB"
        Me.Text = "South Dakota GASB 34 Reports"
        Ctype(Me.tcAR,System.ComponentModel.ISupportInitialize).EndInit
        Me.tcAR.ResumeLayout(false)
        Me.tpGenerate.ResumeLayout(false)
        Me.tpEdit.ResumeLayout(false)
        Me.tpMissing.ResumeLayout(false)
        Ctype(Me.suSpread_Sheet1,System.ComponentModel.ISupportInitialize).EndInit
        Ctype(Me.grdMissing,System.ComponentModel.ISupportInitialize).EndInit
        Ctype(Me.sprAR,System.ComponentModel.ISupportInitialize).EndInit
        Me.tpBudgetBatches.ResumeLayout(false)
        Me.splReports.Panel1.ResumeLayout(false)
        Me.splReports.Panel1.PerformLayout
        Me.splReports.Panel2.ResumeLayout(false)
        Me.splReports.ResumeLayout(false)
        Me.panGenerate.ResumeLayout(false)
        Ctype(Me.grdBudgetBatches,System.ComponentModel.ISupportInitialize).EndInit
        Me.splGenerate.Panel1.ResumeLayout(false)
        Me.splGenerate.Panel2.ResumeLayout(false)
        Me.splGenerate.ResumeLayout(false)
        Me.splEdit.Panel1.ResumeLayout(false)
        Me.splEdit.Panel2.ResumeLayout(false)
        Me.splEdit.ResumeLayout(false)
        Me.splEditGrids.Panel1.ResumeLayout(false)
        Me.splEditGrids.Panel2.ResumeLayout(false)
        Me.splEditGrids.ResumeLayout(false)
        Ctype(Me.grdEdit,System.ComponentModel.ISupportInitialize).EndInit
        Ctype(Me.grdReports,System.ComponentModel.ISupportInitialize).EndInit
        Ctype(Me.grdFunds,System.ComponentModel.ISupportInitialize).EndInit
        Ctype(Me.grdGASBRevenue,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents txtDistrictNumber As JalnoRen.SasControls.SuComboEntry
End Class
