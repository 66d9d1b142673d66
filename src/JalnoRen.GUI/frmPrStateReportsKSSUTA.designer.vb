<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsKSSUTA
    Inherits JalnoRen.GUI.frmPrStateReports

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsKSSUTA))
        Me.txtContactPhoneNumber = New JalnoRen.SasControls.SUEntry
        Me.txtEmployerAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtContact = New JalnoRen.SasControls.SUEntry
        Me.txtEndingQuarter = New JalnoRen.SasControls.SuComboEntry
        Me.txtDeliveryAddress = New JalnoRen.SasControls.SUEntry
        Me.txtCity = New JalnoRen.SasControls.SUEntry
        Me.txtState = New JalnoRen.SasControls.SUEntry
        Me.txtZipCode = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneExtension = New JalnoRen.SasControls.SUEntry
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDeducts
        '
        Me.grdDeducts.DisplayLayout.ForceSerialization = True
        '
        'grdHoursWorked
        '
        Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.txtPhoneExtension)
        Me.panInner.Controls.Add(Me.txtZipCode)
        Me.panInner.Controls.Add(Me.txtState)
        Me.panInner.Controls.Add(Me.txtCity)
        Me.panInner.Controls.Add(Me.txtDeliveryAddress)
        Me.panInner.Controls.Add(Me.txtEndingQuarter)
        Me.panInner.Controls.Add(Me.txtEmployerAccountNumber)
        Me.panInner.Controls.Add(Me.txtContact)
        Me.panInner.Controls.Add(Me.txtContactPhoneNumber)
        '
        'grd12thPayrolls
        '
        Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
        '
        'tcReport
        '
        Me.tcReport.TabPageMargins.ForceSerialization = True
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'txtContactPhoneNumber
        '
        Me.txtContactPhoneNumber.DataFieldName = NortaNix.SU.Fields.ContactPhoneNumber
        Me.txtContactPhoneNumber.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtContactPhoneNumber.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtContactPhoneNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactPhoneNumber.LabelText = "Contact Phone Number"
        Me.txtContactPhoneNumber.Location = New System.Drawing.Point(23, 95)
        Me.txtContactPhoneNumber.MaxLength = 15
        Me.txtContactPhoneNumber.Name = "txtContactPhoneNumber"
        Me.txtContactPhoneNumber.Required = True
        Me.txtContactPhoneNumber.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtContactPhoneNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtContactPhoneNumber.Size = New System.Drawing.Size(265, 22)
        Me.txtContactPhoneNumber.SuDataControl = Me.dcMainDataControl
        Me.txtContactPhoneNumber.TabIndex = 3
        Me.txtContactPhoneNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtEmployerAccountNumber
        '
        Me.txtEmployerAccountNumber.DataFieldName = NortaNix.SU.Fields.StateEmployerAccountNumber
        Me.txtEmployerAccountNumber.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtEmployerAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerAccountNumber.LabelText = "State Employer Account Number "
        Me.txtEmployerAccountNumber.Location = New System.Drawing.Point(23, 47)
        Me.txtEmployerAccountNumber.MaxLength = 6
        Me.txtEmployerAccountNumber.Name = "txtEmployerAccountNumber"
        Me.txtEmployerAccountNumber.Required = True
        Me.txtEmployerAccountNumber.RequiresAdditionalValidation = True
        Me.txtEmployerAccountNumber.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtEmployerAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtEmployerAccountNumber.Size = New System.Drawing.Size(219, 26)
        Me.txtEmployerAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtEmployerAccountNumber.TabIndex = 1
        Me.txtEmployerAccountNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmployerAccountNumber.ValidationMask = "0123456789"
        '
        'txtContact
        '
        Me.txtContact.DataFieldName = NortaNix.SU.Fields.Contact
        Me.txtContact.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtContact.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContact.LabelText = "Contact"
        Me.txtContact.Location = New System.Drawing.Point(23, 73)
        Me.txtContact.MaxLength = 27
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Required = True
        Me.txtContact.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtContact.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtContact.Size = New System.Drawing.Size(375, 22)
        Me.txtContact.SuDataControl = Me.dcMainDataControl
        Me.txtContact.TabIndex = 2
        Me.txtContact.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtEndingQuarter
        '
        Me.txtEndingQuarter.DataFieldName = NortaNix.SU.Fields.EndingQuarter
        Me.txtEndingQuarter.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtEndingQuarter.EditType = JalnoRen.SasControls.EditTypes.Date
        Me.txtEndingQuarter.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingQuarter.LabelText = "Ending Quarter"
        Me.txtEndingQuarter.Location = New System.Drawing.Point(23, 23)
        Me.txtEndingQuarter.MaxLength = 10
        Me.txtEndingQuarter.Name = "txtEndingQuarter"
        Me.txtEndingQuarter.Required = True
        Me.txtEndingQuarter.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtEndingQuarter.Size = New System.Drawing.Size(250, 24)
        Me.txtEndingQuarter.SuDataControl = Me.dcMainDataControl
        Me.txtEndingQuarter.TabIndex = 0
        Me.txtEndingQuarter.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingQuarter.txtEntryValue = CType(resources.GetObject("txtEndingQuarter.txtEntryValue"), Object)
        '
        'txtDeliveryAddress
        '
        Me.txtDeliveryAddress.DataFieldName = NortaNix.SU.Fields.DeliveryAddress
        Me.txtDeliveryAddress.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtDeliveryAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeliveryAddress.LabelText = "Delivery Address"
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(23, 139)
        Me.txtDeliveryAddress.MaxLength = 22
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.Required = True
        Me.txtDeliveryAddress.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtDeliveryAddress.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(338, 22)
        Me.txtDeliveryAddress.SuDataControl = Me.dcMainDataControl
        Me.txtDeliveryAddress.TabIndex = 5
        Me.txtDeliveryAddress.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtCity
        '
        Me.txtCity.DataFieldName = NortaNix.SU.Fields.City
        Me.txtCity.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.LabelText = "City"
        Me.txtCity.Location = New System.Drawing.Point(23, 161)
        Me.txtCity.MaxLength = 22
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Required = True
        Me.txtCity.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtCity.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtCity.Size = New System.Drawing.Size(338, 22)
        Me.txtCity.SuDataControl = Me.dcMainDataControl
        Me.txtCity.TabIndex = 6
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtState
        '
        Me.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtState.DataFieldName = NortaNix.SU.Fields.State
        Me.txtState.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtState.LabelText = "State"
        Me.txtState.Location = New System.Drawing.Point(23, 183)
        Me.txtState.MaxLength = 2
        Me.txtState.Name = "txtState"
        Me.txtState.Required = True
        Me.txtState.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtState.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtState.Size = New System.Drawing.Size(195, 22)
        Me.txtState.SuDataControl = Me.dcMainDataControl
        Me.txtState.TabIndex = 7
        Me.txtState.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtZipCode
        '
        Me.txtZipCode.DataFieldName = NortaNix.SU.Fields.ZipCode
        Me.txtZipCode.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtZipCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtZipCode.LabelText = "Zip Code"
        Me.txtZipCode.Location = New System.Drawing.Point(23, 205)
        Me.txtZipCode.MaxLength = 10
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Required = True
        Me.txtZipCode.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtZipCode.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtZipCode.Size = New System.Drawing.Size(250, 22)
        Me.txtZipCode.SuDataControl = Me.dcMainDataControl
        Me.txtZipCode.TabIndex = 8
        Me.txtZipCode.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtZipCode.ValidationMask = "1234567890-"
        '
        'txtPhoneExtension
        '
        Me.txtPhoneExtension.DataFieldName = NortaNix.SU.Fields.ContactPhoneExtension
        Me.txtPhoneExtension.DataTableName = NortaNix.SU.Tables.Modules_609
        Me.txtPhoneExtension.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneExtension.LabelText = "Contact Phone Extension"
        Me.txtPhoneExtension.Location = New System.Drawing.Point(23, 117)
        Me.txtPhoneExtension.MaxLength = 5
        Me.txtPhoneExtension.Name = "txtPhoneExtension"
        Me.txtPhoneExtension.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtPhoneExtension.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtPhoneExtension.Size = New System.Drawing.Size(208, 22)
        Me.txtPhoneExtension.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneExtension.TabIndex = 4
        Me.txtPhoneExtension.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPhoneExtension.ValidationMask = "0123456789"
        '
        'frmPrStateReportsKSSUTA
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPrStateReportsKSSUTA"
        Me.Text = "Kansas Unemployment Report"
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDeliveryAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEndingQuarter As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmployerAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtContact As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtContactPhoneNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtZipCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtState As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneExtension As JalnoRen.SasControls.SUEntry
End Class
