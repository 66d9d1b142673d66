Imports JalnoRen.SasControls

<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlRenumberChecks
    Inherits frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtEndingCheckNumber As SUEntry
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStartingCheckNumber As SUEntry
    Friend WithEvents grpStarting As System.Windows.Forms.GroupBox
    Friend WithEvents grpCorrectInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtCorrectCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCorrectStartingCheckNumber As SUEntry
    Friend WithEvents txtCorrectEndingCheckNumber As SUEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GeneralLedger1 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlRenumberChecks))
        Dim GeneralLedger2 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpCorrectInfo = New System.Windows.Forms.GroupBox
        Me.txtCorrectCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCorrectStartingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.txtCorrectEndingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.grpStarting = New System.Windows.Forms.GroupBox
        Me.txtCheckTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStartingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEndingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.grpCorrectInfo.SuspendLayout()
        Me.grpStarting.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.BusLayer = GeneralLedger1
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grpCorrectInfo)
        Me.panInner.Controls.Add(Me.grpStarting)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(366, 295)
        Me.panInner.TabIndex = 18
        '
        'grpCorrectInfo
        '
        Me.grpCorrectInfo.Controls.Add(Me.txtCorrectCheckingAccountKey)
        Me.grpCorrectInfo.Controls.Add(Me.txtCorrectStartingCheckNumber)
        Me.grpCorrectInfo.Controls.Add(Me.txtCorrectEndingCheckNumber)
        Me.grpCorrectInfo.Location = New System.Drawing.Point(12, 145)
        Me.grpCorrectInfo.Name = "grpCorrectInfo"
        Me.grpCorrectInfo.Size = New System.Drawing.Size(319, 100)
        Me.grpCorrectInfo.TabIndex = 10
        Me.grpCorrectInfo.TabStop = False
        Me.grpCorrectInfo.Text = "Correct Check Information"
        '
        'txtCorrectCheckingAccountKey
        '
        Me.txtCorrectCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.fldCheckingAccountKey
        Me.txtCorrectCheckingAccountKey.IgnoreEdit = True
        Me.txtCorrectCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCorrectCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCorrectCheckingAccountKey.Location = New System.Drawing.Point(16, 22)
        Me.txtCorrectCheckingAccountKey.MaxLength = 0
        Me.txtCorrectCheckingAccountKey.Name = "txtCorrectCheckingAccountKey"
        Me.txtCorrectCheckingAccountKey.PrimaryKeyValue = CType(resources.GetObject("txtCorrectCheckingAccountKey.PrimaryKeyValue"), Object)
        Me.txtCorrectCheckingAccountKey.Required = True
        Me.txtCorrectCheckingAccountKey.SasForm = Me
        Me.txtCorrectCheckingAccountKey.SearchAddButton = False
        Me.txtCorrectCheckingAccountKey.SearchEditButton = False
        Me.txtCorrectCheckingAccountKey.Size = New System.Drawing.Size(287, 24)
        Me.txtCorrectCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCorrectCheckingAccountKey.TabIndex = 4
        Me.txtCorrectCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCorrectCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCorrectCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtCorrectStartingCheckNumber
        '
        Me.txtCorrectStartingCheckNumber.AllowComma = False
        Me.txtCorrectStartingCheckNumber.AllowDecimals = False
        Me.txtCorrectStartingCheckNumber.AllowNegatives = False
        Me.txtCorrectStartingCheckNumber.AllowZeros = False
        Me.txtCorrectStartingCheckNumber.DataFieldName = NortaNix.SU.Fields.fldCorrectStartingCheckNumber
        Me.txtCorrectStartingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.[Integer]
        Me.txtCorrectStartingCheckNumber.IgnoreEdit = True
        Me.txtCorrectStartingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCorrectStartingCheckNumber.LabelText = "Starting Check Number"
        Me.txtCorrectStartingCheckNumber.Location = New System.Drawing.Point(16, 46)
        Me.txtCorrectStartingCheckNumber.MaxLength = 10
        Me.txtCorrectStartingCheckNumber.Name = "txtCorrectStartingCheckNumber"
        Me.txtCorrectStartingCheckNumber.PrimaryKeyValue = CType(resources.GetObject("txtCorrectStartingCheckNumber.PrimaryKeyValue"), Object)
        Me.txtCorrectStartingCheckNumber.Required = True
        Me.txtCorrectStartingCheckNumber.SasForm = Me
        Me.txtCorrectStartingCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Numeric
        Me.txtCorrectStartingCheckNumber.SearchPerform = False
        Me.txtCorrectStartingCheckNumber.Size = New System.Drawing.Size(236, 22)
        Me.txtCorrectStartingCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCorrectStartingCheckNumber.TabIndex = 5
        Me.txtCorrectStartingCheckNumber.Tag = ""
        Me.txtCorrectStartingCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtCorrectEndingCheckNumber
        '
        Me.txtCorrectEndingCheckNumber.AllowComma = False
        Me.txtCorrectEndingCheckNumber.AllowDecimals = False
        Me.txtCorrectEndingCheckNumber.AllowNegatives = False
        Me.txtCorrectEndingCheckNumber.DataFieldName = NortaNix.SU.Fields.fldEndingCheck
        Me.txtCorrectEndingCheckNumber.Editable = False
        Me.txtCorrectEndingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.[Integer]
        Me.txtCorrectEndingCheckNumber.Enabled = False
        Me.txtCorrectEndingCheckNumber.IgnoreEdit = True
        Me.txtCorrectEndingCheckNumber.IgnoreValidate = True
        Me.txtCorrectEndingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCorrectEndingCheckNumber.LabelText = "Ending Check Number"
        Me.txtCorrectEndingCheckNumber.Location = New System.Drawing.Point(16, 68)
        Me.txtCorrectEndingCheckNumber.MaxLength = 10
        Me.txtCorrectEndingCheckNumber.Name = "txtCorrectEndingCheckNumber"
        Me.txtCorrectEndingCheckNumber.PrimaryKeyValue = CType(resources.GetObject("txtCorrectEndingCheckNumber.PrimaryKeyValue"), Object)
        Me.txtCorrectEndingCheckNumber.SasForm = Me
        Me.txtCorrectEndingCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Numeric
        Me.txtCorrectEndingCheckNumber.Size = New System.Drawing.Size(236, 22)
        Me.txtCorrectEndingCheckNumber.TabIndex = 6
        Me.txtCorrectEndingCheckNumber.TabStop = False
        Me.txtCorrectEndingCheckNumber.Tag = ""
        Me.txtCorrectEndingCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCorrectEndingCheckNumber.TextBoxReadOnly = True
        '
        'grpStarting
        '
        Me.grpStarting.Controls.Add(Me.txtCheckTypeLkUpKey)
        Me.grpStarting.Controls.Add(Me.txtCheckingAccountKey)
        Me.grpStarting.Controls.Add(Me.txtStartingCheckNumber)
        Me.grpStarting.Controls.Add(Me.txtEndingCheckNumber)
        Me.grpStarting.Location = New System.Drawing.Point(12, 16)
        Me.grpStarting.Name = "grpStarting"
        Me.grpStarting.Size = New System.Drawing.Size(319, 122)
        Me.grpStarting.TabIndex = 9
        Me.grpStarting.TabStop = False
        Me.grpStarting.Text = "Checks to Renumber"
        '
        'txtCheckTypeLkUpKey
        '
        Me.txtCheckTypeLkUpKey.CompositeKey = True
        Me.txtCheckTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.fldCheckTypeLkUpKey
        Me.txtCheckTypeLkUpKey.DataTableName = NortaNix.SU.Tables.tblChecks
        Me.txtCheckTypeLkUpKey.IDColumn = True
        Me.txtCheckTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckTypeLkUpKey.LabelText = "Check Type"
        Me.txtCheckTypeLkUpKey.Location = New System.Drawing.Point(16, 22)
        Me.txtCheckTypeLkUpKey.MaxLength = 0
        Me.txtCheckTypeLkUpKey.Name = "txtCheckTypeLkUpKey"
        Me.txtCheckTypeLkUpKey.PrimaryKeyValue = CType(resources.GetObject("txtCheckTypeLkUpKey.PrimaryKeyValue"), Object)
        Me.txtCheckTypeLkUpKey.Required = True
        Me.txtCheckTypeLkUpKey.SasForm = Me
        Me.txtCheckTypeLkUpKey.SearchAddButton = False
        Me.txtCheckTypeLkUpKey.SearchEditButton = False
        Me.txtCheckTypeLkUpKey.Size = New System.Drawing.Size(297, 24)
        Me.txtCheckTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckTypeLkUpKey.TabIndex = 0
        Me.txtCheckTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCheckTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtCheckTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.fldCheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.tblChecks
        Me.txtCheckingAccountKey.IDColumn = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(16, 46)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.PrimaryKeyValue = CType(resources.GetObject("txtCheckingAccountKey.PrimaryKeyValue"), Object)
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.SearchAddButton = False
        Me.txtCheckingAccountKey.SearchEditButton = False
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(287, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtStartingCheckNumber
        '
        Me.txtStartingCheckNumber.AllowComma = False
        Me.txtStartingCheckNumber.AllowDecimals = False
        Me.txtStartingCheckNumber.AllowNegatives = False
        Me.txtStartingCheckNumber.AllowZeros = False
        Me.txtStartingCheckNumber.CompositeKey = True
        Me.txtStartingCheckNumber.DataFieldName = NortaNix.SU.Fields.fldStartingCheck
        Me.txtStartingCheckNumber.DataTableName = NortaNix.SU.Tables.tblChecks
        Me.txtStartingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.[Integer]
        Me.txtStartingCheckNumber.IDColumn = True
        Me.txtStartingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingCheckNumber.LabelText = "Starting Check Number"
        Me.txtStartingCheckNumber.Location = New System.Drawing.Point(16, 70)
        Me.txtStartingCheckNumber.MaxLength = 10
        Me.txtStartingCheckNumber.Name = "txtStartingCheckNumber"
        Me.txtStartingCheckNumber.PrimaryKeyValue = CType(resources.GetObject("txtStartingCheckNumber.PrimaryKeyValue"), Object)
        Me.txtStartingCheckNumber.Required = True
        Me.txtStartingCheckNumber.SasForm = Me
        Me.txtStartingCheckNumber.SearchAddButton = False
        Me.txtStartingCheckNumber.SearchEditButton = False
        Me.txtStartingCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Standard
        Me.txtStartingCheckNumber.SearchPerform = False
        Me.txtStartingCheckNumber.Size = New System.Drawing.Size(238, 22)
        Me.txtStartingCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtStartingCheckNumber.TabIndex = 2
        Me.txtStartingCheckNumber.Tag = "StartingCheck"
        Me.txtStartingCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'txtEndingCheckNumber
        '
        Me.txtEndingCheckNumber.AllowComma = False
        Me.txtEndingCheckNumber.AllowDecimals = False
        Me.txtEndingCheckNumber.AllowNegatives = False
        Me.txtEndingCheckNumber.AllowZeros = False
        Me.txtEndingCheckNumber.DataFieldName = NortaNix.SU.Fields.fldStartingCheck
        Me.txtEndingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.[Integer]
        Me.txtEndingCheckNumber.IgnoreEdit = True
        Me.txtEndingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingCheckNumber.LabelText = "Ending Check Number"
        Me.txtEndingCheckNumber.Location = New System.Drawing.Point(16, 92)
        Me.txtEndingCheckNumber.MaxLength = 10
        Me.txtEndingCheckNumber.Name = "txtEndingCheckNumber"
        Me.txtEndingCheckNumber.PrimaryKeyValue = CType(resources.GetObject("txtEndingCheckNumber.PrimaryKeyValue"), Object)
        Me.txtEndingCheckNumber.Required = True
        Me.txtEndingCheckNumber.SasForm = Me
        Me.txtEndingCheckNumber.SearchAddButton = False
        Me.txtEndingCheckNumber.SearchEditButton = False
        Me.txtEndingCheckNumber.Size = New System.Drawing.Size(238, 22)
        Me.txtEndingCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEndingCheckNumber.TabIndex = 3
        Me.txtEndingCheckNumber.Tag = ""
        Me.txtEndingCheckNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        '
        'frmGlRenumberChecks
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = GeneralLedger2
        Me.ClientSize = New System.Drawing.Size(366, 387)
        Me.Controls.Add(Me.panInner)
        Me.KeyFieldName = NortaNix.SU.Fields.fldCheckTransactionKey
        Me.Name = "frmGlRenumberChecks"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.lkuGetChecksInfoByCheckNumber
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].lkuGetOriginalCheckInfo
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Starting Check Number Search"
        Me.ShowRepeatBar = False
        Me.Text = "Renumber Checks"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpCorrectInfo.ResumeLayout(False)
        Me.grpStarting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
