<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmSuFileImport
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

    Friend WithEvents txtFileName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFileType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtHeaderLines As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNumberOfFields As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLength As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkAssumedDecimal As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdDisplay As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtWorksheetNumber As JalnoRen.SasControls.SUEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuFileImport))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtWorksheetNumber = New JalnoRen.SasControls.SUEntry
        Me.txtFileType = New JalnoRen.SasControls.SuComboEntry
        Me.grdFields = New JalnoRen.SasControls.SuGrid
        Me.chkAssumedDecimal = New JalnoRen.SasControls.SuCheckBox
        Me.txtHeaderLines = New JalnoRen.SasControls.SUEntry
        Me.txtFileName = New JalnoRen.SasControls.SUEntry
        Me.txtLength = New JalnoRen.SasControls.SUEntry
        Me.txtNumberOfFields = New JalnoRen.SasControls.SUEntry
        Me.grdDisplay = New JalnoRen.SasControls.SuGrid
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.splImport = New JalnoRen.SasControls.suSplitter
        Me.panInner.SuspendLayout()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAssumedDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splImport.Panel1.SuspendLayout()
        Me.splImport.Panel2.SuspendLayout()
        Me.splImport.SuspendLayout()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(552, 130)
        Me.panInner.Controls.Add(Me.txtWorksheetNumber)
        Me.panInner.Controls.Add(Me.txtFileType)
        Me.panInner.Controls.Add(Me.grdFields)
        Me.panInner.Controls.Add(Me.chkAssumedDecimal)
        Me.panInner.Controls.Add(Me.txtHeaderLines)
        Me.panInner.Controls.Add(Me.txtFileName)
        Me.panInner.Controls.Add(Me.txtLength)
        Me.panInner.Controls.Add(Me.txtNumberOfFields)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(780, 233)
        Me.panInner.TabIndex = 0
        '
        'txtWorksheetNumber
        '
        Me.txtWorksheetNumber.AllowComma = False
        Me.txtWorksheetNumber.AllowDecimals = False
        Me.txtWorksheetNumber.AllowNegatives = False
        Me.txtWorksheetNumber.DataFieldName = NortaNix.SU.Fields.WorksheetNumber
        Me.txtWorksheetNumber.DataTableName = NortaNix.SU.Tables.tblSuImportSpecification
        Me.txtWorksheetNumber.DefaultText = "0"
        Me.txtWorksheetNumber.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtWorksheetNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorksheetNumber.LabelText = "Worksheet Number"
        Me.txtWorksheetNumber.Location = New System.Drawing.Point(16, 128)
        Me.txtWorksheetNumber.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.txtWorksheetNumber.MaxLength = 3
        Me.txtWorksheetNumber.Name = "txtWorksheetNumber"
        Me.txtWorksheetNumber.SasForm = Me
        Me.txtWorksheetNumber.SearchPerform = False
        Me.txtWorksheetNumber.Size = New System.Drawing.Size(218, 22)
        Me.txtWorksheetNumber.SuDataControl = Me.dcMainDataControl
        Me.txtWorksheetNumber.TabIndex = 5
        Me.txtWorksheetNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFileType
        '
        Me.txtFileType.DataFieldName = NortaNix.SU.Fields.FileType
        Me.txtFileType.DataTableName = NortaNix.SU.Tables.tblSuImportSpecification
        Me.txtFileType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileType.LabelText = "File Type"
        Me.txtFileType.Location = New System.Drawing.Point(16, 38)
        Me.txtFileType.MaxLength = 0
        Me.txtFileType.Name = "txtFileType"
        Me.txtFileType.Required = True
        Me.txtFileType.SasForm = Me
        Me.txtFileType.Size = New System.Drawing.Size(245, 24)
        Me.txtFileType.SuDataControl = Me.dcMainDataControl
        Me.txtFileType.TabIndex = 1
        Me.txtFileType.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtFileType.txtEntryValue = CType(resources.GetObject("txtFileType.txtEntryValue"), Object)
        '
        'grdFields
        '
        Me.grdFields.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Entity
        Me.grdFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFields.DataTableName = NortaNix.SU.Tables.tblSuImportFieldSpecification
        Me.grdFields.DataView = Nothing
        Me.grdFields.ImageList = Me.imgList
        Me.grdFields.Location = New System.Drawing.Point(267, 42)
        Me.grdFields.Name = "grdFields"
        Me.grdFields.Size = New System.Drawing.Size(510, 187)
        Me.grdFields.SortColumns = 0
        Me.grdFields.SuDataControl = Me.dcMainDataControl
        Me.grdFields.TabIndex = 10
        Me.grdFields.Text = "Import Field Information"
        '
        'chkAssumedDecimal
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkAssumedDecimal.Appearance = Appearance1
        Me.chkAssumedDecimal.DataFieldName = NortaNix.SU.Fields.AssumedDecimal
        Me.chkAssumedDecimal.DataTableName = NortaNix.SU.Tables.tblSuImportSpecification
        Me.chkAssumedDecimal.Location = New System.Drawing.Point(16, 150)
        Me.chkAssumedDecimal.Name = "chkAssumedDecimal"
        Me.chkAssumedDecimal.SasForm = Me
        Me.chkAssumedDecimal.Size = New System.Drawing.Size(129, 20)
        Me.chkAssumedDecimal.SuDataControl = Me.dcMainDataControl
        Me.chkAssumedDecimal.TabIndex = 6
        Me.chkAssumedDecimal.Text = "Assumed Decimal"
        Me.chkAssumedDecimal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHeaderLines
        '
        Me.txtHeaderLines.AllowDecimals = False
        Me.txtHeaderLines.DataFieldName = NortaNix.SU.Fields.HeaderRows
        Me.txtHeaderLines.DataTableName = NortaNix.SU.Tables.tblSuImportSpecification
        Me.txtHeaderLines.DefaultText = "0"
        Me.txtHeaderLines.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtHeaderLines.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHeaderLines.LabelText = "Header Lines"
        Me.txtHeaderLines.Location = New System.Drawing.Point(16, 62)
        Me.txtHeaderLines.MaxLength = 2
        Me.txtHeaderLines.Name = "txtHeaderLines"
        Me.txtHeaderLines.SasForm = Me
        Me.txtHeaderLines.SearchImage = JalnoRen.SasControls.SearchImages.IntegerList
        Me.txtHeaderLines.SearchPerform = False
        Me.txtHeaderLines.Size = New System.Drawing.Size(218, 22)
        Me.txtHeaderLines.SuDataControl = Me.dcMainDataControl
        Me.txtHeaderLines.TabIndex = 2
        Me.txtHeaderLines.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.DataFieldName = NortaNix.SU.Fields.ImportFileName
        Me.txtFileName.DataTableName = NortaNix.SU.Tables.tblSuImportSpecification
        Me.txtFileName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileName.LabelText = "File Name"
        Me.txtFileName.Location = New System.Drawing.Point(16, 16)
        Me.txtFileName.MaxLength = 500
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Required = True
        Me.txtFileName.SasForm = Me
        Me.txtFileName.SearchPerform = False
        Me.txtFileName.Size = New System.Drawing.Size(756, 22)
        Me.txtFileName.SuDataControl = Me.dcMainDataControl
        Me.txtFileName.TabIndex = 0
        Me.txtFileName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtLength
        '
        Me.txtLength.AllowDecimals = False
        Me.txtLength.AllowNegatives = False
        Me.txtLength.DataFieldName = NortaNix.SU.Fields.Length
        Me.txtLength.DataTableName = NortaNix.SU.Tables.tblSuImportSpecification
        Me.txtLength.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtLength.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLength.LabelText = "Length"
        Me.txtLength.Location = New System.Drawing.Point(16, 106)
        Me.txtLength.MaxLength = 4
        Me.txtLength.Name = "txtLength"
        Me.txtLength.SasForm = Me
        Me.txtLength.SearchImage = JalnoRen.SasControls.SearchImages.IntegerList
        Me.txtLength.SearchPerform = False
        Me.txtLength.Size = New System.Drawing.Size(218, 22)
        Me.txtLength.SuDataControl = Me.dcMainDataControl
        Me.txtLength.TabIndex = 4
        Me.txtLength.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtNumberOfFields
        '
        Me.txtNumberOfFields.AllowDecimals = False
        Me.txtNumberOfFields.DataFieldName = NortaNix.SU.Fields.NumberOfFields
        Me.txtNumberOfFields.DataTableName = NortaNix.SU.Tables.tblSuImportSpecification
        Me.txtNumberOfFields.DefaultText = "0"
        Me.txtNumberOfFields.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtNumberOfFields.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumberOfFields.LabelText = "Number of Fields"
        Me.txtNumberOfFields.Location = New System.Drawing.Point(16, 84)
        Me.txtNumberOfFields.MaxLength = 4
        Me.txtNumberOfFields.Name = "txtNumberOfFields"
        Me.txtNumberOfFields.SasForm = Me
        Me.txtNumberOfFields.SearchImage = JalnoRen.SasControls.SearchImages.IntegerList
        Me.txtNumberOfFields.SearchPerform = False
        Me.txtNumberOfFields.Size = New System.Drawing.Size(218, 22)
        Me.txtNumberOfFields.SuDataControl = Me.dcMainDataControl
        Me.txtNumberOfFields.TabIndex = 3
        Me.txtNumberOfFields.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grdDisplay
        '
        Me.grdDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDisplay.DataView = Nothing
        Me.grdDisplay.DeleteButton = True
        Me.grdDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDisplay.Editable = JalnoRen.SasControls.GridEditOptions.FullEdit
        Me.grdDisplay.ImageList = Me.imgList
        Me.grdDisplay.Location = New System.Drawing.Point(0, 0)
        Me.grdDisplay.Name = "grdDisplay"
        Me.grdDisplay.Size = New System.Drawing.Size(780, 249)
        Me.grdDisplay.SortColumns = 0
        Me.grdDisplay.TabIndex = 0
        Me.grdDisplay.Text = "Display"
        '
        'dlgOpen
        '
        Me.dlgOpen.AddExtension = False
        Me.dlgOpen.Title = "File to Import"
        '
        'splImport
        '
        Me.splImport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splImport.Location = New System.Drawing.Point(0, 22)
        Me.splImport.Name = "splImport"
        Me.splImport.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splImport.Panel1
        '
        Me.splImport.Panel1.Controls.Add(Me.panInner)
        '
        'splImport.Panel2
        '
        Me.splImport.Panel2.Controls.Add(Me.grdDisplay)
        Me.splImport.Size = New System.Drawing.Size(784, 494)
        Me.splImport.SplitterDistance = 237
        Me.splImport.TabIndex = 0
        Me.splImport.TabStop = False
        '
        'frmSuFileImport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splImport)
        Me.KeyFieldName = NortaNix.SU.Fields.ImportSpecificationId
        Me.Name = "frmSuFileImport"
        Me.OverrideHelpFormText = "Import"
        Me.OverrideHelpTopic = "Import.htm"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SelImportSpecificationDetails
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "File Import"
        Me.Controls.SetChildIndex(Me.splImport, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAssumedDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splImport.Panel1.ResumeLayout(False)
        Me.splImport.Panel2.ResumeLayout(False)
        Me.splImport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents panInner As System.Windows.Forms.Panel
    Protected WithEvents splImport As JalnoRen.SasControls.suSplitter
    Protected WithEvents grdFields As JalnoRen.SasControls.SuGrid
End Class
