<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApBoardReportSetup
    Inherits JalnoRen.GUI.frmSuWizardBaseForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApBoardReportSetup))
        Me.txtReportName = New JalnoRen.SasControls.SuComboEntry
        Me.grdFields = New JalnoRen.SasControls.SuGrid
        Me.panMainReporFields.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPage.SuspendLayout()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panMainReporFields
        '
        Me.panMainReporFields.Controls.Add(Me.grdFields)
        '
        'panGeneral
        '
        Me.panGeneral.Controls.Add(Me.txtReportName)
        Me.panGeneral.Controls.SetChildIndex(Me.grpPage, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtHeaderFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtDetailFont, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkGrandTotal, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.chkAutospace, 0)
        Me.panGeneral.Controls.SetChildIndex(Me.txtReportName, 0)
        '
        'tcWizard
        '
        Me.tcWizard.Size = New System.Drawing.Size(784, 494)
        Me.tcWizard.TabPageMargins.ForceSerialization = True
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
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.ReportName
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.Report
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(19, 12)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(752, 24)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtReportName.txtEntryValue = CType(resources.GetObject("txtReportName.txtEntryValue"), Object)
        '
        'grdFields
        '
        Me.grdFields.AllowFiltering = True
        Me.grdFields.AlwaysSelectOnDoubleClick = True
        Me.grdFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFields.DataTableName = NortaNix.SU.Tables.ReportFields
        Me.grdFields.DataView = Nothing
        Me.grdFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFields.Editable = JalnoRen.SasControls.GridEditOptions.AddOnlyDoubleClick
        Me.grdFields.EditableGrid = False
        Me.grdFields.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.FieldSelect
        Me.grdFields.Location = New System.Drawing.Point(0, 0)
        Me.grdFields.Name = "grdFields"
        Me.grdFields.Size = New System.Drawing.Size(309, 449)
        Me.grdFields.TabIndex = 58
        Me.grdFields.Text = "Report Fields"
        '
        'frmApBoardReportSetup
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.HelpPrefix = "AP"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.ApControlPanel
        Me.Name = "frmApBoardReportSetup"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GaBudgetCodeBudgetDetailReport
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.LookUp
        Me.ShowSearchBar = True
        Me.Text = "Board Report Setup"
        Me.WizardType = NortaNix.SU.LookUpValues.WizardTypes.BoardReportWizard
        Me.panMainReporFields.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutospace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPage.ResumeLayout(False)
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtReportName As SasControls.SuComboEntry
    Friend WithEvents grdFields As JalnoRen.SasControls.SuGrid
End Class
