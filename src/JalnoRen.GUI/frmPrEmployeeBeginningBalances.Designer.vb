<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrEmployeeBeginningBalances
    Inherits JalnoRen.GUI.frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployeeBeginningBalances))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdWages = New JalnoRen.SasControls.SuGrid
        Me.splBottom = New JalnoRen.SasControls.suSplitter
        Me.grdDeductions = New JalnoRen.SasControls.SuGrid
        Me.grdTaxes = New JalnoRen.SasControls.SuGrid
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        CType(Me.grdWages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBottom.Panel1.SuspendLayout()
        Me.splBottom.Panel2.SuspendLayout()
        Me.splBottom.SuspendLayout()
        CType(Me.grdDeductions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.Location = New System.Drawing.Point(0, 22)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.splTop)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.splBottom)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 199
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        Me.splTop.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.AutoScroll = True
        Me.splTop.Panel1.Controls.Add(Me.txtEmployeeKey)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.grdWages)
        Me.splTop.Size = New System.Drawing.Size(784, 199)
        Me.splTop.SplitterDistance = 46
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeKey.DataFieldName = NortaNix.SU.Fields.EmployeeMasterEmployeeKey
        Me.txtEmployeeKey.DataTableName = NortaNix.SU.Tables.EmployeeMaster
        Me.txtEmployeeKey.EditType = JalnoRen.SasControls.EditTypes.Key
        Me.txtEmployeeKey.FieldSequence = CType(1, Short)
        Me.txtEmployeeKey.IDColumn = True
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(10, 13)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.Required = True
        Me.txtEmployeeKey.RequiresAdditionalValidation = True
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.Size = New System.Drawing.Size(282, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 0
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtEmployeeKey.txtEntryValue = CType(resources.GetObject("txtEmployeeKey.txtEntryValue"), Object)
        '
        'grdWages
        '
        Me.grdWages.AddBlankLine = True
        Me.grdWages.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Employee_BeginningBalances
        Me.grdWages.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdWages.DataTableName = NortaNix.SU.Tables.EmployeeWages
        Me.grdWages.DataView = Nothing
        Me.grdWages.DeleteButton = True
        Me.grdWages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWages.ImageList = Me.imgList
        Me.grdWages.Location = New System.Drawing.Point(0, 0)
        Me.grdWages.Name = "grdWages"
        Me.grdWages.NonDuplicableFieldName = NortaNix.SU.Fields.EmployeeWagesDescription
        Me.grdWages.Size = New System.Drawing.Size(780, 145)
        Me.grdWages.SuDataControl = Me.dcMainDataControl
        Me.grdWages.TabIndex = 0
        Me.grdWages.Text = "Employee Wages"
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Name = "splBottom"
        Me.splBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.grdDeductions)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.grdTaxes)
        Me.splBottom.Size = New System.Drawing.Size(784, 291)
        Me.splBottom.SplitterDistance = 144
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'grdDeductions
        '
        Me.grdDeductions.AddBlankLine = True
        Me.grdDeductions.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Employee_BeginningBalances
        Me.grdDeductions.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDeductions.DataTableName = NortaNix.SU.Tables.EmployeeDeductions
        Me.grdDeductions.DataView = Nothing
        Me.grdDeductions.DeleteButton = True
        Me.grdDeductions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeductions.ImageList = Me.imgList
        Me.grdDeductions.Location = New System.Drawing.Point(0, 0)
        Me.grdDeductions.Name = "grdDeductions"
        Me.grdDeductions.NonDuplicableFieldName = NortaNix.SU.Fields.EmployeeDeductionsDeductionKey
        Me.grdDeductions.Size = New System.Drawing.Size(780, 140)
        Me.grdDeductions.SuDataControl = Me.dcMainDataControl
        Me.grdDeductions.TabIndex = 1
        Me.grdDeductions.Text = "Employee Deductions"
        '
        'grdTaxes
        '
        Me.grdTaxes.AddBlankLine = True
        Me.grdTaxes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Employee_BeginningBalances
        Me.grdTaxes.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdTaxes.DataTableName = NortaNix.SU.Tables.EmployeeTaxes
        Me.grdTaxes.DataView = Nothing
        Me.grdTaxes.DeleteButton = True
        Me.grdTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxes.ImageList = Me.imgList
        Me.grdTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxes.Name = "grdTaxes"
        Me.grdTaxes.NonDuplicableFieldName = NortaNix.SU.Fields.EmployeeTaxesTaxKey
        Me.grdTaxes.Size = New System.Drawing.Size(780, 139)
        Me.grdTaxes.SuDataControl = Me.dcMainDataControl
        Me.grdTaxes.TabIndex = 1
        Me.grdTaxes.Text = "Taxes"
        '
        'frmPrEmployeeBeginningBalances
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.IdFieldName = NortaNix.SU.Fields.EmployeeBeginningBalanceKey
        Me.KeyFieldName = NortaNix.SU.Fields.EmployeeMasterEmployeeKey
        Me.Name = "frmPrEmployeeBeginningBalances"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Employee_BeginningBalances
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Employee_BeginningBalances_Main
        Me.SearchCaption = "Employee Beginning Balances Search"
        Me.ShowPrintGrid = True
        Me.Text = "Employee Beginning Balances"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        CType(Me.grdWages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBottom.Panel1.ResumeLayout(False)
        Me.splBottom.Panel2.ResumeLayout(False)
        Me.splBottom.ResumeLayout(False)
        CType(Me.grdDeductions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents splTop As JalnoRen.SasControls.suSplitter
    Friend WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Protected WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdWages As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDeductions As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdTaxes As JalnoRen.SasControls.SuGrid

End Class
