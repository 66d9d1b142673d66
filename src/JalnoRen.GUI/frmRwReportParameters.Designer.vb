<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwReportParameters
    Inherits frmRwMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents panMainEntry As System.Windows.Forms.Panel
    Friend WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtFieldName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtParameterCaption As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdReportSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtParameterTypeKey As JalnoRen.SasControls.SuComboEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwReportParameters))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.splReportParameters = New JalnoRen.SasControls.suSplitter
        Me.splGrids = New JalnoRen.SasControls.suSplitter
        Me.grdReportSelection = New JalnoRen.SasControls.SuGrid
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.txtOrGroupNumber = New JalnoRen.SasControls.SUEntry
        Me.chkHaving = New JalnoRen.SasControls.SuCheckBox
        Me.txtParameterTypeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtParameterCaption = New JalnoRen.SasControls.SUEntry
        Me.txtFieldName = New JalnoRen.SasControls.SUEntry
        Me.grdAdditionalFields = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        Me.splReportParameters.Panel1.SuspendLayout()
        Me.splReportParameters.Panel2.SuspendLayout()
        Me.splReportParameters.SuspendLayout()
        Me.splGrids.Panel1.SuspendLayout()
        Me.splGrids.Panel2.SuspendLayout()
        Me.splGrids.SuspendLayout()
        CType(Me.grdReportSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMainEntry.SuspendLayout()
        CType(Me.chkHaving, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAdditionalFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "MainEntry"
        Me.dcMainDataControl.MainDataGroup = "MainEntry"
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(700, 350)
        Me.panInner.Controls.Add(Me.splReportParameters)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 0
        '
        'splReportParameters
        '
        Me.splReportParameters.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splReportParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splReportParameters.Location = New System.Drawing.Point(0, 0)
        Me.splReportParameters.Name = "splReportParameters"
        '
        'splReportParameters.Panel1
        '
        Me.splReportParameters.Panel1.Controls.Add(Me.splGrids)
        Me.splReportParameters.Panel1.Controls.Add(Me.panMainEntry)
        '
        'splReportParameters.Panel2
        '
        Me.splReportParameters.Panel2.Controls.Add(Me.grdAdditionalFields)
        Me.splReportParameters.Size = New System.Drawing.Size(784, 494)
        Me.splReportParameters.SplitterDistance = 470
        Me.splReportParameters.TabIndex = 0
        Me.splReportParameters.TabStop = False
        '
        'splGrids
        '
        Me.splGrids.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splGrids.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGrids.Location = New System.Drawing.Point(1, 132)
        Me.splGrids.Name = "splGrids"
        Me.splGrids.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splGrids.Panel1
        '
        Me.splGrids.Panel1.Controls.Add(Me.grdReportSelection)
        '
        'splGrids.Panel2
        '
        Me.splGrids.Panel2.Controls.Add(Me.grdDetail)
        Me.splGrids.Size = New System.Drawing.Size(467, 357)
        Me.splGrids.SplitterDistance = 177
        Me.splGrids.TabIndex = 6
        Me.splGrids.TabStop = False
        '
        'grdReportSelection
        '
        Me.grdReportSelection.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.All
        Me.grdReportSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdReportSelection.DataTableName = NortaNix.SU.Tables.VWRWFIELDS
        Me.grdReportSelection.DataView = Nothing
        Me.grdReportSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReportSelection.DoValidate = False
        Me.grdReportSelection.Editable = JalnoRen.SasControls.GridEditOptions.AddNewRow Or JalnoRen.SasControls.GridEditOptions.DeleteRow
        Me.grdReportSelection.Location = New System.Drawing.Point(0, 0)
        Me.grdReportSelection.Name = "grdReportSelection"
        Me.grdReportSelection.Size = New System.Drawing.Size(463, 173)
        Me.grdReportSelection.SuDataControl = Me.dcMainDataControl
        Me.grdReportSelection.TabIndex = 0
        Me.grdReportSelection.Text = "Report Selection"
        Me.grdReportSelection.Visible = False
        '
        'grdDetail
        '
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.VWRWREPORTPARAMETERS
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.Editable = JalnoRen.SasControls.GridEditOptions.DeleteRow
        Me.grdDetail.EditableGrid = False
        Me.grdDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(463, 172)
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.Text = "Report Parameters"
        '
        'panMainEntry
        '
        Me.panMainEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panMainEntry.AutoScroll = True
        Me.panMainEntry.AutoScrollMinSize = New System.Drawing.Size(463, 88)
        Me.panMainEntry.Controls.Add(Me.txtOrGroupNumber)
        Me.panMainEntry.Controls.Add(Me.chkHaving)
        Me.panMainEntry.Controls.Add(Me.txtParameterTypeKey)
        Me.panMainEntry.Controls.Add(Me.txtParameterCaption)
        Me.panMainEntry.Controls.Add(Me.txtFieldName)
        Me.panMainEntry.Location = New System.Drawing.Point(3, 3)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(463, 125)
        Me.panMainEntry.TabIndex = 0
        '
        'txtOrGroupNumber
        '
        Me.txtOrGroupNumber.AllowComma = False
        Me.txtOrGroupNumber.AllowDecimals = False
        Me.txtOrGroupNumber.AllowNegatives = False
        Me.txtOrGroupNumber.AllowZeros = False
        Me.txtOrGroupNumber.DataFieldName = NortaNix.SU.Fields.ORGroupNumber
        Me.txtOrGroupNumber.DataTableName = NortaNix.SU.Tables.VWRWREPORTPARAMETERS
        Me.txtOrGroupNumber.EditType = JalnoRen.SasControls.EditTypes.NumericEntry
        Me.txtOrGroupNumber.Incrementable = True
        Me.txtOrGroupNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOrGroupNumber.LabelText = "Or Group Number"
        Me.txtOrGroupNumber.Location = New System.Drawing.Point(7, 81)
        Me.txtOrGroupNumber.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.txtOrGroupNumber.MaxLength = 1
        Me.txtOrGroupNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtOrGroupNumber.Name = "txtOrGroupNumber"
        Me.txtOrGroupNumber.SasForm = Me
        Me.txtOrGroupNumber.SearchImage = JalnoRen.SasControls.SearchImages.calculator
        Me.txtOrGroupNumber.Size = New System.Drawing.Size(225, 22)
        Me.txtOrGroupNumber.SuDataControl = Me.dcMainDataControl
        Me.txtOrGroupNumber.TabIndex = 3
        Me.txtOrGroupNumber.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'chkHaving
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkHaving.Appearance = Appearance1
        Me.chkHaving.DataFieldName = NortaNix.SU.Fields.Having
        Me.chkHaving.DataTableName = NortaNix.SU.Tables.VWRWREPORTPARAMETERS
        Me.chkHaving.Editable = False
        Me.chkHaving.Location = New System.Drawing.Point(7, 103)
        Me.chkHaving.Name = "chkHaving"
        Me.chkHaving.Size = New System.Drawing.Size(169, 20)
        Me.chkHaving.SuDataControl = Me.dcMainDataControl
        Me.chkHaving.TabIndex = 4
        Me.chkHaving.Text = "Select by Sum"
        '
        'txtParameterTypeKey
        '
        Me.txtParameterTypeKey.DataFieldName = NortaNix.SU.Fields.ParameterType
        Me.txtParameterTypeKey.DataTableName = NortaNix.SU.Tables.VWRWREPORTPARAMETERS
        Me.txtParameterTypeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtParameterTypeKey.LabelText = "Parameter Type"
        Me.txtParameterTypeKey.Location = New System.Drawing.Point(7, 57)
        Me.txtParameterTypeKey.Name = "txtParameterTypeKey"
        Me.txtParameterTypeKey.SasForm = Me
        Me.txtParameterTypeKey.Size = New System.Drawing.Size(448, 24)
        Me.txtParameterTypeKey.SuDataControl = Me.dcMainDataControl
        Me.txtParameterTypeKey.TabIndex = 2
        Me.txtParameterTypeKey.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtParameterTypeKey.txtEntryValue = CType(resources.GetObject("txtParameterTypeKey.txtEntryValue"), Object)
        '
        'txtParameterCaption
        '
        Me.txtParameterCaption.DataFieldName = NortaNix.SU.Fields.ParameterCaption
        Me.txtParameterCaption.DataTableName = NortaNix.SU.Tables.VWRWREPORTPARAMETERS
        Me.txtParameterCaption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtParameterCaption.LabelText = "Parameter Caption"
        Me.txtParameterCaption.Location = New System.Drawing.Point(7, 35)
        Me.txtParameterCaption.MaxLength = 100
        Me.txtParameterCaption.Name = "txtParameterCaption"
        Me.txtParameterCaption.Required = True
        Me.txtParameterCaption.SasForm = Me
        Me.txtParameterCaption.SearchImage = JalnoRen.SasControls.SearchImages.calculator
        Me.txtParameterCaption.Size = New System.Drawing.Size(448, 22)
        Me.txtParameterCaption.SuDataControl = Me.dcMainDataControl
        Me.txtParameterCaption.TabIndex = 1
        Me.txtParameterCaption.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtFieldName
        '
        Me.txtFieldName.DataFieldName = NortaNix.SU.Fields.FieldName
        Me.txtFieldName.DataTableName = NortaNix.SU.Tables.VWRWREPORTPARAMETERS
        Me.txtFieldName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFieldName.LabelText = "Field Name"
        Me.txtFieldName.Location = New System.Drawing.Point(7, 13)
        Me.txtFieldName.MaxLength = 255
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.Required = True
        Me.txtFieldName.SasForm = Me
        Me.txtFieldName.SearchImage = JalnoRen.SasControls.SearchImages.field_search
        Me.txtFieldName.SearchPerform = False
        Me.txtFieldName.Size = New System.Drawing.Size(448, 22)
        Me.txtFieldName.SuDataControl = Me.dcMainDataControl
        Me.txtFieldName.TabIndex = 0
        Me.txtFieldName.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtFieldName.TextBoxReadOnly = True
        '
        'grdAdditionalFields
        '
        Me.grdAdditionalFields.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.All
        Me.grdAdditionalFields.DataTableName = NortaNix.SU.Tables.TABLENAME
        Me.grdAdditionalFields.DataView = Nothing
        Me.grdAdditionalFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAdditionalFields.Location = New System.Drawing.Point(0, 0)
        Me.grdAdditionalFields.Name = "grdAdditionalFields"
        Me.grdAdditionalFields.Size = New System.Drawing.Size(306, 490)
        Me.grdAdditionalFields.SuDataControl = Me.dcMainDataControl
        Me.grdAdditionalFields.TabIndex = 0
        Me.grdAdditionalFields.Text = "Additional Fields to Display"
        '
        'frmRwReportParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.CloseIfModal = False
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.ReportParameterKey
        Me.Name = "frmRwReportParameters"
        Me.NavigationGrid = Me.grdDetail
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SearchVWRWREPORTPARAMETERS
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SelectVWRWREPORTPARAMETERS
        Me.SearchCaption = "Report Parameters Search"
        Me.ShowRepeatBar = False
        Me.Text = "Report Parameters"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.splReportParameters.Panel1.ResumeLayout(False)
        Me.splReportParameters.Panel2.ResumeLayout(False)
        Me.splReportParameters.ResumeLayout(False)
        Me.splGrids.Panel1.ResumeLayout(False)
        Me.splGrids.Panel2.ResumeLayout(False)
        Me.splGrids.ResumeLayout(False)
        CType(Me.grdReportSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMainEntry.ResumeLayout(False)
        CType(Me.chkHaving, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAdditionalFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splReportParameters As JalnoRen.SasControls.suSplitter
    Friend WithEvents splGrids As JalnoRen.SasControls.suSplitter
    Private WithEvents grdAdditionalFields As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkHaving As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtOrGroupNumber As JalnoRen.SasControls.SUEntry
End Class
