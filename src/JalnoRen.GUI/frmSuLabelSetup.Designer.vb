<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuLabelSetup
    Inherits frmSuMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuLabelSetup))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpLabelSettings = New System.Windows.Forms.GroupBox
        Me.txtSort3 = New JalnoRen.SasControls.SuComboEntry
        Me.txtSort2 = New JalnoRen.SasControls.SuComboEntry
        Me.txtLabelHeight = New JalnoRen.SasControls.SUEntry
        Me.txtSort1 = New JalnoRen.SasControls.SuComboEntry
        Me.txtNumberOfColumns = New JalnoRen.SasControls.SUEntry
        Me.txtReportName = New JalnoRen.SasControls.SuComboEntry
        Me.grpPage = New System.Windows.Forms.GroupBox
        Me.txtOrientation = New JalnoRen.SasControls.SuComboEntry
        Me.txtMarginTop = New JalnoRen.SasControls.SUEntry
        Me.txtMarginBottom = New JalnoRen.SasControls.SUEntry
        Me.txtMarginLeft = New JalnoRen.SasControls.SUEntry
        Me.txtMarginRight = New JalnoRen.SasControls.SUEntry
        Me.txtDetailFont = New JalnoRen.SasControls.SUEntry
        Me.dcMainFields = New JalnoRen.SasControls.SuDataControl
        Me.panInner.SuspendLayout()
        Me.grpLabelSettings.SuspendLayout()
        Me.grpPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grpLabelSettings)
        Me.panInner.Controls.Add(Me.txtReportName)
        Me.panInner.Controls.Add(Me.grpPage)
        Me.panInner.Controls.Add(Me.txtDetailFont)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(648, 447)
        Me.panInner.TabIndex = 0
        '
        'grpLabelSettings
        '
        Me.grpLabelSettings.Controls.Add(Me.txtSort3)
        Me.grpLabelSettings.Controls.Add(Me.txtSort2)
        Me.grpLabelSettings.Controls.Add(Me.txtLabelHeight)
        Me.grpLabelSettings.Controls.Add(Me.txtSort1)
        Me.grpLabelSettings.Controls.Add(Me.txtNumberOfColumns)
        Me.grpLabelSettings.Location = New System.Drawing.Point(17, 244)
        Me.grpLabelSettings.Name = "grpLabelSettings"
        Me.grpLabelSettings.Size = New System.Drawing.Size(415, 153)
        Me.grpLabelSettings.TabIndex = 3
        Me.grpLabelSettings.TabStop = False
        Me.grpLabelSettings.Text = "Label Settings"
        '
        'txtSort3
        '
        Me.txtSort3.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSort3.LabelText = "Sort 3"
        Me.txtSort3.Location = New System.Drawing.Point(7, 114)
        Me.txtSort3.MaxLength = 0
        Me.txtSort3.Name = "txtSort3"
        Me.txtSort3.SasForm = Me
        Me.txtSort3.SearchAddButton = False
        Me.txtSort3.SearchEditButton = False
        Me.txtSort3.Size = New System.Drawing.Size(401, 24)
        Me.txtSort3.SuDataControl = Me.dcMainDataControl
        Me.txtSort3.TabIndex = 4
        Me.txtSort3.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtSort3.txtEntryValue = CType(resources.GetObject("txtSort3.txtEntryValue"), Object)
        '
        'txtSort2
        '
        Me.txtSort2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSort2.LabelText = "Sort 2"
        Me.txtSort2.Location = New System.Drawing.Point(7, 90)
        Me.txtSort2.MaxLength = 0
        Me.txtSort2.Name = "txtSort2"
        Me.txtSort2.SasForm = Me
        Me.txtSort2.SearchAddButton = False
        Me.txtSort2.SearchEditButton = False
        Me.txtSort2.Size = New System.Drawing.Size(401, 24)
        Me.txtSort2.SuDataControl = Me.dcMainDataControl
        Me.txtSort2.TabIndex = 3
        Me.txtSort2.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtSort2.txtEntryValue = CType(resources.GetObject("txtSort2.txtEntryValue"), Object)
        '
        'txtLabelHeight
        '
        Me.txtLabelHeight.AllowComma = False
        Me.txtLabelHeight.AllowNegatives = False
        Me.txtLabelHeight.AllowZeros = False
        Me.txtLabelHeight.DefaultText = "1.00"
        Me.txtLabelHeight.EditType = JalnoRen.SasControls.EditTypes.SuNumeric
        Me.txtLabelHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLabelHeight.Incrementable = True
        Me.txtLabelHeight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLabelHeight.LabelText = "Label Height"
        Me.txtLabelHeight.Location = New System.Drawing.Point(7, 22)
        Me.txtLabelHeight.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.txtLabelHeight.MaxLength = 5
        Me.txtLabelHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.txtLabelHeight.Name = "txtLabelHeight"
        Me.txtLabelHeight.Required = True
        Me.txtLabelHeight.RequiresAdditionalValidation = True
        Me.txtLabelHeight.SasForm = Me
        Me.txtLabelHeight.SearchImage = JalnoRen.SasControls.SearchImages.Integer
        Me.txtLabelHeight.Size = New System.Drawing.Size(199, 22)
        Me.txtLabelHeight.SuDataControl = Me.dcMainDataControl
        Me.txtLabelHeight.TabIndex = 0
        Me.txtLabelHeight.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtSort1
        '
        Me.txtSort1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSort1.LabelText = "Sort 1"
        Me.txtSort1.Location = New System.Drawing.Point(7, 66)
        Me.txtSort1.MaxLength = 0
        Me.txtSort1.Name = "txtSort1"
        Me.txtSort1.SasForm = Me
        Me.txtSort1.SearchAddButton = False
        Me.txtSort1.SearchEditButton = False
        Me.txtSort1.Size = New System.Drawing.Size(401, 24)
        Me.txtSort1.SuDataControl = Me.dcMainDataControl
        Me.txtSort1.TabIndex = 2
        Me.txtSort1.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtSort1.txtEntryValue = CType(resources.GetObject("txtSort1.txtEntryValue"), Object)
        '
        'txtNumberOfColumns
        '
        Me.txtNumberOfColumns.AllowComma = False
        Me.txtNumberOfColumns.AllowDecimals = False
        Me.txtNumberOfColumns.AllowZeros = False
        Me.txtNumberOfColumns.DataFieldName = NortaNix.SU.Fields.RptLabelNumberOfColumns
        Me.txtNumberOfColumns.DataTableName = NortaNix.SU.Tables.Reports
        Me.txtNumberOfColumns.DefaultText = "3"
        Me.txtNumberOfColumns.EditType = JalnoRen.SasControls.EditTypes.SuNumeric
        Me.txtNumberOfColumns.Incrementable = True
        Me.txtNumberOfColumns.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumberOfColumns.LabelText = "Number of Columns"
        Me.txtNumberOfColumns.Location = New System.Drawing.Point(7, 44)
        Me.txtNumberOfColumns.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtNumberOfColumns.MaxLength = 1
        Me.txtNumberOfColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumberOfColumns.Name = "txtNumberOfColumns"
        Me.txtNumberOfColumns.Required = True
        Me.txtNumberOfColumns.SasForm = Me
        Me.txtNumberOfColumns.SearchImage = JalnoRen.SasControls.SearchImages.Integer
        Me.txtNumberOfColumns.Size = New System.Drawing.Size(175, 22)
        Me.txtNumberOfColumns.SuDataControl = Me.dcMainDataControl
        Me.txtNumberOfColumns.TabIndex = 1
        Me.txtNumberOfColumns.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.Report_Name
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.UserReports
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(23, 20)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.All
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(617, 24)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReportName.txtEntryValue = CType(resources.GetObject("txtReportName.txtEntryValue"), Object)
        '
        'grpPage
        '
        Me.grpPage.Controls.Add(Me.txtOrientation)
        Me.grpPage.Controls.Add(Me.txtMarginTop)
        Me.grpPage.Controls.Add(Me.txtMarginBottom)
        Me.grpPage.Controls.Add(Me.txtMarginLeft)
        Me.grpPage.Controls.Add(Me.txtMarginRight)
        Me.grpPage.Location = New System.Drawing.Point(18, 89)
        Me.grpPage.Name = "grpPage"
        Me.grpPage.Size = New System.Drawing.Size(277, 137)
        Me.grpPage.TabIndex = 2
        Me.grpPage.TabStop = False
        Me.grpPage.Text = "Page Settings"
        '
        'txtOrientation
        '
        Me.txtOrientation.DataFieldName = NortaNix.SU.Fields.Rpt_Orientation
        Me.txtOrientation.DataTableName = NortaNix.SU.Tables.Reports
        Me.txtOrientation.DefaultText = "Portrait"
        Me.txtOrientation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOrientation.LabelText = "Orientation"
        Me.txtOrientation.Location = New System.Drawing.Point(6, 19)
        Me.txtOrientation.MaxLength = 0
        Me.txtOrientation.Name = "txtOrientation"
        Me.txtOrientation.Required = True
        Me.txtOrientation.SasForm = Me
        Me.txtOrientation.SearchAddButton = False
        Me.txtOrientation.SearchEditButton = False
        Me.txtOrientation.Size = New System.Drawing.Size(270, 24)
        Me.txtOrientation.SuDataControl = Me.dcMainDataControl
        Me.txtOrientation.TabIndex = 0
        Me.txtOrientation.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtOrientation.txtEntryValue = CType(resources.GetObject("txtOrientation.txtEntryValue"), Object)
        '
        'txtMarginTop
        '
        Me.txtMarginTop.AllowComma = False
        Me.txtMarginTop.AllowNegatives = False
        Me.txtMarginTop.DataFieldName = NortaNix.SU.Fields.RptPageMarginTop
        Me.txtMarginTop.DataTableName = NortaNix.SU.Tables.Reports
        Me.txtMarginTop.DefaultText = "0.60"
        Me.txtMarginTop.EditType = JalnoRen.SasControls.EditTypes.SuNumeric
        Me.txtMarginTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginTop.Incrementable = True
        Me.txtMarginTop.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginTop.LabelText = "Top Margin"
        Me.txtMarginTop.Location = New System.Drawing.Point(6, 43)
        Me.txtMarginTop.MaxLength = 5
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.SasForm = Me
        Me.txtMarginTop.SearchImage = JalnoRen.SasControls.SearchImages.Integer
        Me.txtMarginTop.Size = New System.Drawing.Size(199, 22)
        Me.txtMarginTop.SuDataControl = Me.dcMainDataControl
        Me.txtMarginTop.TabIndex = 1
        Me.txtMarginTop.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.AllowComma = False
        Me.txtMarginBottom.AllowNegatives = False
        Me.txtMarginBottom.DataFieldName = NortaNix.SU.Fields.RptPageMarginBottom
        Me.txtMarginBottom.DataTableName = NortaNix.SU.Tables.Reports
        Me.txtMarginBottom.DefaultText = "0.40"
        Me.txtMarginBottom.EditType = JalnoRen.SasControls.EditTypes.SuNumeric
        Me.txtMarginBottom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginBottom.Incrementable = True
        Me.txtMarginBottom.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginBottom.LabelText = "Bottom Margin"
        Me.txtMarginBottom.Location = New System.Drawing.Point(6, 65)
        Me.txtMarginBottom.MaxLength = 5
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.SasForm = Me
        Me.txtMarginBottom.SearchImage = JalnoRen.SasControls.SearchImages.Integer
        Me.txtMarginBottom.Size = New System.Drawing.Size(199, 22)
        Me.txtMarginBottom.SuDataControl = Me.dcMainDataControl
        Me.txtMarginBottom.TabIndex = 2
        Me.txtMarginBottom.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.AllowComma = False
        Me.txtMarginLeft.AllowNegatives = False
        Me.txtMarginLeft.DataFieldName = NortaNix.SU.Fields.RptPageMarginLeft
        Me.txtMarginLeft.DataTableName = NortaNix.SU.Tables.Reports
        Me.txtMarginLeft.DefaultText = "0.25"
        Me.txtMarginLeft.EditType = JalnoRen.SasControls.EditTypes.SuNumeric
        Me.txtMarginLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginLeft.Incrementable = True
        Me.txtMarginLeft.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginLeft.LabelText = "Left Margin"
        Me.txtMarginLeft.Location = New System.Drawing.Point(6, 87)
        Me.txtMarginLeft.MaxLength = 5
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.SasForm = Me
        Me.txtMarginLeft.SearchImage = JalnoRen.SasControls.SearchImages.Integer
        Me.txtMarginLeft.Size = New System.Drawing.Size(199, 22)
        Me.txtMarginLeft.SuDataControl = Me.dcMainDataControl
        Me.txtMarginLeft.TabIndex = 3
        Me.txtMarginLeft.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtMarginRight
        '
        Me.txtMarginRight.AllowComma = False
        Me.txtMarginRight.AllowNegatives = False
        Me.txtMarginRight.DataFieldName = NortaNix.SU.Fields.RptPageMarginRight
        Me.txtMarginRight.DataTableName = NortaNix.SU.Tables.Reports
        Me.txtMarginRight.DefaultText = "0.00"
        Me.txtMarginRight.EditType = JalnoRen.SasControls.EditTypes.SuNumeric
        Me.txtMarginRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtMarginRight.Incrementable = True
        Me.txtMarginRight.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMarginRight.LabelText = "Right Margin"
        Me.txtMarginRight.Location = New System.Drawing.Point(6, 109)
        Me.txtMarginRight.MaxLength = 5
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.SasForm = Me
        Me.txtMarginRight.SearchImage = JalnoRen.SasControls.SearchImages.Integer
        Me.txtMarginRight.Size = New System.Drawing.Size(199, 22)
        Me.txtMarginRight.SuDataControl = Me.dcMainDataControl
        Me.txtMarginRight.TabIndex = 4
        Me.txtMarginRight.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtDetailFont
        '
        Me.txtDetailFont.DataFieldName = NortaNix.SU.Fields.RptFont
        Me.txtDetailFont.DataTableName = NortaNix.SU.Tables.Reports
        Me.txtDetailFont.EditType = JalnoRen.SasControls.EditTypes.SuFontViewer
        Me.txtDetailFont.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDetailFont.LabelText = "Font Information"
        Me.txtDetailFont.Location = New System.Drawing.Point(23, 44)
        Me.txtDetailFont.MaxLength = 50
        Me.txtDetailFont.Name = "txtDetailFont"
        Me.txtDetailFont.Required = True
        Me.txtDetailFont.SasForm = Me
        Me.txtDetailFont.Size = New System.Drawing.Size(470, 33)
        Me.txtDetailFont.SuDataControl = Me.dcMainDataControl
        Me.txtDetailFont.TabIndex = 1
        Me.txtDetailFont.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtDetailFont.TextBoxReadOnly = True
        '
        'dcMainFields
        '
        Me.dcMainFields.BatchKeyName = NortaNix.SU.Fields.Rpt_RptLabel_Key
        Me.dcMainFields.ProcedureSelect = NortaNix.SU.Procedures.Select.RptField_Select
        Me.dcMainFields.SuDataControl = Me.dcMainDataControl
        '
        'frmSuLabelSetup
        '
        Me.ClientSize = New System.Drawing.Size(648, 517)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.Report_Name
        Me.KeyFieldName = NortaNix.SU.Fields.Rpt_RptLabel_Key
        Me.Name = "frmSuLabelSetup"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.UserReports_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.RptLabelWizard_Select
        Me.Text = "Label Setup"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpLabelSettings.ResumeLayout(False)
        Me.grpPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grpLabelSettings As System.Windows.Forms.GroupBox
    Friend WithEvents txtReportName As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpPage As System.Windows.Forms.GroupBox
    Friend WithEvents txtOrientation As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDetailFont As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMarginTop As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMarginBottom As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMarginLeft As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMarginRight As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNumberOfColumns As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSort1 As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtLabelHeight As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSort3 As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSort2 As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents dcMainFields As JalnoRen.SasControls.SuDataControl


End Class
