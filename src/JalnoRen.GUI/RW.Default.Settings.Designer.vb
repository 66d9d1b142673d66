Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.SasControls
Imports JalnoRen.SasControls.SharedFunctions
Imports NortaNix
Imports JalnoRen.Business

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
CLSCompliant(False)> _
Partial Public Class frmRwDefaultSettings
  Inherits JalnoRen.GUI.frmRwMaint

  'Form overrides dispose to clean up the component list.
  <DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As IContainer

  <DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwDefaultSettings))
    Dim Appearance25 As Appearance = New Appearance
    Dim Appearance26 As New Infragistics.Win.Appearance
    Dim Appearance27 As New Infragistics.Win.Appearance
    Dim UltraTab1 As New Infragistics.Win.UltraWinTabControl.UltraTab
    Dim UltraTab4 As New Infragistics.Win.UltraWinTabControl.UltraTab
    Dim UltraTab5 As New Infragistics.Win.UltraWinTabControl.UltraTab
    Dim UltraTab6 As New Infragistics.Win.UltraWinTabControl.UltraTab
    Me.tabPrinterSettings = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Me.panPrinterSettings = New System.Windows.Forms.Panel
    Me.txtOrientation = New JalnoRen.SasControls.SuComboEntry
    Me.txtMarginRight = New JalnoRen.SasControls.SUEntry
    Me.txtPaperSource = New JalnoRen.SasControls.SuComboEntry
    Me.txtMarginLeft = New JalnoRen.SasControls.SUEntry
    Me.txtDuplex = New JalnoRen.SasControls.SuComboEntry
    Me.txtMarginBottom = New JalnoRen.SasControls.SUEntry
    Me.txtCollate = New JalnoRen.SasControls.SuComboEntry
    Me.txtMarginTop = New JalnoRen.SasControls.SUEntry
    Me.tabDataFormats = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Me.grdDefaultDataTypes = New JalnoRen.SasControls.SuGrid
    Me.tabSectionFonts = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Me.grdDefaultSectionFonts = New JalnoRen.SasControls.SuGrid
    Me.tabGridSettings = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Me.panGridSettings = New System.Windows.Forms.Panel
    Me.txtGridControlAlignmentLkUpKey = New JalnoRen.SasControls.SuComboEntry
    Me.chkAutoInsertSubtotals = New JalnoRen.SasControls.SuCheckBox
    Me.chkAutoInsertHeading = New JalnoRen.SasControls.SuCheckBox
    Me.txtGridRows = New JalnoRen.SasControls.SUEntry
    Me.txtGridColumns = New JalnoRen.SasControls.SUEntry
    Me.chkGridShow = New JalnoRen.SasControls.SuCheckBox
    Me.tabSettings = New Infragistics.Win.UltraWinTabControl.UltraTabControl
    Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Me.dlgFonts = New System.Windows.Forms.FontDialog
    Me.tabPrinterSettings.SuspendLayout()
    Me.panPrinterSettings.SuspendLayout()
    Me.tabDataFormats.SuspendLayout()
    CType(Me.grdDefaultDataTypes, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabSectionFonts.SuspendLayout()
    CType(Me.grdDefaultSectionFonts, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabGridSettings.SuspendLayout()
    Me.panGridSettings.SuspendLayout()
    CType(Me.chkAutoInsertSubtotals, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkAutoInsertHeading, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkGridShow, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tabSettings, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabSettings.SuspendLayout()
    Me.SuspendLayout()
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
    'tabPrinterSettings
    '
    Me.tabPrinterSettings.Controls.Add(Me.panPrinterSettings)
    Me.tabPrinterSettings.Location = New System.Drawing.Point(1, 23)
    Me.tabPrinterSettings.Name = "tabPrinterSettings"
    Me.tabPrinterSettings.Size = New System.Drawing.Size(566, 244)
    '
    'panPrinterSettings
    '
    Me.panPrinterSettings.AutoScroll = True
    Me.panPrinterSettings.AutoScrollMinSize = New System.Drawing.Size(566, 242)
    Me.panPrinterSettings.Controls.Add(Me.txtOrientation)
    Me.panPrinterSettings.Controls.Add(Me.txtMarginRight)
    Me.panPrinterSettings.Controls.Add(Me.txtPaperSource)
    Me.panPrinterSettings.Controls.Add(Me.txtMarginLeft)
    Me.panPrinterSettings.Controls.Add(Me.txtDuplex)
    Me.panPrinterSettings.Controls.Add(Me.txtMarginBottom)
    Me.panPrinterSettings.Controls.Add(Me.txtCollate)
    Me.panPrinterSettings.Controls.Add(Me.txtMarginTop)
    Me.panPrinterSettings.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panPrinterSettings.Location = New System.Drawing.Point(0, 0)
    Me.panPrinterSettings.Name = "panPrinterSettings"
    Me.panPrinterSettings.Size = New System.Drawing.Size(566, 244)
    Me.panPrinterSettings.TabIndex = 0
    '
    'txtOrientation
    '
    Me.txtOrientation.DataFieldName = NortaNix.SU.Fields.Orientation
    Me.txtOrientation.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtOrientation.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtOrientation.LabelText = "Orientation"
    Me.txtOrientation.Location = New System.Drawing.Point(23, 95)
    Me.txtOrientation.MaxLength = 0
    Me.txtOrientation.Name = "txtOrientation"
    Me.txtOrientation.SasForm = Me
    Me.txtOrientation.Size = New System.Drawing.Size(308, 24)
    Me.txtOrientation.SuDataControl = Me.dcMainDataControl
    Me.txtOrientation.TabIndex = 3
    Me.txtOrientation.TextBoxLocation = New System.Drawing.Point(105, 0)
    Me.txtOrientation.txtEntryValue = CType(resources.GetObject("txtOrientation.txtEntryValue"), Object)
    '
    'txtMarginRight
    '
    Me.txtMarginRight.AllowComma = False
    Me.txtMarginRight.AllowNegatives = False
    Me.txtMarginRight.DataFieldName = NortaNix.SU.Fields.RightMargin
    Me.txtMarginRight.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtMarginRight.EditType = JalnoRen.SasControls.EditTypes.Number
    Me.txtMarginRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.txtMarginRight.Incrementable = True
    Me.txtMarginRight.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtMarginRight.LabelText = "Right Margin"
    Me.txtMarginRight.Location = New System.Drawing.Point(374, 90)
    Me.txtMarginRight.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
    Me.txtMarginRight.MaxLength = 5
    Me.txtMarginRight.Name = "txtMarginRight"
    Me.txtMarginRight.SasForm = Me
    Me.txtMarginRight.SearchImage = JalnoRen.SasControls.SearchImages.None
    Me.txtMarginRight.Size = New System.Drawing.Size(188, 22)
    Me.txtMarginRight.SuDataControl = Me.dcMainDataControl
    Me.txtMarginRight.TabIndex = 7
    Me.txtMarginRight.TextBoxLocation = New System.Drawing.Point(105, 0)
    '
    'txtPaperSource
    '
    Me.txtPaperSource.DataFieldName = NortaNix.SU.Fields.PaperSource
    Me.txtPaperSource.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtPaperSource.DefaultText = "Printer Default"
    Me.txtPaperSource.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtPaperSource.LabelText = "Paper Source"
    Me.txtPaperSource.Location = New System.Drawing.Point(23, 71)
    Me.txtPaperSource.MaxLength = 0
    Me.txtPaperSource.Name = "txtPaperSource"
    Me.txtPaperSource.SasForm = Me
    Me.txtPaperSource.Size = New System.Drawing.Size(308, 24)
    Me.txtPaperSource.SuDataControl = Me.dcMainDataControl
    Me.txtPaperSource.TabIndex = 2
    Me.txtPaperSource.TextBoxLocation = New System.Drawing.Point(105, 0)
    Me.txtPaperSource.txtEntryValue = CType(resources.GetObject("txtPaperSource.txtEntryValue"), Object)
    '
    'txtMarginLeft
    '
    Me.txtMarginLeft.AllowComma = False
    Me.txtMarginLeft.AllowNegatives = False
    Me.txtMarginLeft.DataFieldName = NortaNix.SU.Fields.LeftMargin
    Me.txtMarginLeft.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtMarginLeft.EditType = JalnoRen.SasControls.EditTypes.Number
    Me.txtMarginLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.txtMarginLeft.Incrementable = True
    Me.txtMarginLeft.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtMarginLeft.LabelText = "Left Margin"
    Me.txtMarginLeft.Location = New System.Drawing.Point(374, 68)
    Me.txtMarginLeft.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
    Me.txtMarginLeft.MaxLength = 5
    Me.txtMarginLeft.Name = "txtMarginLeft"
    Me.txtMarginLeft.SasForm = Me
    Me.txtMarginLeft.SearchImage = JalnoRen.SasControls.SearchImages.None
    Me.txtMarginLeft.Size = New System.Drawing.Size(188, 22)
    Me.txtMarginLeft.SuDataControl = Me.dcMainDataControl
    Me.txtMarginLeft.TabIndex = 6
    Me.txtMarginLeft.TextBoxLocation = New System.Drawing.Point(105, 0)
    '
    'txtDuplex
    '
    Me.txtDuplex.DataFieldName = NortaNix.SU.Fields.Duplex
    Me.txtDuplex.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtDuplex.DefaultText = "Printer Default"
    Me.txtDuplex.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtDuplex.LabelText = "Duplex"
    Me.txtDuplex.Location = New System.Drawing.Point(23, 47)
    Me.txtDuplex.MaxLength = 0
    Me.txtDuplex.Name = "txtDuplex"
    Me.txtDuplex.SasForm = Me
    Me.txtDuplex.Size = New System.Drawing.Size(308, 24)
    Me.txtDuplex.SuDataControl = Me.dcMainDataControl
    Me.txtDuplex.TabIndex = 1
    Me.txtDuplex.TextBoxLocation = New System.Drawing.Point(105, 0)
    Me.txtDuplex.txtEntryValue = CType(resources.GetObject("txtDuplex.txtEntryValue"), Object)
    '
    'txtMarginBottom
    '
    Me.txtMarginBottom.AllowComma = False
    Me.txtMarginBottom.AllowNegatives = False
    Me.txtMarginBottom.DataFieldName = NortaNix.SU.Fields.BottomMargin
    Me.txtMarginBottom.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtMarginBottom.EditType = JalnoRen.SasControls.EditTypes.Number
    Me.txtMarginBottom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.txtMarginBottom.Incrementable = True
    Me.txtMarginBottom.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtMarginBottom.LabelText = "Bottom Margin"
    Me.txtMarginBottom.Location = New System.Drawing.Point(374, 46)
    Me.txtMarginBottom.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
    Me.txtMarginBottom.MaxLength = 5
    Me.txtMarginBottom.Name = "txtMarginBottom"
    Me.txtMarginBottom.SasForm = Me
    Me.txtMarginBottom.SearchImage = JalnoRen.SasControls.SearchImages.None
    Me.txtMarginBottom.Size = New System.Drawing.Size(188, 22)
    Me.txtMarginBottom.SuDataControl = Me.dcMainDataControl
    Me.txtMarginBottom.TabIndex = 5
    Me.txtMarginBottom.TextBoxLocation = New System.Drawing.Point(105, 0)
    '
    'txtCollate
    '
    Me.txtCollate.DataFieldName = NortaNix.SU.Fields.Collate
    Me.txtCollate.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtCollate.DefaultText = "Printer Default"
    Me.txtCollate.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtCollate.LabelText = "Collate"
    Me.txtCollate.Location = New System.Drawing.Point(23, 23)
    Me.txtCollate.MaxLength = 0
    Me.txtCollate.Name = "txtCollate"
    Me.txtCollate.SasForm = Me
    Me.txtCollate.Size = New System.Drawing.Size(308, 24)
    Me.txtCollate.SuDataControl = Me.dcMainDataControl
    Me.txtCollate.TabIndex = 0
    Me.txtCollate.TextBoxLocation = New System.Drawing.Point(105, 0)
    Me.txtCollate.txtEntryValue = CType(resources.GetObject("txtCollate.txtEntryValue"), Object)
    '
    'txtMarginTop
    '
    Me.txtMarginTop.AllowComma = False
    Me.txtMarginTop.AllowNegatives = False
    Me.txtMarginTop.DataFieldName = NortaNix.SU.Fields.TopMargin
    Me.txtMarginTop.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtMarginTop.EditType = JalnoRen.SasControls.EditTypes.Number
    Me.txtMarginTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.txtMarginTop.Incrementable = True
    Me.txtMarginTop.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtMarginTop.LabelText = "Top Margin"
    Me.txtMarginTop.Location = New System.Drawing.Point(374, 24)
    Me.txtMarginTop.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
    Me.txtMarginTop.MaxLength = 5
    Me.txtMarginTop.Name = "txtMarginTop"
    Me.txtMarginTop.SasForm = Me
    Me.txtMarginTop.SearchImage = JalnoRen.SasControls.SearchImages.None
    Me.txtMarginTop.Size = New System.Drawing.Size(188, 22)
    Me.txtMarginTop.SuDataControl = Me.dcMainDataControl
    Me.txtMarginTop.TabIndex = 4
    Me.txtMarginTop.TextBoxLocation = New System.Drawing.Point(105, 0)
    '
    'tabDataFormats
    '
    Me.tabDataFormats.Controls.Add(Me.grdDefaultDataTypes)
    Me.tabDataFormats.Location = New System.Drawing.Point(-10000, -10000)
    Me.tabDataFormats.Name = "tabDataFormats"
    Me.tabDataFormats.Size = New System.Drawing.Size(566, 244)
    '
    'grdDefaultDataTypes
    '
    Me.grdDefaultDataTypes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultUserData
    Me.grdDefaultDataTypes.Cursor = System.Windows.Forms.Cursors.Default
    Me.grdDefaultDataTypes.DataTableName = NortaNix.SU.Tables.DefaultDataTypes
    Me.grdDefaultDataTypes.DataView = Nothing
    Me.grdDefaultDataTypes.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdDefaultDataTypes.Editable = JalnoRen.SasControls.GridEditOptions.CellValue
    Me.grdDefaultDataTypes.EditableGrid = False
    Me.grdDefaultDataTypes.ImageList = Me.imgList
    Me.grdDefaultDataTypes.Location = New System.Drawing.Point(0, 0)
    Me.grdDefaultDataTypes.Name = "grdDefaultDataTypes"
    Me.grdDefaultDataTypes.Size = New System.Drawing.Size(566, 244)
    Me.grdDefaultDataTypes.SuDataControl = Me.dcMainDataControl
    Me.grdDefaultDataTypes.TabIndex = 0
    '
    'tabSectionFonts
    '
    Me.tabSectionFonts.Controls.Add(Me.grdDefaultSectionFonts)
    Me.tabSectionFonts.Location = New System.Drawing.Point(-10000, -10000)
    Me.tabSectionFonts.Name = "tabSectionFonts"
    Me.tabSectionFonts.Size = New System.Drawing.Size(566, 244)
    '
    'grdDefaultSectionFonts
    '
    Me.grdDefaultSectionFonts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DefaultUserData
    Me.grdDefaultSectionFonts.Cursor = System.Windows.Forms.Cursors.Default
    Me.grdDefaultSectionFonts.DataTableName = NortaNix.SU.Tables.DefaultSectionFonts
    Me.grdDefaultSectionFonts.DataView = Nothing
    Me.grdDefaultSectionFonts.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdDefaultSectionFonts.Editable = JalnoRen.SasControls.GridEditOptions.CellValue
    Me.grdDefaultSectionFonts.EditableGrid = False
    Me.grdDefaultSectionFonts.ImageList = Me.imgList
    Me.grdDefaultSectionFonts.Location = New System.Drawing.Point(0, 0)
    Me.grdDefaultSectionFonts.Name = "grdDefaultSectionFonts"
    Me.grdDefaultSectionFonts.Size = New System.Drawing.Size(566, 244)
    Me.grdDefaultSectionFonts.SuDataControl = Me.dcMainDataControl
    Me.grdDefaultSectionFonts.TabIndex = 0
    '
    'tabGridSettings
    '
    Me.tabGridSettings.Controls.Add(Me.panGridSettings)
    Me.tabGridSettings.Location = New System.Drawing.Point(-10000, -10000)
    Me.tabGridSettings.Name = "tabGridSettings"
    Me.tabGridSettings.Size = New System.Drawing.Size(566, 244)
    '
    'panGridSettings
    '
    Me.panGridSettings.AutoScroll = True
    Me.panGridSettings.AutoScrollMinSize = New System.Drawing.Size(213, 147)
    Me.panGridSettings.Controls.Add(Me.txtGridControlAlignmentLkUpKey)
    Me.panGridSettings.Controls.Add(Me.chkAutoInsertSubtotals)
    Me.panGridSettings.Controls.Add(Me.chkAutoInsertHeading)
    Me.panGridSettings.Controls.Add(Me.txtGridRows)
    Me.panGridSettings.Controls.Add(Me.txtGridColumns)
    Me.panGridSettings.Controls.Add(Me.chkGridShow)
    Me.panGridSettings.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panGridSettings.Location = New System.Drawing.Point(0, 0)
    Me.panGridSettings.Name = "panGridSettings"
    Me.panGridSettings.Size = New System.Drawing.Size(566, 244)
    Me.panGridSettings.TabIndex = 0
    '
    'txtGridControlAlignmentLkUpKey
    '
    Me.txtGridControlAlignmentLkUpKey.DataFieldName = NortaNix.SU.Fields.GridControlAlignmentLkUpKey
    Me.txtGridControlAlignmentLkUpKey.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtGridControlAlignmentLkUpKey.DefaultText = "None"
    Me.txtGridControlAlignmentLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtGridControlAlignmentLkUpKey.LabelText = "Grid Control Alignment"
    Me.txtGridControlAlignmentLkUpKey.Location = New System.Drawing.Point(20, 37)
    Me.txtGridControlAlignmentLkUpKey.MaxLength = 0
    Me.txtGridControlAlignmentLkUpKey.Name = "txtGridControlAlignmentLkUpKey"
    Me.txtGridControlAlignmentLkUpKey.SasForm = Me
    Me.txtGridControlAlignmentLkUpKey.Size = New System.Drawing.Size(308, 24)
    Me.txtGridControlAlignmentLkUpKey.SuDataControl = Me.dcMainDataControl
    Me.txtGridControlAlignmentLkUpKey.TabIndex = 1
    Me.txtGridControlAlignmentLkUpKey.TextBoxLocation = New System.Drawing.Point(125, 0)
    Me.txtGridControlAlignmentLkUpKey.txtEntryValue = CType(resources.GetObject("txtGridControlAlignmentLkUpKey.txtEntryValue"), Object)
    '
    'chkAutoInsertSubtotals
    '
    Appearance25.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Appearance25.TextHAlignAsString = "Left"
    Appearance25.TextVAlignAsString = "Middle"
    Me.chkAutoInsertSubtotals.Appearance = Appearance25
    Me.chkAutoInsertSubtotals.DataFieldName = NortaNix.SU.Fields.AutoInsertSubTotals
    Me.chkAutoInsertSubtotals.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.chkAutoInsertSubtotals.InSystemDataChangeFunctions = False
    Me.chkAutoInsertSubtotals.Location = New System.Drawing.Point(20, 125)
    Me.chkAutoInsertSubtotals.Name = "chkAutoInsertSubtotals"
    Me.chkAutoInsertSubtotals.Size = New System.Drawing.Size(138, 20)
    Me.chkAutoInsertSubtotals.SuDataControl = Me.dcMainDataControl
    Me.chkAutoInsertSubtotals.TabIndex = 5
    Me.chkAutoInsertSubtotals.Text = "Auto Insert Subtotals"
    Me.chkAutoInsertSubtotals.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'chkAutoInsertHeading
    '
    Appearance26.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Appearance26.TextHAlignAsString = "Left"
    Appearance26.TextVAlignAsString = "Middle"
    Me.chkAutoInsertHeading.Appearance = Appearance26
    Me.chkAutoInsertHeading.DataFieldName = NortaNix.SU.Fields.AutoInsertHeading
    Me.chkAutoInsertHeading.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.chkAutoInsertHeading.InSystemDataChangeFunctions = False
    Me.chkAutoInsertHeading.Location = New System.Drawing.Point(20, 105)
    Me.chkAutoInsertHeading.Name = "chkAutoInsertHeading"
    Me.chkAutoInsertHeading.Size = New System.Drawing.Size(138, 20)
    Me.chkAutoInsertHeading.SuDataControl = Me.dcMainDataControl
    Me.chkAutoInsertHeading.TabIndex = 4
    Me.chkAutoInsertHeading.Text = "Auto Insert Heading"
    Me.chkAutoInsertHeading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtGridRows
    '
    Me.txtGridRows.AllowComma = False
    Me.txtGridRows.AllowDecimals = False
    Me.txtGridRows.AllowNegatives = False
    Me.txtGridRows.DataFieldName = NortaNix.SU.Fields.GridRows
    Me.txtGridRows.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtGridRows.Decimals = CType(0, Byte)
    Me.txtGridRows.EditType = JalnoRen.SasControls.EditTypes.Number
    Me.txtGridRows.Incrementable = True
    Me.txtGridRows.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtGridRows.LabelText = "Grid Rows"
    Me.txtGridRows.Location = New System.Drawing.Point(20, 83)
    Me.txtGridRows.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
    Me.txtGridRows.MaxLength = 3
    Me.txtGridRows.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
    Me.txtGridRows.Name = "txtGridRows"
    Me.txtGridRows.SasForm = Me
    Me.txtGridRows.SearchImage = JalnoRen.SasControls.SearchImages.None
    Me.txtGridRows.Size = New System.Drawing.Size(200, 22)
    Me.txtGridRows.SuDataControl = Me.dcMainDataControl
    Me.txtGridRows.TabIndex = 3
    Me.txtGridRows.TextBoxLocation = New System.Drawing.Point(125, 0)
    '
    'txtGridColumns
    '
    Me.txtGridColumns.AllowComma = False
    Me.txtGridColumns.AllowDecimals = False
    Me.txtGridColumns.AllowNegatives = False
    Me.txtGridColumns.DataFieldName = NortaNix.SU.Fields.GridColumns
    Me.txtGridColumns.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.txtGridColumns.Decimals = CType(0, Byte)
    Me.txtGridColumns.EditType = JalnoRen.SasControls.EditTypes.Number
    Me.txtGridColumns.Incrementable = True
    Me.txtGridColumns.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtGridColumns.LabelText = "Grid Columns"
    Me.txtGridColumns.Location = New System.Drawing.Point(20, 61)
    Me.txtGridColumns.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
    Me.txtGridColumns.MaxLength = 3
    Me.txtGridColumns.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
    Me.txtGridColumns.Name = "txtGridColumns"
    Me.txtGridColumns.SasForm = Me
    Me.txtGridColumns.SearchImage = JalnoRen.SasControls.SearchImages.None
    Me.txtGridColumns.Size = New System.Drawing.Size(200, 22)
    Me.txtGridColumns.SuDataControl = Me.dcMainDataControl
    Me.txtGridColumns.TabIndex = 2
    Me.txtGridColumns.TextBoxLocation = New System.Drawing.Point(125, 0)
    '
    'chkGridShow
    '
    Appearance27.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Appearance27.TextHAlignAsString = "Left"
    Appearance27.TextVAlignAsString = "Middle"
    Me.chkGridShow.Appearance = Appearance27
    Me.chkGridShow.DataFieldName = NortaNix.SU.Fields.GridShow
    Me.chkGridShow.DataTableName = NortaNix.SU.Tables.PrinterSettings
    Me.chkGridShow.InSystemDataChangeFunctions = False
    Me.chkGridShow.Location = New System.Drawing.Point(20, 17)
    Me.chkGridShow.Name = "chkGridShow"
    Me.chkGridShow.Size = New System.Drawing.Size(138, 20)
    Me.chkGridShow.SuDataControl = Me.dcMainDataControl
    Me.chkGridShow.TabIndex = 0
    Me.chkGridShow.Text = "Display Grid"
    Me.chkGridShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'tabSettings
    '
    Me.tabSettings.Controls.Add(Me.UltraTabSharedControlsPage1)
    Me.tabSettings.Controls.Add(Me.tabPrinterSettings)
    Me.tabSettings.Controls.Add(Me.tabDataFormats)
    Me.tabSettings.Controls.Add(Me.tabSectionFonts)
    Me.tabSettings.Controls.Add(Me.tabGridSettings)
    Me.tabSettings.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tabSettings.Location = New System.Drawing.Point(0, 22)
    Me.tabSettings.Name = "tabSettings"
    Me.tabSettings.SharedControlsPage = Me.UltraTabSharedControlsPage1
    Me.tabSettings.Size = New System.Drawing.Size(570, 270)
    Me.tabSettings.TabIndex = 0
    UltraTab1.Key = "PrinterSettings"
    UltraTab1.TabPage = Me.tabPrinterSettings
    UltraTab1.Text = "Printer Settings"
    UltraTab4.Key = "DataFormats"
    UltraTab4.TabPage = Me.tabDataFormats
    UltraTab4.Text = "Data Formats"
    UltraTab5.Key = "SectionFonts"
    UltraTab5.TabPage = Me.tabSectionFonts
    UltraTab5.Text = "Section Fonts"
    UltraTab6.Key = "GridSettings"
    UltraTab6.TabPage = Me.tabGridSettings
    UltraTab6.Text = "Grid Settings"
    Me.tabSettings.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab4, UltraTab5, UltraTab6})
    Me.tabSettings.TabStop = False
    '
    'UltraTabSharedControlsPage1
    '
    Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
    Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
    Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(566, 244)
    '
    'dlgFonts
    '
    Me.dlgFonts.ShowColor = True
    '
    'frmRwDefaultSettings
    '
    Me.ClientSize = New System.Drawing.Size(570, 340)
    Me.Controls.Add(Me.tabSettings)
    Me.Name = "frmRwDefaultSettings"
    Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].WriterDefaultsDataSelect
    Me.ShowRepeatBar = False
    Me.TabControl = Me.tabSettings
    Me.Text = "Report Writer Defaults"
    Me.Controls.SetChildIndex(Me.tabSettings, 0)
    Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
    Me.tabPrinterSettings.ResumeLayout(False)
    Me.panPrinterSettings.ResumeLayout(False)
    Me.tabDataFormats.ResumeLayout(False)
    CType(Me.grdDefaultDataTypes, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabSectionFonts.ResumeLayout(False)
    CType(Me.grdDefaultSectionFonts, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabGridSettings.ResumeLayout(False)
    Me.panGridSettings.ResumeLayout(False)
    CType(Me.chkAutoInsertSubtotals, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAutoInsertHeading, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkGridShow, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tabSettings, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabSettings.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
  Friend WithEvents txtPaperSource As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents txtDuplex As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents txtCollate As JalnoRen.SasControls.SuComboEntry
  Protected Friend WithEvents tabSettings As Infragistics.Win.UltraWinTabControl.UltraTabControl
  Protected Friend WithEvents tabSectionFonts As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Protected Friend WithEvents tabPrinterSettings As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Protected Friend WithEvents tabDataFormats As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Protected Friend WithEvents tabGridSettings As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
  Friend WithEvents txtMarginRight As JalnoRen.SasControls.SUEntry
  Friend WithEvents txtMarginLeft As JalnoRen.SasControls.SUEntry
  Friend WithEvents txtMarginBottom As JalnoRen.SasControls.SUEntry
  Friend WithEvents txtMarginTop As JalnoRen.SasControls.SUEntry
  Friend WithEvents grdDefaultDataTypes As JalnoRen.SasControls.SuGrid
  Friend WithEvents grdDefaultSectionFonts As JalnoRen.SasControls.SuGrid
  Friend WithEvents chkAutoInsertSubtotals As JalnoRen.SasControls.SuCheckBox
  Friend WithEvents chkAutoInsertHeading As JalnoRen.SasControls.SuCheckBox
  Friend WithEvents txtGridRows As JalnoRen.SasControls.SUEntry
  Friend WithEvents txtGridColumns As JalnoRen.SasControls.SUEntry
  Friend WithEvents chkGridShow As JalnoRen.SasControls.SuCheckBox
  Friend WithEvents dlgFonts As System.Windows.Forms.FontDialog
  Friend WithEvents panPrinterSettings As System.Windows.Forms.Panel
  Friend WithEvents panGridSettings As System.Windows.Forms.Panel
  Friend WithEvents txtGridControlAlignmentLkUpKey As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents txtOrientation As JalnoRen.SasControls.SuComboEntry
End Class
