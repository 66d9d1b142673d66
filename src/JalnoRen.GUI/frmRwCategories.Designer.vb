<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwCategories
    Inherits JalnoRen.GUI.frmRwMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwCategories))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtModuleLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkUserCategory = New JalnoRen.SasControls.SuCheckBox
        Me.grdCategoriesReports = New JalnoRen.SasControls.SuGrid
        Me.chkSystemFormula = New JalnoRen.SasControls.SuCheckBox
        Me.txtCategoryDescription = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkUserCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCategoriesReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSystemFormula, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtModuleLkUpKey)
        Me.panInner.Controls.Add(Me.chkUserCategory)
        Me.panInner.Controls.Add(Me.grdCategoriesReports)
        Me.panInner.Controls.Add(Me.chkSystemFormula)
        Me.panInner.Controls.Add(Me.txtCategoryDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(664, 411)
        Me.panInner.TabIndex = 0
        '
        'txtModuleLkUpKey
        '
        Me.txtModuleLkUpKey.DataFieldName = NortaNix.SU.Fields.ModuleKey
        Me.txtModuleLkUpKey.DataTableName = NortaNix.SU.Tables.dtFormPermission
        Me.txtModuleLkUpKey.EditType = JalnoRen.SasControls.EditTypes.DropDownList
        Me.txtModuleLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtModuleLkUpKey.LabelText = "Module ID"
        Me.txtModuleLkUpKey.Location = New System.Drawing.Point(27, 43)
        Me.txtModuleLkUpKey.MaxLength = 40
        Me.txtModuleLkUpKey.Name = "txtModuleLkUpKey"
        Me.txtModuleLkUpKey.SasForm = Me
        Me.txtModuleLkUpKey.Size = New System.Drawing.Size(194, 24)
        Me.txtModuleLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtModuleLkUpKey.TabIndex = 1
        Me.txtModuleLkUpKey.TextBoxLocation = New System.Drawing.Point(110, 0)
        Me.txtModuleLkUpKey.txtEntryValue = CType(resources.GetObject("txtModuleLkUpKey.txtEntryValue"), Object)
        '
        'chkUserCategory
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkUserCategory.Appearance = Appearance1
        Me.chkUserCategory.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkUserCategory.DataFieldName = NortaNix.SU.Fields.GroupUserCategory
        Me.chkUserCategory.DataTableName = NortaNix.SU.Tables.dtFormPermission
        Me.chkUserCategory.Enabled = False
        Me.chkUserCategory.Location = New System.Drawing.Point(488, 35)
        Me.chkUserCategory.Name = "chkUserCategory"
        Me.chkUserCategory.Size = New System.Drawing.Size(120, 20)
        Me.chkUserCategory.SuDataControl = Me.dcMainDataControl
        Me.chkUserCategory.TabIndex = 3
        Me.chkUserCategory.TabStop = False
        Me.chkUserCategory.Text = "User Category"
        Me.chkUserCategory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdCategoriesReports
        '
        Me.grdCategoriesReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoNullForeignKeys
        Me.grdCategoriesReports.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCategoriesReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdCategoriesReports.DataTableName = NortaNix.SU.Tables.dtFormPermissionLkup
        Me.grdCategoriesReports.DataView = Nothing
        Me.grdCategoriesReports.ImageList = Me.imgList
        Me.grdCategoriesReports.Location = New System.Drawing.Point(3, 88)
        Me.grdCategoriesReports.Name = "grdCategoriesReports"
        Me.grdCategoriesReports.Size = New System.Drawing.Size(658, 320)
        Me.grdCategoriesReports.SortSelected = True
        Me.grdCategoriesReports.SuDataControl = Me.dcMainDataControl
        Me.grdCategoriesReports.TabIndex = 4
        Me.grdCategoriesReports.Text = "Reports"
        '
        'chkSystemFormula
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkSystemFormula.Appearance = Appearance2
        Me.chkSystemFormula.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSystemFormula.DataFieldName = NortaNix.SU.Fields.GroupSystemFormula
        Me.chkSystemFormula.DataTableName = NortaNix.SU.Tables.dtFormPermission
        Me.chkSystemFormula.Enabled = False
        Me.chkSystemFormula.Location = New System.Drawing.Point(488, 19)
        Me.chkSystemFormula.Name = "chkSystemFormula"
        Me.chkSystemFormula.Size = New System.Drawing.Size(120, 20)
        Me.chkSystemFormula.SuDataControl = Me.dcMainDataControl
        Me.chkSystemFormula.TabIndex = 2
        Me.chkSystemFormula.TabStop = False
        Me.chkSystemFormula.Text = "System Category"
        Me.chkSystemFormula.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCategoryDescription
        '
        Me.txtCategoryDescription.DataFieldName = NortaNix.SU.Fields.Name
        Me.txtCategoryDescription.DataTableName = NortaNix.SU.Tables.dtFormPermission
        Me.txtCategoryDescription.IDColumn = True
        Me.txtCategoryDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCategoryDescription.LabelText = "Category Description"
        Me.txtCategoryDescription.Location = New System.Drawing.Point(27, 19)
        Me.txtCategoryDescription.MaxLength = 40
        Me.txtCategoryDescription.Name = "txtCategoryDescription"
        Me.txtCategoryDescription.Required = True
        Me.txtCategoryDescription.SasForm = Me
        Me.txtCategoryDescription.SearchImage = JalnoRen.SasControls.SearchImages.magnifier
        Me.txtCategoryDescription.SearchPerform = False
        Me.txtCategoryDescription.Size = New System.Drawing.Size(397, 24)
        Me.txtCategoryDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCategoryDescription.TabIndex = 0
        Me.txtCategoryDescription.TextBoxLocation = New System.Drawing.Point(110, 0)
        Me.txtCategoryDescription.txtEntryValue = CType(resources.GetObject("txtCategoryDescription.txtEntryValue"), Object)
        '
        'frmRwCategories
        '
        Me.ClientSize = New System.Drawing.Size(664, 481)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.Name
        Me.KeyFieldName = NortaNix.SU.Fields.PermissionGroupController
        Me.Name = "frmRwCategories"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SearchReportCategories
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SelectReportCategories
        Me.Text = "Report Categories"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkUserCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCategoriesReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSystemFormula, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkSystemFormula As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtCategoryDescription As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdCategoriesReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkUserCategory As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtModuleLkUpKey As JalnoRen.SasControls.SuComboEntry
End Class
