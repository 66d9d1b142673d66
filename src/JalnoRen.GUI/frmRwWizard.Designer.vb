<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwWizard
    Inherits frmSuWizardBaseForm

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
        Dim SasBusiness1 As JalnoRen.Business.SasBusiness = New JalnoRen.Business.SasBusiness
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwWizard))
        Me.tpFields = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.trFields = New JalnoRen.SasControls.SuTreeView
        Me.tpFormulas = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.trFormulas = New JalnoRen.SasControls.SuTreeView
        Me.tpVariables = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.trParameters = New JalnoRen.SasControls.SuTreeView
        Me.tpSystemFields = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.trSystemFields = New JalnoRen.SasControls.SuTreeView
        Me.tcQuery = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpQueryShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.txtReportName = New JalnoRen.SasControls.SUEntry
        Me.panMainReporFields.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPage.SuspendLayout()
        Me.tpFields.SuspendLayout()
        CType(Me.trFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFormulas.SuspendLayout()
        CType(Me.trFormulas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpVariables.SuspendLayout()
        CType(Me.trParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSystemFields.SuspendLayout()
        CType(Me.trSystemFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcQuery.SuspendLayout()
        Me.SuspendLayout()
        '
        'panMainReporFields
        '
        Me.panMainReporFields.Controls.Add(Me.tcQuery)
        '
        'panGeneral
        '
        Me.panGeneral.Controls.Add(Me.txtReportName)
        Me.panGeneral.Controls.SetChildIndex(Me.grpPage, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtReportName, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtHeaderFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtDetailFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkGrandTotal, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkAutospace, 0)
        '
        'tcWizard
        '
        Me.tcWizard.Size = New System.Drawing.Size(784, 494)
        Me.tcWizard.TabPageMargins.ForceSerialization = True
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowRecordChange = False
        Me.dcMainDataControl.BusLayer = SasBusiness1
        Me.dcMainDataControl.RedisplayAfterSave = False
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
        'tpFields
        '
        Me.tpFields.Controls.Add(Me.trFields)
        Me.tpFields.Location = New System.Drawing.Point(1, 23)
        Me.tpFields.Name = "tpFields"
        Me.tpFields.Size = New System.Drawing.Size(305, 423)
        '
        'trFields
        '
        Me.trFields.ChildNodeFieldName = NortaNix.SU.Fields.SecurityLoginId
        Me.trFields.DataType = JalnoRen.SasControls.TreeDataType.Fields
        Me.trFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trFields.KeyFieldName = NortaNix.SU.Fields.SecurityBaseClassId
        Me.trFields.Location = New System.Drawing.Point(0, 0)
        Me.trFields.Name = "trFields"
        Me.trFields.ParentNodeFieldName = NortaNix.SU.Fields.ViewKey
        Me.trFields.ProcedureSelect = NortaNix.SU.Procedures.Select.sprSecurityBaseClassSelect
        Me.trFields.Size = New System.Drawing.Size(305, 423)
        Me.trFields.TabIndex = 8
        '
        'tpFormulas
        '
        Me.tpFormulas.Controls.Add(Me.trFormulas)
        Me.tpFormulas.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpFormulas.Name = "tpFormulas"
        Me.tpFormulas.Size = New System.Drawing.Size(305, 395)
        '
        'trFormulas
        '
        Me.trFormulas.ChildNodeFieldName = NortaNix.SU.Fields.ReportColumns
        Me.trFormulas.DataType = JalnoRen.SasControls.TreeDataType.Functions
        Me.trFormulas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trFormulas.KeyFieldName = NortaNix.SU.Fields.SecurityBaseClassId
        Me.trFormulas.Location = New System.Drawing.Point(0, 0)
        Me.trFormulas.Name = "trFormulas"
        Me.trFormulas.ProcedureSelect = NortaNix.SU.Procedures.Select.sprVariableSelect
        Me.trFormulas.Size = New System.Drawing.Size(305, 395)
        Me.trFormulas.TabIndex = 9
        '
        'tpVariables
        '
        Me.tpVariables.Controls.Add(Me.trParameters)
        Me.tpVariables.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpVariables.Name = "tpVariables"
        Me.tpVariables.Size = New System.Drawing.Size(305, 395)
        '
        'trParameters
        '
        Me.trParameters.ChildNodeFieldName = NortaNix.SU.Fields.ReportVariableFieldId
        Me.trParameters.DataTableName = NortaNix.SU.Tables.ReportVariableFields
        Me.trParameters.DataType = JalnoRen.SasControls.TreeDataType.ViewDependants
        Me.trParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trParameters.Location = New System.Drawing.Point(0, 0)
        Me.trParameters.Name = "trParameters"
        Me.trParameters.ProcedureSearch = NortaNix.SU.Procedures.Search.sprVariableFieldFind
        Me.trParameters.Size = New System.Drawing.Size(305, 395)
        Me.trParameters.TabIndex = 10
        '
        'tpSystemFields
        '
        Me.tpSystemFields.Controls.Add(Me.trSystemFields)
        Me.tpSystemFields.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSystemFields.Name = "tpSystemFields"
        Me.tpSystemFields.Size = New System.Drawing.Size(305, 395)
        '
        'trSystemFields
        '
        Me.trSystemFields.ChildNodeFieldName = NortaNix.SU.Fields.ReportSystemFieldId
        Me.trSystemFields.DataTableName = NortaNix.SU.Tables.ReportSystemFields
        Me.trSystemFields.DataType = JalnoRen.SasControls.TreeDataType.Views
        Me.trSystemFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trSystemFields.Location = New System.Drawing.Point(0, 0)
        Me.trSystemFields.Name = "trSystemFields"
        Me.trSystemFields.ParentNodeFieldName = NortaNix.SU.Fields.ReportId
        Me.trSystemFields.ProcedureSelect = NortaNix.SU.Procedures.Select.sprReportSystemFieldSelect
        Me.trSystemFields.Size = New System.Drawing.Size(305, 395)
        Me.trSystemFields.TabIndex = 11
        '
        'tcQuery
        '
        Me.tcQuery.Controls.Add(Me.tpQueryShared)
        Me.tcQuery.Controls.Add(Me.tpFields)
        Me.tcQuery.Controls.Add(Me.tpVariables)
        Me.tcQuery.Controls.Add(Me.tpSystemFields)
        Me.tcQuery.Controls.Add(Me.tpFormulas)
        Me.tcQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcQuery.Location = New System.Drawing.Point(0, 0)
        Me.tcQuery.Name = "tcQuery"
        Me.tcQuery.SharedControlsPage = Me.tpQueryShared
        Me.tcQuery.Size = New System.Drawing.Size(309, 449)
        Me.tcQuery.TabIndex = 55
        UltraTab1.Key = "Fields"
        UltraTab1.TabPage = Me.tpFields
        UltraTab1.Text = "Fields"
        UltraTab1.Visible = False
        UltraTab2.Key = "Formulas"
        UltraTab2.TabPage = Me.tpFormulas
        UltraTab2.Text = "Formulas"
        UltraTab2.Visible = False
        UltraTab3.Key = "VariableFields"
        UltraTab3.TabPage = Me.tpVariables
        UltraTab3.Text = "Variable Fields"
        UltraTab3.Visible = False
        UltraTab4.Key = "SystemFields"
        UltraTab4.TabPage = Me.tpSystemFields
        UltraTab4.Text = "System Fields"
        UltraTab4.Visible = False
        Me.tcQuery.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        '
        'tpQueryShared
        '
        Me.tpQueryShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpQueryShared.Name = "tpQueryShared"
        Me.tpQueryShared.Size = New System.Drawing.Size(305, 423)
        '
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.ReportName
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.Report
        Me.txtReportName.HideSelection = False
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(19, 12)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.PrimaryKeyValue = CType(resources.GetObject("txtReportName.PrimaryKeyValue"), Object)
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecordsImage
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(758, 22)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtReportName.WordWrap = False
        '
        'frmRwWizard
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.mdlReportWriterWizard
        Me.Name = "frmRwWizard"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.sprRwWizardSelect
        Me.panMainReporFields.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPage.ResumeLayout(False)
        Me.tpFields.ResumeLayout(False)
        CType(Me.trFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFormulas.ResumeLayout(False)
        CType(Me.trFormulas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpVariables.ResumeLayout(False)
        CType(Me.trParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSystemFields.ResumeLayout(False)
        CType(Me.trSystemFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcQuery.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcQuery As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpQueryShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpFields As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trFields As JalnoRen.SasControls.SuTreeView
    Friend WithEvents tpVariables As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trParameters As JalnoRen.SasControls.SuTreeView
    Friend WithEvents tpSystemFields As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trSystemFields As JalnoRen.SasControls.SuTreeView
    Friend WithEvents tpFormulas As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trFormulas As JalnoRen.SasControls.SuTreeView
    Friend WithEvents txtReportName As JalnoRen.SasControls.SUEntry
End Class
