<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlStateReportsIABSR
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReportsIABSR))
        Me.chkGaap = New JalnoRen.SasControls.SuCheckBox()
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
        CType(Me.chkGaap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcAR
        '
        Me.tcAR.Size = New System.Drawing.Size(784, 494)
        Me.tcAR.TabPageMargins.ForceSerialization = True
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(780, 468)
        '
        'tpGenerate
        '
        Me.tpGenerate.Location = New System.Drawing.Point(1, 23)
        Me.tpGenerate.Size = New System.Drawing.Size(780, 468)
        '
        'tpEdit
        '
        Me.tpEdit.Size = New System.Drawing.Size(780, 468)
        '
        'tpMissing
        '
        Me.tpMissing.Size = New System.Drawing.Size(780, 468)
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
        Me.grdMissing.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.grdMissing.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.grdMissing.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdMissing.DisplayLayout.Override.NullText = ""
        Me.grdMissing.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdMissing.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdMissing.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdMissing.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdMissing.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdMissing.Size = New System.Drawing.Size(780, 468)
        '
        'sprAR
        '
        Me.sprAR.OverrideHelpTopic = "CSH-GL_Iowa_Budget_Summary_Report_Edit_List.htm"
        Me.sprAR.Size = New System.Drawing.Size(151, 425)
        '
        'tpBudgetBatches
        '
        Me.tpBudgetBatches.Size = New System.Drawing.Size(780, 468)
        '
        'splReports
        '
        Me.splReports.Size = New System.Drawing.Size(780, 361)
        Me.splReports.SplitterDistance = 284
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.chkGaap)
        Me.panGenerate.Size = New System.Drawing.Size(776, 99)
        Me.panGenerate.Controls.SetChildIndex(Me.chkGaap, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYear, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYearEndDate, 0)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.DisplayLayout.ForceSerialization = True
        Me.grdBudgetBatches.Size = New System.Drawing.Size(780, 468)
        '
        'splGenerate
        '
        Me.splGenerate.Size = New System.Drawing.Size(780, 468)
        Me.splGenerate.SplitterDistance = 103
        '
        'splEdit
        '
        Me.splEdit.Size = New System.Drawing.Size(780, 468)
        '
        'splEditGrids
        '
        Me.splEditGrids.Size = New System.Drawing.Size(780, 429)
        Me.splEditGrids.SplitterDistance = 155
        '
        'grdEdit
        '
        Me.grdEdit.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdEdit.DisplayLayout.GroupByBox.Prompt = " "
        Me.grdEdit.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdEdit.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.grdEdit.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.grdEdit.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.grdEdit.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdEdit.DisplayLayout.Override.NullText = ""
        Me.grdEdit.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdEdit.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdEdit.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdEdit.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdEdit.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdEdit.Size = New System.Drawing.Size(617, 425)
        '
        'grdReports
        '
        Me.grdReports.DisplayLayout.ForceSerialization = True
        Me.grdReports.Size = New System.Drawing.Size(280, 332)
        '
        'grdFunds
        '
        Me.grdFunds.DisplayLayout.ForceSerialization = True
        Me.grdFunds.Size = New System.Drawing.Size(488, 357)
        '
        'grdGASBRevenue
        '
        Me.grdGASBRevenue.DisplayLayout.ForceSerialization = True
        Me.grdGASBRevenue.Size = New System.Drawing.Size(780, 468)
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
        'chkGaap
        '
        Me.chkGaap.DataFieldName = NortaNix.SU.Fields.ReportGAAP
        Me.chkGaap.DataTableName = NortaNix.SU.Tables.Funds
        Me.chkGaap.Location = New System.Drawing.Point(11, 61)
        Me.chkGaap.Name = "chkGaap"
        Me.chkGaap.Size = New System.Drawing.Size(119, 28)
        Me.chkGaap.SuDataControl = Me.dcMainDataControl
        Me.chkGaap.TabIndex = 2
        Me.chkGaap.Text = "Include Reversing GAAP"
        '
        'frmGlStateReportsIABSR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmGlStateReportsIABSR"
        Me.Text = "Iowa Budget Summary Report"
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
        CType(Me.chkGaap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkGaap As SasControls.SuCheckBox
End Class
