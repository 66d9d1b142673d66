<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlDirectDepositBanks
    Inherits frmGLMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBankID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtABARoutingNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBankDescription As JalnoRen.SasControls.SUEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlDirectDepositBanks))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtPayeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtABARoutingNumber = New JalnoRen.SasControls.SUEntry
        Me.txtBankDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBankID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(488, 109)
        Me.panInner.Controls.Add(Me.txtPayeeKey)
        Me.panInner.Controls.Add(Me.txtABARoutingNumber)
        Me.panInner.Controls.Add(Me.txtBankDescription)
        Me.panInner.Controls.Add(Me.txtBankID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(504, 157)
        Me.panInner.TabIndex = 0
        '
        'txtPayeeKey
        '
        Me.txtPayeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayeeKey.DataFieldName = NortaNix.SU.Fields.Pay_Payee_Key
        Me.txtPayeeKey.DataTableName = NortaNix.SU.Tables.Direct_Deposit_Bank
        Me.txtPayeeKey.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtPayeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayeeKey.LabelText = "Direct Deposit Payee ID"
        Me.txtPayeeKey.Location = New System.Drawing.Point(20, 88)
        Me.txtPayeeKey.MaxLength = 10
        Me.txtPayeeKey.Name = "txtPayeeKey"
        Me.txtPayeeKey.SasForm = Me
        Me.txtPayeeKey.Size = New System.Drawing.Size(332, 24)
        Me.txtPayeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayeeKey.TabIndex = 3
        Me.txtPayeeKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayeeKey.txtEntryValue = CType(resources.GetObject("txtPayeeKey.txtEntryValue"), Object)
        '
        'txtABARoutingNumber
        '
        Me.txtABARoutingNumber.DataFieldName = NortaNix.SU.Fields.ABA_Routing_Number
        Me.txtABARoutingNumber.DataTableName = NortaNix.SU.Tables.Direct_Deposit_Bank
        Me.txtABARoutingNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtABARoutingNumber.LabelText = "ABA Routing Number"
        Me.txtABARoutingNumber.Location = New System.Drawing.Point(20, 66)
        Me.txtABARoutingNumber.MaxLength = 9
        Me.txtABARoutingNumber.Name = "txtABARoutingNumber"
        Me.txtABARoutingNumber.Required = True
        Me.txtABARoutingNumber.SasForm = Me
        Me.txtABARoutingNumber.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtABARoutingNumber.Size = New System.Drawing.Size(289, 22)
        Me.txtABARoutingNumber.SuDataControl = Me.dcMainDataControl
        Me.txtABARoutingNumber.TabIndex = 2
        Me.txtABARoutingNumber.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtABARoutingNumber.ValidationMask = "0123456789"
        '
        'txtBankDescription
        '
        Me.txtBankDescription.DataFieldName = NortaNix.SU.Fields.Direct_Deposit_Bank_Description
        Me.txtBankDescription.DataTableName = NortaNix.SU.Tables.Direct_Deposit_Bank
        Me.txtBankDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBankDescription.LabelText = "Direct Deposit Bank Description"
        Me.txtBankDescription.Location = New System.Drawing.Point(20, 44)
        Me.txtBankDescription.MaxLength = 40
        Me.txtBankDescription.Name = "txtBankDescription"
        Me.txtBankDescription.Required = True
        Me.txtBankDescription.SasForm = Me
        Me.txtBankDescription.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtBankDescription.Size = New System.Drawing.Size(464, 22)
        Me.txtBankDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBankDescription.TabIndex = 1
        Me.txtBankDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtBankID
        '
        Me.txtBankID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBankID.DataFieldName = NortaNix.SU.Fields.Direct_Deposit_Bank_ID
        Me.txtBankID.DataTableName = NortaNix.SU.Tables.Direct_Deposit_Bank
        Me.txtBankID.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtBankID.IDColumn = True
        Me.txtBankID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBankID.LabelText = "Direct Deposit Bank ID"
        Me.txtBankID.Location = New System.Drawing.Point(20, 20)
        Me.txtBankID.MaxLength = 10
        Me.txtBankID.Name = "txtBankID"
        Me.txtBankID.SasForm = Me
        Me.txtBankID.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtBankID.SearchPerform = False
        Me.txtBankID.Size = New System.Drawing.Size(352, 24)
        Me.txtBankID.SuDataControl = Me.dcMainDataControl
        Me.txtBankID.TabIndex = 0
        Me.txtBankID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtBankID.txtEntryValue = CType(resources.GetObject("txtBankID.txtEntryValue"), Object)
        '
        'frmGlDirectDepositBanks
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 227)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.Direct_Deposit_Bank_Description
        Me.IdFieldName = NortaNix.SU.Fields.Direct_Deposit_Bank_ID
        Me.KeyFieldName = NortaNix.SU.Fields.Direct_Deposit_Bank_Key
        Me.Name = "frmGlDirectDepositBanks"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.spglDirectDepositBanksSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].spglDirectDepositBanksSelect
        Me.SearchCaption = "Direct Deposit Banks Search"
        Me.Text = "Direct Deposit Banks"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtPayeeKey As JalnoRen.SasControls.SuComboEntry

End Class
