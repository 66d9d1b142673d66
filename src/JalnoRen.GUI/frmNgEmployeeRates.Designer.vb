<CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNgEmployeeRates
    Inherits frmNgMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgEmployeeRates))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.splMain = New JalnoRen.SasControls.suSplitter()
        Me.splRight = New JalnoRen.SasControls.suSplitter()
        Me.txtPackageKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtStep = New JalnoRen.SasControls.SuComboEntry()
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtLane = New JalnoRen.SasControls.SuComboEntry()
        Me.txtPayCodeKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtPayRate = New JalnoRen.SasControls.SUEntry()
        Me.txtTotalAmount = New JalnoRen.SasControls.SUEntry()
        Me.tsSearchGrid = New Infragistics.Win.UltraWinTabControl.UltraTabStripControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.grdNegotiationRates = New JalnoRen.SasControls.SuGrid()
        Me.grdDeduction = New JalnoRen.SasControls.SuGrid()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.splRight.Panel1.SuspendLayout()
        Me.splRight.Panel2.SuspendLayout()
        Me.splRight.SuspendLayout()
        CType(Me.tsSearchGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsSearchGrid.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        CType(Me.grdNegotiationRates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeduction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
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
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.Location = New System.Drawing.Point(0, 22)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.AutoScroll = True
        Me.splMain.Panel1.Controls.Add(Me.splRight)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdDeduction)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 392
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'splRight
        '
        Me.splRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splRight.Location = New System.Drawing.Point(0, 0)
        Me.splRight.Name = "splRight"
        Me.splRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splRight.Panel1
        '
        Me.splRight.Panel1.Controls.Add(Me.txtPackageKey)
        Me.splRight.Panel1.Controls.Add(Me.txtStep)
        Me.splRight.Panel1.Controls.Add(Me.txtEmployeeKey)
        Me.splRight.Panel1.Controls.Add(Me.txtLane)
        Me.splRight.Panel1.Controls.Add(Me.txtPayCodeKey)
        Me.splRight.Panel1.Controls.Add(Me.txtPayRate)
        Me.splRight.Panel1.Controls.Add(Me.txtTotalAmount)
        '
        'splRight.Panel2
        '
        Me.splRight.Panel2.Controls.Add(Me.tsSearchGrid)
        Me.splRight.Size = New System.Drawing.Size(392, 494)
        Me.splRight.SplitterDistance = 197
        Me.splRight.TabIndex = 0
        Me.splRight.TabStop = False
        '
        'txtPackageKey
        '
        Me.txtPackageKey.AllowInvalidID = False
        Me.txtPackageKey.CompositeKey = True
        Me.txtPackageKey.DataFieldName = NortaNix.SU.Fields.PackageKey
        Me.txtPackageKey.DataTableName = NortaNix.SU.Tables.EmployeeRates
        Me.txtPackageKey.IDColumn = True
        Me.txtPackageKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageKey.LabelText = "Package ID"
        Me.txtPackageKey.Location = New System.Drawing.Point(19, 13)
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
        'txtStep
        '
        Me.txtStep.AllowLookUpNotFound = True
        Me.txtStep.DataFieldName = NortaNix.SU.Fields.StepLevel
        Me.txtStep.DataTableName = NortaNix.SU.Tables.EmployeeRates
        Me.txtStep.Decimals = CType(4, Byte)
        Me.txtStep.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtStep.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStep.LabelText = "Step"
        Me.txtStep.Location = New System.Drawing.Point(19, 129)
        Me.txtStep.Name = "txtStep"
        Me.txtStep.SasForm = Me
        Me.txtStep.Size = New System.Drawing.Size(230, 24)
        Me.txtStep.SuDataControl = Me.dcMainDataControl
        Me.txtStep.TabIndex = 5
        Me.txtStep.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtStep.txtEntryValue = CType(resources.GetObject("txtStep.txtEntryValue"), Object)
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.AllowInvalidID = False
        Me.txtEmployeeKey.CompositeKey = True
        Me.txtEmployeeKey.DataFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.txtEmployeeKey.DataTableName = NortaNix.SU.Tables.EmployeeRates
        Me.txtEmployeeKey.IDColumn = True
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(19, 37)
        Me.txtEmployeeKey.MaxLength = 0
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.Required = True
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.Size = New System.Drawing.Size(277, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 1
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEmployeeKey.txtEntryValue = CType(resources.GetObject("txtEmployeeKey.txtEntryValue"), Object)
        '
        'txtLane
        '
        Me.txtLane.AllowDecimals = False
        Me.txtLane.DataFieldName = NortaNix.SU.Fields.Lane
        Me.txtLane.DataTableName = NortaNix.SU.Tables.EmployeeRates
        Me.txtLane.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtLane.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLane.LabelText = "Lane"
        Me.txtLane.Location = New System.Drawing.Point(19, 153)
        Me.txtLane.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLane.Name = "txtLane"
        Me.txtLane.SasForm = Me
        Me.txtLane.Size = New System.Drawing.Size(230, 24)
        Me.txtLane.SuDataControl = Me.dcMainDataControl
        Me.txtLane.TabIndex = 6
        Me.txtLane.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtLane.txtEntryValue = CType(resources.GetObject("txtLane.txtEntryValue"), Object)
        '
        'txtPayCodeKey
        '
        Me.txtPayCodeKey.AllowInvalidID = False
        Me.txtPayCodeKey.CompositeKey = True
        Me.txtPayCodeKey.DataFieldName = NortaNix.SU.Fields.PayCodeKey
        Me.txtPayCodeKey.DataTableName = NortaNix.SU.Tables.EmployeeRates
        Me.txtPayCodeKey.IDColumn = True
        Me.txtPayCodeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeKey.LabelText = "Pay Code ID"
        Me.txtPayCodeKey.Location = New System.Drawing.Point(19, 61)
        Me.txtPayCodeKey.MaxLength = 0
        Me.txtPayCodeKey.Name = "txtPayCodeKey"
        Me.txtPayCodeKey.Required = True
        Me.txtPayCodeKey.SasForm = Me
        Me.txtPayCodeKey.Size = New System.Drawing.Size(277, 24)
        Me.txtPayCodeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayCodeKey.TabIndex = 2
        Me.txtPayCodeKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPayCodeKey.txtEntryValue = CType(resources.GetObject("txtPayCodeKey.txtEntryValue"), Object)
        '
        'txtPayRate
        '
        Me.txtPayRate.DataFieldName = NortaNix.SU.Fields.PayRate
        Me.txtPayRate.DataTableName = NortaNix.SU.Tables.EmployeeRates
        Me.txtPayRate.Editable = False
        Me.txtPayRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayRate.LabelText = "Pay Rate"
        Me.txtPayRate.Location = New System.Drawing.Point(19, 107)
        Me.txtPayRate.Name = "txtPayRate"
        Me.txtPayRate.SasForm = Me
        Me.txtPayRate.SearchImage = JalnoRen.SasControls.SearchImages.Numeric
        Me.txtPayRate.Size = New System.Drawing.Size(223, 22)
        Me.txtPayRate.SuDataControl = Me.dcMainDataControl
        Me.txtPayRate.TabIndex = 4
        Me.txtPayRate.TabStop = False
        Me.txtPayRate.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPayRate.TextBoxReadOnly = True
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.DataFieldName = NortaNix.SU.Fields.TotalAmount
        Me.txtTotalAmount.DataTableName = NortaNix.SU.Tables.EmployeeRates
        Me.txtTotalAmount.Editable = False
        Me.txtTotalAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalAmount.LabelText = "Total Amount"
        Me.txtTotalAmount.Location = New System.Drawing.Point(19, 85)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.SasForm = Me
        Me.txtTotalAmount.SearchImage = JalnoRen.SasControls.SearchImages.Numeric
        Me.txtTotalAmount.Size = New System.Drawing.Size(223, 22)
        Me.txtTotalAmount.SuDataControl = Me.dcMainDataControl
        Me.txtTotalAmount.TabIndex = 3
        Me.txtTotalAmount.TabStop = False
        Me.txtTotalAmount.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtTotalAmount.TextBoxReadOnly = True
        '
        'tsSearchGrid
        '
        Me.tsSearchGrid.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tsSearchGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsSearchGrid.Location = New System.Drawing.Point(0, 0)
        Me.tsSearchGrid.Name = "tsSearchGrid"
        Me.tsSearchGrid.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.grdNegotiationRates})
        Me.tsSearchGrid.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tsSearchGrid.Size = New System.Drawing.Size(388, 289)
        Me.tsSearchGrid.TabIndex = 1
        UltraTab1.Key = "Package"
        UltraTab1.Text = "Package"
        UltraTab2.Key = "Employee"
        UltraTab2.Text = "Employee"
        Me.tsSearchGrid.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.grdNegotiationRates)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(384, 263)
        '
        'grdNegotiationRates
        '
        Me.grdNegotiationRates.DataTableName = NortaNix.SU.Tables.EmployeeRates
        Me.grdNegotiationRates.DataView = Nothing
        Me.grdNegotiationRates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdNegotiationRates.Editable = JalnoRen.SasControls.GridEditOptions.Allow
        Me.grdNegotiationRates.EditableGrid = False
        Me.grdNegotiationRates.ImageList = Me.imgList
        Me.grdNegotiationRates.Location = New System.Drawing.Point(0, 0)
        Me.grdNegotiationRates.Name = "grdNegotiationRates"
        Me.grdNegotiationRates.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeNegotiationRateKey
        Me.grdNegotiationRates.Size = New System.Drawing.Size(384, 263)
        Me.grdNegotiationRates.SortColumns = 0
        Me.grdNegotiationRates.SuDataControl = Me.dcMainDataControl
        Me.grdNegotiationRates.TabIndex = 0
        Me.grdNegotiationRates.Text = "Employee Negotiation Rates"
        '
        'grdDeduction
        '
        Me.grdDeduction.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.RetirementCodeLink
        Me.grdDeduction.DataTableName = NortaNix.SU.Tables.CPEmployeeDeductions
        Me.grdDeduction.DataView = Nothing
        Me.grdDeduction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeduction.Editable = JalnoRen.SasControls.GridEditOptions.Allow
        Me.grdDeduction.EditableGrid = False
        Me.grdDeduction.ImageList = Me.imgList
        Me.grdDeduction.Location = New System.Drawing.Point(0, 0)
        Me.grdDeduction.Name = "grdDeduction"
        Me.grdDeduction.Size = New System.Drawing.Size(384, 490)
        Me.grdDeduction.SortColumns = 0
        Me.grdDeduction.SuDataControl = Me.dcMainDataControl
        Me.grdDeduction.TabIndex = 0
        Me.grdDeduction.Text = "Employee Deductions"
        '
        'frmNgEmployeeRates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.KeyFieldName = NortaNix.SU.Fields.EmployeeNegotiationRateKey
        Me.Name = "frmNgEmployeeRates"
        Me.NavigationGrid = Me.grdNegotiationRates
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.ngEmployeeNegotiationRatesSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.ngEmployeeNegotiationRatesSelect
        Me.SearchCaption = "Employee Negotiation Rates Search"
        Me.ShowPrintGrid = True
        Me.Text = "Employee Negotiation Rates"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.splRight.Panel1.ResumeLayout(False)
        Me.splRight.Panel2.ResumeLayout(False)
        Me.splRight.ResumeLayout(False)
        CType(Me.tsSearchGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsSearchGrid.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        CType(Me.grdNegotiationRates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeduction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtPackageKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPayCodeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTotalAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPayRate As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtStep As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtLane As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdDeduction As JalnoRen.SasControls.SuGrid
    Friend WithEvents splRight As JalnoRen.SasControls.suSplitter
    Friend WithEvents tsSearchGrid As Infragistics.Win.UltraWinTabControl.UltraTabStripControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents grdNegotiationRates As JalnoRen.SasControls.SuGrid
End Class
