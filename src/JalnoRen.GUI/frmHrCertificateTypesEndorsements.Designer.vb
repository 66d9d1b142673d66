<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmHrCertificateTypesEndorsements
    Inherits frmHrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrCertificateTypesEndorsements))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.panCertificateTypes = New System.Windows.Forms.Panel()
        Me.chkLifetime = New JalnoRen.SasControls.SuCheckBox()
        Me.chkRenewable = New JalnoRen.SasControls.SuCheckBox()
        Me.txtEffectiveDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtExpirationDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtCertificateTypeKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtGradeLevelKey = New JalnoRen.SasControls.SuComboEntry()
        Me.grdCertificateTypesEndorsements = New JalnoRen.SasControls.SuGrid()
        Me.panInner.SuspendLayout()
        Me.panCertificateTypes.SuspendLayout()
        CType(Me.chkLifetime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRenewable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCertificateTypesEndorsements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BatchKeyName = NortaNix.SU.Fields.CertificateTypesEndorsementKey
        Me.dcMainDataControl.PrimaryKeyName = NortaNix.SU.Fields.CertificateKey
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
        Me.imgList.Images.SetKeyName(8, "Edit")
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.panCertificateTypes)
        Me.panInner.Controls.Add(Me.grdCertificateTypesEndorsements)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(748, 451)
        Me.panInner.TabIndex = 20
        '
        'panCertificateTypes
        '
        Me.panCertificateTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panCertificateTypes.Controls.Add(Me.chkLifetime)
        Me.panCertificateTypes.Controls.Add(Me.chkRenewable)
        Me.panCertificateTypes.Controls.Add(Me.txtEffectiveDate)
        Me.panCertificateTypes.Controls.Add(Me.txtExpirationDate)
        Me.panCertificateTypes.Controls.Add(Me.txtCertificateTypeKey)
        Me.panCertificateTypes.Controls.Add(Me.txtGradeLevelKey)
        Me.panCertificateTypes.Location = New System.Drawing.Point(3, 3)
        Me.panCertificateTypes.Name = "panCertificateTypes"
        Me.panCertificateTypes.Size = New System.Drawing.Size(742, 157)
        Me.panCertificateTypes.TabIndex = 6
        '
        'chkLifetime
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkLifetime.Appearance = Appearance1
        Me.chkLifetime.DataFieldName = NortaNix.SU.Fields.Lifetime
        Me.chkLifetime.DataTableName = NortaNix.SU.Tables.CertificateTypesEndorsements
        Me.chkLifetime.FieldSequence = CType(5, Short)
        Me.chkLifetime.Location = New System.Drawing.Point(9, 131)
        Me.chkLifetime.Name = "chkLifetime"
        Me.chkLifetime.Size = New System.Drawing.Size(129, 20)
        Me.chkLifetime.SuDataControl = Me.dcMainDataControl
        Me.chkLifetime.TabIndex = 5
        Me.chkLifetime.Text = "Lifetime"
        '
        'chkRenewable
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkRenewable.Appearance = Appearance2
        Me.chkRenewable.DataFieldName = NortaNix.SU.Fields.Renewable
        Me.chkRenewable.DataTableName = NortaNix.SU.Tables.CertificateTypesEndorsements
        Me.chkRenewable.FieldSequence = CType(5, Short)
        Me.chkRenewable.Location = New System.Drawing.Point(9, 111)
        Me.chkRenewable.Name = "chkRenewable"
        Me.chkRenewable.Size = New System.Drawing.Size(129, 20)
        Me.chkRenewable.SuDataControl = Me.dcMainDataControl
        Me.chkRenewable.TabIndex = 4
        Me.chkRenewable.Text = "Renewable"
        '
        'txtEffectiveDate
        '
        Me.txtEffectiveDate.DataFieldName = NortaNix.SU.Fields.EffectiveDate
        Me.txtEffectiveDate.DataTableName = NortaNix.SU.Tables.CertificateTypesEndorsements
        Me.txtEffectiveDate.FieldSequence = CType(3, Short)
        Me.txtEffectiveDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEffectiveDate.LabelText = "Effective Date"
        Me.txtEffectiveDate.Location = New System.Drawing.Point(9, 65)
        Me.txtEffectiveDate.Name = "txtEffectiveDate"
        Me.txtEffectiveDate.SasForm = Me
        Me.txtEffectiveDate.Size = New System.Drawing.Size(228, 23)
        Me.txtEffectiveDate.SuDataControl = Me.dcMainDataControl
        Me.txtEffectiveDate.TabIndex = 2
        Me.txtEffectiveDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtExpirationDate
        '
        Me.txtExpirationDate.DataFieldName = NortaNix.SU.Fields.ExpirationDate
        Me.txtExpirationDate.DataTableName = NortaNix.SU.Tables.CertificateTypesEndorsements
        Me.txtExpirationDate.FieldSequence = CType(4, Short)
        Me.txtExpirationDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExpirationDate.LabelText = "Expiration Date"
        Me.txtExpirationDate.Location = New System.Drawing.Point(9, 88)
        Me.txtExpirationDate.MaxDate = New Date(2199, 12, 31, 0, 0, 0, 0)
        Me.txtExpirationDate.Name = "txtExpirationDate"
        Me.txtExpirationDate.SasForm = Me
        Me.txtExpirationDate.Size = New System.Drawing.Size(228, 23)
        Me.txtExpirationDate.SuDataControl = Me.dcMainDataControl
        Me.txtExpirationDate.TabIndex = 3
        Me.txtExpirationDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCertificateTypeKey
        '
        Me.txtCertificateTypeKey.AllowInvalidID = False
        Me.txtCertificateTypeKey.AllowNulls = False
        Me.txtCertificateTypeKey.DataFieldName = NortaNix.SU.Fields.CertificateTypeKey
        Me.txtCertificateTypeKey.DataTableName = NortaNix.SU.Tables.CertificateTypesEndorsements
        Me.txtCertificateTypeKey.EditType = JalnoRen.SasControls.EditTypes.ExternalIDExisting
        Me.txtCertificateTypeKey.FieldSequence = CType(1, Short)
        Me.txtCertificateTypeKey.IDColumn = True
        Me.txtCertificateTypeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCertificateTypeKey.LabelText = "Certificate Type ID"
        Me.txtCertificateTypeKey.Location = New System.Drawing.Point(9, 17)
        Me.txtCertificateTypeKey.MaxLength = 10
        Me.txtCertificateTypeKey.Name = "txtCertificateTypeKey"
        Me.txtCertificateTypeKey.Required = True
        Me.txtCertificateTypeKey.RequiresAdditionalValidation = True
        Me.txtCertificateTypeKey.SasForm = Me
        Me.txtCertificateTypeKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCertificateTypeKey.SuDataControl = Me.dcMainDataControl
        Me.txtCertificateTypeKey.TabIndex = 0
        Me.txtCertificateTypeKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCertificateTypeKey.txtEntryValue = CType(resources.GetObject("txtCertificateTypeKey.txtEntryValue"), Object)
        '
        'txtGradeLevelKey
        '
        Me.txtGradeLevelKey.DataFieldName = NortaNix.SU.Fields.GradeLevelKey
        Me.txtGradeLevelKey.DataTableName = NortaNix.SU.Tables.CertificateTypesEndorsements
        Me.txtGradeLevelKey.EditType = JalnoRen.SasControls.EditTypes.ExternalIDExisting
        Me.txtGradeLevelKey.FieldSequence = CType(2, Short)
        Me.txtGradeLevelKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGradeLevelKey.LabelText = "Grade Level ID"
        Me.txtGradeLevelKey.Location = New System.Drawing.Point(9, 41)
        Me.txtGradeLevelKey.MaxLength = 10
        Me.txtGradeLevelKey.Name = "txtGradeLevelKey"
        Me.txtGradeLevelKey.SasForm = Me
        Me.txtGradeLevelKey.Size = New System.Drawing.Size(277, 24)
        Me.txtGradeLevelKey.SuDataControl = Me.dcMainDataControl
        Me.txtGradeLevelKey.TabIndex = 1
        Me.txtGradeLevelKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtGradeLevelKey.txtEntryValue = CType(resources.GetObject("txtGradeLevelKey.txtEntryValue"), Object)
        '
        'grdCertificateTypesEndorsements
        '
        Me.grdCertificateTypesEndorsements.AddBlankLine = True
        Me.grdCertificateTypesEndorsements.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EndorsementsForSpecificCertificateType
        Me.grdCertificateTypesEndorsements.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCertificateTypesEndorsements.DataTableName = NortaNix.SU.Tables.Endorsements
        Me.grdCertificateTypesEndorsements.DataView = Nothing
        Me.grdCertificateTypesEndorsements.DeleteButton = True
        Me.grdCertificateTypesEndorsements.ImageList = Me.imgList
        Me.grdCertificateTypesEndorsements.Location = New System.Drawing.Point(3, 166)
        Me.grdCertificateTypesEndorsements.Name = "grdCertificateTypesEndorsements"
        Me.grdCertificateTypesEndorsements.NonDuplicableFieldName = NortaNix.SU.Fields.EndorsementKey
        Me.grdCertificateTypesEndorsements.OverrideHelpTopic = "CSH-HR_Employee_Certificate_Endorsements_Endorsements_List.htm"
        Me.grdCertificateTypesEndorsements.PrimaryKeyFieldName = NortaNix.SU.Fields.CertificateTypesEndorsementKey
        Me.grdCertificateTypesEndorsements.Size = New System.Drawing.Size(742, 279)
        Me.grdCertificateTypesEndorsements.SuDataControl = Me.dcMainDataControl
        Me.grdCertificateTypesEndorsements.TabIndex = 5
        '
        'frmHrCertificateTypesEndorsements
        '
        Me.ClientSize = New System.Drawing.Size(748, 543)
        Me.CloseIfModal = False
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.CertificateTypeID
        Me.KeyFieldName = NortaNix.SU.Fields.CertificateKey
        Me.Name = "frmHrCertificateTypesEndorsements"
        Me.OverrideHelpTopic = "Employees_HR.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.EmployeeCertifications
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.EmployeeCertificationsLine
        Me.SearchCaption = "Employee Certificate Endorsements Search"
        Me.Text = "Employee Certificate Endorsements"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.panCertificateTypes.ResumeLayout(False)
        CType(Me.chkLifetime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRenewable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCertificateTypesEndorsements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtEffectiveDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtExpirationDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtCertificateTypeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtGradeLevelKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkRenewable As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdCertificateTypesEndorsements As JalnoRen.SasControls.SuGrid
    Friend WithEvents panCertificateTypes As System.Windows.Forms.Panel
    Friend WithEvents chkLifetime As JalnoRen.SasControls.SuCheckBox
End Class
