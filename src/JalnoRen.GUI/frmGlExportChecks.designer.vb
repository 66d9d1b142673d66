<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlExportChecks
    Inherits JalnoRen.GUI.frmSuFileImport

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
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlExportChecks))
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStartingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEndingCheckNumber = New JalnoRen.SasControls.SUEntry
        Me.chkExportHeader = New JalnoRen.SasControls.SuCheckBox
        Me.panInner.SuspendLayout()
        Me.splImport.Panel1.SuspendLayout()
        Me.splImport.SuspendLayout()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExportHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.chkExportHeader)
        Me.panInner.Controls.Add(Me.txtEndingCheckNumber)
        Me.panInner.Controls.Add(Me.txtCheckingAccountKey)
        Me.panInner.Controls.Add(Me.txtStartingCheckNumber)
        Me.panInner.Size = New System.Drawing.Size(780, 273)
        Me.panInner.Controls.SetChildIndex(Me.grdFields, 0)
        Me.panInner.Controls.SetChildIndex(Me.txtStartingCheckNumber, 0)
        Me.panInner.Controls.SetChildIndex(Me.txtCheckingAccountKey, 0)
        Me.panInner.Controls.SetChildIndex(Me.txtEndingCheckNumber, 0)
        Me.panInner.Controls.SetChildIndex(Me.chkExportHeader, 0)
        '
        'splImport
        '
        Me.splImport.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splImport.SplitterDistance = 277
        '
        'grdFields
        '
        Me.grdFields.DisplayLayout.ForceSerialization = True
        Me.grdFields.Location = New System.Drawing.Point(311, 42)
        Me.grdFields.Size = New System.Drawing.Size(466, 262)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.AllowInvalidID = False
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.CheckingAccounts
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(16, 170)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 6
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckingAccountKey.txtEntryValue = resources.GetObject("txtCheckingAccountKey.txtEntryValue")
        '
        'txtStartingCheckNumber
        '
        Me.txtStartingCheckNumber.AllowComma = False
        Me.txtStartingCheckNumber.AllowDecimals = False
        Me.txtStartingCheckNumber.AllowNegatives = False
        Me.txtStartingCheckNumber.CompositeKey = True
        Me.txtStartingCheckNumber.DataFieldName = NortaNix.SU.Fields.FirstCheckNumber
        Me.txtStartingCheckNumber.DataTableName = NortaNix.SU.Tables.CheckingAccounts
        Me.txtStartingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtStartingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingCheckNumber.LabelText = "Starting Check Number"
        Me.txtStartingCheckNumber.Location = New System.Drawing.Point(16, 194)
        Me.txtStartingCheckNumber.MaxLength = 10
        Me.txtStartingCheckNumber.Name = "txtStartingCheckNumber"
        Me.txtStartingCheckNumber.Required = True
        Me.txtStartingCheckNumber.SasForm = Me
        Me.txtStartingCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtStartingCheckNumber.SearchPerform = False
        Me.txtStartingCheckNumber.Size = New System.Drawing.Size(239, 34)
        Me.txtStartingCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtStartingCheckNumber.TabIndex = 7
        Me.txtStartingCheckNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtStartingCheckNumber.WordWrap = False
        '
        'txtEndingCheckNumber
        '
        Me.txtEndingCheckNumber.AllowComma = False
        Me.txtEndingCheckNumber.AllowDecimals = False
        Me.txtEndingCheckNumber.AllowNegatives = False
        Me.txtEndingCheckNumber.CompositeKey = True
        Me.txtEndingCheckNumber.DataFieldName = NortaNix.SU.Fields.LastCheckNumber
        Me.txtEndingCheckNumber.DataTableName = NortaNix.SU.Tables.CheckingAccounts
        Me.txtEndingCheckNumber.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtEndingCheckNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingCheckNumber.LabelText = "Ending Check Number"
        Me.txtEndingCheckNumber.Location = New System.Drawing.Point(16, 228)
        Me.txtEndingCheckNumber.MaxLength = 10
        Me.txtEndingCheckNumber.Name = "txtEndingCheckNumber"
        Me.txtEndingCheckNumber.Required = True
        Me.txtEndingCheckNumber.SasForm = Me
        Me.txtEndingCheckNumber.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtEndingCheckNumber.SearchPerform = False
        Me.txtEndingCheckNumber.Size = New System.Drawing.Size(239, 34)
        Me.txtEndingCheckNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEndingCheckNumber.TabIndex = 8
        Me.txtEndingCheckNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEndingCheckNumber.WordWrap = False
        '
        'chkExportHeader
        '
        appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance1.TextHAlignAsString = "Left"
        appearance1.TextVAlignAsString = "Middle"
        Me.chkExportHeader.Appearance = appearance1
        Me.chkExportHeader.DataTableName = NortaNix.SU.Tables.ExportSpecifications
        Me.chkExportHeader.Location = New System.Drawing.Point(16, 63)
        Me.chkExportHeader.Name = "chkExportHeader"
        Me.chkExportHeader.Size = New System.Drawing.Size(129, 20)
        Me.chkExportHeader.SuDataControl = Me.dcMainDataControl
        Me.chkExportHeader.TabIndex = 2
        Me.chkExportHeader.Text = "Export Header Line"
        Me.chkExportHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmGlExportChecks
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmGlExportChecks"
        Me.OverrideHelpFormText = "Export"
        Me.OverrideHelpTopic = "Export.htm"
        Me.Text = "Export Checks"
        Me.panInner.ResumeLayout(False)
        Me.splImport.Panel1.ResumeLayout(False)
        Me.splImport.ResumeLayout(False)
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExportHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStartingCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingCheckNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkExportHeader As JalnoRen.SasControls.SuCheckBox
End Class
