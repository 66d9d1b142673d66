Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), System.CLSCompliant(False)> _
Partial Class frmApInvExpBatch
    Inherits JalnoRen.GUI.frmApMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApInvExpBatch))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkReversingGAAP = New JalnoRen.SasControls.SuCheckBox
        Me.txtEntryDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtToDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtFromDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkIncludePurchaseOrders = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkReversingGAAP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIncludePurchaseOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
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
        Me.panInner.Controls.Add(Me.chkReversingGAAP)
        Me.panInner.Controls.Add(Me.txtEntryDate)
        Me.panInner.Controls.Add(Me.txtToDate)
        Me.panInner.Controls.Add(Me.txtFromDate)
        Me.panInner.Controls.Add(Me.chkIncludePurchaseOrders)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(539, 215)
        Me.panInner.TabIndex = 0
        '
        'chkReversingGAAP
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkReversingGAAP.Appearance = Appearance1
        Me.chkReversingGAAP.DataFieldName = Global.NortaNix.SU.Fields.GaapReversalIn
        Me.chkReversingGAAP.DataTableName = Global.NortaNix.SU.Tables.APBatch_Sel
        Me.chkReversingGAAP.Location = New System.Drawing.Point(27, 168)
        Me.chkReversingGAAP.Name = "chkReversingGAAP"
        Me.chkReversingGAAP.Size = New System.Drawing.Size(120, 20)
        Me.chkReversingGAAP.SuDataControl = Me.dcMainDataControl
        Me.chkReversingGAAP.TabIndex = 6
        Me.chkReversingGAAP.Text = "Reversing GAAP"
        Me.chkReversingGAAP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEntryDate
        '
        Me.txtEntryDate.DataFieldName = Global.NortaNix.SU.Fields.EntryDt
        Me.txtEntryDate.DataTableName = Global.NortaNix.SU.Tables.Batch
        Me.txtEntryDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntryDate.LabelText = "Entry Date"
        Me.txtEntryDate.Location = New System.Drawing.Point(27, 86)
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Required = True
        Me.txtEntryDate.SasForm = Me
        Me.txtEntryDate.Size = New System.Drawing.Size(216, 23)
        Me.txtEntryDate.SuDataControl = Me.dcMainDataControl
        Me.txtEntryDate.TabIndex = 3
        Me.txtEntryDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtEntryDate.ValidationMessageReference = Nothing
        '
        'txtToDate
        '
        Me.txtToDate.DataFieldName = Global.NortaNix.SU.Fields.PostToDate
        Me.txtToDate.DataTableName = Global.NortaNix.SU.Tables.APBatch_Sel
        Me.txtToDate.DoDefault = False
        Me.txtToDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtToDate.LabelText = "To Date"
        Me.txtToDate.Location = New System.Drawing.Point(27, 63)
        Me.txtToDate.Name = "txtToDate"
        Me.txtToDate.RequiresAdditionalValidation = True
        Me.txtToDate.SasForm = Me
        Me.txtToDate.Size = New System.Drawing.Size(216, 23)
        Me.txtToDate.SuDataControl = Me.dcMainDataControl
        Me.txtToDate.TabIndex = 2
        Me.txtToDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtToDate.ValidationMessageReference = Nothing
        '
        'txtFromDate
        '
        Me.txtFromDate.DataFieldName = Global.NortaNix.SU.Fields.DtFrom
        Me.txtFromDate.DataTableName = Global.NortaNix.SU.Tables.Batch
        Me.txtFromDate.DoDefault = False
        Me.txtFromDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDate.LabelText = "From Date"
        Me.txtFromDate.Location = New System.Drawing.Point(27, 40)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.RequiresAdditionalValidation = True
        Me.txtFromDate.SasForm = Me
        Me.txtFromDate.Size = New System.Drawing.Size(216, 23)
        Me.txtFromDate.SuDataControl = Me.dcMainDataControl
        Me.txtFromDate.TabIndex = 1
        Me.txtFromDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFromDate.ValidationMessageReference = Nothing
        '
        'chkIncludePurchaseOrders
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkIncludePurchaseOrders.Appearance = Appearance2
        Me.chkIncludePurchaseOrders.DataFieldName = Global.NortaNix.SU.Fields.PoFlag
        Me.chkIncludePurchaseOrders.DataTableName = Global.NortaNix.SU.Tables.Batch
        Me.chkIncludePurchaseOrders.Location = New System.Drawing.Point(27, 135)
        Me.chkIncludePurchaseOrders.Name = "chkIncludePurchaseOrders"
        Me.chkIncludePurchaseOrders.Size = New System.Drawing.Size(120, 27)
        Me.chkIncludePurchaseOrders.SuDataControl = Me.dcMainDataControl
        Me.chkIncludePurchaseOrders.TabIndex = 5
        Me.chkIncludePurchaseOrders.Text = "Include Purchase Orders"
        Me.chkIncludePurchaseOrders.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = Global.NortaNix.SU.Fields.DescriptionTx
        Me.txtMonth.DataTableName = Global.NortaNix.SU.Tables.APBatch_Sel
        Me.txtMonth.EditType = Global.JalnoRen.SasControls.EditTypes.Date
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(27, 109)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(204, 20)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 4
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = Global.NortaNix.SU.Fields.BatchTx
        Me.txtBatchDescription.DataTableName = Global.NortaNix.SU.Tables.APBatch_Sel
        Me.txtBatchDescription.DefaultText = "Expense Outstanding Payables"
        Me.txtBatchDescription.IDColumn = True
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(27, 18)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(489, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'frmApInvExpBatch
        '
        Me.BatchType = Global.NortaNix.SU.LookUpValues.BatchTypes.ApExpBatch
        Me.ClientSize = New System.Drawing.Size(539, 285)
        Me.CloseOnSave = True
        Me.Controls.Add(Me.panInner)
        Me.HelpPrefix = "SAS"
        Me.IdFieldName = Global.NortaNix.SU.Fields.BatchTx
        Me.KeyFieldName = Global.NortaNix.SU.Fields.BatchKy
        Me.Name = "frmApInvExpBatch"
        Me.OverrideHelpFormText = "Batch_Options"
        Me.OverrideHelpTopic = "Batch_Options.htm"
        Me.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.APExpBatch_Search
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.[Select].APExpBatch_Select
        Me.SearchAddIfEmpty = True
        Me.SearchButtonAdd = False
        Me.SearchCaption = "Expense Outstanding Payables Batch Search"
        Me.ShowRepeatBar = False
        Me.Text = "Expense Outstanding Payables Batch"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkReversingGAAP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIncludePurchaseOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtToDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFromDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkIncludePurchaseOrders As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEntryDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkReversingGAAP As JalnoRen.SasControls.SuCheckBox
End Class
