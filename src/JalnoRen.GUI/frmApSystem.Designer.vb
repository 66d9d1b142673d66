<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApSystem
    Inherits frmApMaint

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
        Dim buBusLaye As JalnoRen.Business.AccountsPayable = New JalnoRen.Business.AccountsPayable
        Dim Appearance197 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance198 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance199 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance200 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance201 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApSystem))
        Me.panInner = New System.Windows.Forms.Panel
        Me.btnTest = New System.Windows.Forms.Button
        Me.txtEmailMessage = New JalnoRen.SasControls.SUEntry
        Me.txtEmailSubject = New JalnoRen.SasControls.SUEntry
        Me.chkEmailDirectDepositStubs = New JalnoRen.SasControls.SuCheckBox
        Me.txtFromDisplayName = New JalnoRen.SasControls.SUEntry
        Me.txtFromEmailAddress = New JalnoRen.SasControls.SUEntry
        Me.grpReq = New System.Windows.Forms.GroupBox
        Me.txtRequisitionPrefix = New JalnoRen.SasControls.SUEntry
        Me.txtRequisitionLength = New JalnoRen.SasControls.SUEntry
        Me.grpPO = New System.Windows.Forms.GroupBox
        Me.txtPurchaseOrderPrefix = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderLength = New JalnoRen.SasControls.SUEntry
        Me.txtInventoryAmount = New JalnoRen.SasControls.SUEntry
        Me.chkPoSameAsReq = New JalnoRen.SasControls.SuCheckBox
        Me.chkAutocalculateTotal = New JalnoRen.SasControls.SuCheckBox
        Me.chkAutoCreatePo = New JalnoRen.SasControls.SuCheckBox
        Me.chkPosOverBudget = New JalnoRen.SasControls.SuCheckBox
        Me.panInner.SuspendLayout()
        CType(Me.chkEmailDirectDepositStubs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReq.SuspendLayout()
        Me.grpPO.SuspendLayout()
        CType(Me.chkPoSameAsReq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutocalculateTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutoCreatePo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPosOverBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = buBusLaye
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
        Me.panInner.Controls.Add(Me.btnTest)
        Me.panInner.Controls.Add(Me.txtEmailMessage)
        Me.panInner.Controls.Add(Me.txtEmailSubject)
        Me.panInner.Controls.Add(Me.chkEmailDirectDepositStubs)
        Me.panInner.Controls.Add(Me.txtFromDisplayName)
        Me.panInner.Controls.Add(Me.txtFromEmailAddress)
        Me.panInner.Controls.Add(Me.grpReq)
        Me.panInner.Controls.Add(Me.grpPO)
        Me.panInner.Controls.Add(Me.txtInventoryAmount)
        Me.panInner.Controls.Add(Me.chkPoSameAsReq)
        Me.panInner.Controls.Add(Me.chkAutocalculateTotal)
        Me.panInner.Controls.Add(Me.chkAutoCreatePo)
        Me.panInner.Controls.Add(Me.chkPosOverBudget)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 427)
        Me.panInner.TabIndex = 0
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(680, 244)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(75, 23)
        Me.btnTest.TabIndex = 16
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'txtEmailMessage
        '
        Me.txtEmailMessage.AllowComma = False
        Me.txtEmailMessage.AllowDecimals = False
        Me.txtEmailMessage.AllowNegatives = False
        Me.txtEmailMessage.AllowZeros = False
        Me.txtEmailMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailMessage.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtEmailMessage.IgnoreAddNew = True
        Me.txtEmailMessage.IgnoreEdit = True
        Me.txtEmailMessage.IgnoreSave = True
        Me.txtEmailMessage.LabelLocation = New System.Drawing.Point(0, 4)
        Me.txtEmailMessage.LabelText = "Email Message"
        Me.txtEmailMessage.LabelTextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtEmailMessage.Location = New System.Drawing.Point(24, 312)
        Me.txtEmailMessage.MaxLength = 1000
        Me.txtEmailMessage.MultiLine = True
        Me.txtEmailMessage.Name = "txtEmailMessage"
        Me.txtEmailMessage.PrimaryKeyValue = CType(resources.GetObject("txtEmailMessage.PrimaryKeyValue"), Object)
        Me.txtEmailMessage.SasForm = Me
        Me.txtEmailMessage.SearchImage = JalnoRen.SasControls.SearchImages.OrderOrder
        Me.txtEmailMessage.Size = New System.Drawing.Size(748, 109)
        Me.txtEmailMessage.SuDataControl = Me.dcMainDataControl
        Me.txtEmailMessage.TabIndex = 15
        Me.txtEmailMessage.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtEmailMessage.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.AllowComma = False
        Me.txtEmailSubject.AllowDecimals = False
        Me.txtEmailSubject.AllowNegatives = False
        Me.txtEmailSubject.AllowZeros = False
        Me.txtEmailSubject.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtEmailSubject.IgnoreAddNew = True
        Me.txtEmailSubject.IgnoreEdit = True
        Me.txtEmailSubject.IgnoreSave = True
        Me.txtEmailSubject.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmailSubject.LabelText = "Email Subject"
        Me.txtEmailSubject.Location = New System.Drawing.Point(24, 290)
        Me.txtEmailSubject.MaxLength = 100
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.PrimaryKeyValue = CType(resources.GetObject("txtEmailSubject.PrimaryKeyValue"), Object)
        Me.txtEmailSubject.SasForm = Me
        Me.txtEmailSubject.SearchImage = JalnoRen.SasControls.SearchImages.OrderItem
        Me.txtEmailSubject.Size = New System.Drawing.Size(649, 22)
        Me.txtEmailSubject.SuDataControl = Me.dcMainDataControl
        Me.txtEmailSubject.TabIndex = 14
        Me.txtEmailSubject.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'chkEmailDirectDepositStubs
        '
        Appearance197.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance197.TextHAlignAsString = "Left"
        Appearance197.TextVAlignAsString = "Middle"
        Me.chkEmailDirectDepositStubs.Appearance = Appearance197
        Me.chkEmailDirectDepositStubs.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.chkEmailDirectDepositStubs.IgnoreAddNew = True
        Me.chkEmailDirectDepositStubs.IgnoreEdit = True
        Me.chkEmailDirectDepositStubs.IgnoreSave = True
        Me.chkEmailDirectDepositStubs.Location = New System.Drawing.Point(24, 226)
        Me.chkEmailDirectDepositStubs.Name = "chkEmailDirectDepositStubs"
        Me.chkEmailDirectDepositStubs.Size = New System.Drawing.Size(165, 20)
        Me.chkEmailDirectDepositStubs.SuDataControl = Me.dcMainDataControl
        Me.chkEmailDirectDepositStubs.TabIndex = 11
        Me.chkEmailDirectDepositStubs.Text = "Email Direct Deposit Stubs"
        Me.chkEmailDirectDepositStubs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFromDisplayName
        '
        Me.txtFromDisplayName.AllowComma = False
        Me.txtFromDisplayName.AllowDecimals = False
        Me.txtFromDisplayName.AllowNegatives = False
        Me.txtFromDisplayName.AllowZeros = False
        Me.txtFromDisplayName.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtFromDisplayName.IgnoreAddNew = True
        Me.txtFromDisplayName.IgnoreEdit = True
        Me.txtFromDisplayName.IgnoreSave = True
        Me.txtFromDisplayName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDisplayName.LabelText = "From Display Name"
        Me.txtFromDisplayName.Location = New System.Drawing.Point(24, 268)
        Me.txtFromDisplayName.MaxLength = 100
        Me.txtFromDisplayName.Name = "txtFromDisplayName"
        Me.txtFromDisplayName.PrimaryKeyValue = CType(resources.GetObject("txtFromDisplayName.PrimaryKeyValue"), Object)
        Me.txtFromDisplayName.SasForm = Me
        Me.txtFromDisplayName.SearchImage = JalnoRen.SasControls.SearchImages.OrderItem
        Me.txtFromDisplayName.Size = New System.Drawing.Size(649, 22)
        Me.txtFromDisplayName.SuDataControl = Me.dcMainDataControl
        Me.txtFromDisplayName.TabIndex = 13
        Me.txtFromDisplayName.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtFromEmailAddress
        '
        Me.txtFromEmailAddress.AllowComma = False
        Me.txtFromEmailAddress.AllowDecimals = False
        Me.txtFromEmailAddress.AllowNegatives = False
        Me.txtFromEmailAddress.AllowZeros = False
        Me.txtFromEmailAddress.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtFromEmailAddress.EditType = JalnoRen.SasControls.EditTypes.Email
        Me.txtFromEmailAddress.IgnoreAddNew = True
        Me.txtFromEmailAddress.IgnoreEdit = True
        Me.txtFromEmailAddress.IgnoreSave = True
        Me.txtFromEmailAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromEmailAddress.LabelText = "From Email Address"
        Me.txtFromEmailAddress.Location = New System.Drawing.Point(24, 246)
        Me.txtFromEmailAddress.MaxLength = 100
        Me.txtFromEmailAddress.Name = "txtFromEmailAddress"
        Me.txtFromEmailAddress.PrimaryKeyValue = CType(resources.GetObject("txtFromEmailAddress.PrimaryKeyValue"), Object)
        Me.txtFromEmailAddress.SasForm = Me
        Me.txtFromEmailAddress.SearchImage = JalnoRen.SasControls.SearchImages.OrderOrder
        Me.txtFromEmailAddress.SearchPerform = False
        Me.txtFromEmailAddress.Size = New System.Drawing.Size(630, 22)
        Me.txtFromEmailAddress.SuDataControl = Me.dcMainDataControl
        Me.txtFromEmailAddress.TabIndex = 12
        Me.txtFromEmailAddress.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'grpReq
        '
        Me.grpReq.Controls.Add(Me.txtRequisitionPrefix)
        Me.grpReq.Controls.Add(Me.txtRequisitionLength)
        Me.grpReq.Location = New System.Drawing.Point(307, 133)
        Me.grpReq.Name = "grpReq"
        Me.grpReq.Size = New System.Drawing.Size(278, 76)
        Me.grpReq.TabIndex = 7
        Me.grpReq.TabStop = False
        Me.grpReq.Text = "Requisition"
        '
        'txtRequisitionPrefix
        '
        Me.txtRequisitionPrefix.DataFieldName = NortaNix.SU.Fields.tblApSystemFiles_RequisitionPrefix
        Me.txtRequisitionPrefix.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtRequisitionPrefix.IgnoreAddNew = True
        Me.txtRequisitionPrefix.IgnoreEdit = True
        Me.txtRequisitionPrefix.IgnoreSave = True
        Me.txtRequisitionPrefix.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionPrefix.LabelText = "Requisition Prefix"
        Me.txtRequisitionPrefix.Location = New System.Drawing.Point(12, 19)
        Me.txtRequisitionPrefix.MaxLength = 11
        Me.txtRequisitionPrefix.Name = "txtRequisitionPrefix"
        Me.txtRequisitionPrefix.PrimaryKeyValue = CType(resources.GetObject("txtRequisitionPrefix.PrimaryKeyValue"), Object)
        Me.txtRequisitionPrefix.RequiresAdditionalValidation = True
        Me.txtRequisitionPrefix.SasForm = Me
        Me.txtRequisitionPrefix.SearchImage = JalnoRen.SasControls.SearchImages.OrderOrder
        Me.txtRequisitionPrefix.Size = New System.Drawing.Size(251, 22)
        Me.txtRequisitionPrefix.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionPrefix.TabIndex = 0
        Me.txtRequisitionPrefix.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtRequisitionLength
        '
        Me.txtRequisitionLength.AllowComma = False
        Me.txtRequisitionLength.AllowDecimals = False
        Me.txtRequisitionLength.AllowNegatives = False
        Me.txtRequisitionLength.AllowZeros = False
        Me.txtRequisitionLength.DataFieldName = NortaNix.SU.Fields.tblApSystemFiles_RequisitionLength
        Me.txtRequisitionLength.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtRequisitionLength.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtRequisitionLength.IgnoreAddNew = True
        Me.txtRequisitionLength.IgnoreEdit = True
        Me.txtRequisitionLength.IgnoreSave = True
        Me.txtRequisitionLength.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionLength.LabelText = "Requisition Length"
        Me.txtRequisitionLength.Location = New System.Drawing.Point(12, 41)
        Me.txtRequisitionLength.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.txtRequisitionLength.MaxLength = 2
        Me.txtRequisitionLength.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtRequisitionLength.Name = "txtRequisitionLength"
        Me.txtRequisitionLength.PrimaryKeyValue = CType(resources.GetObject("txtRequisitionLength.PrimaryKeyValue"), Object)
        Me.txtRequisitionLength.RequiresAdditionalValidation = True
        Me.txtRequisitionLength.SasForm = Me
        Me.txtRequisitionLength.SearchImage = JalnoRen.SasControls.SearchImages.OrderItem
        Me.txtRequisitionLength.Size = New System.Drawing.Size(215, 22)
        Me.txtRequisitionLength.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionLength.TabIndex = 1
        Me.txtRequisitionLength.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'grpPO
        '
        Me.grpPO.Controls.Add(Me.txtPurchaseOrderPrefix)
        Me.grpPO.Controls.Add(Me.txtPurchaseOrderLength)
        Me.grpPO.Location = New System.Drawing.Point(12, 132)
        Me.grpPO.Name = "grpPO"
        Me.grpPO.Size = New System.Drawing.Size(278, 76)
        Me.grpPO.TabIndex = 6
        Me.grpPO.TabStop = False
        Me.grpPO.Text = "Purchase Order"
        '
        'txtPurchaseOrderPrefix
        '
        Me.txtPurchaseOrderPrefix.DataFieldName = NortaNix.SU.Fields.tblApSystemFiles_PurchaseOrderPrefix
        Me.txtPurchaseOrderPrefix.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtPurchaseOrderPrefix.IgnoreAddNew = True
        Me.txtPurchaseOrderPrefix.IgnoreEdit = True
        Me.txtPurchaseOrderPrefix.IgnoreSave = True
        Me.txtPurchaseOrderPrefix.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderPrefix.LabelText = "Purchase Order Prefix"
        Me.txtPurchaseOrderPrefix.Location = New System.Drawing.Point(12, 19)
        Me.txtPurchaseOrderPrefix.MaxLength = 11
        Me.txtPurchaseOrderPrefix.Name = "txtPurchaseOrderPrefix"
        Me.txtPurchaseOrderPrefix.PrimaryKeyValue = CType(resources.GetObject("txtPurchaseOrderPrefix.PrimaryKeyValue"), Object)
        Me.txtPurchaseOrderPrefix.RequiresAdditionalValidation = True
        Me.txtPurchaseOrderPrefix.SasForm = Me
        Me.txtPurchaseOrderPrefix.SearchImage = JalnoRen.SasControls.SearchImages.OrderOrder
        Me.txtPurchaseOrderPrefix.Size = New System.Drawing.Size(251, 22)
        Me.txtPurchaseOrderPrefix.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderPrefix.TabIndex = 0
        Me.txtPurchaseOrderPrefix.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtPurchaseOrderLength
        '
        Me.txtPurchaseOrderLength.AllowComma = False
        Me.txtPurchaseOrderLength.AllowDecimals = False
        Me.txtPurchaseOrderLength.AllowNegatives = False
        Me.txtPurchaseOrderLength.AllowZeros = False
        Me.txtPurchaseOrderLength.DataFieldName = NortaNix.SU.Fields.tblApSystemFiles_PurchaseOrderLength
        Me.txtPurchaseOrderLength.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtPurchaseOrderLength.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtPurchaseOrderLength.IgnoreAddNew = True
        Me.txtPurchaseOrderLength.IgnoreEdit = True
        Me.txtPurchaseOrderLength.IgnoreSave = True
        Me.txtPurchaseOrderLength.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderLength.LabelText = "Purchase Order Length"
        Me.txtPurchaseOrderLength.Location = New System.Drawing.Point(12, 41)
        Me.txtPurchaseOrderLength.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.txtPurchaseOrderLength.MaxLength = 2
        Me.txtPurchaseOrderLength.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtPurchaseOrderLength.Name = "txtPurchaseOrderLength"
        Me.txtPurchaseOrderLength.PrimaryKeyValue = CType(resources.GetObject("txtPurchaseOrderLength.PrimaryKeyValue"), Object)
        Me.txtPurchaseOrderLength.RequiresAdditionalValidation = True
        Me.txtPurchaseOrderLength.SasForm = Me
        Me.txtPurchaseOrderLength.SearchImage = JalnoRen.SasControls.SearchImages.OrderItem
        Me.txtPurchaseOrderLength.Size = New System.Drawing.Size(215, 22)
        Me.txtPurchaseOrderLength.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderLength.TabIndex = 1
        Me.txtPurchaseOrderLength.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtInventoryAmount
        '
        Me.txtInventoryAmount.AllowNegatives = False
        Me.txtInventoryAmount.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.txtInventoryAmount.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtInventoryAmount.IgnoreAddNew = True
        Me.txtInventoryAmount.IgnoreEdit = True
        Me.txtInventoryAmount.IgnoreSave = True
        Me.txtInventoryAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInventoryAmount.LabelText = "Minimum Inventory Amount"
        Me.txtInventoryAmount.Location = New System.Drawing.Point(24, 17)
        Me.txtInventoryAmount.MaxLength = 14
        Me.txtInventoryAmount.Name = "txtInventoryAmount"
        Me.txtInventoryAmount.PrimaryKeyValue = CType(resources.GetObject("txtInventoryAmount.PrimaryKeyValue"), Object)
        Me.txtInventoryAmount.SasForm = Me
        Me.txtInventoryAmount.SearchImage = JalnoRen.SasControls.SearchImages.OrderItem
        Me.txtInventoryAmount.Size = New System.Drawing.Size(433, 22)
        Me.txtInventoryAmount.SuDataControl = Me.dcMainDataControl
        Me.txtInventoryAmount.TabIndex = 0
        Me.txtInventoryAmount.TextBoxLocation = New System.Drawing.Point(288, 0)
        '
        'chkPoSameAsReq
        '
        Appearance198.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance198.TextHAlignAsString = "Left"
        Appearance198.TextVAlignAsString = "Middle"
        Me.chkPoSameAsReq.Appearance = Appearance198
        Me.chkPoSameAsReq.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.chkPoSameAsReq.IgnoreAddNew = True
        Me.chkPoSameAsReq.IgnoreEdit = True
        Me.chkPoSameAsReq.IgnoreSave = True
        Me.chkPoSameAsReq.Location = New System.Drawing.Point(24, 79)
        Me.chkPoSameAsReq.Name = "chkPoSameAsReq"
        Me.chkPoSameAsReq.Size = New System.Drawing.Size(302, 20)
        Me.chkPoSameAsReq.SuDataControl = Me.dcMainDataControl
        Me.chkPoSameAsReq.TabIndex = 3
        Me.chkPoSameAsReq.Text = "Purchase Order Number Same as Requisition Number"
        Me.chkPoSameAsReq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAutocalculateTotal
        '
        Appearance199.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance199.TextHAlignAsString = "Left"
        Appearance199.TextVAlignAsString = "Middle"
        Me.chkAutocalculateTotal.Appearance = Appearance199
        Me.chkAutocalculateTotal.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.chkAutocalculateTotal.IgnoreAddNew = True
        Me.chkAutocalculateTotal.IgnoreEdit = True
        Me.chkAutocalculateTotal.IgnoreSave = True
        Me.chkAutocalculateTotal.Location = New System.Drawing.Point(24, 99)
        Me.chkAutocalculateTotal.Name = "chkAutocalculateTotal"
        Me.chkAutocalculateTotal.Size = New System.Drawing.Size(302, 20)
        Me.chkAutocalculateTotal.SuDataControl = Me.dcMainDataControl
        Me.chkAutocalculateTotal.TabIndex = 4
        Me.chkAutocalculateTotal.Text = "Automatically Calculate Totals on Data Entry"
        Me.chkAutocalculateTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAutoCreatePo
        '
        Appearance200.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance200.TextHAlignAsString = "Left"
        Appearance200.TextVAlignAsString = "Middle"
        Me.chkAutoCreatePo.Appearance = Appearance200
        Me.chkAutoCreatePo.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.chkAutoCreatePo.IgnoreAddNew = True
        Me.chkAutoCreatePo.IgnoreEdit = True
        Me.chkAutoCreatePo.IgnoreSave = True
        Me.chkAutoCreatePo.Location = New System.Drawing.Point(24, 59)
        Me.chkAutoCreatePo.Name = "chkAutoCreatePo"
        Me.chkAutoCreatePo.Size = New System.Drawing.Size(302, 20)
        Me.chkAutoCreatePo.SuDataControl = Me.dcMainDataControl
        Me.chkAutoCreatePo.TabIndex = 2
        Me.chkAutoCreatePo.Text = "Automatically Create Purchase Order in Invoice Entry"
        Me.chkAutoCreatePo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPosOverBudget
        '
        Appearance201.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance201.TextHAlignAsString = "Left"
        Appearance201.TextVAlignAsString = "Middle"
        Me.chkPosOverBudget.Appearance = Appearance201
        Me.chkPosOverBudget.DataTableName = NortaNix.SU.Tables.tblApSystemFiles
        Me.chkPosOverBudget.IgnoreAddNew = True
        Me.chkPosOverBudget.IgnoreEdit = True
        Me.chkPosOverBudget.IgnoreSave = True
        Me.chkPosOverBudget.Location = New System.Drawing.Point(24, 39)
        Me.chkPosOverBudget.Name = "chkPosOverBudget"
        Me.chkPosOverBudget.Size = New System.Drawing.Size(302, 20)
        Me.chkPosOverBudget.SuDataControl = Me.dcMainDataControl
        Me.chkPosOverBudget.TabIndex = 1
        Me.chkPosOverBudget.Text = "Warn if Purchase Order Over Budget"
        Me.chkPosOverBudget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmApSystem
        '
        Me.BusLayer = buBusLaye
        Me.ClientSize = New System.Drawing.Size(784, 497)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmApSystem"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.spSelectApSystemFiles
        Me.ShowRepeatBar = False
        Me.Text = "Accounts Payable System File"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkEmailDirectDepositStubs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReq.ResumeLayout(False)
        Me.grpPO.ResumeLayout(False)
        CType(Me.chkPoSameAsReq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutocalculateTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutoCreatePo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPosOverBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents chkAutoCreatePo As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPosOverBudget As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkAutocalculateTotal As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPoSameAsReq As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtInventoryAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpReq As System.Windows.Forms.GroupBox
    Friend WithEvents txtRequisitionPrefix As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtRequisitionLength As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpPO As System.Windows.Forms.GroupBox
    Friend WithEvents txtPurchaseOrderPrefix As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPurchaseOrderLength As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmailMessage As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmailSubject As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkEmailDirectDepositStubs As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFromDisplayName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromEmailAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents btnTest As System.Windows.Forms.Button

End Class
