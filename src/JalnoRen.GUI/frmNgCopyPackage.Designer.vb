<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.CLSCompliant(False)> Partial Class frmNgCopyPackage
    Inherits JalnoRen.GUI.frmNgMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgCopyPackage))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grpNewPackage = New System.Windows.Forms.GroupBox
        Me.chkIncrementStep = New JalnoRen.SasControls.SuCheckBox
        Me.txtNegotiationYearEnd = New JalnoRen.SasControls.SUEntry
        Me.txtPackageID = New JalnoRen.SasControls.SUEntry
        Me.txtPackageDescription = New JalnoRen.SasControls.SUEntry
        Me.txtPackageToCopy = New JalnoRen.SasControls.SuComboEntry
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpNewPackage.SuspendLayout()
        CType(Me.chkIncrementStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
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
        '
        'grpNewPackage
        '
        Me.grpNewPackage.Controls.Add(Me.chkIncrementStep)
        Me.grpNewPackage.Controls.Add(Me.txtNegotiationYearEnd)
        Me.grpNewPackage.Controls.Add(Me.txtPackageID)
        Me.grpNewPackage.Controls.Add(Me.txtPackageDescription)
        Me.grpNewPackage.Location = New System.Drawing.Point(12, 51)
        Me.grpNewPackage.Name = "grpNewPackage"
        Me.grpNewPackage.Size = New System.Drawing.Size(469, 110)
        Me.grpNewPackage.TabIndex = 1
        Me.grpNewPackage.TabStop = False
        Me.grpNewPackage.Text = "New Package"
        '
        'chkIncrementStep
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkIncrementStep.Appearance = Appearance3
        Me.chkIncrementStep.Editable = False
        Me.chkIncrementStep.Location = New System.Drawing.Point(7, 84)
        Me.chkIncrementStep.Name = "chkIncrementStep"
        Me.chkIncrementStep.Size = New System.Drawing.Size(133, 20)
        Me.chkIncrementStep.TabIndex = 3
        Me.chkIncrementStep.Text = "Increment Step"
        '
        'txtNegotiationYearEnd
        '
        Me.txtNegotiationYearEnd.AllowComma = False
        Me.txtNegotiationYearEnd.AllowDecimals = False
        Me.txtNegotiationYearEnd.AllowNegatives = False
        Me.txtNegotiationYearEnd.AllowZeros = False
        Me.txtNegotiationYearEnd.CompositeKey = True
        Me.txtNegotiationYearEnd.DataFieldName = NortaNix.SU.Fields.NG_PackageTemplate_NegotiationYearEnd
        Me.txtNegotiationYearEnd.DataTableName = NortaNix.SU.Tables.NG_PackageTemplate
        Me.txtNegotiationYearEnd.EditType = JalnoRen.SasControls.EditTypes.AnyValue
        Me.txtNegotiationYearEnd.IDColumn = True
        Me.txtNegotiationYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNegotiationYearEnd.LabelText = "Negotiation Year End"
        Me.txtNegotiationYearEnd.Location = New System.Drawing.Point(6, 63)
        Me.txtNegotiationYearEnd.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtNegotiationYearEnd.MaxLength = 4
        Me.txtNegotiationYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtNegotiationYearEnd.Name = "txtNegotiationYearEnd"
        Me.txtNegotiationYearEnd.Required = True
        Me.txtNegotiationYearEnd.SasForm = Me
        Me.txtNegotiationYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.AddNew
        Me.txtNegotiationYearEnd.Size = New System.Drawing.Size(188, 22)
        Me.txtNegotiationYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtNegotiationYearEnd.TabIndex = 2
        Me.txtNegotiationYearEnd.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPackageID
        '
        Me.txtPackageID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPackageID.DataFieldName = NortaNix.SU.Fields.PackageID
        Me.txtPackageID.DataTableName = NortaNix.SU.Tables.NG_PackageTemplate
        Me.txtPackageID.EditType = JalnoRen.SasControls.EditTypes.DataFromList
        Me.txtPackageID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageID.LabelText = "Package ID"
        Me.txtPackageID.Location = New System.Drawing.Point(6, 19)
        Me.txtPackageID.MaxLength = 10
        Me.txtPackageID.Name = "txtPackageID"
        Me.txtPackageID.RequiresAdditionalValidation = True
        Me.txtPackageID.SasForm = Me
        Me.txtPackageID.SearchImage = JalnoRen.SasControls.SearchImages.AddNew
        Me.txtPackageID.Size = New System.Drawing.Size(262, 22)
        Me.txtPackageID.SuDataControl = Me.dcMainDataControl
        Me.txtPackageID.TabIndex = 0
        Me.txtPackageID.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPackageDescription
        '
        Me.txtPackageDescription.DataFieldName = NortaNix.SU.Fields.PackageDescription
        Me.txtPackageDescription.DataTableName = NortaNix.SU.Tables.NG_PackageTemplate
        Me.txtPackageDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageDescription.LabelText = "Package Description"
        Me.txtPackageDescription.Location = New System.Drawing.Point(6, 41)
        Me.txtPackageDescription.MaxLength = 40
        Me.txtPackageDescription.Name = "txtPackageDescription"
        Me.txtPackageDescription.Required = True
        Me.txtPackageDescription.SasForm = Me
        Me.txtPackageDescription.SearchImage = JalnoRen.SasControls.SearchImages.AddNew
        Me.txtPackageDescription.Size = New System.Drawing.Size(447, 22)
        Me.txtPackageDescription.SuDataControl = Me.dcMainDataControl
        Me.txtPackageDescription.TabIndex = 1
        Me.txtPackageDescription.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPackageToCopy
        '
        Me.txtPackageToCopy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPackageToCopy.DataFieldName = NortaNix.SU.Fields.PackageID_ToBeCopied
        Me.txtPackageToCopy.DataTableName = NortaNix.SU.Tables.NG_PackageTemplate
        Me.txtPackageToCopy.EditType = JalnoRen.SasControls.EditTypes.DataFromList
        Me.txtPackageToCopy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageToCopy.LabelText = "Package ID to Copy"
        Me.txtPackageToCopy.Location = New System.Drawing.Point(18, 21)
        Me.txtPackageToCopy.MaxLength = 10
        Me.txtPackageToCopy.Name = "txtPackageToCopy"
        Me.txtPackageToCopy.SasForm = Me
        Me.txtPackageToCopy.Size = New System.Drawing.Size(282, 24)
        Me.txtPackageToCopy.SuDataControl = Me.dcMainDataControl
        Me.txtPackageToCopy.TabIndex = 0
        Me.txtPackageToCopy.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtPackageToCopy.txtEntryValue = CType(resources.GetObject("txtPackageToCopy.txtEntryValue"), Object)
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grpNewPackage)
        Me.panInner.Controls.Add(Me.txtPackageToCopy)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(526, 177)
        Me.panInner.TabIndex = 0
        '
        'frmNgCopyPackage
        '
        Me.ClientSize = New System.Drawing.Size(526, 247)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmNgCopyPackage"
        Me.ShowRepeatBar = False
        Me.Text = "Copy Package"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.grpNewPackage.ResumeLayout(False)
        CType(Me.chkIncrementStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpNewPackage As System.Windows.Forms.GroupBox
    Friend WithEvents txtNegotiationYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPackageToCopy As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPackageDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPackageID As JalnoRen.SasControls.SUEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkIncrementStep As JalnoRen.SasControls.SuCheckBox
End Class
