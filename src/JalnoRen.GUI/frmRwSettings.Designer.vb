<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwSettings
    Inherits JalnoRen.GUI.frmRwMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwSettings))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkFederalForm = New JalnoRen.SasControls.SuCheckBox
        Me.chkSuppressDuplicateDetailLines = New JalnoRen.SasControls.SuCheckBox
        Me.chkStandardReport = New JalnoRen.SasControls.SuCheckBox
        Me.txtOrientation = New JalnoRen.SasControls.SuComboEntry
        Me.txtPaperSize = New JalnoRen.SasControls.SuComboEntry
        Me.txtWidth = New JalnoRen.SasControls.SUEntry
        Me.txtMarginRight = New JalnoRen.SasControls.SUEntry
        Me.txtHeight = New JalnoRen.SasControls.SUEntry
        Me.txtMarginLeft = New JalnoRen.SasControls.SUEntry
        Me.txtCollate = New JalnoRen.SasControls.SuComboEntry
        Me.txtMarginBottom = New JalnoRen.SasControls.SUEntry
        Me.txtDuplex = New JalnoRen.SasControls.SuComboEntry
        Me.txtMarginTop = New JalnoRen.SasControls.SUEntry
        Me.txtPaperSource = New JalnoRen.SasControls.SuComboEntry
        Me.txtReportName = New JalnoRen.SasControls.SUEntry
        Me.txtReportType = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkFederalForm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSuppressDuplicateDetailLines, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStandardReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowRecordChange = False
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
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.chkFederalForm)
        Me.panInner.Controls.Add(Me.chkSuppressDuplicateDetailLines)
        Me.panInner.Controls.Add(Me.chkStandardReport)
        Me.panInner.Controls.Add(Me.txtOrientation)
        Me.panInner.Controls.Add(Me.txtPaperSize)
        Me.panInner.Controls.Add(Me.txtWidth)
        Me.panInner.Controls.Add(Me.txtMarginRight)
        Me.panInner.Controls.Add(Me.txtHeight)
        Me.panInner.Controls.Add(Me.txtMarginLeft)
        Me.panInner.Controls.Add(Me.txtCollate)
        Me.panInner.Controls.Add(Me.txtMarginBottom)
        Me.panInner.Controls.Add(Me.txtDuplex)
        Me.panInner.Controls.Add(Me.txtMarginTop)
        Me.panInner.Controls.Add(Me.txtPaperSource)
        Me.panInner.Controls.Add(Me.txtReportName)
        Me.panInner.Controls.Add(Me.txtReportType)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(569, 281)
        Me.panInner.TabIndex = 0
        '
        'chkFederalForm
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkFederalForm.Appearance = Appearance1
        Me.chkFederalForm.DataFieldName = NortaNix.SU.Fields.FederalForm
        Me.chkFederalForm.DataTableName = NortaNix.SU.Tables.RWReports
        Me.chkFederalForm.IgnoreEdit = True
        Me.chkFederalForm.IgnoreSave = True
        Me.chkFederalForm.Location = New System.Drawing.Point(12, 251)
        Me.chkFederalForm.Name = "chkFederalForm"
        Me.chkFederalForm.Size = New System.Drawing.Size(119, 20)
        Me.chkFederalForm.SuDataControl = Me.dcMainDataControl
        Me.chkFederalForm.TabIndex = 10
        Me.chkFederalForm.Text = "Federal Form"
        '
        'chkSuppressDuplicateDetailLines
        '
        Appearance15.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSuppressDuplicateDetailLines.Appearance = Appearance15
        Me.chkSuppressDuplicateDetailLines.DataFieldName = NortaNix.SU.Fields.SuppressDuplicateDetailLines
        Me.chkSuppressDuplicateDetailLines.DataTableName = NortaNix.SU.Tables.RWReports
        Me.chkSuppressDuplicateDetailLines.IgnoreEdit = True
        Me.chkSuppressDuplicateDetailLines.IgnoreSave = True
        Me.chkSuppressDuplicateDetailLines.Location = New System.Drawing.Point(12, 223)
        Me.chkSuppressDuplicateDetailLines.Name = "chkSuppressDuplicateDetailLines"
        Me.chkSuppressDuplicateDetailLines.Size = New System.Drawing.Size(119, 28)
        Me.chkSuppressDuplicateDetailLines.SuDataControl = Me.dcMainDataControl
        Me.chkSuppressDuplicateDetailLines.TabIndex = 9
        Me.chkSuppressDuplicateDetailLines.Text = "Suppress Duplicate Detail Lines"
        '
        'chkStandardReport
        '
        Appearance16.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkStandardReport.Appearance = Appearance16
        Me.chkStandardReport.DataFieldName = NortaNix.SU.Fields.StandardReport
        Me.chkStandardReport.DataTableName = NortaNix.SU.Tables.RWReports
        Me.chkStandardReport.Editable = False
        Me.chkStandardReport.IgnoreEdit = True
        Me.chkStandardReport.IgnoreSave = True
        Me.chkStandardReport.Location = New System.Drawing.Point(365, 39)
        Me.chkStandardReport.Name = "chkStandardReport"
        Me.chkStandardReport.Size = New System.Drawing.Size(118, 20)
        Me.chkStandardReport.SuDataControl = Me.dcMainDataControl
        Me.chkStandardReport.TabIndex = 11
        Me.chkStandardReport.Text = "Standard Report"
        '
        'txtOrientation
        '
        Me.txtOrientation.DataFieldName = NortaNix.SU.Fields.PageOrientation
        Me.txtOrientation.DefaultText = "Printer Default"
        Me.txtOrientation.IgnoreEdit = True
        Me.txtOrientation.IgnoreSave = True
        Me.txtOrientation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOrientation.LabelText = "Orientation"
        Me.txtOrientation.Location = New System.Drawing.Point(12, 199)
        Me.txtOrientation.MaxLength = 0
        Me.txtOrientation.Name = "txtOrientation"
        Me.txtOrientation.Required = True
        Me.txtOrientation.SasForm = Me
        Me.txtOrientation.Size = New System.Drawing.Size(308, 24)
        Me.txtOrientation.SuDataControl = Me.dcMainDataControl
        Me.txtOrientation.TabIndex = 8
        Me.txtOrientation.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtOrientation.txtEntryValue = CType(resources.GetObject("txtOrientation.txtEntryValue"), Object)
        '
        'txtPaperSize
        '
        Me.txtPaperSize.DataFieldName = NortaNix.SU.Fields.PaperKind
        Me.txtPaperSize.DefaultText = "Letter"
        Me.txtPaperSize.IgnoreEdit = True
        Me.txtPaperSize.IgnoreSave = True
        Me.txtPaperSize.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPaperSize.LabelText = "Paper Size"
        Me.txtPaperSize.Location = New System.Drawing.Point(12, 59)
        Me.txtPaperSize.MaxLength = 0
        Me.txtPaperSize.Name = "txtPaperSize"
        Me.txtPaperSize.Required = True
        Me.txtPaperSize.SasForm = Me
        Me.txtPaperSize.Size = New System.Drawing.Size(308, 24)
        Me.txtPaperSize.SuDataControl = Me.dcMainDataControl
        Me.txtPaperSize.TabIndex = 2
        Me.txtPaperSize.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPaperSize.txtEntryValue = CType(resources.GetObject("txtPaperSize.txtEntryValue"), Object)
        Me.txtPaperSize.ValueMember = "PaperKind"
        '
        'txtWidth
        '
        Me.txtWidth.AllowComma = False
        Me.txtWidth.AllowNegatives = False
        Me.txtWidth.DataFieldName = NortaNix.SU.Fields.PaperWidth
        Me.txtWidth.EditType = JalnoRen.SasControls.EditTypes.[Decimal]
        Me.txtWidth.Enabled = False
        Me.txtWidth.IgnoreEdit = True
        Me.txtWidth.IgnoreSave = True
        Me.txtWidth.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtWidth.Incrementable = True
        Me.txtWidth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWidth.LabelText = "Width"
        Me.txtWidth.Location = New System.Drawing.Point(12, 83)
        Me.txtWidth.Maximum = New Decimal(New Integer() {17, 0, 0, 0})
        Me.txtWidth.MaxLength = 5
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Required = True
        Me.txtWidth.SasForm = Me
        Me.txtWidth.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtWidth.Size = New System.Drawing.Size(198, 22)
        Me.txtWidth.SuDataControl = Me.dcMainDataControl
        Me.txtWidth.TabIndex = 3
        Me.txtWidth.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtMarginRight
        '
        Me.txtMarginRight.AllowComma = False
        Me.txtMarginRight.AllowNegatives = False
        Me.txtMarginRight.DataFieldName = NortaNix.SU.Fields.MarginRight
        Me.txtMarginRight.EditType = JalnoRen.SasControls.EditTypes.[Decimal]
        Me.txtMarginRight.IgnoreEdit = True
        Me.txtMarginRight.IgnoreSave = True
        Me.txtMarginRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginRight.Incrementable = True
        Me.txtMarginRight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginRight.LabelText = "Right Margin"
        Me.txtMarginRight.Location = New System.Drawing.Point(365, 125)
        Me.txtMarginRight.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtMarginRight.MaxLength = 5
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.SasForm = Me
        Me.txtMarginRight.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtMarginRight.Size = New System.Drawing.Size(188, 22)
        Me.txtMarginRight.SuDataControl = Me.dcMainDataControl
        Me.txtMarginRight.TabIndex = 15
        Me.txtMarginRight.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtHeight
        '
        Me.txtHeight.AllowComma = False
        Me.txtHeight.AllowNegatives = False
        Me.txtHeight.DataFieldName = NortaNix.SU.Fields.PaperHeight
        Me.txtHeight.EditType = JalnoRen.SasControls.EditTypes.[Decimal]
        Me.txtHeight.Enabled = False
        Me.txtHeight.IgnoreEdit = True
        Me.txtHeight.IgnoreSave = True
        Me.txtHeight.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtHeight.Incrementable = True
        Me.txtHeight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHeight.LabelText = "Height"
        Me.txtHeight.Location = New System.Drawing.Point(12, 105)
        Me.txtHeight.Maximum = New Decimal(New Integer() {17, 0, 0, 0})
        Me.txtHeight.MaxLength = 5
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Required = True
        Me.txtHeight.SasForm = Me
        Me.txtHeight.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtHeight.Size = New System.Drawing.Size(198, 22)
        Me.txtHeight.SuDataControl = Me.dcMainDataControl
        Me.txtHeight.TabIndex = 4
        Me.txtHeight.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.AllowComma = False
        Me.txtMarginLeft.AllowNegatives = False
        Me.txtMarginLeft.DataFieldName = NortaNix.SU.Fields.MarginLeft
        Me.txtMarginLeft.EditType = JalnoRen.SasControls.EditTypes.[Decimal]
        Me.txtMarginLeft.IgnoreEdit = True
        Me.txtMarginLeft.IgnoreSave = True
        Me.txtMarginLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginLeft.Incrementable = True
        Me.txtMarginLeft.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginLeft.LabelText = "Left Margin"
        Me.txtMarginLeft.Location = New System.Drawing.Point(365, 103)
        Me.txtMarginLeft.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtMarginLeft.MaxLength = 5
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.SasForm = Me
        Me.txtMarginLeft.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtMarginLeft.Size = New System.Drawing.Size(188, 22)
        Me.txtMarginLeft.SuDataControl = Me.dcMainDataControl
        Me.txtMarginLeft.TabIndex = 14
        Me.txtMarginLeft.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtCollate
        '
        Me.txtCollate.DataFieldName = NortaNix.SU.Fields.Collate
        Me.txtCollate.DefaultText = "Printer Default"
        Me.txtCollate.IgnoreEdit = True
        Me.txtCollate.IgnoreSave = True
        Me.txtCollate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCollate.LabelText = "Collate"
        Me.txtCollate.Location = New System.Drawing.Point(12, 127)
        Me.txtCollate.MaxLength = 0
        Me.txtCollate.Name = "txtCollate"
        Me.txtCollate.Required = True
        Me.txtCollate.SasForm = Me
        Me.txtCollate.Size = New System.Drawing.Size(308, 24)
        Me.txtCollate.SuDataControl = Me.dcMainDataControl
        Me.txtCollate.TabIndex = 5
        Me.txtCollate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCollate.txtEntryValue = CType(resources.GetObject("txtCollate.txtEntryValue"), Object)
        Me.txtCollate.ValueMember = "CollateSetting"
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.AllowComma = False
        Me.txtMarginBottom.AllowNegatives = False
        Me.txtMarginBottom.DataFieldName = NortaNix.SU.Fields.MarginBottom
        Me.txtMarginBottom.EditType = JalnoRen.SasControls.EditTypes.[Decimal]
        Me.txtMarginBottom.IgnoreEdit = True
        Me.txtMarginBottom.IgnoreSave = True
        Me.txtMarginBottom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginBottom.Incrementable = True
        Me.txtMarginBottom.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginBottom.LabelText = "Bottom Margin"
        Me.txtMarginBottom.Location = New System.Drawing.Point(365, 81)
        Me.txtMarginBottom.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtMarginBottom.MaxLength = 5
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.SasForm = Me
        Me.txtMarginBottom.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtMarginBottom.Size = New System.Drawing.Size(188, 22)
        Me.txtMarginBottom.SuDataControl = Me.dcMainDataControl
        Me.txtMarginBottom.TabIndex = 13
        Me.txtMarginBottom.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtDuplex
        '
        Me.txtDuplex.DataFieldName = NortaNix.SU.Fields.Duplex
        Me.txtDuplex.DefaultText = "Printer Default"
        Me.txtDuplex.IgnoreEdit = True
        Me.txtDuplex.IgnoreSave = True
        Me.txtDuplex.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDuplex.LabelText = "Duplex"
        Me.txtDuplex.Location = New System.Drawing.Point(12, 151)
        Me.txtDuplex.MaxLength = 0
        Me.txtDuplex.Name = "txtDuplex"
        Me.txtDuplex.Required = True
        Me.txtDuplex.SasForm = Me
        Me.txtDuplex.Size = New System.Drawing.Size(308, 24)
        Me.txtDuplex.SuDataControl = Me.dcMainDataControl
        Me.txtDuplex.TabIndex = 6
        Me.txtDuplex.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDuplex.txtEntryValue = CType(resources.GetObject("txtDuplex.txtEntryValue"), Object)
        '
        'txtMarginTop
        '
        Me.txtMarginTop.AllowComma = False
        Me.txtMarginTop.AllowNegatives = False
        Me.txtMarginTop.DataFieldName = NortaNix.SU.Fields.MarginTop
        Me.txtMarginTop.EditType = JalnoRen.SasControls.EditTypes.[Decimal]
        Me.txtMarginTop.IgnoreEdit = True
        Me.txtMarginTop.IgnoreSave = True
        Me.txtMarginTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginTop.Incrementable = True
        Me.txtMarginTop.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginTop.LabelText = "Top Margin"
        Me.txtMarginTop.Location = New System.Drawing.Point(365, 59)
        Me.txtMarginTop.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtMarginTop.MaxLength = 5
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.SasForm = Me
        Me.txtMarginTop.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtMarginTop.Size = New System.Drawing.Size(188, 22)
        Me.txtMarginTop.SuDataControl = Me.dcMainDataControl
        Me.txtMarginTop.TabIndex = 12
        Me.txtMarginTop.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtPaperSource
        '
        Me.txtPaperSource.DataFieldName = NortaNix.SU.Fields.PaperSource
        Me.txtPaperSource.DefaultText = "Printer Default"
        Me.txtPaperSource.IgnoreEdit = True
        Me.txtPaperSource.IgnoreSave = True
        Me.txtPaperSource.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPaperSource.LabelText = "Paper Source"
        Me.txtPaperSource.Location = New System.Drawing.Point(12, 175)
        Me.txtPaperSource.MaxLength = 0
        Me.txtPaperSource.Name = "txtPaperSource"
        Me.txtPaperSource.Required = True
        Me.txtPaperSource.SasForm = Me
        Me.txtPaperSource.Size = New System.Drawing.Size(308, 24)
        Me.txtPaperSource.SuDataControl = Me.dcMainDataControl
        Me.txtPaperSource.TabIndex = 7
        Me.txtPaperSource.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPaperSource.txtEntryValue = CType(resources.GetObject("txtPaperSource.txtEntryValue"), Object)
        '
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.ReportName
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.RWReports
        Me.txtReportName.IgnoreEdit = True
        Me.txtReportName.IgnoreSave = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(12, 13)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtReportName.Size = New System.Drawing.Size(554, 22)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtReportType
        '
        Me.txtReportType.DataFieldName = NortaNix.SU.Fields.ReportType
        Me.txtReportType.DataTableName = NortaNix.SU.Tables.RWReports
        Me.txtReportType.IgnoreEdit = True
        Me.txtReportType.IgnoreSave = True
        Me.txtReportType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportType.LabelText = "Report Type"
        Me.txtReportType.Location = New System.Drawing.Point(12, 35)
        Me.txtReportType.MaxLength = 0
        Me.txtReportType.Name = "txtReportType"
        Me.txtReportType.Required = True
        Me.txtReportType.SasForm = Me
        Me.txtReportType.Size = New System.Drawing.Size(206, 24)
        Me.txtReportType.SuDataControl = Me.dcMainDataControl
        Me.txtReportType.TabIndex = 1
        Me.txtReportType.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReportType.txtEntryValue = CType(resources.GetObject("txtReportType.txtEntryValue"), Object)
        '
        'frmRwSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(569, 351)
        Me.Controls.Add(Me.panInner)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRwSettings"
        Me.ShowRepeatBar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Settings"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkFederalForm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSuppressDuplicateDetailLines, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStandardReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtReportType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtPaperSize As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtWidth As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMarginRight As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtHeight As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMarginLeft As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCollate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtMarginBottom As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDuplex As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtMarginTop As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPaperSource As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtReportName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOrientation As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkStandardReport As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSuppressDuplicateDetailLines As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkFederalForm As JalnoRen.SasControls.SuCheckBox
End Class
