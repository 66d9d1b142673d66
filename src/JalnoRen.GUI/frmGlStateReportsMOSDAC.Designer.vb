<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlStateReportsMOSDAC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReportsMOSDAC))
        Me.txtContact = New JalnoRen.SasControls.SUEntry
        Me.txtAccountGroup = New JalnoRen.SasControls.SuComboEntry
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
        Me.sprAR.Size = New System.Drawing.Size(976, 564)
        '
        'splReports
        '
        Me.splReports.Panel1Collapsed = True
        Me.splReports.Size = New System.Drawing.Size(980, 467)
        '
        'txtFiscalYearEndDate
        '
        Me.txtFiscalYearEndDate.LabelText = "Quarter End Date"
        Me.txtFiscalYear.Visible = False
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.txtContact)
        Me.panGenerate.Controls.Add(Me.txtAccountGroup)
        Me.panGenerate.Size = New System.Drawing.Size(976, 93)
        Me.panGenerate.Controls.SetChildIndex(Me.txtAccountGroup, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYear, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtFiscalYearEndDate, 0)
        Me.panGenerate.Controls.SetChildIndex(Me.txtContact, 0)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.DisplayLayout.ForceSerialization = True
        '
        'splGenerate
        '
        Me.splGenerate.SplitterDistance = 97
        '
        'splEdit
        '
        Me.splEdit.Panel1Collapsed = True
        '
        'splEditGrids
        '
        Me.splEditGrids.Panel2Collapsed = True
        Me.splEditGrids.Size = New System.Drawing.Size(980, 568)
        '
        'grdEdit
        '
        Me.grdEdit.DisplayLayout.ForceSerialization = True
        Me.grdEdit.Size = New System.Drawing.Size(482, 575)
        '
        'grdReports
        '
        Me.grdReports.DisplayLayout.ForceSerialization = True
        Me.grdReports.Size = New System.Drawing.Size(403, 511)
        '
        'grdFunds
        '
        Me.grdFunds.DisplayLayout.ForceSerialization = True
        Me.grdFunds.Size = New System.Drawing.Size(976, 463)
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
        'txtContact
        '
        Me.txtContact.DataFieldName = NortaNix.SU.Fields.Contact
        Me.txtContact.DataTableName = NortaNix.SU.Tables.State_Report
        Me.txtContact.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContact.LabelText = "Contact"
        Me.txtContact.Location = New System.Drawing.Point(11, 37)
        Me.txtContact.MaxLength = 50
        Me.txtContact.Name = "txtContact"
        Me.txtContact.SasForm = Me
        Me.txtContact.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtContact.Size = New System.Drawing.Size(458, 22)
        Me.txtContact.SuDataControl = Me.dcMainDataControl
        Me.txtContact.TabIndex = 2
        Me.txtContact.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtAccountGroup
        '
        Me.txtAccountGroup.DataFieldName = NortaNix.SU.Fields.Account_Group
        Me.txtAccountGroup.DataTableName = NortaNix.SU.Tables.State_Report
        Me.txtAccountGroup.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountGroup.LabelText = "Account Group"
        Me.txtAccountGroup.Location = New System.Drawing.Point(11, 59)
        Me.txtAccountGroup.Name = "txtAccountGroup"
        Me.txtAccountGroup.SasForm = Me
        Me.txtAccountGroup.Size = New System.Drawing.Size(264, 24)
        Me.txtAccountGroup.SuDataControl = Me.dcMainDataControl
        Me.txtAccountGroup.TabIndex = 3
        Me.txtAccountGroup.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtAccountGroup.txtEntryValue = CType(resources.GetObject("txtAccountGroup.txtEntryValue"), Object)
        '
        'frmGlStateReportsMOSDAC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(984, 664)
        Me.Name = "frmGlStateReportsMOSDAC"
        Me.Text = "Missouri SDAC"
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
    Friend WithEvents txtContact As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAccountGroup As JalnoRen.SasControls.SuComboEntry
End Class
