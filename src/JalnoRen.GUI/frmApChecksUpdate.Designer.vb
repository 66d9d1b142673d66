<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApChecksUpdate
    Inherits JalnoRen.GUI.frmApMaint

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
        Dim _SU_Business_AccountsPayable1 As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApChecksUpdate))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = _SU_Business_AccountsPayable1
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(482, 97)
        Me.panInner.TabIndex = 18
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.BTHDateEntered
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.BTHBatch
        Me.txtMonth.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.MonthYear
        Me.txtMonth.Enabled = False
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(20, 45)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.PrimaryKeyValue = CType(resources.GetObject("txtMonth.PrimaryKeyValue"), Object)
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.SearchPerform = False
        Me.txtMonth.Size = New System.Drawing.Size(232, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtMonth.TextBoxReadOnly = True
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DataFieldName = NortaNix.SU.Fields.BTHDescription
        Me.txtDescription.DataTableName = NortaNix.SU.Tables.BTHBatch
        Me.txtDescription.Enabled = False
        Me.txtDescription.IDColumn = True
        Me.txtDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDescription.LabelText = "Batch Description"
        Me.txtDescription.Location = New System.Drawing.Point(20, 23)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.PrimaryKeyValue = CType(resources.GetObject("txtDescription.PrimaryKeyValue"), Object)
        Me.txtDescription.Required = True
        Me.txtDescription.SasForm = Me
        Me.txtDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchWindow
        Me.txtDescription.SearchPerform = False
        Me.txtDescription.Size = New System.Drawing.Size(424, 22)
        Me.txtDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDescription.TextBoxReadOnly = True
        Me.txtDescription.ValidationMessageReference = Nothing
        '
        'frmApChecksUpdate
        '
        Me.BusLayer = _SU_Business_AccountsPayable1
        Me.ClientSize = New System.Drawing.Size(482, 167)
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.BTHBatchKey
        Me.Name = "frmApChecksUpdate"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.BTHSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.BTHSelect
        Me.SearchAddIfEmpty = True
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Accounts Payable Checks Batch Search"
        Me.ShowRepeatBar = False
        Me.Text = "Update Checks"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDescription As JalnoRen.SasControls.SUEntry
End Class
