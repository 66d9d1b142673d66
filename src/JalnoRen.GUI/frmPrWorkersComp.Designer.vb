Option Strict On
Option Explicit On 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPrWorkersComp
    Inherits JalnoRen.GUI.frmPrMaint

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtWorkersCompDescription As SasControls.SUEntry
    Friend WithEvents txtWorkersCompID As SasControls.SuComboEntry
    Friend WithEvents txtWorkersCompRate As SasControls.SUEntry
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Payroll1 As Business.Payroll = New Business.Payroll
        Dim ResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrWorkersComp))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtWorkersCompRate = New JalnoRen.SasControls.SUEntry()
        Me.txtWorkersCompDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtWorkersCompID = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = Payroll1
        Me.dcMainDataControl.SearchDataView = Nothing
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(488, 109)
        Me.panInner.Controls.Add(Me.txtWorkersCompRate)
        Me.panInner.Controls.Add(Me.txtWorkersCompDescription)
        Me.panInner.Controls.Add(Me.txtWorkersCompID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(524, 127)
        Me.panInner.TabIndex = 0
        '
        'txtWorkersCompRate
        '
        Me.txtWorkersCompRate.AllowNegatives = False
        Me.txtWorkersCompRate.AllowNulls = False
        Me.txtWorkersCompRate.DataFieldName = NortaNix.SU.Fields.WorkersCompClassRate
        Me.txtWorkersCompRate.DataTableName = NortaNix.SU.Tables.WorkersCompensation
        Me.txtWorkersCompRate.Decimals = CType(8, Byte)
        Me.txtWorkersCompRate.EditType = SasControls.EditTypes.CurrencyBox
        Me.txtWorkersCompRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkersCompRate.LabelText = "Workers' Compensation Class Rate"
        Me.txtWorkersCompRate.Location = New System.Drawing.Point(21, 67)
        Me.txtWorkersCompRate.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtWorkersCompRate.MaxLength = 11
        Me.txtWorkersCompRate.Name = "txtWorkersCompRate"
        Me.txtWorkersCompRate.PrimaryKeyValue = CType(ResourceManager.GetObject("txtWorkersCompRate.PrimaryKeyValue"), Object)
        Me.txtWorkersCompRate.SasForm = Me
        Me.txtWorkersCompRate.SearchImage = SasControls.SearchImages.Money
        Me.txtWorkersCompRate.Size = New System.Drawing.Size(337, 22)
        Me.txtWorkersCompRate.SuDataControl = Me.dcMainDataControl
        Me.txtWorkersCompRate.TabIndex = 2
        Me.txtWorkersCompRate.TextBoxLocation = New System.Drawing.Point(210, 0)
        '
        'txtWorkersCompDescription
        '
        Me.txtWorkersCompDescription.DataFieldName = NortaNix.SU.Fields.WorkersCompClassDescription
        Me.txtWorkersCompDescription.DataTableName = NortaNix.SU.Tables.WorkersCompensation
        Me.txtWorkersCompDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkersCompDescription.LabelText = "Workers' Compensation Class Description"
        Me.txtWorkersCompDescription.Location = New System.Drawing.Point(21, 45)
        Me.txtWorkersCompDescription.MaxLength = 40
        Me.txtWorkersCompDescription.Name = "txtWorkersCompDescription"
        Me.txtWorkersCompDescription.PrimaryKeyValue = CType(ResourceManager.GetObject("txtWorkersCompDescription.PrimaryKeyValue"), Object)
        Me.txtWorkersCompDescription.Required = True
        Me.txtWorkersCompDescription.SasForm = Me
        Me.txtWorkersCompDescription.SearchImage = SasControls.SearchImages.PageText
        Me.txtWorkersCompDescription.Size = New System.Drawing.Size(499, 22)
        Me.txtWorkersCompDescription.SuDataControl = Me.dcMainDataControl
        Me.txtWorkersCompDescription.TabIndex = 1
        Me.txtWorkersCompDescription.TextBoxLocation = New System.Drawing.Point(210, 0)
        '
        'txtWorkersCompID
        '
        Me.txtWorkersCompID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtWorkersCompID.DataFieldName = NortaNix.SU.Fields.WorkersCompClassID
        Me.txtWorkersCompID.DataTableName = NortaNix.SU.Tables.WorkersCompensation
        Me.txtWorkersCompID.EditType = SasControls.EditTypes.Line
        Me.txtWorkersCompID.IDColumn = True
        Me.txtWorkersCompID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkersCompID.LabelText = "Workers' Compensation Class ID"
        Me.txtWorkersCompID.Location = New System.Drawing.Point(21, 21)
        Me.txtWorkersCompID.MaxLength = 10
        Me.txtWorkersCompID.Name = "txtWorkersCompID"
        Me.txtWorkersCompID.PrimaryKeyValue = CType(ResourceManager.GetObject("txtWorkersCompID.PrimaryKeyValue"), Object)
        Me.txtWorkersCompID.SasForm = Me
        Me.txtWorkersCompID.SearchImage = SasControls.SearchImages.Glasses
        Me.txtWorkersCompID.SearchPerform = False
        Me.txtWorkersCompID.Size = New System.Drawing.Size(392, 24)
        Me.txtWorkersCompID.SuDataControl = Me.dcMainDataControl
        Me.txtWorkersCompID.TabIndex = 0
        Me.txtWorkersCompID.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtWorkersCompID.txtEntryValue = CType(ResourceManager.GetObject("txtWorkersCompID.txtEntryValue"), Object)
        '
        'frmPrWorkersComp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = Payroll1
        Me.ClientSize = New System.Drawing.Size(524, 197)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.WorkersCompClassDescription
        Me.IdFieldName = NortaNix.SU.Fields.WorkersCompClassID
        Me.KeyFieldName = NortaNix.SU.Fields.WorkersCompClassKey
        Me.Name = "frmPrWorkersComp"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.PrWorkersCompensation_ComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PrWorkersCompensation_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.PrWorkersCompensation_Select
        Me.SearchCaption = "Workers' Compensation Class Search"
        Me.Text = "Workers' Compensation Classes"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
