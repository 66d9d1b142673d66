<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNgDeductionRates
    Inherits JalnoRen.GUI.frmNgMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgDeductionRates))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkExclude = New JalnoRen.SasControls.SuCheckBox
        Me.txtPackageKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDeductionKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdDeductionRates = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        CType(Me.chkExclude, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeductionRates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.ReloadOnSave = True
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
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.chkExclude)
        Me.panInner.Controls.Add(Me.txtPackageKey)
        Me.panInner.Controls.Add(Me.txtDeductionKey)
        Me.panInner.Controls.Add(Me.grdDeductionRates)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(766, 415)
        Me.panInner.TabIndex = 0
        '
        'chkExclude
        '
        Me.chkExclude.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.JoinTables
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkExclude.Appearance = Appearance2
        Me.chkExclude.DataFieldName = NortaNix.SU.Fields.NgDedRate_flgExclude
        Me.chkExclude.DataTableName = NortaNix.SU.Tables.NgDedRate
        Me.chkExclude.Location = New System.Drawing.Point(22, 66)
        Me.chkExclude.Name = "chkExclude"
        Me.chkExclude.Size = New System.Drawing.Size(127, 20)
        Me.chkExclude.SuDataControl = Me.dcMainDataControl
        Me.chkExclude.TabIndex = 2
        Me.chkExclude.Text = "Exclude Deduction"
        Me.chkExclude.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPackageKey
        '
        Me.txtPackageKey.AllowInvalidID = False
        Me.txtPackageKey.CompositeKey = True
        Me.txtPackageKey.DataFieldName = NortaNix.SU.Fields.NgDedRate_BatchKey
        Me.txtPackageKey.DataTableName = NortaNix.SU.Tables.NgDedRate
        Me.txtPackageKey.IDColumn = True
        Me.txtPackageKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageKey.LabelText = "Package ID"
        Me.txtPackageKey.Location = New System.Drawing.Point(22, 18)
        Me.txtPackageKey.MaxLength = 0
        Me.txtPackageKey.Name = "txtPackageKey"
        Me.txtPackageKey.Required = True
        Me.txtPackageKey.SasForm = Me
        Me.txtPackageKey.Size = New System.Drawing.Size(277, 24)
        Me.txtPackageKey.SuDataControl = Me.dcMainDataControl
        Me.txtPackageKey.TabIndex = 0
        Me.txtPackageKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPackageKey.txtEntryValue = CType(resources.GetObject("txtPackageKey.txtEntryValue"), Object)
        '
        'txtDeductionKey
        '
        Me.txtDeductionKey.AllowInvalidID = False
        Me.txtDeductionKey.CompositeKey = True
        Me.txtDeductionKey.DataFieldName = NortaNix.SU.Fields.NgDedRate_DeductKey
        Me.txtDeductionKey.DataTableName = NortaNix.SU.Tables.NgDedRate
        Me.txtDeductionKey.IDColumn = True
        Me.txtDeductionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionKey.LabelText = "Deduction ID"
        Me.txtDeductionKey.Location = New System.Drawing.Point(22, 42)
        Me.txtDeductionKey.MaxLength = 0
        Me.txtDeductionKey.Name = "txtDeductionKey"
        Me.txtDeductionKey.Required = True
        Me.txtDeductionKey.SasForm = Me
        Me.txtDeductionKey.SearchImage = JalnoRen.SasControls.SearchImages.Show
        Me.txtDeductionKey.SearchPerform = False
        Me.txtDeductionKey.Size = New System.Drawing.Size(297, 24)
        Me.txtDeductionKey.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionKey.TabIndex = 1
        Me.txtDeductionKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtDeductionKey.txtEntryValue = CType(resources.GetObject("txtDeductionKey.txtEntryValue"), Object)
        '
        'grdDeductionRates
        '
        Me.grdDeductionRates.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.JoinTables
        Me.grdDeductionRates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDeductionRates.DataTableName = NortaNix.SU.Tables.NgDedRateD
        Me.grdDeductionRates.DataView = Nothing
        Me.grdDeductionRates.ImageList = Me.imgList
        Me.grdDeductionRates.Location = New System.Drawing.Point(3, 92)
        Me.grdDeductionRates.Name = "grdDeductionRates"
        Me.grdDeductionRates.PrimaryKeyFieldName = NortaNix.SU.Fields.NgDedRateD_DedRateKey
        Me.grdDeductionRates.Size = New System.Drawing.Size(760, 321)
        Me.grdDeductionRates.SortColumns = 1
        Me.grdDeductionRates.SuDataControl = Me.dcMainDataControl
        Me.grdDeductionRates.TabIndex = 3
        Me.grdDeductionRates.Text = "Rate Table"
        '
        'frmNgDeductionRates
        '
        Me.ClientSize = New System.Drawing.Size(766, 485)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmNgDeductionRates"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.dms_sp_NgDedRatesComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.dms_sp_NgDedRatesSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].dms_sp_NgDedRatesSelect
        Me.SearchCaption = "Deduction ID Search"
        Me.Sort = "DeductionID"
        Me.Text = "Deduction Rates"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkExclude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeductionRates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdDeductionRates As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtPackageKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDeductionKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkExclude As JalnoRen.SasControls.SuCheckBox
End Class
