<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmGlFundsCopy
    Inherits frmGLMaint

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
        Dim businessLayer1 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlFundsCopy))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuDateEntry
        Me.txtFiscalYearBegin = New JalnoRen.SasControls.SuDateEntry
        Me.txtNewFundNumber = New JalnoRen.SasControls.SUEntry
        Me.txtFundKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtFundDescription = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.BusLayer = businessLayer1
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(442, 141)
        Me.panInner.Controls.Add(Me.txtFiscalYearEnd)
        Me.panInner.Controls.Add(Me.txtFiscalYearBegin)
        Me.panInner.Controls.Add(Me.txtNewFundNumber)
        Me.panInner.Controls.Add(Me.txtFundKey)
        Me.panInner.Controls.Add(Me.txtFundDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(442, 148)
        Me.panInner.TabIndex = 18
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.FiscalYearEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.Funds
        Me.txtFiscalYearEnd.IgnoreEdit = True
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(21, 105)
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.PrimaryKeyValue = CType(resources.GetObject("txtFiscalYearEnd.PrimaryKeyValue"), Object)
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.RequiresAdditionalValidation = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(244, 23)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 4
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFiscalYearEnd.ValidCode = JalnoRen.SasControls.ValidationCodes.DateOnly
        '
        'txtFiscalYearBegin
        '
        Me.txtFiscalYearBegin.DataFieldName = NortaNix.SU.Fields.FiscalYearBegin
        Me.txtFiscalYearBegin.DataTableName = NortaNix.SU.Tables.Funds
        Me.txtFiscalYearBegin.IgnoreEdit = True
        Me.txtFiscalYearBegin.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearBegin.LabelText = "Fiscal Year Begin"
        Me.txtFiscalYearBegin.Location = New System.Drawing.Point(21, 83)
        Me.txtFiscalYearBegin.Name = "txtFiscalYearBegin"
        Me.txtFiscalYearBegin.PrimaryKeyValue = CType(resources.GetObject("txtFiscalYearBegin.PrimaryKeyValue"), Object)
        Me.txtFiscalYearBegin.Required = True
        Me.txtFiscalYearBegin.RequiresAdditionalValidation = True
        Me.txtFiscalYearBegin.SasForm = Me
        Me.txtFiscalYearBegin.Size = New System.Drawing.Size(244, 23)
        Me.txtFiscalYearBegin.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearBegin.TabIndex = 3
        Me.txtFiscalYearBegin.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFiscalYearBegin.ValidCode = JalnoRen.SasControls.ValidationCodes.DateOnly
        '
        'txtNewFundNumber
        '
        Me.txtNewFundNumber.DataFieldName = NortaNix.SU.Fields.FundNumber
        Me.txtNewFundNumber.IgnoreEdit = True
        Me.txtNewFundNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNewFundNumber.LabelText = "New Fund Number"
        Me.txtNewFundNumber.Location = New System.Drawing.Point(21, 39)
        Me.txtNewFundNumber.MaxLength = 2
        Me.txtNewFundNumber.Name = "txtNewFundNumber"
        Me.txtNewFundNumber.PrimaryKeyValue = CType(resources.GetObject("txtNewFundNumber.PrimaryKeyValue"), Object)
        Me.txtNewFundNumber.Required = True
        Me.txtNewFundNumber.RequiresAdditionalValidation = True
        Me.txtNewFundNumber.SasForm = Me
        Me.txtNewFundNumber.SearchImage = JalnoRen.SasControls.SearchImages.RecordAdd
        Me.txtNewFundNumber.Size = New System.Drawing.Size(192, 22)
        Me.txtNewFundNumber.SuDataControl = Me.dcMainDataControl
        Me.txtNewFundNumber.TabIndex = 1
        Me.txtNewFundNumber.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtNewFundNumber.ValidationMask = "1234567890"
        '
        'txtFundKey
        '
        Me.txtFundKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFundKey.DataFieldName = NortaNix.SU.Fields.FundKey
        Me.txtFundKey.DataTableName = NortaNix.SU.Tables.Funds
        Me.txtFundKey.IDColumn = True
        Me.txtFundKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFundKey.LabelText = "Old Fund Number"
        Me.txtFundKey.Location = New System.Drawing.Point(21, 15)
        Me.txtFundKey.MaxLength = 2
        Me.txtFundKey.Name = "txtFundKey"
        Me.txtFundKey.PrimaryKeyValue = CType(resources.GetObject("txtFundKey.PrimaryKeyValue"), Object)
        Me.txtFundKey.Required = True
        Me.txtFundKey.SasForm = Me
        Me.txtFundKey.SearchImage = JalnoRen.SasControls.SearchImages.SearchGlass
        Me.txtFundKey.SearchPerform = False
        Me.txtFundKey.Size = New System.Drawing.Size(214, 24)
        Me.txtFundKey.SuDataControl = Me.dcMainDataControl
        Me.txtFundKey.TabIndex = 0
        Me.txtFundKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFundKey.txtEntryValue = CType(resources.GetObject("txtFundKey.txtEntryValue"), Object)
        '
        'txtFundDescription
        '
        Me.txtFundDescription.DataFieldName = NortaNix.SU.Fields.FundDescription
        Me.txtFundDescription.DataTableName = NortaNix.SU.Tables.Funds
        Me.txtFundDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFundDescription.LabelText = "Fund Description"
        Me.txtFundDescription.Location = New System.Drawing.Point(21, 61)
        Me.txtFundDescription.MaxLength = 40
        Me.txtFundDescription.Name = "txtFundDescription"
        Me.txtFundDescription.PrimaryKeyValue = CType(resources.GetObject("txtFundDescription.PrimaryKeyValue"), Object)
        Me.txtFundDescription.Required = True
        Me.txtFundDescription.SasForm = Me
        Me.txtFundDescription.SearchImage = JalnoRen.SasControls.SearchImages.RecordAdd
        Me.txtFundDescription.Size = New System.Drawing.Size(408, 22)
        Me.txtFundDescription.SuDataControl = Me.dcMainDataControl
        Me.txtFundDescription.TabIndex = 2
        Me.txtFundDescription.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'frmGlFundsCopy
        '
        Me.BusLayer = businessLayer1
        Me.ClientSize = New System.Drawing.Size(442, 240)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.FundDescription
        Me.IdFieldName = NortaNix.SU.Fields.FundNumber
        Me.KeyFieldName = NortaNix.SU.Fields.FundKey
        Me.Name = "frmGlFundsCopy"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GLAccountsSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].GLAccountsDetail
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Funds Search"
        Me.ShowRepeatBar = False
        Me.Text = "Copy Accounts to New Fund"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtNewFundNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFundKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFundDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFiscalYearBegin As JalnoRen.SasControls.SuDateEntry
End Class
