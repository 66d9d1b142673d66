<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrAccumulatePayrollTotals
    Inherits frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrAccumulatePayrollTotals))
        Me.grpGenerate = New System.Windows.Forms.GroupBox
        Me.lblOR = New System.Windows.Forms.Label
        Me.txtProcessingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpAccumulated = New System.Windows.Forms.GroupBox
        Me.txtGeneratedBy = New JalnoRen.SasControls.SUEntry
        Me.txtFisEnd = New JalnoRen.SasControls.SuDateEntry
        Me.txtCalEnd = New JalnoRen.SasControls.SuDateEntry
        Me.txtQtrEnd = New JalnoRen.SasControls.SuDateEntry
        Me.txtCalStart = New JalnoRen.SasControls.SuDateEntry
        Me.txtFscStart = New JalnoRen.SasControls.SuDateEntry
        Me.txtDateLastGenerated = New JalnoRen.SasControls.SuDateEntry
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtQtrBegin = New JalnoRen.SasControls.SuDateEntry
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpGenerate.SuspendLayout()
        Me.grpAccumulated.SuspendLayout()
        Me.panInner.SuspendLayout()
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'grpGenerate
        '
        Me.grpGenerate.Controls.Add(Me.lblOR)
        Me.grpGenerate.Controls.Add(Me.txtProcessingMonth)
        Me.grpGenerate.Controls.Add(Me.txtCheckDate)
        Me.grpGenerate.Location = New System.Drawing.Point(13, 12)
        Me.grpGenerate.Name = "grpGenerate"
        Me.grpGenerate.Size = New System.Drawing.Size(286, 170)
        Me.grpGenerate.TabIndex = 0
        Me.grpGenerate.TabStop = False
        Me.grpGenerate.Text = "Generate"
        '
        'lblOR
        '
        Me.lblOR.AutoSize = True
        Me.lblOR.Location = New System.Drawing.Point(114, 55)
        Me.lblOR.Name = "lblOR"
        Me.lblOR.Size = New System.Drawing.Size(59, 13)
        Me.lblOR.TabIndex = 8
        Me.lblOR.Text = "----- OR -----"
        '
        'txtProcessingMonth
        '
        Me.txtProcessingMonth.DataFieldName = Global.NortaNix.SU.Fields.PayrollMonth
        Me.txtProcessingMonth.EditType = JalnoRen.SasControls.EditTypes.open
        Me.txtProcessingMonth.IgnoreEdit = True
        Me.txtProcessingMonth.IgnoreSave = True
        Me.txtProcessingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtProcessingMonth.LabelText = "Processing Month"
        Me.txtProcessingMonth.Location = New System.Drawing.Point(10, 71)
        Me.txtProcessingMonth.MaxLength = 7
        Me.txtProcessingMonth.Name = "txtProcessingMonth"
        Me.txtProcessingMonth.SasForm = Me
        Me.txtProcessingMonth.Size = New System.Drawing.Size(260, 23)
        Me.txtProcessingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtProcessingMonth.TabIndex = 1
        Me.txtProcessingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtProcessingMonth.txtEntryValue = resources.GetObject("txtProcessingMonth.txtEntryValue")
        '
        'txtCheckDate
        '
        Me.txtCheckDate.IgnoreEdit = True
        Me.txtCheckDate.IgnoreSave = True
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(10, 30)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(260, 23)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 0
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'grpAccumulated
        '
        Me.grpAccumulated.Controls.Add(Me.txtGeneratedBy)
        Me.grpAccumulated.Controls.Add(Me.txtFisEnd)
        Me.grpAccumulated.Controls.Add(Me.txtCalEnd)
        Me.grpAccumulated.Controls.Add(Me.txtQtrEnd)
        Me.grpAccumulated.Controls.Add(Me.txtCalStart)
        Me.grpAccumulated.Controls.Add(Me.txtFscStart)
        Me.grpAccumulated.Controls.Add(Me.txtDateLastGenerated)
        Me.grpAccumulated.Controls.Add(Me.txtMonth)
        Me.grpAccumulated.Controls.Add(Me.txtQtrBegin)
        Me.grpAccumulated.Location = New System.Drawing.Point(305, 12)
        Me.grpAccumulated.Name = "grpAccumulated"
        Me.grpAccumulated.Size = New System.Drawing.Size(396, 170)
        Me.grpAccumulated.TabIndex = 1
        Me.grpAccumulated.TabStop = False
        Me.grpAccumulated.Text = "Current Accumulation Information"
        '
        'txtGeneratedBy
        '
        Me.txtGeneratedBy.DataFieldName = Global.NortaNix.SU.Fields.PayrollMasterLockUserID
        Me.txtGeneratedBy.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtGeneratedBy.Editable = False
        Me.txtGeneratedBy.IgnoreAddNew = True
        Me.txtGeneratedBy.IgnoreValidate = True
        Me.txtGeneratedBy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGeneratedBy.LabelText = "Generated by"
        Me.txtGeneratedBy.Location = New System.Drawing.Point(6, 19)
        Me.txtGeneratedBy.Name = "txtGeneratedBy"
        Me.txtGeneratedBy.SasForm = Me
        Me.txtGeneratedBy.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtGeneratedBy.Size = New System.Drawing.Size(306, 22)
        Me.txtGeneratedBy.SuDataControl = Me.dcMainDataControl
        Me.txtGeneratedBy.TabIndex = 8
        Me.txtGeneratedBy.TabStop = False
        Me.txtGeneratedBy.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtGeneratedBy.TextBoxReadOnly = True
        '
        'txtFisEnd
        '
        Me.txtFisEnd.DataFieldName = Global.NortaNix.SU.Fields.FiscalEndDt
        Me.txtFisEnd.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtFisEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtFisEnd.Editable = False
        Me.txtFisEnd.EditType = JalnoRen.SasControls.EditTypes.open
        Me.txtFisEnd.IgnoreAddNew = True
        Me.txtFisEnd.IgnoreValidate = True
        Me.txtFisEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFisEnd.Location = New System.Drawing.Point(266, 133)
        Me.txtFisEnd.Name = "txtFisEnd"
        Me.txtFisEnd.SasForm = Me
        Me.txtFisEnd.Size = New System.Drawing.Size(120, 23)
        Me.txtFisEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFisEnd.TabIndex = 7
        Me.txtFisEnd.TabStop = False
        Me.txtFisEnd.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtFisEnd.TextBoxReadOnly = True
        '
        'txtCalEnd
        '
        Me.txtCalEnd.DataFieldName = Global.NortaNix.SU.Fields.CalendarEndDt
        Me.txtCalEnd.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtCalEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtCalEnd.Editable = False
        Me.txtCalEnd.EditType = JalnoRen.SasControls.EditTypes.open
        Me.txtCalEnd.IgnoreAddNew = True
        Me.txtCalEnd.IgnoreValidate = True
        Me.txtCalEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCalEnd.Location = New System.Drawing.Point(266, 110)
        Me.txtCalEnd.Name = "txtCalEnd"
        Me.txtCalEnd.SasForm = Me
        Me.txtCalEnd.Size = New System.Drawing.Size(120, 23)
        Me.txtCalEnd.SuDataControl = Me.dcMainDataControl
        Me.txtCalEnd.TabIndex = 6
        Me.txtCalEnd.TabStop = False
        Me.txtCalEnd.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtCalEnd.TextBoxReadOnly = True
        '
        'txtQtrEnd
        '
        Me.txtQtrEnd.DataFieldName = Global.NortaNix.SU.Fields.QtrEndDt
        Me.txtQtrEnd.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtQtrEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtQtrEnd.Editable = False
        Me.txtQtrEnd.EditType = JalnoRen.SasControls.EditTypes.open
        Me.txtQtrEnd.IgnoreAddNew = True
        Me.txtQtrEnd.IgnoreValidate = True
        Me.txtQtrEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtQtrEnd.Location = New System.Drawing.Point(266, 87)
        Me.txtQtrEnd.Name = "txtQtrEnd"
        Me.txtQtrEnd.SasForm = Me
        Me.txtQtrEnd.Size = New System.Drawing.Size(120, 23)
        Me.txtQtrEnd.SuDataControl = Me.dcMainDataControl
        Me.txtQtrEnd.TabIndex = 5
        Me.txtQtrEnd.TabStop = False
        Me.txtQtrEnd.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtQtrEnd.TextBoxReadOnly = True
        '
        'txtCalStart
        '
        Me.txtCalStart.DataFieldName = Global.NortaNix.SU.Fields.CalendarStartDt
        Me.txtCalStart.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtCalStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtCalStart.Editable = False
        Me.txtCalStart.EditType = JalnoRen.SasControls.EditTypes.open
        Me.txtCalStart.IgnoreAddNew = True
        Me.txtCalStart.IgnoreValidate = True
        Me.txtCalStart.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCalStart.LabelText = "Calendar Year"
        Me.txtCalStart.Location = New System.Drawing.Point(6, 110)
        Me.txtCalStart.Name = "txtCalStart"
        Me.txtCalStart.SasForm = Me
        Me.txtCalStart.Size = New System.Drawing.Size(260, 23)
        Me.txtCalStart.SuDataControl = Me.dcMainDataControl
        Me.txtCalStart.TabIndex = 3
        Me.txtCalStart.TabStop = False
        Me.txtCalStart.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtCalStart.TextBoxReadOnly = True
        '
        'txtFscStart
        '
        Me.txtFscStart.DataFieldName = Global.NortaNix.SU.Fields.FiscalStartDt
        Me.txtFscStart.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtFscStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtFscStart.Editable = False
        Me.txtFscStart.EditType = JalnoRen.SasControls.EditTypes.open
        Me.txtFscStart.IgnoreAddNew = True
        Me.txtFscStart.IgnoreValidate = True
        Me.txtFscStart.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFscStart.LabelText = "Fiscal Year"
        Me.txtFscStart.Location = New System.Drawing.Point(6, 133)
        Me.txtFscStart.Name = "txtFscStart"
        Me.txtFscStart.SasForm = Me
        Me.txtFscStart.Size = New System.Drawing.Size(260, 23)
        Me.txtFscStart.SuDataControl = Me.dcMainDataControl
        Me.txtFscStart.TabIndex = 4
        Me.txtFscStart.TabStop = False
        Me.txtFscStart.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtFscStart.TextBoxReadOnly = True
        '
        'txtDateLastGenerated
        '
        Me.txtDateLastGenerated.DataFieldName = Global.NortaNix.SU.Fields.DateLastProcessed
        Me.txtDateLastGenerated.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtDateLastGenerated.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDateLastGenerated.Editable = False
        Me.txtDateLastGenerated.IgnoreAddNew = True
        Me.txtDateLastGenerated.IgnoreValidate = True
        Me.txtDateLastGenerated.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateLastGenerated.LabelText = "Date Last Generated"
        Me.txtDateLastGenerated.Location = New System.Drawing.Point(6, 41)
        Me.txtDateLastGenerated.Name = "txtDateLastGenerated"
        Me.txtDateLastGenerated.SasForm = Me
        Me.txtDateLastGenerated.Size = New System.Drawing.Size(260, 23)
        Me.txtDateLastGenerated.SuDataControl = Me.dcMainDataControl
        Me.txtDateLastGenerated.TabIndex = 0
        Me.txtDateLastGenerated.TabStop = False
        Me.txtDateLastGenerated.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtDateLastGenerated.TextBoxReadOnly = True
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = Global.NortaNix.SU.Fields.PayrollMonth
        Me.txtMonth.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtMonth.Editable = False
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.open
        Me.txtMonth.IgnoreAddNew = True
        Me.txtMonth.IgnoreValidate = True
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Month"
        Me.txtMonth.Location = New System.Drawing.Point(6, 64)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(260, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TabStop = False
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtMonth.TextBoxReadOnly = True
        '
        'txtQtrBegin
        '
        Me.txtQtrBegin.DataFieldName = Global.NortaNix.SU.Fields.QtrBeginDt
        Me.txtQtrBegin.DataTableName = Global.NortaNix.SU.Tables.PayrollMaster
        Me.txtQtrBegin.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtQtrBegin.Editable = False
        Me.txtQtrBegin.EditType = JalnoRen.SasControls.EditTypes.open
        Me.txtQtrBegin.IgnoreAddNew = True
        Me.txtQtrBegin.IgnoreValidate = True
        Me.txtQtrBegin.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtQtrBegin.LabelText = "Quarter"
        Me.txtQtrBegin.Location = New System.Drawing.Point(6, 87)
        Me.txtQtrBegin.Name = "txtQtrBegin"
        Me.txtQtrBegin.SasForm = Me
        Me.txtQtrBegin.Size = New System.Drawing.Size(260, 23)
        Me.txtQtrBegin.SuDataControl = Me.dcMainDataControl
        Me.txtQtrBegin.TabIndex = 2
        Me.txtQtrBegin.TabStop = False
        Me.txtQtrBegin.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtQtrBegin.TextBoxReadOnly = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.grpGenerate)
        Me.panInner.Controls.Add(Me.grpAccumulated)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(723, 206)
        Me.panInner.TabIndex = 0
        '
        'frmPrAccumulatePayrollTotals
        '
        Me.ClientSize = New System.Drawing.Size(723, 276)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmPrAccumulatePayrollTotals"
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.PayrollMasterSelect
        Me.ShowRepeatBar = False
        Me.Text = "Accumulate Payroll Totals"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.grpGenerate.ResumeLayout(False)
        Me.grpGenerate.PerformLayout()
        Me.grpAccumulated.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpGenerate As System.Windows.Forms.GroupBox
    Protected WithEvents txtProcessingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpAccumulated As System.Windows.Forms.GroupBox
    Protected WithEvents txtDateLastGenerated As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtQtrBegin As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Protected WithEvents txtFisEnd As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtCalEnd As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtQtrEnd As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtCalStart As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtFscStart As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents lblOR As System.Windows.Forms.Label
    Friend WithEvents txtGeneratedBy As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtCheckDate As JalnoRen.SasControls.SuDateEntry
End Class
