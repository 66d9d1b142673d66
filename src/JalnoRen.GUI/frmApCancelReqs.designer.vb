Imports System.ComponentModel
Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApCancelReqs
    Inherits JalnoRen.GUI.frmApMaint

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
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
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim AccountsPayable1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmApCancelReqs))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtComments = New JalnoRen.SasControls.SUEntry()
        Me.txtToDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtFromDate = New JalnoRen.SasControls.SuDateEntry()
        Me.grdOutstanding = New JalnoRen.SasControls.SuGrid()
        Me.panInner.SuspendLayout()
        CType(Me.grdOutstanding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = AccountsPayable1
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtComments)
        Me.panInner.Controls.Add(Me.txtToDate)
        Me.panInner.Controls.Add(Me.txtFromDate)
        Me.panInner.Controls.Add(Me.grdOutstanding)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 0
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.DataFieldName = NortaNix.SU.Fields.GL_JournalComments1
        Me.txtComments.DataTableName = NortaNix.SU.Tables.Batches_1
        Me.txtComments.DefaultText = "Cancel Outstanding/Rejected Requisitions"
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelPosition = JalnoRen.SasControls.LabelPositions.Left_Top
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(18, 44)
        Me.txtComments.MaxLength = 1000
        Me.txtComments.MultiLine = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.PrimaryKeyValue = CType(resources.GetObject("txtComments.PrimaryKeyValue"), Object)
        Me.txtComments.Required = True
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = JalnoRen.SasControls.SearchImages.ImageCalendar
        Me.txtComments.Size = New System.Drawing.Size(763, 63)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 2
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtToDate
        '
        Me.txtToDate.DataFieldName = NortaNix.SU.Fields.App_RequisitionPurcha2
        Me.txtToDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtToDate.LabelText = "To"
        Me.txtToDate.Location = New System.Drawing.Point(232, 15)
        Me.txtToDate.Name = "txtToDate"
        Me.txtToDate.PrimaryKeyValue = CType(resources.GetObject("txtToDate.PrimaryKeyValue"), Object)
        Me.txtToDate.RequiresAdditionalValidation = True
        Me.txtToDate.SasForm = Me
        Me.txtToDate.Size = New System.Drawing.Size(170, 23)
        Me.txtToDate.TabIndex = 1
        Me.txtToDate.TextBoxLocation = New System.Drawing.Point(50, 0)
        '
        'txtFromDate
        '
        Me.txtFromDate.DataFieldName = NortaNix.SU.Fields.App_RequisitionPurcha1
        Me.txtFromDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDate.LabelText = "From"
        Me.txtFromDate.Location = New System.Drawing.Point(18, 15)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.PrimaryKeyValue = CType(resources.GetObject("txtFromDate.PrimaryKeyValue"), Object)
        Me.txtFromDate.RequiresAdditionalValidation = True
        Me.txtFromDate.SasForm = Me
        Me.txtFromDate.Size = New System.Drawing.Size(170, 23)
        Me.txtFromDate.TabIndex = 0
        Me.txtFromDate.TextBoxLocation = New System.Drawing.Point(50, 0)
        '
        'grdOutstanding
        '
        Me.grdOutstanding.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.GroupBy
        Me.grdOutstanding.AllowFiltering = True
        Me.grdOutstanding.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdOutstanding.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdOutstanding.DataTableName = NortaNix.SU.Tables.Requisitions_1
        Me.grdOutstanding.DoValidate = False
        Me.grdOutstanding.Editable = CType((JalnoRen.SasControls.GridEditOptions.OnEdit Or JalnoRen.SasControls.GridEditOptions.None), JalnoRen.SasControls.GridEditOptions)
        Me.grdOutstanding.ImageList = Me.imgList
        Me.grdOutstanding.Location = New System.Drawing.Point(3, 113)
        Me.grdOutstanding.Name = "grdOutstanding"
        Me.grdOutstanding.SearchPerform = False
        Me.grdOutstanding.SetToTop = False
        Me.grdOutstanding.Size = New System.Drawing.Size(778, 378)
        Me.grdOutstanding.SortColumns = Infragistics.Win.UltraWinGrid.AllowSort.None
        Me.grdOutstanding.SuDataControl = Me.dcMainDataControl
        Me.grdOutstanding.TabIndex = 3
        Me.grdOutstanding.Text = "Outstanding Requisitions"
        Me.grdOutstanding.ValidateColumnType = False
        '
        'frmApCancelReqs
        '
        Me.BusLayer = AccountsPayable1
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApCancelReqs"
        Me.PrintableGrid = Me.grdOutstanding
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.App_Requisitions_Selection
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Cancel Outstanding/Rejected Requisitions"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdOutstanding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtToDate As SuDateEntry
    Friend WithEvents txtFromDate As SuDateEntry
    Friend WithEvents grdOutstanding As SuGrid
    Friend WithEvents txtComments As SUEntry

End Class
