<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmGlStateReportsIA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReportsIA))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.chkIncludeReversingGaap = New JalnoRen.SasControls.SuCheckBox
        Me.txtDistrictNumber = New JalnoRen.SasControls.SUEntry
        Me.grpTestFile = New System.Windows.Forms.GroupBox
        Me.chkExcludeRevExp = New JalnoRen.SasControls.SuCheckBox
        Me.chkExcludeBalance = New JalnoRen.SasControls.SuCheckBox
        Me.chkTest = New JalnoRen.SasControls.SuCheckBox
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
        CType(Me.chkIncludeReversingGaap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTestFile.SuspendLayout()
        CType(Me.chkExcludeRevExp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExcludeBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTest, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.grdMissing.DisplayLayout.ForceSerialization = True
        '
        'splReports
        '
        Me.splReports.Size = New System.Drawing.Size(980, 453)
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.Required = False
        Me.txtFiscalYear.Visible = False
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.txtDistrictNumber)
        Me.panGenerate.Controls.Add(Me.chkIncludeReversingGaap)
        Me.panGenerate.Controls.Add(Me.grpTestFile)
        Me.panGenerate.Size = New System.Drawing.Size(976, 107)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYear, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.grpTestFile, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.chkIncludeReversingGaap, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtDistrictNumber, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYearEndDate, 0)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.DisplayLayout.ForceSerialization = True
        '
        'splGenerate
        '
        Me.splGenerate.SplitterDistance = 111
        '
        'splEditGrids
        '
        Me.splEditGrids.Size = New System.Drawing.Size(980, 529)
        '
        'grdEdit
        '
        Me.grdEdit.DisplayLayout.ForceSerialization = True
        Me.grdEdit.Size = New System.Drawing.Size(482, 525)
        '
        'grdReports
        '
        Me.grdReports.DisplayLayout.ForceSerialization = True
        Me.grdReports.Size = New System.Drawing.Size(403, 424)
        '
        'grdFunds
        '
        Me.grdFunds.DisplayLayout.ForceSerialization = True
        Me.grdFunds.Size = New System.Drawing.Size(565, 449)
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
        'chkIncludeReversingGaap
        '
        Me.chkIncludeReversingGaap.DataFieldName = Global.NortaNix.SU.Fields.Field421
        Me.chkIncludeReversingGaap.DataTableName = Global.NortaNix.SU.Tables.tblMsc_GlDefaults
        Me.chkIncludeReversingGaap.Location = New System.Drawing.Point(11, 59)
        Me.chkIncludeReversingGaap.Name = "chkIncludeReversingGaap"
        Me.chkIncludeReversingGaap.Size = New System.Drawing.Size(118, 34)
        Me.chkIncludeReversingGaap.SuDataControl = Me.dcMainDataControl
        Me.chkIncludeReversingGaap.TabIndex = 2
        Me.chkIncludeReversingGaap.Text = "Include Reversing GAAP"
        '
        'txtDistrictNumber
        '
        Me.txtDistrictNumber.DataFieldName = Global.NortaNix.SU.Fields.Field765
        Me.txtDistrictNumber.DataTableName = Global.NortaNix.SU.Tables.tblMsc_GlDefaults
        Me.txtDistrictNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrictNumber.LabelText = "District Number"
        Me.txtDistrictNumber.Location = New System.Drawing.Point(11, 37)
        Me.txtDistrictNumber.MaxLength = 4
        Me.txtDistrictNumber.Name = "txtDistrictNumber"
        Me.txtDistrictNumber.Required = True
        Me.txtDistrictNumber.RequiresAdditionalValidation = True
        Me.txtDistrictNumber.SasForm = Me
        Me.txtDistrictNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterSearch
        Me.txtDistrictNumber.Size = New System.Drawing.Size(179, 22)
        Me.txtDistrictNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDistrictNumber.TabIndex = 3
        Me.txtDistrictNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDistrictNumber.ValidationMask = "0123456789"
        '
        'grpTestFile
        '
        Me.grpTestFile.Controls.Add(Me.chkExcludeRevExp)
        Me.grpTestFile.Controls.Add(Me.chkExcludeBalance)
        Me.grpTestFile.Controls.Add(Me.chkTest)
        Me.grpTestFile.Location = New System.Drawing.Point(274, 14)
        Me.grpTestFile.Name = "grpTestFile"
        Me.grpTestFile.Size = New System.Drawing.Size(299, 88)
        Me.grpTestFile.TabIndex = 4
        Me.grpTestFile.TabStop = False
        Me.grpTestFile.Text = "Test File Only"
        '
        'chkExcludeRevExp
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkExcludeRevExp.Appearance = Appearance1
        Me.chkExcludeRevExp.DataFieldName = Global.NortaNix.SU.Fields.Field424
        Me.chkExcludeRevExp.DataTableName = Global.NortaNix.SU.Tables.tblMsc_GlDefaults
        Me.chkExcludeRevExp.Editable = False
        Me.chkExcludeRevExp.Location = New System.Drawing.Point(6, 59)
        Me.chkExcludeRevExp.Name = "chkExcludeRevExp"
        Me.chkExcludeRevExp.Size = New System.Drawing.Size(275, 20)
        Me.chkExcludeRevExp.SuDataControl = Me.dcMainDataControl
        Me.chkExcludeRevExp.TabIndex = 5
        Me.chkExcludeRevExp.Text = "Exclude Negative Revenue/Expenditure Accounts"
        '
        'chkExcludeBalance
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkExcludeBalance.Appearance = Appearance2
        Me.chkExcludeBalance.DataFieldName = Global.NortaNix.SU.Fields.Field423
        Me.chkExcludeBalance.DataTableName = Global.NortaNix.SU.Tables.tblMsc_GlDefaults
        Me.chkExcludeBalance.Editable = False
        Me.chkExcludeBalance.Location = New System.Drawing.Point(6, 39)
        Me.chkExcludeBalance.Name = "chkExcludeBalance"
        Me.chkExcludeBalance.Size = New System.Drawing.Size(275, 20)
        Me.chkExcludeBalance.SuDataControl = Me.dcMainDataControl
        Me.chkExcludeBalance.TabIndex = 4
        Me.chkExcludeBalance.Text = "Exclude Negative Balance Sheet Accounts"
        '
        'chkTest
        '
        Me.chkTest.DataFieldName = Global.NortaNix.SU.Fields.Field422
        Me.chkTest.DataTableName = Global.NortaNix.SU.Tables.tblMsc_GlDefaults
        Me.chkTest.Location = New System.Drawing.Point(6, 19)
        Me.chkTest.Name = "chkTest"
        Me.chkTest.Size = New System.Drawing.Size(275, 20)
        Me.chkTest.SuDataControl = Me.dcMainDataControl
        Me.chkTest.TabIndex = 3
        Me.chkTest.Text = "Create Test File Only"
        '
        'frmGlStateReportsIA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(984, 664)
        Me.Name = "frmGlStateReportsIA"
        Me.Text = "Iowa Annual Report"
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
        CType(Me.chkIncludeReversingGaap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTestFile.ResumeLayout(False)
        CType(Me.chkExcludeRevExp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExcludeBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpTestFile As System.Windows.Forms.GroupBox
    Friend WithEvents chkExcludeRevExp As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkExcludeBalance As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkTest As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtDistrictNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkIncludeReversingGaap As JalnoRen.SasControls.SuCheckBox
End Class
