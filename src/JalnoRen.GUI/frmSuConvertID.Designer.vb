<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuConvertID
    Inherits JalnoRen.GUI.frmSuMaint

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuConvertID))
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.grpChange = New System.Windows.Forms.GroupBox()
        Me.chkEmployerHistory = New JalnoRen.SasControls.SuCheckBox()
        Me.chkReceivedFrom = New JalnoRen.SasControls.SuCheckBox()
        Me.chkShipTo = New JalnoRen.SasControls.SuCheckBox()
        Me.chkPayees = New JalnoRen.SasControls.SuCheckBox()
        Me.chkEmployees = New JalnoRen.SasControls.SuCheckBox()
        Me.chkVendors = New JalnoRen.SasControls.SuCheckBox()
        Me.txtLast = New JalnoRen.SasControls.SUEntry()
        Me.txtFirst = New JalnoRen.SasControls.SUEntry()
        Me.txtLegal = New JalnoRen.SasControls.SUEntry()
        Me.grpLetters = New System.Windows.Forms.GroupBox()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.epChangeWhat = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpChange.SuspendLayout()
        CType(Me.chkEmployerHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkReceivedFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShipTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPayees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLetters.SuspendLayout()
        Me.panInner.SuspendLayout()
        CType(Me.epChangeWhat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpChange
        '
        Me.grpChange.Controls.Add(Me.chkEmployerHistory)
        Me.grpChange.Controls.Add(Me.chkReceivedFrom)
        Me.grpChange.Controls.Add(Me.chkShipTo)
        Me.grpChange.Controls.Add(Me.chkPayees)
        Me.grpChange.Controls.Add(Me.chkEmployees)
        Me.grpChange.Controls.Add(Me.chkVendors)
        Me.grpChange.Location = New System.Drawing.Point(26, 21)
        Me.grpChange.Name = "grpChange"
        Me.grpChange.Size = New System.Drawing.Size(200, 148)
        Me.grpChange.TabIndex = 0
        Me.grpChange.TabStop = False
        Me.grpChange.Text = "Change"
        '
        'chkEmployerHistory
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkEmployerHistory.Appearance = Appearance4
        Me.chkEmployerHistory.Location = New System.Drawing.Point(21, 39)
        Me.chkEmployerHistory.Name = "chkEmployerHistory"
        Me.chkEmployerHistory.Size = New System.Drawing.Size(139, 20)
        Me.chkEmployerHistory.TabIndex = 1
        Me.chkEmployerHistory.Text = "Employer History"
        Me.chkEmployerHistory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkReceivedFrom
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkReceivedFrom.Appearance = Appearance3
        Me.chkReceivedFrom.Location = New System.Drawing.Point(21, 79)
        Me.chkReceivedFrom.Name = "chkReceivedFrom"
        Me.chkReceivedFrom.Size = New System.Drawing.Size(139, 20)
        Me.chkReceivedFrom.TabIndex = 3
        Me.chkReceivedFrom.Text = "Received Froms"
        Me.chkReceivedFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkShipTo
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkShipTo.Appearance = Appearance5
        Me.chkShipTo.Location = New System.Drawing.Point(21, 99)
        Me.chkShipTo.Name = "chkShipTo"
        Me.chkShipTo.Size = New System.Drawing.Size(139, 20)
        Me.chkShipTo.TabIndex = 4
        Me.chkShipTo.Text = "Ship To Addresses"
        Me.chkShipTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPayees
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkPayees.Appearance = Appearance6
        Me.chkPayees.Location = New System.Drawing.Point(21, 59)
        Me.chkPayees.Name = "chkPayees"
        Me.chkPayees.Size = New System.Drawing.Size(139, 20)
        Me.chkPayees.TabIndex = 2
        Me.chkPayees.Text = "Payees"
        Me.chkPayees.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEmployees
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkEmployees.Appearance = Appearance2
        Me.chkEmployees.Location = New System.Drawing.Point(21, 19)
        Me.chkEmployees.Name = "chkEmployees"
        Me.chkEmployees.Size = New System.Drawing.Size(139, 20)
        Me.chkEmployees.TabIndex = 0
        Me.chkEmployees.Text = "Employees"
        Me.chkEmployees.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkVendors
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkVendors.Appearance = Appearance1
        Me.chkVendors.Location = New System.Drawing.Point(21, 119)
        Me.chkVendors.Name = "chkVendors"
        Me.chkVendors.Size = New System.Drawing.Size(139, 20)
        Me.chkVendors.TabIndex = 5
        Me.chkVendors.Text = "Vendors"
        Me.chkVendors.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLast
        '
        Me.txtLast.AllowComma = False
        Me.txtLast.AllowDecimals = False
        Me.txtLast.AllowNegatives = False
        Me.txtLast.AllowZeros = False
        Me.txtLast.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtLast.Incrementable = True
        Me.txtLast.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLast.LabelText = "Last Name"
        Me.txtLast.Location = New System.Drawing.Point(14, 22)
        Me.txtLast.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLast.MaxLength = 2
        Me.txtLast.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLast.Name = "txtLast"
        Me.txtLast.Required = True
        Me.txtLast.SasForm = Me
        Me.txtLast.SearchImage = JalnoRen.SasControls.SearchImages.Reports
        Me.txtLast.Size = New System.Drawing.Size(164, 22)
        Me.txtLast.TabIndex = 0
        Me.txtLast.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtLast.TextBoxText = "5"
        '
        'txtFirst
        '
        Me.txtFirst.AllowComma = False
        Me.txtFirst.AllowDecimals = False
        Me.txtFirst.AllowNegatives = False
        Me.txtFirst.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtFirst.Incrementable = True
        Me.txtFirst.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFirst.LabelText = "First Name"
        Me.txtFirst.Location = New System.Drawing.Point(14, 44)
        Me.txtFirst.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtFirst.MaxLength = 2
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.SasForm = Me
        Me.txtFirst.SearchImage = JalnoRen.SasControls.SearchImages.Reports
        Me.txtFirst.Size = New System.Drawing.Size(164, 22)
        Me.txtFirst.TabIndex = 1
        Me.txtFirst.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFirst.TextBoxText = "4"
        '
        'txtLegal
        '
        Me.txtLegal.AllowComma = False
        Me.txtLegal.AllowDecimals = False
        Me.txtLegal.AllowNegatives = False
        Me.txtLegal.AllowZeros = False
        Me.txtLegal.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtLegal.Incrementable = True
        Me.txtLegal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLegal.LabelText = "Legal Business Name"
        Me.txtLegal.Location = New System.Drawing.Point(14, 95)
        Me.txtLegal.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLegal.MaxLength = 2
        Me.txtLegal.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLegal.Name = "txtLegal"
        Me.txtLegal.Required = True
        Me.txtLegal.SasForm = Me
        Me.txtLegal.SearchImage = JalnoRen.SasControls.SearchImages.Reports
        Me.txtLegal.Size = New System.Drawing.Size(164, 22)
        Me.txtLegal.TabIndex = 2
        Me.txtLegal.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtLegal.TextBoxText = "10"
        '
        'grpLetters
        '
        Me.grpLetters.Controls.Add(Me.lblLine)
        Me.grpLetters.Controls.Add(Me.txtLast)
        Me.grpLetters.Controls.Add(Me.txtLegal)
        Me.grpLetters.Controls.Add(Me.txtFirst)
        Me.grpLetters.Location = New System.Drawing.Point(250, 21)
        Me.grpLetters.Name = "grpLetters"
        Me.grpLetters.Size = New System.Drawing.Size(200, 134)
        Me.grpLetters.TabIndex = 1
        Me.grpLetters.TabStop = False
        Me.grpLetters.Text = "Letters from"
        '
        'lblLine
        '
        Me.lblLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLine.Location = New System.Drawing.Point(7, 79)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(187, 1)
        Me.lblLine.TabIndex = 22
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(487, 184)
        Me.panInner.Controls.Add(Me.grpChange)
        Me.panInner.Controls.Add(Me.grpLetters)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(487, 213)
        Me.panInner.TabIndex = 0
        '
        'epChangeWhat
        '
        Me.epChangeWhat.ContainerControl = Me
        Me.epChangeWhat.Icon = CType(resources.GetObject("epChangeWhat.Icon"), System.Drawing.Icon)
        '
        'frmSuConvertID
        '
        Me.ClientSize = New System.Drawing.Size(487, 283)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmSuConvertID"
        Me.ShowRepeatBar = False
        Me.Text = "Convert IDs to Alpha"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.grpChange.ResumeLayout(False)
        CType(Me.chkEmployerHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkReceivedFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShipTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPayees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVendors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLetters.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        CType(Me.epChangeWhat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpChange As System.Windows.Forms.GroupBox
    Friend WithEvents chkVendors As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkReceivedFrom As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkShipTo As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPayees As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkEmployees As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtLast As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFirst As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLegal As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpLetters As System.Windows.Forms.GroupBox
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents epChangeWhat As System.Windows.Forms.ErrorProvider
    Friend WithEvents chkEmployerHistory As JalnoRen.SasControls.SuCheckBox

End Class
