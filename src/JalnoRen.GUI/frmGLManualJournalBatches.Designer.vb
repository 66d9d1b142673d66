Option Explicit On
Option Strict On

<CLSCompliant(False), Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLManualJournalBatches
    Inherits frmGlBatch

#Region " Windows Form Designer generated code "

    Friend WithEvents chkReversingGaap As SasControls.SuCheckBox

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtMonth As SasControls.SuDateEntry
    Friend WithEvents chkRecurring As SasControls.SuCheckBox
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim busGeneralLedger As New JalnoRen.Business.GeneralLedger
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLManualJournalBatches))
        Dim Appearance1 As New Infragistics.Win.Appearance
        Dim Appearance2 As New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkReversingGaap = New JalnoRen.SasControls.SuCheckBox
        Me.chkRecurring = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkReversingGaap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.BusLayer = busGeneralLedger
        Me.dcMainDataControl.SearchDataView = Nothing
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "")
        Me.imgList.Images.SetKeyName(1, "")
        Me.imgList.Images.SetKeyName(2, "")
        Me.imgList.Images.SetKeyName(3, "")
        Me.imgList.Images.SetKeyName(4, "")
        Me.imgList.Images.SetKeyName(5, "")
        Me.imgList.Images.SetKeyName(6, "")
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.chkReversingGaap)
        Me.panInner.Controls.Add(Me.chkRecurring)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(521, 115)
        Me.panInner.TabIndex = 9
        '
        'chkReversingGaap
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkReversingGaap.Appearance = Appearance1
        Me.chkReversingGaap.DataFieldName = NortaNix.SU.Fields.Reversing
        Me.chkReversingGaap.DataTableName = NortaNix.SU.Tables.GLBatches
        Me.chkReversingGaap.Location = New System.Drawing.Point(20, 83)
        Me.chkReversingGaap.Name = "chkReversingGaap"
        Me.chkReversingGaap.Size = New System.Drawing.Size(120, 20)
        Me.chkReversingGaap.SuDataControl = Me.dcMainDataControl
        Me.chkReversingGaap.TabIndex = 3
        Me.chkReversingGaap.Text = "Reversing GAAP"
        Me.chkReversingGaap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRecurring
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkRecurring.Appearance = Appearance2
        Me.chkRecurring.DataFieldName = NortaNix.SU.Fields.MemoType
        Me.chkRecurring.DataTableName = NortaNix.SU.Tables.GLBatches
        Me.chkRecurring.Location = New System.Drawing.Point(20, 63)
        Me.chkRecurring.Name = "chkRecurring"
        Me.chkRecurring.Size = New System.Drawing.Size(120, 20)
        Me.chkRecurring.SuDataControl = Me.dcMainDataControl
        Me.chkRecurring.TabIndex = 2
        Me.chkRecurring.Text = "Recurring Entries"
        Me.chkRecurring.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.AsOfDate
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.GLBatches
        Me.txtMonth.EditType = SasControls.EditTypes.MonthYear
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(20, 41)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.PrimaryKeyValue = CType(resources.GetObject("txtMonth.PrimaryKeyValue"), Object)
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(204, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.GLBatches
        Me.txtBatchDescription.DefaultText = "Manual Journal Entries"
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(20, 19)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.PrimaryKeyValue = CType(resources.GetObject("txtBatchDescription.PrimaryKeyValue"), Object)
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = SasControls.SearchImages.Top
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(489, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'frmGLManualJournalBatches
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.ManualJournals
        Me.BusLayer = busGeneralLedger
        Me.ClientSize = New System.Drawing.Size(521, 213)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.FormType = NortaNix.SU.FormTypes.SearchAndMultiTab
        Me.IdFieldName = NortaNix.SU.Fields.Description
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmGLManualJournalBatches"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GLMJEBatchSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.GLMJEBatches
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Manual Journal Entries Batch Search"
        Me.ShowRepeatBar = False
        Me.Text = "Manual Journal Entries Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkReversingGaap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRecurring, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
