Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports EVDEREL
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrInquiry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrInquiry))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.grdChecks = New JalnoRen.SasControls.SuGrid
        Me.txtEntityKey = New JalnoRen.SasControls.SuComboEntry
        Me.splDetail = New JalnoRen.SasControls.suSplitter
        Me.splEmployees = New JalnoRen.SasControls.suSplitter
        Me.grdEmployeeWages = New JalnoRen.SasControls.SuGrid
        Me.grdEmployeeDeductions = New JalnoRen.SasControls.SuGrid
        Me.grdPayeeDetail = New JalnoRen.SasControls.SuGrid
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splDetail.Panel1.SuspendLayout()
        Me.splDetail.Panel2.SuspendLayout()
        Me.splDetail.SuspendLayout()
        Me.splEmployees.Panel1.SuspendLayout()
        Me.splEmployees.Panel2.SuspendLayout()
        Me.splEmployees.SuspendLayout()
        CType(Me.grdEmployeeWages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmployeeDeductions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPayeeDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.splMain.Panel1.Controls.Add(Me.grdChecks)
        Me.splMain.Panel1.Controls.Add(Me.txtEntityKey)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.splDetail)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 247
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'grdChecks
        '
        Me.grdChecks.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.Empty
        Me.grdChecks.AllowFiltering = True
        Me.grdChecks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdChecks.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdChecks.DataTableName = Global.NortaNix.SU.Tables.PrHeader
        Me.grdChecks.DataView = Nothing
        Me.grdChecks.Editable = JalnoRen.SasControls.GridEditOptions.NoEdit
        Me.grdChecks.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.MultiRowSelect
        Me.grdChecks.ImageList = Me.imgList
        Me.grdChecks.Location = New System.Drawing.Point(0, 55)
        Me.grdChecks.Name = "grdChecks"
        Me.grdChecks.PrimaryKeyFieldName = Global.NortaNix.SU.Fields.dPrHeaderId
        Me.grdChecks.Size = New System.Drawing.Size(782, 190)
        Me.grdChecks.SortColumns = JalnoRen.SasControls.GridSortColumns.NONE
        Me.grdChecks.SuDataControl = Me.dcMainDataControl
        Me.grdChecks.TabIndex = 1
        Me.grdChecks.Text = "Checks"
        '
        'txtEntityKey
        '
        Me.txtEntityKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityKey.DataFieldName = Global.NortaNix.SU.Fields.sEntityKey
        Me.txtEntityKey.EditType = JalnoRen.SasControls.EditTypes.IS_ID_CONTROL
        Me.txtEntityKey.IDColumn = True
        Me.txtEntityKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityKey.LabelText = "Employee/Payee ID"
        Me.txtEntityKey.Location = New System.Drawing.Point(10, 13)
        Me.txtEntityKey.MaxLength = 10
        Me.txtEntityKey.Name = "txtEntityKey"
        Me.txtEntityKey.SasForm = Me
        Me.txtEntityKey.SearchAddButton = False
        Me.txtEntityKey.SearchEditButton = False
        Me.txtEntityKey.SearchImage = JalnoRen.SasControls.SearchImages.SEARCH_BG_BLACK
        Me.txtEntityKey.SearchPerform = False
        Me.txtEntityKey.Size = New System.Drawing.Size(297, 24)
        Me.txtEntityKey.SuDataControl = Me.dcMainDataControl
        Me.txtEntityKey.TabIndex = 0
        Me.txtEntityKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEntityKey.txtEntryValue = resources.GetObject("txtEntityKey.txtEntryValue")
        '
        'splDetail
        '
        Me.splDetail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDetail.Location = New System.Drawing.Point(0, 0)
        Me.splDetail.Name = "splDetail"
        '
        'splDetail.Panel1
        '
        Me.splDetail.Panel1.Controls.Add(Me.splEmployees)
        '
        'splDetail.Panel2
        '
        Me.splDetail.Panel2.Controls.Add(Me.grdPayeeDetail)
        Me.splDetail.Size = New System.Drawing.Size(784, 243)
        Me.splDetail.SplitterDistance = 420
        Me.splDetail.TabIndex = 2
        Me.splDetail.TabStop = False
        '
        'splEmployees
        '
        Me.splEmployees.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splEmployees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splEmployees.Location = New System.Drawing.Point(0, 0)
        Me.splEmployees.Name = "splEmployees"
        '
        'splEmployees.Panel1
        '
        Me.splEmployees.Panel1.Controls.Add(Me.grdEmployeeWages)
        '
        'splEmployees.Panel2
        '
        Me.splEmployees.Panel2.Controls.Add(Me.grdEmployeeDeductions)
        Me.splEmployees.Size = New System.Drawing.Size(420, 243)
        Me.splEmployees.SplitterDistance = 210
        Me.splEmployees.TabIndex = 0
        Me.splEmployees.TabStop = False
        '
        'grdEmployeeWages
        '
        Me.grdEmployeeWages.DataTableName = Global.NortaNix.SU.Tables.PrDetailEx
        Me.grdEmployeeWages.DataView = Nothing
        Me.grdEmployeeWages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmployeeWages.Editable = JalnoRen.SasControls.GridEditOptions.EditableGrid
        Me.grdEmployeeWages.EditableGrid = False
        Me.grdEmployeeWages.ImageList = Me.imgList
        Me.grdEmployeeWages.Location = New System.Drawing.Point(0, 0)
        Me.grdEmployeeWages.Name = "grdEmployeeWages"
        Me.grdEmployeeWages.Size = New System.Drawing.Size(206, 239)
        Me.grdEmployeeWages.SortColumns = JalnoRen.SasControls.GridSortColumns.NONE
        Me.grdEmployeeWages.TabIndex = 0
        Me.grdEmployeeWages.Tag = "Emp"
        Me.grdEmployeeWages.Text = "Wages"
        '
        'grdEmployeeDeductions
        '
        Me.grdEmployeeDeductions.DataTableName = Global.NortaNix.SU.Tables.PrDetail
        Me.grdEmployeeDeductions.DataView = Nothing
        Me.grdEmployeeDeductions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmployeeDeductions.Editable = JalnoRen.SasControls.GridEditOptions.EditableGrid
        Me.grdEmployeeDeductions.EditableGrid = False
        Me.grdEmployeeDeductions.ImageList = Me.imgList
        Me.grdEmployeeDeductions.Location = New System.Drawing.Point(0, 0)
        Me.grdEmployeeDeductions.Name = "grdEmployeeDeductions"
        Me.grdEmployeeDeductions.Size = New System.Drawing.Size(202, 239)
        Me.grdEmployeeDeductions.SortColumns = JalnoRen.SasControls.GridSortColumns.NONE
        Me.grdEmployeeDeductions.TabIndex = 1
        Me.grdEmployeeDeductions.Tag = "Emp"
        Me.grdEmployeeDeductions.Text = "Deductions and Taxes"
        '
        'grdPayeeDetail
        '
        Me.grdPayeeDetail.DataTableName = Global.NortaNix.SU.Tables.PrDetailEx
        Me.grdPayeeDetail.DataView = Nothing
        Me.grdPayeeDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayeeDetail.Editable = JalnoRen.SasControls.GridEditOptions.EditableGrid
        Me.grdPayeeDetail.EditableGrid = False
        Me.grdPayeeDetail.ImageList = Me.imgList
        Me.grdPayeeDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdPayeeDetail.Name = "grdPayeeDetail"
        Me.grdPayeeDetail.Size = New System.Drawing.Size(356, 239)
        Me.grdPayeeDetail.SortColumns = JalnoRen.SasControls.GridSortColumns.NONE
        Me.grdPayeeDetail.TabIndex = 1
        Me.grdPayeeDetail.Tag = "Ded"
        Me.grdPayeeDetail.Text = "Check Detail"
        '
        'frmPrInquiry
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.FormType = Global.NortaNix.SU.FormTypes.PR_INQUIRY
        Me.IdFieldName = Global.NortaNix.SU.Fields.sPayee
        Me.KeyFieldName = Global.NortaNix.SU.Fields.sEntityKey
        Me.Name = "frmPrInquiry"
        Me.ProcedureComboSearch = Global.NortaNix.SU.Procedures.Search.None_PrPayeeIdComboKey
        Me.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.None_PrPayeeIdSearchKey
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.[Select].None_PrHeaderDetailExSelect
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Employee/Payee ID Search"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Employee/Payee Inquiry"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.grdChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDetail.Panel1.ResumeLayout(False)
        Me.splDetail.Panel2.ResumeLayout(False)
        Me.splDetail.ResumeLayout(False)
        Me.splEmployees.Panel1.ResumeLayout(False)
        Me.splEmployees.Panel2.ResumeLayout(False)
        Me.splEmployees.ResumeLayout(False)
        CType(Me.grdEmployeeWages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmployeeDeductions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPayeeDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As SasControls.suSplitter
    Friend WithEvents txtEntityKey As SasControls.SuComboEntry
    Friend WithEvents grdChecks As SasControls.SuGrid
    Friend WithEvents splEmployees As SasControls.suSplitter
    Friend WithEvents grdEmployeeWages As SasControls.SuGrid
    Friend WithEvents grdEmployeeDeductions As SasControls.SuGrid
    Friend WithEvents splDetail As SasControls.suSplitter
    Friend WithEvents grdPayeeDetail As SasControls.SuGrid
End Class
