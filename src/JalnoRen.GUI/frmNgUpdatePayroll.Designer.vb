<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNgUpdatePayroll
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgUpdatePayroll))
        Dim UltraCheckEditor10_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraCheckEditor9_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraCheckEditor7_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.splMain = New JalnoRen.SasControls.suSplitter()
        Me.txtPackageKey = New JalnoRen.SasControls.SuComboEntry()
        Me.chkUpdateOvertimePayCodes = New JalnoRen.SasControls.SuCheckBox()
        Me.txtDeductionStartDate = New JalnoRen.SasControls.SuDateEntry()
        Me.chkUpdateStepLane = New JalnoRen.SasControls.SuCheckBox()
        Me.txtWagesStartDate = New JalnoRen.SasControls.SuDateEntry()
        Me.chkUpdateDeductions = New JalnoRen.SasControls.SuCheckBox()
        Me.chkCreateContractsFromUnits = New JalnoRen.SasControls.SuCheckBox()
        Me.chkCalculateRetroactivePay = New JalnoRen.SasControls.SuCheckBox()
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid()
        Me.panInner.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.chkUpdateOvertimePayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUpdateStepLane, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUpdateDeductions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCreateContractsFromUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCalculateRetroactivePay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.splMain)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 0
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 0)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.AutoScroll = True
        Me.splMain.Panel1.Controls.Add(Me.txtPackageKey)
        Me.splMain.Panel1.Controls.Add(Me.chkUpdateOvertimePayCodes)
        Me.splMain.Panel1.Controls.Add(Me.txtDeductionStartDate)
        Me.splMain.Panel1.Controls.Add(Me.chkUpdateStepLane)
        Me.splMain.Panel1.Controls.Add(Me.txtWagesStartDate)
        Me.splMain.Panel1.Controls.Add(Me.chkUpdateDeductions)
        Me.splMain.Panel1.Controls.Add(Me.chkCreateContractsFromUnits)
        Me.splMain.Panel1.Controls.Add(Me.chkCalculateRetroactivePay)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdPayCodes)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 194
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'txtPackageKey
        '
        Me.txtPackageKey.AllowInvalidID = False
        Me.txtPackageKey.DataFieldName = Global.NortaNix.SU.Fields.PackageKey
        Me.txtPackageKey.EditType = JalnoRen.SasControls.EditTypes.ComboList
        Me.txtPackageKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageKey.LabelText = "Package ID"
        Me.txtPackageKey.Location = New System.Drawing.Point(10, 13)
        Me.txtPackageKey.MaxLength = 0
        Me.txtPackageKey.Name = "txtPackageKey"
        Me.txtPackageKey.Required = True
        Me.txtPackageKey.SasForm = Me
        Me.txtPackageKey.Size = New System.Drawing.Size(352, 24)
        Me.txtPackageKey.SuDataControl = Me.dcMainDataControl
        Me.txtPackageKey.TabIndex = 0
        Me.txtPackageKey.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtPackageKey.txtEntryValue = CType(resources.GetObject("txtPackageKey.txtEntryValue"), Object)
        '
        'chkUpdateOvertimePayCodes
        '
        UltraCheckEditor10_Appearance.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkUpdateOvertimePayCodes.Appearance = UltraCheckEditor10_Appearance
        Me.chkUpdateOvertimePayCodes.Editable = False
        Me.chkUpdateOvertimePayCodes.Location = New System.Drawing.Point(10, 57)
        Me.chkUpdateOvertimePayCodes.Name = "chkUpdateOvertimePayCodes"
        Me.chkUpdateOvertimePayCodes.Size = New System.Drawing.Size(204, 20)
        Me.chkUpdateOvertimePayCodes.SuDataControl = Me.dcMainDataControl
        Me.chkUpdateOvertimePayCodes.TabIndex = 2
        Me.chkUpdateOvertimePayCodes.Text = "Update Overtime Pay Codes"
        '
        'txtDeductionStartDate
        '
        Me.txtDeductionStartDate.DataFieldName = Global.NortaNix.SU.Fields.DeductionStartDate
        Me.txtDeductionStartDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDeductionStartDate.Editable = False
        Me.txtDeductionStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionStartDate.LabelText = "Deduction Start Date"
        Me.txtDeductionStartDate.Location = New System.Drawing.Point(10, 160)
        Me.txtDeductionStartDate.Name = "txtDeductionStartDate"
        Me.txtDeductionStartDate.SasForm = Me
        Me.txtDeductionStartDate.Size = New System.Drawing.Size(314, 23)
        Me.txtDeductionStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionStartDate.TabIndex = 7
        Me.txtDeductionStartDate.TabStop = False
        Me.txtDeductionStartDate.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtDeductionStartDate.TextBoxReadOnly = True
        '
        'chkUpdateStepLane
        '
        Me.chkUpdateStepLane.Location = New System.Drawing.Point(10, 37)
        Me.chkUpdateStepLane.Name = "chkUpdateStepLane"
        Me.chkUpdateStepLane.Size = New System.Drawing.Size(204, 20)
        Me.chkUpdateStepLane.SuDataControl = Me.dcMainDataControl
        Me.chkUpdateStepLane.TabIndex = 1
        Me.chkUpdateStepLane.Text = "Update Step/Lane"
        '
        'txtWagesStartDate
        '
        Me.txtWagesStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWagesStartDate.LabelText = "Wages Start Date"
        Me.txtWagesStartDate.Location = New System.Drawing.Point(10, 137)
        Me.txtWagesStartDate.Name = "txtWagesStartDate"
        Me.txtWagesStartDate.SasForm = Me
        Me.txtWagesStartDate.Size = New System.Drawing.Size(314, 23)
        Me.txtWagesStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtWagesStartDate.TabIndex = 6
        Me.txtWagesStartDate.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'chkUpdateDeductions
        '
        UltraCheckEditor9_Appearance.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkUpdateDeductions.Appearance = UltraCheckEditor9_Appearance
        Me.chkUpdateDeductions.Editable = False
        Me.chkUpdateDeductions.Location = New System.Drawing.Point(10, 77)
        Me.chkUpdateDeductions.Name = "chkUpdateDeductions"
        Me.chkUpdateDeductions.Size = New System.Drawing.Size(204, 20)
        Me.chkUpdateDeductions.SuDataControl = Me.dcMainDataControl
        Me.chkUpdateDeductions.TabIndex = 3
        Me.chkUpdateDeductions.Text = "Update Deductions"
        '
        'chkCreateContractsFromUnits
        '
        UltraCheckEditor7_Appearance.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkCreateContractsFromUnits.Appearance = UltraCheckEditor7_Appearance
        Me.chkCreateContractsFromUnits.Editable = False
        Me.chkCreateContractsFromUnits.Location = New System.Drawing.Point(10, 117)
        Me.chkCreateContractsFromUnits.Name = "chkCreateContractsFromUnits"
        Me.chkCreateContractsFromUnits.Size = New System.Drawing.Size(204, 20)
        Me.chkCreateContractsFromUnits.SuDataControl = Me.dcMainDataControl
        Me.chkCreateContractsFromUnits.TabIndex = 5
        Me.chkCreateContractsFromUnits.Text = "Create Contracts from Unit Package"
        '
        'chkCalculateRetroactivePay
        '
        Me.chkCalculateRetroactivePay.Location = New System.Drawing.Point(10, 97)
        Me.chkCalculateRetroactivePay.Name = "chkCalculateRetroactivePay"
        Me.chkCalculateRetroactivePay.Size = New System.Drawing.Size(204, 20)
        Me.chkCalculateRetroactivePay.SuDataControl = Me.dcMainDataControl
        Me.chkCalculateRetroactivePay.TabIndex = 4
        Me.chkCalculateRetroactivePay.Text = "Calculate Retroactive Pay"
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ShowPossibleCodes
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdPayCodes.DataTableName = Global.NortaNix.SU.Tables.PackagePayCode
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.DeleteButton = True
        Me.grdPayCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayCodes.Enabled = False
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.NonDuplicableFieldName = Global.NortaNix.SU.Fields.PayCodeKey
        Me.grdPayCodes.Size = New System.Drawing.Size(780, 292)
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 0
        Me.grdPayCodes.Text = "Pay Codes"
        '
        'frmNgUpdatePayroll
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmNgUpdatePayroll"
        Me.PrintableGrid = Me.grdPayCodes
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Update Payroll with Packages"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.chkUpdateOvertimePayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUpdateStepLane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUpdateDeductions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCreateContractsFromUnits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCalculateRetroactivePay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtPackageKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkUpdateDeductions As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkUpdateStepLane As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkUpdateOvertimePayCodes As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkCreateContractsFromUnits As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkCalculateRetroactivePay As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtWagesStartDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDeductionStartDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid

End Class
