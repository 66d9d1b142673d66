<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlReferences
    Inherits frmGLMaint
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtReferenceNumber As SasControls.SuComboEntry
    Friend WithEvents txtReferenceDescription As SasControls.SUEntry
    Friend WithEvents chkReportSummaryUsageOnly As SasControls.SuCheckBox
    Friend WithEvents lblBalMask As System.Windows.Forms.Label
    Friend WithEvents lblRevMask As System.Windows.Forms.Label
    Friend WithEvents lblExpMask As System.Windows.Forms.Label
    Friend WithEvents lblExp As System.Windows.Forms.Label
    Friend WithEvents lblRev As System.Windows.Forms.Label
    Friend WithEvents lblBal As System.Windows.Forms.Label

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlReferences))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.lblExp = New System.Windows.Forms.Label
        Me.lblRev = New System.Windows.Forms.Label
        Me.lblBal = New System.Windows.Forms.Label
        Me.lblExpMask = New System.Windows.Forms.Label
        Me.lblRevMask = New System.Windows.Forms.Label
        Me.lblBalMask = New System.Windows.Forms.Label
        Me.chkReportSummaryUsageOnly = New JalnoRen.SasControls.SuCheckBox
        Me.txtReferenceDescription = New JalnoRen.SasControls.SUEntry
        Me.txtReferenceNumber = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkReportSummaryUsageOnly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BatchKeyName = NortaNix.SU.Fields.StructureSegmentKey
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.lblExp)
        Me.panInner.Controls.Add(Me.lblRev)
        Me.panInner.Controls.Add(Me.lblBal)
        Me.panInner.Controls.Add(Me.lblExpMask)
        Me.panInner.Controls.Add(Me.lblRevMask)
        Me.panInner.Controls.Add(Me.lblBalMask)
        Me.panInner.Controls.Add(Me.chkReportSummaryUsageOnly)
        Me.panInner.Controls.Add(Me.txtReferenceDescription)
        Me.panInner.Controls.Add(Me.txtReferenceNumber)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(525, 215)
        Me.panInner.TabIndex = 18
        '
        'lblExp
        '
        Me.lblExp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExp.Location = New System.Drawing.Point(24, 144)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.Size = New System.Drawing.Size(136, 20)
        Me.lblExp.TabIndex = 8
        Me.lblExp.Text = "Expenditure Accounts:"
        '
        'lblRev
        '
        Me.lblRev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRev.Location = New System.Drawing.Point(24, 124)
        Me.lblRev.Name = "lblRev"
        Me.lblRev.Size = New System.Drawing.Size(136, 20)
        Me.lblRev.TabIndex = 7
        Me.lblRev.Text = "Revenue Accounts:"
        '
        'lblBal
        '
        Me.lblBal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBal.Location = New System.Drawing.Point(24, 104)
        Me.lblBal.Name = "lblBal"
        Me.lblBal.Size = New System.Drawing.Size(136, 20)
        Me.lblBal.TabIndex = 6
        Me.lblBal.Text = "Balance Sheet Accounts:"
        '
        'lblExpMask
        '
        Me.lblExpMask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExpMask.Location = New System.Drawing.Point(160, 144)
        Me.lblExpMask.Name = "lblExpMask"
        Me.lblExpMask.Size = New System.Drawing.Size(320, 20)
        Me.lblExpMask.TabIndex = 5
        '
        'lblRevMask
        '
        Me.lblRevMask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRevMask.Location = New System.Drawing.Point(160, 124)
        Me.lblRevMask.Name = "lblRevMask"
        Me.lblRevMask.Size = New System.Drawing.Size(320, 20)
        Me.lblRevMask.TabIndex = 4
        '
        'lblBalMask
        '
        Me.lblBalMask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalMask.Location = New System.Drawing.Point(160, 104)
        Me.lblBalMask.Name = "lblBalMask"
        Me.lblBalMask.Size = New System.Drawing.Size(320, 20)
        Me.lblBalMask.TabIndex = 3
        '
        'chkReportSummaryUsageOnly
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkReportSummaryUsageOnly.Appearance = Appearance1
        Me.chkReportSummaryUsageOnly.DataFieldName = NortaNix.SU.Fields.SummaryUsageOnly
        Me.chkReportSummaryUsageOnly.DataTableName = NortaNix.SU.Tables.DMDRF
        Me.chkReportSummaryUsageOnly.Location = New System.Drawing.Point(24, 68)
        Me.chkReportSummaryUsageOnly.Name = "chkReportSummaryUsageOnly"
        Me.chkReportSummaryUsageOnly.Size = New System.Drawing.Size(213, 22)
        Me.chkReportSummaryUsageOnly.SuDataControl = Me.dcMainDataControl
        Me.chkReportSummaryUsageOnly.TabIndex = 2
        Me.chkReportSummaryUsageOnly.Text = "Report Summary Usage Only"
        Me.chkReportSummaryUsageOnly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReferenceDescription
        '
        Me.txtReferenceDescription.DataFieldName = NortaNix.SU.Fields.DescriptionField
        Me.txtReferenceDescription.DataTableName = NortaNix.SU.Tables.DMDRF
        Me.txtReferenceDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReferenceDescription.LabelText = "Reference Description"
        Me.txtReferenceDescription.Location = New System.Drawing.Point(24, 46)
        Me.txtReferenceDescription.MaxLength = 40
        Me.txtReferenceDescription.Name = "txtReferenceDescription"
        Me.txtReferenceDescription.OverrideHelpTopic = "CSH-GL_Reference_Files_Reference_Description_Field.htm"
        Me.txtReferenceDescription.Required = True
        Me.txtReferenceDescription.SasForm = Me
        Me.txtReferenceDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtReferenceDescription.Size = New System.Drawing.Size(496, 22)
        Me.txtReferenceDescription.SuDataControl = Me.dcMainDataControl
        Me.txtReferenceDescription.TabIndex = 1
        Me.txtReferenceDescription.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtReferenceNumber
        '
        Me.txtReferenceNumber.DataFieldName = NortaNix.SU.Fields.ID
        Me.txtReferenceNumber.DataTableName = NortaNix.SU.Tables.DMDRF
        Me.txtReferenceNumber.IDColumn = True
        Me.txtReferenceNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReferenceNumber.LabelText = "Reference Number"
        Me.txtReferenceNumber.Location = New System.Drawing.Point(24, 22)
        Me.txtReferenceNumber.MaxLength = 10
        Me.txtReferenceNumber.Name = "txtReferenceNumber"
        Me.txtReferenceNumber.OverrideHelpTopic = "CSH-GL_Reference_Files_Reference_Number_Field.htm"
        Me.txtReferenceNumber.Required = True
        Me.txtReferenceNumber.SasForm = Me
        Me.txtReferenceNumber.SearchImage = JalnoRen.SasControls.SearchImages.Binoc2
        Me.txtReferenceNumber.SearchPerform = False
        Me.txtReferenceNumber.Size = New System.Drawing.Size(308, 24)
        Me.txtReferenceNumber.SuDataControl = Me.dcMainDataControl
        Me.txtReferenceNumber.TabIndex = 0
        Me.txtReferenceNumber.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtReferenceNumber.txtEntryValue = CType(resources.GetObject("txtReferenceNumber.txtEntryValue"), Object)
        Me.txtReferenceNumber.ValidationMask = "0123456789"
        '
        'frmGlReferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(525, 285)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.DescriptionField
        Me.IdFieldName = NortaNix.SU.Fields.ID
        Me.KeyFieldName = NortaNix.SU.Fields.RecordKey
        Me.Name = "frmGlReferences"
        Me.OverrideHelpFormText = "Reference_Files"
        Me.OverrideHelpTopic = "Reference_Files.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.DMDRF_SEARCH
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].DMDRF_SELECT
        Me.Text = "References"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkReportSummaryUsageOnly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
