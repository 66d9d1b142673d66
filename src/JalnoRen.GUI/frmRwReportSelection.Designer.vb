Option Explicit On

Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmRwReportSelection
    Inherits frmRwMaint

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdDetail As SasControls.SuGrid
    Friend WithEvents panMainEntry As System.Windows.Forms.Panel
    Friend WithEvents txtSuppressDetail As SasControls.SuCheckBox
    Friend WithEvents txtReportSelection As SasControls.SUEntry
    Friend WithEvents txtReportSelectionDescription As SasControls.SUEntry
    Friend WithEvents txtReportSelectionNumber As SuComboEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwReportSelection))
        Dim appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.txtReportSelection = New JalnoRen.SasControls.SUEntry
        Me.txtSuppressDetail = New JalnoRen.SasControls.SuCheckBox
        Me.txtReportSelectionDescription = New JalnoRen.SasControls.SUEntry
        Me.txtReportSelectionNumber = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMainEntry.SuspendLayout()
        CType(Me.txtSuppressDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "MainEntry"
        Me.dcMainDataControl.MainDataGroup = "MainEntry"
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(392, 278)
        Me.panInner.Controls.Add(Me.grdDetail)
        Me.panInner.Controls.Add(Me.panMainEntry)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(472, 303)
        Me.panInner.TabIndex = 19
        '
        'grdDetail
        '
        Me.grdDetail.AlwaysSelectOnDoubleClick = True
        Me.grdDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdDetail.BatchKeyFieldName = NortaNix.SU.Fields.prsAllowNegativeInventory
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.System_Ledger_Numbers
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.Editable = JalnoRen.SasControls.GridEditOptions.EditOnCellClicks
        Me.grdDetail.EditableGrid = False
        Me.grdDetail.Location = New System.Drawing.Point(0, 144)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(472, 156)
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 1
        '
        'panMainEntry
        '
        Me.panMainEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panMainEntry.Controls.Add(Me.txtReportSelection)
        Me.panMainEntry.Controls.Add(Me.txtSuppressDetail)
        Me.panMainEntry.Controls.Add(Me.txtReportSelectionDescription)
        Me.panMainEntry.Controls.Add(Me.txtReportSelectionNumber)
        Me.panMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(472, 144)
        Me.panMainEntry.TabIndex = 0
        '
        'txtReportSelection
        '
        Me.txtReportSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportSelection.DataFieldName = NortaNix.SU.Fields.prsRecordSelection
        Me.txtReportSelection.DataTableName = NortaNix.SU.Tables.System_Ledger_Numbers
        Me.txtReportSelection.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportSelection.LabelText = "Report Selection"
        Me.txtReportSelection.Location = New System.Drawing.Point(12, 83)
        Me.txtReportSelection.MaxLength = 3000
        Me.txtReportSelection.MultiLine = True
        Me.txtReportSelection.Name = "txtReportSelection"
        Me.txtReportSelection.SasForm = Me
        Me.txtReportSelection.SearchImage = JalnoRen.SasControls.SearchImages.adjustment
        Me.txtReportSelection.SearchPerform = False
        Me.txtReportSelection.Size = New System.Drawing.Size(453, 56)
        Me.txtReportSelection.SuDataControl = Me.dcMainDataControl
        Me.txtReportSelection.TabIndex = 3
        Me.txtReportSelection.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtReportSelection.TextBoxReadOnly = True
        '
        'txtSuppressDetail
        '
        appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance5.TextHAlignAsString = "Left"
        appearance5.TextVAlignAsString = "Middle"
        Me.txtSuppressDetail.Appearance = appearance5
        Me.txtSuppressDetail.DataFieldName = NortaNix.SU.Fields.prsUseStandardNumbering
        Me.txtSuppressDetail.DataTableName = NortaNix.SU.Tables.System_Ledger_Numbers
        Me.txtSuppressDetail.Location = New System.Drawing.Point(12, 59)
        Me.txtSuppressDetail.Name = "txtSuppressDetail"
        Me.txtSuppressDetail.Size = New System.Drawing.Size(171, 24)
        Me.txtSuppressDetail.SuDataControl = Me.dcMainDataControl
        Me.txtSuppressDetail.TabIndex = 2
        Me.txtSuppressDetail.Text = "Suppress Detail"
        Me.txtSuppressDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReportSelectionDescription
        '
        Me.txtReportSelectionDescription.DataFieldName = NortaNix.SU.Fields.prsDescription
        Me.txtReportSelectionDescription.DataTableName = NortaNix.SU.Tables.System_Ledger_Numbers
        Me.txtReportSelectionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportSelectionDescription.LabelText = "Report Selection Description"
        Me.txtReportSelectionDescription.Location = New System.Drawing.Point(12, 37)
        Me.txtReportSelectionDescription.MaxLength = 40
        Me.txtReportSelectionDescription.Name = "txtReportSelectionDescription"
        Me.txtReportSelectionDescription.Required = True
        Me.txtReportSelectionDescription.SasForm = Me
        Me.txtReportSelectionDescription.SearchImage = JalnoRen.SasControls.SearchImages.scheduled_batches
        Me.txtReportSelectionDescription.Size = New System.Drawing.Size(451, 22)
        Me.txtReportSelectionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtReportSelectionDescription.TabIndex = 1
        Me.txtReportSelectionDescription.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtReportSelectionNumber
        '
        Me.txtReportSelectionNumber.AllowComma = False
        Me.txtReportSelectionNumber.AllowDecimals = False
        Me.txtReportSelectionNumber.AllowNegatives = False
        Me.txtReportSelectionNumber.DataFieldName = NortaNix.SU.Fields.prsLedgerNumberCategoryNumber
        Me.txtReportSelectionNumber.DataTableName = NortaNix.SU.Tables.System_Ledger_Numbers
        Me.txtReportSelectionNumber.EditType = SasControls.EditTypes.Vanguard_String_Up
        Me.txtReportSelectionNumber.IDColumn = True
        Me.txtReportSelectionNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportSelectionNumber.LabelText = "Report Selection Number"
        Me.txtReportSelectionNumber.Location = New System.Drawing.Point(12, 13)
        Me.txtReportSelectionNumber.MaxLength = 2
        Me.txtReportSelectionNumber.Name = "txtReportSelectionNumber"
        Me.txtReportSelectionNumber.RequiresAdditionalValidation = True
        Me.txtReportSelectionNumber.SasForm = Me
        Me.txtReportSelectionNumber.SearchImage = JalnoRen.SasControls.SearchImages.boxcodes
        Me.txtReportSelectionNumber.SearchPerform = False
        Me.txtReportSelectionNumber.Size = New System.Drawing.Size(248, 24)
        Me.txtReportSelectionNumber.SuDataControl = Me.dcMainDataControl
        Me.txtReportSelectionNumber.TabIndex = 0
        Me.txtReportSelectionNumber.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtReportSelectionNumber.txtEntryValue = resources.GetObject("txtReportSelectionNumber.txtEntryValue")
        '
        'frmRwReportSelection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 373)
        Me.CloseIfModal = False
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.prsLedgerNumberCategoryNumber
        Me.KeyFieldName = NortaNix.SU.Fields.prsRecordSelectionDescription
        Me.Name = "frmRwReportSelection"
        Me.NavigationGrid = Me.grdDetail
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.prc_SelectSystem_Ledger_Numbers_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.prc_SelectSystem_Ledger_Numbers
        Me.ShowRepeatBar = False
        Me.Text = "Report Selections"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMainEntry.ResumeLayout(False)
        CType(Me.txtSuppressDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
