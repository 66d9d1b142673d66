<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApRequisitionOptions
    Inherits JalnoRen.GUI.frmApMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApRequisitionOptions))
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panGeneral = New System.Windows.Forms.Panel
        Me.chkAllowShowAllSeq = New JalnoRen.SasControls.SuCheckBox
        Me.grpEmail = New System.Windows.Forms.GroupBox
        Me.txtFullyApprvd = New JalnoRen.SasControls.SUEntry
        Me.txtSingleReqRjct = New JalnoRen.SasControls.SUEntry
        Me.txtMultipleReq = New JalnoRen.SasControls.SUEntry
        Me.txtApproverMessage = New JalnoRen.SasControls.SUEntry
        Me.txtSingleReqApprv = New JalnoRen.SasControls.SUEntry
        Me.btnTest = New System.Windows.Forms.Button
        Me.chkApproverEmail = New JalnoRen.SasControls.SuCheckBox
        Me.txtUserName = New JalnoRen.SasControls.SUEntry
        Me.txtPassword = New JalnoRen.SasControls.SUEntry
        Me.chkSendFirstApproverEmail = New JalnoRen.SasControls.SuCheckBox
        Me.chkSubmittersEmail = New JalnoRen.SasControls.SuCheckBox
        Me.txtFromEmail = New JalnoRen.SasControls.SUEntry
        Me.txtFromDisplayName = New JalnoRen.SasControls.SUEntry
        Me.chkSendFirstSubmitterEmail = New JalnoRen.SasControls.SuCheckBox
        Me.chkRequireCOA = New JalnoRen.SasControls.SuCheckBox
        Me.chkOverrideApproval = New JalnoRen.SasControls.SuCheckBox
        Me.chkReqOverBudget = New JalnoRen.SasControls.SuCheckBox
        Me.txtMinimumBidAmount = New JalnoRen.SasControls.SUEntry
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.tpApprovalTree = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panApprovalTree = New System.Windows.Forms.Panel
        Me.panApprovalTreeHeader = New System.Windows.Forms.Panel
        Me.txtPoEmail = New JalnoRen.SasControls.SuComboEntry
        Me.dcApprovalTree = New JalnoRen.SasControls.SuDataControl
        Me.txtApprovalEmail = New JalnoRen.SasControls.SuComboEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtApprovalTreeOwnerKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtApprovalTreeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtApprovalTreeID = New JalnoRen.SasControls.SuComboEntry
        Me.grdApprovalTreeUsers = New JalnoRen.SasControls.SuGrid
        Me.dcApprovalTreeUsers = New JalnoRen.SasControls.SuDataControl
        Me.tpUsers = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panUsers = New System.Windows.Forms.Panel
        Me.grdUsers = New JalnoRen.SasControls.SuGrid
        Me.tcReq = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpGeneral.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkAllowShowAllSeq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmail.SuspendLayout()
        CType(Me.chkApproverEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSendFirstApproverEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSubmittersEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSendFirstSubmitterEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRequireCOA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOverrideApproval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkReqOverBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpApprovalTree.SuspendLayout()
        Me.panApprovalTree.SuspendLayout()
        Me.panApprovalTreeHeader.SuspendLayout()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdApprovalTreeUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpUsers.SuspendLayout()
        Me.panUsers.SuspendLayout()
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcReq.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "General"
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.EditWhereDataGroupEqualsMainDataGroup
        Me.dcMainDataControl.MainDataGroup = "General"
        Me.dcMainDataControl.ReloadOnSave = True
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
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.panGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(722, 559)
        '
        'panGeneral
        '
        Me.panGeneral.AutoScroll = True
        Me.panGeneral.AutoScrollMinSize = New System.Drawing.Size(569, 559)
        Me.panGeneral.Controls.Add(Me.chkAllowShowAllSeq)
        Me.panGeneral.Controls.Add(Me.grpEmail)
        Me.panGeneral.Controls.Add(Me.chkRequireCOA)
        Me.panGeneral.Controls.Add(Me.chkOverrideApproval)
        Me.panGeneral.Controls.Add(Me.chkReqOverBudget)
        Me.panGeneral.Controls.Add(Me.txtMinimumBidAmount)
        Me.panGeneral.Controls.Add(Me.txtVendorKey)
        Me.panGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGeneral.Location = New System.Drawing.Point(0, 0)
        Me.panGeneral.Name = "panGeneral"
        Me.panGeneral.Size = New System.Drawing.Size(722, 559)
        Me.panGeneral.TabIndex = 0
        '
        'chkAllowShowAllSeq
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkAllowShowAllSeq.Appearance = Appearance5
        Me.chkAllowShowAllSeq.IgnoreAddNew = True
        Me.chkAllowShowAllSeq.IgnoreEdit = True
        Me.chkAllowShowAllSeq.IgnoreSave = True
        Me.chkAllowShowAllSeq.InSystemDataChangeFunctions = False
        Me.chkAllowShowAllSeq.Location = New System.Drawing.Point(19, 123)
        Me.chkAllowShowAllSeq.Name = "chkAllowShowAllSeq"
        Me.chkAllowShowAllSeq.Size = New System.Drawing.Size(202, 26)
        Me.chkAllowShowAllSeq.SuDataControl = Me.dcMainDataControl
        Me.chkAllowShowAllSeq.TabIndex = 5
        Me.chkAllowShowAllSeq.Text = "Allow Show All Sequences for Approvals"
        Me.chkAllowShowAllSeq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpEmail
        '
        Me.grpEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEmail.Controls.Add(Me.txtFullyApprvd)
        Me.grpEmail.Controls.Add(Me.txtSingleReqRjct)
        Me.grpEmail.Controls.Add(Me.txtMultipleReq)
        Me.grpEmail.Controls.Add(Me.txtApproverMessage)
        Me.grpEmail.Controls.Add(Me.txtSingleReqApprv)
        Me.grpEmail.Controls.Add(Me.btnTest)
        Me.grpEmail.Controls.Add(Me.chkApproverEmail)
        Me.grpEmail.Controls.Add(Me.txtUserName)
        Me.grpEmail.Controls.Add(Me.txtPassword)
        Me.grpEmail.Controls.Add(Me.chkSendFirstApproverEmail)
        Me.grpEmail.Controls.Add(Me.chkSubmittersEmail)
        Me.grpEmail.Controls.Add(Me.txtFromEmail)
        Me.grpEmail.Controls.Add(Me.txtFromDisplayName)
        Me.grpEmail.Controls.Add(Me.chkSendFirstSubmitterEmail)
        Me.grpEmail.Location = New System.Drawing.Point(11, 162)
        Me.grpEmail.MinimumSize = New System.Drawing.Size(555, 389)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(708, 389)
        Me.grpEmail.TabIndex = 6
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = "Email Information"
        '
        'txtFullyApprvd
        '
        Me.txtFullyApprvd.AmFrom = "07:00"
        Me.txtFullyApprvd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFullyApprvd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFullyApprvd.LabelText = "Fully Approved Message"
        Me.txtFullyApprvd.Location = New System.Drawing.Point(8, 342)
        Me.txtFullyApprvd.MaxLength = 8000
        Me.txtFullyApprvd.MinimumSize = New System.Drawing.Size(546, 37)
        Me.txtFullyApprvd.MultiLine = True
        Me.txtFullyApprvd.Name = "txtFullyApprvd"
        Me.txtFullyApprvd.SasForm = Me
        Me.txtFullyApprvd.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtFullyApprvd.Size = New System.Drawing.Size(699, 37)
        Me.txtFullyApprvd.SuDataControl = Me.dcMainDataControl
        Me.txtFullyApprvd.TabIndex = 13
        Me.txtFullyApprvd.TextBoxLocation = New System.Drawing.Point(188, 0)
        Me.txtFullyApprvd.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtSingleReqRjct
        '
        Me.txtSingleReqRjct.AmFrom = "07:00"
        Me.txtSingleReqRjct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSingleReqRjct.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSingleReqRjct.LabelText = "Single Requisition Rejected Message"
        Me.txtSingleReqRjct.Location = New System.Drawing.Point(8, 268)
        Me.txtSingleReqRjct.MaxLength = 8000
        Me.txtSingleReqRjct.MinimumSize = New System.Drawing.Size(546, 37)
        Me.txtSingleReqRjct.MultiLine = True
        Me.txtSingleReqRjct.Name = "txtSingleReqRjct"
        Me.txtSingleReqRjct.SasForm = Me
        Me.txtSingleReqRjct.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtSingleReqRjct.Size = New System.Drawing.Size(699, 37)
        Me.txtSingleReqRjct.SuDataControl = Me.dcMainDataControl
        Me.txtSingleReqRjct.TabIndex = 10
        Me.txtSingleReqRjct.TextBoxLocation = New System.Drawing.Point(188, 0)
        Me.txtSingleReqRjct.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtMultipleReq
        '
        Me.txtMultipleReq.AmFrom = "07:00"
        Me.txtMultipleReq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMultipleReq.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMultipleReq.LabelText = "Multiple Requisition Changes Message"
        Me.txtMultipleReq.Location = New System.Drawing.Point(8, 305)
        Me.txtMultipleReq.MaxLength = 8000
        Me.txtMultipleReq.MinimumSize = New System.Drawing.Size(546, 37)
        Me.txtMultipleReq.MultiLine = True
        Me.txtMultipleReq.Name = "txtMultipleReq"
        Me.txtMultipleReq.SasForm = Me
        Me.txtMultipleReq.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtMultipleReq.Size = New System.Drawing.Size(699, 37)
        Me.txtMultipleReq.SuDataControl = Me.dcMainDataControl
        Me.txtMultipleReq.TabIndex = 11
        Me.txtMultipleReq.TextBoxLocation = New System.Drawing.Point(188, 0)
        Me.txtMultipleReq.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtApproverMessage
        '
        Me.txtApproverMessage.AmFrom = "07:00"
        Me.txtApproverMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtApproverMessage.IgnoreEdit = True
        Me.txtApproverMessage.IgnoreSave = True
        Me.txtApproverMessage.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApproverMessage.LabelText = "Approver Message"
        Me.txtApproverMessage.Location = New System.Drawing.Point(8, 194)
        Me.txtApproverMessage.MaxLength = 8000
        Me.txtApproverMessage.MinimumSize = New System.Drawing.Size(546, 37)
        Me.txtApproverMessage.MultiLine = True
        Me.txtApproverMessage.Name = "txtApproverMessage"
        Me.txtApproverMessage.Required = True
        Me.txtApproverMessage.SasForm = Me
        Me.txtApproverMessage.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtApproverMessage.Size = New System.Drawing.Size(699, 37)
        Me.txtApproverMessage.SuDataControl = Me.dcMainDataControl
        Me.txtApproverMessage.TabIndex = 8
        Me.txtApproverMessage.TextBoxLocation = New System.Drawing.Point(188, 0)
        Me.txtApproverMessage.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtSingleReqApprv
        '
        Me.txtSingleReqApprv.AmFrom = "07:00"
        Me.txtSingleReqApprv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSingleReqApprv.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSingleReqApprv.LabelText = "Single Requisition Approved Message"
        Me.txtSingleReqApprv.Location = New System.Drawing.Point(8, 231)
        Me.txtSingleReqApprv.MaxLength = 8000
        Me.txtSingleReqApprv.MinimumSize = New System.Drawing.Size(546, 37)
        Me.txtSingleReqApprv.MultiLine = True
        Me.txtSingleReqApprv.Name = "txtSingleReqApprv"
        Me.txtSingleReqApprv.Required = True
        Me.txtSingleReqApprv.SasForm = Me
        Me.txtSingleReqApprv.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtSingleReqApprv.Size = New System.Drawing.Size(699, 37)
        Me.txtSingleReqApprv.SuDataControl = Me.dcMainDataControl
        Me.txtSingleReqApprv.TabIndex = 9
        Me.txtSingleReqApprv.TextBoxLocation = New System.Drawing.Point(188, 0)
        Me.txtSingleReqApprv.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(400, 19)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(75, 23)
        Me.btnTest.TabIndex = 12
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'chkApproverEmail
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkApproverEmail.Appearance = Appearance2
        Me.chkApproverEmail.IgnoreAddNew = True
        Me.chkApproverEmail.IgnoreEdit = True
        Me.chkApproverEmail.IgnoreSave = True
        Me.chkApproverEmail.InSystemDataChangeFunctions = False
        Me.chkApproverEmail.Location = New System.Drawing.Point(8, 20)
        Me.chkApproverEmail.Name = "chkApproverEmail"
        Me.chkApproverEmail.Size = New System.Drawing.Size(202, 20)
        Me.chkApproverEmail.SuDataControl = Me.dcMainDataControl
        Me.chkApproverEmail.TabIndex = 0
        Me.chkApproverEmail.Text = "Send Email to Approvers"
        Me.chkApproverEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserName
        '
        Me.txtUserName.AmFrom = "07:00"
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserName.LabelText = "User Name"
        Me.txtUserName.Location = New System.Drawing.Point(8, 144)
        Me.txtUserName.MaxLength = 128
        Me.txtUserName.MinimumSize = New System.Drawing.Size(545, 22)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.SasForm = Me
        Me.txtUserName.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtUserName.Size = New System.Drawing.Size(698, 22)
        Me.txtUserName.SuDataControl = Me.dcMainDataControl
        Me.txtUserName.TabIndex = 6
        Me.txtUserName.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'txtPassword
        '
        Me.txtPassword.AmFrom = "07:00"
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword.LabelText = "Password"
        Me.txtPassword.Location = New System.Drawing.Point(8, 166)
        Me.txtPassword.MaxLength = 128
        Me.txtPassword.MinimumSize = New System.Drawing.Size(545, 22)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.SasForm = Me
        Me.txtPassword.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtPassword.Size = New System.Drawing.Size(698, 22)
        Me.txtPassword.SuDataControl = Me.dcMainDataControl
        Me.txtPassword.TabIndex = 7
        Me.txtPassword.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'chkSendFirstApproverEmail
        '
        Appearance26.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance26.TextHAlignAsString = "Left"
        Appearance26.TextVAlignAsString = "Middle"
        Me.chkSendFirstApproverEmail.Appearance = Appearance26
        Me.chkSendFirstApproverEmail.IgnoreAddNew = True
        Me.chkSendFirstApproverEmail.IgnoreEdit = True
        Me.chkSendFirstApproverEmail.IgnoreSave = True
        Me.chkSendFirstApproverEmail.InSystemDataChangeFunctions = False
        Me.chkSendFirstApproverEmail.Location = New System.Drawing.Point(8, 40)
        Me.chkSendFirstApproverEmail.Name = "chkSendFirstApproverEmail"
        Me.chkSendFirstApproverEmail.Size = New System.Drawing.Size(202, 20)
        Me.chkSendFirstApproverEmail.SuDataControl = Me.dcMainDataControl
        Me.chkSendFirstApproverEmail.TabIndex = 1
        Me.chkSendFirstApproverEmail.Text = "Send First Email Only to Approvers"
        Me.chkSendFirstApproverEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSubmittersEmail
        '
        Appearance11.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance11.TextHAlignAsString = "Left"
        Appearance11.TextVAlignAsString = "Middle"
        Me.chkSubmittersEmail.Appearance = Appearance11
        Me.chkSubmittersEmail.IgnoreAddNew = True
        Me.chkSubmittersEmail.IgnoreEdit = True
        Me.chkSubmittersEmail.IgnoreSave = True
        Me.chkSubmittersEmail.InSystemDataChangeFunctions = False
        Me.chkSubmittersEmail.Location = New System.Drawing.Point(8, 60)
        Me.chkSubmittersEmail.Name = "chkSubmittersEmail"
        Me.chkSubmittersEmail.Size = New System.Drawing.Size(202, 20)
        Me.chkSubmittersEmail.SuDataControl = Me.dcMainDataControl
        Me.chkSubmittersEmail.TabIndex = 2
        Me.chkSubmittersEmail.Text = "Send Email to Submitters"
        Me.chkSubmittersEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFromEmail
        '
        Me.txtFromEmail.AmFrom = "07:00"
        Me.txtFromEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFromEmail.DataFieldName = Global.NortaNix.SU.Fields.NotifyEmailAddress
        Me.txtFromEmail.IgnoreEdit = True
        Me.txtFromEmail.IgnoreSave = True
        Me.txtFromEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromEmail.LabelText = "From Email Address"
        Me.txtFromEmail.Location = New System.Drawing.Point(8, 100)
        Me.txtFromEmail.MaxLength = 100
        Me.txtFromEmail.MinimumSize = New System.Drawing.Size(545, 22)
        Me.txtFromEmail.Name = "txtFromEmail"
        Me.txtFromEmail.Required = True
        Me.txtFromEmail.SasForm = Me
        Me.txtFromEmail.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtFromEmail.Size = New System.Drawing.Size(698, 22)
        Me.txtFromEmail.SuDataControl = Me.dcMainDataControl
        Me.txtFromEmail.TabIndex = 4
        Me.txtFromEmail.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'txtFromDisplayName
        '
        Me.txtFromDisplayName.AmFrom = "07:00"
        Me.txtFromDisplayName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFromDisplayName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDisplayName.LabelText = "From Display Name"
        Me.txtFromDisplayName.Location = New System.Drawing.Point(8, 122)
        Me.txtFromDisplayName.MaxLength = 100
        Me.txtFromDisplayName.MinimumSize = New System.Drawing.Size(545, 22)
        Me.txtFromDisplayName.Name = "txtFromDisplayName"
        Me.txtFromDisplayName.Required = True
        Me.txtFromDisplayName.SasForm = Me
        Me.txtFromDisplayName.SearchImage = JalnoRen.SasControls.SearchImages.EditWithPencil
        Me.txtFromDisplayName.Size = New System.Drawing.Size(698, 22)
        Me.txtFromDisplayName.SuDataControl = Me.dcMainDataControl
        Me.txtFromDisplayName.TabIndex = 5
        Me.txtFromDisplayName.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'chkSendFirstSubmitterEmail
        '
        Appearance9.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance9.TextHAlignAsString = "Left"
        Appearance9.TextVAlignAsString = "Middle"
        Me.chkSendFirstSubmitterEmail.Appearance = Appearance9
        Me.chkSendFirstSubmitterEmail.IgnoreAddNew = True
        Me.chkSendFirstSubmitterEmail.IgnoreEdit = True
        Me.chkSendFirstSubmitterEmail.IgnoreSave = True
        Me.chkSendFirstSubmitterEmail.InSystemDataChangeFunctions = False
        Me.chkSendFirstSubmitterEmail.Location = New System.Drawing.Point(8, 80)
        Me.chkSendFirstSubmitterEmail.Name = "chkSendFirstSubmitterEmail"
        Me.chkSendFirstSubmitterEmail.Size = New System.Drawing.Size(202, 20)
        Me.chkSendFirstSubmitterEmail.SuDataControl = Me.dcMainDataControl
        Me.chkSendFirstSubmitterEmail.TabIndex = 3
        Me.chkSendFirstSubmitterEmail.Text = "Send First Email Only to Submitters"
        Me.chkSendFirstSubmitterEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRequireCOA
        '
        Appearance10.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance10.TextHAlignAsString = "Left"
        Appearance10.TextVAlignAsString = "Middle"
        Me.chkRequireCOA.Appearance = Appearance10
        Me.chkRequireCOA.IgnoreAddNew = True
        Me.chkRequireCOA.IgnoreEdit = True
        Me.chkRequireCOA.IgnoreSave = True
        Me.chkRequireCOA.InSystemDataChangeFunctions = False
        Me.chkRequireCOA.Location = New System.Drawing.Point(19, 103)
        Me.chkRequireCOA.Name = "chkRequireCOA"
        Me.chkRequireCOA.Size = New System.Drawing.Size(202, 20)
        Me.chkRequireCOA.SuDataControl = Me.dcMainDataControl
        Me.chkRequireCOA.TabIndex = 4
        Me.chkRequireCOA.Text = "Require Chart of Account Number"
        Me.chkRequireCOA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOverrideApproval
        '
        Appearance18.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance18.TextHAlignAsString = "Left"
        Appearance18.TextVAlignAsString = "Middle"
        Me.chkOverrideApproval.Appearance = Appearance18
        Me.chkOverrideApproval.IgnoreAddNew = True
        Me.chkOverrideApproval.IgnoreEdit = True
        Me.chkOverrideApproval.IgnoreSave = True
        Me.chkOverrideApproval.InSystemDataChangeFunctions = False
        Me.chkOverrideApproval.Location = New System.Drawing.Point(19, 83)
        Me.chkOverrideApproval.Name = "chkOverrideApproval"
        Me.chkOverrideApproval.Size = New System.Drawing.Size(202, 20)
        Me.chkOverrideApproval.SuDataControl = Me.dcMainDataControl
        Me.chkOverrideApproval.TabIndex = 3
        Me.chkOverrideApproval.Text = "Allow Override of Approval Tree"
        Me.chkOverrideApproval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkReqOverBudget
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkReqOverBudget.Appearance = Appearance1
        Me.chkReqOverBudget.IgnoreAddNew = True
        Me.chkReqOverBudget.IgnoreEdit = True
        Me.chkReqOverBudget.IgnoreSave = True
        Me.chkReqOverBudget.InSystemDataChangeFunctions = False
        Me.chkReqOverBudget.Location = New System.Drawing.Point(19, 63)
        Me.chkReqOverBudget.Name = "chkReqOverBudget"
        Me.chkReqOverBudget.Size = New System.Drawing.Size(202, 20)
        Me.chkReqOverBudget.SuDataControl = Me.dcMainDataControl
        Me.chkReqOverBudget.TabIndex = 2
        Me.chkReqOverBudget.Text = "Warn if Requisition Over Budget"
        Me.chkReqOverBudget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMinimumBidAmount
        '
        Me.txtMinimumBidAmount.AllowNegatives = False
        Me.txtMinimumBidAmount.AmFrom = "07:00"
        Me.txtMinimumBidAmount.EditType = JalnoRen.SasControls.EditTypes.Money
        Me.txtMinimumBidAmount.IgnoreAddNew = True
        Me.txtMinimumBidAmount.IgnoreEdit = True
        Me.txtMinimumBidAmount.IgnoreSave = True
        Me.txtMinimumBidAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMinimumBidAmount.LabelText = "Minimum Bid Amount"
        Me.txtMinimumBidAmount.Location = New System.Drawing.Point(19, 41)
        Me.txtMinimumBidAmount.MaxLength = 14
        Me.txtMinimumBidAmount.Name = "txtMinimumBidAmount"
        Me.txtMinimumBidAmount.SasForm = Me
        Me.txtMinimumBidAmount.SearchImage = JalnoRen.SasControls.SearchImages.Calculator
        Me.txtMinimumBidAmount.Size = New System.Drawing.Size(341, 22)
        Me.txtMinimumBidAmount.SuDataControl = Me.dcMainDataControl
        Me.txtMinimumBidAmount.TabIndex = 1
        Me.txtMinimumBidAmount.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'txtVendorKey
        '
        Me.txtVendorKey.AmFrom = "07:00"
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.DataFieldName = Global.NortaNix.SU.Fields.VendorKey
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.Uppercase_Alpha
        Me.txtVendorKey.IgnoreAddNew = True
        Me.txtVendorKey.IgnoreEdit = True
        Me.txtVendorKey.IgnoreSave = True
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Default Requisition Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(19, 17)
        Me.txtVendorKey.MaxLength = 15
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.Size = New System.Drawing.Size(350, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 0
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(188, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), Object)
        '
        'tpApprovalTree
        '
        Me.tpApprovalTree.Controls.Add(Me.panApprovalTree)
        Me.tpApprovalTree.Location = New System.Drawing.Point(1, 23)
        Me.tpApprovalTree.Name = "tpApprovalTree"
        Me.tpApprovalTree.Size = New System.Drawing.Size(722, 559)
        '
        'panApprovalTree
        '
        Me.panApprovalTree.Controls.Add(Me.panApprovalTreeHeader)
        Me.panApprovalTree.Controls.Add(Me.grdApprovalTreeUsers)
        Me.panApprovalTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panApprovalTree.Location = New System.Drawing.Point(0, 0)
        Me.panApprovalTree.Name = "panApprovalTree"
        Me.panApprovalTree.Size = New System.Drawing.Size(722, 559)
        Me.panApprovalTree.TabIndex = 0
        '
        'panApprovalTreeHeader
        '
        Me.panApprovalTreeHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panApprovalTreeHeader.Controls.Add(Me.txtPoEmail)
        Me.panApprovalTreeHeader.Controls.Add(Me.txtApprovalEmail)
        Me.panApprovalTreeHeader.Controls.Add(Me.chkActive)
        Me.panApprovalTreeHeader.Controls.Add(Me.txtApprovalTreeOwnerKey)
        Me.panApprovalTreeHeader.Controls.Add(Me.txtApprovalTreeDescription)
        Me.panApprovalTreeHeader.Controls.Add(Me.txtApprovalTreeID)
        Me.panApprovalTreeHeader.Location = New System.Drawing.Point(0, 0)
        Me.panApprovalTreeHeader.Name = "panApprovalTreeHeader"
        Me.panApprovalTreeHeader.Size = New System.Drawing.Size(722, 148)
        Me.panApprovalTreeHeader.TabIndex = 0
        '
        'txtPoEmail
        '
        Me.txtPoEmail.AmFrom = "07:00"
        Me.txtPoEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPoEmail.DataFieldName = Global.NortaNix.SU.Fields.DoorKey
        Me.txtPoEmail.DataTableName = Global.NortaNix.SU.Tables.SasPrefix
        Me.txtPoEmail.EditType = JalnoRen.SasControls.EditTypes.Uppercase_Alpha
        Me.txtPoEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoEmail.LabelText = "User ID for Email Purchase Order"
        Me.txtPoEmail.Location = New System.Drawing.Point(17, 111)
        Me.txtPoEmail.MaxLength = 10
        Me.txtPoEmail.Name = "txtPoEmail"
        Me.txtPoEmail.SasForm = Me
        Me.txtPoEmail.SearchAddButton = False
        Me.txtPoEmail.SearchEditButton = False
        Me.txtPoEmail.Size = New System.Drawing.Size(302, 28)
        Me.txtPoEmail.SuDataControl = Me.dcApprovalTree
        Me.txtPoEmail.TabIndex = 5
        Me.txtPoEmail.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPoEmail.txtEntryValue = CType(resources.GetObject("txtPoEmail.txtEntryValue"), Object)
        '
        'dcApprovalTree
        '
        Me.dcApprovalTree.DataGroup = "ApprovalTree"
        Me.dcApprovalTree.DataOption = JalnoRen.SasControls.DataOptions.NoEditInsertOnly
        Me.dcApprovalTree.MainDataGroup = "ApprovalTree"
        Me.dcApprovalTree.PrimaryKeyName = Global.NortaNix.SU.Fields.ApprovalTreeKey
        Me.dcApprovalTree.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.ApprovalTree
        Me.dcApprovalTree.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.ApprovalTree
        Me.dcApprovalTree.SuDataControl = Me.dcMainDataControl
        '
        'txtApprovalEmail
        '
        Me.txtApprovalEmail.AmFrom = "07:00"
        Me.txtApprovalEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApprovalEmail.DataFieldName = Global.NortaNix.SU.Fields.ApprovalEmail
        Me.txtApprovalEmail.DataTableName = Global.NortaNix.SU.Tables.SasPrefix
        Me.txtApprovalEmail.EditType = JalnoRen.SasControls.EditTypes.Uppercase_Alpha
        Me.txtApprovalEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalEmail.LabelText = "User ID for Fully Approved Email Notification"
        Me.txtApprovalEmail.Location = New System.Drawing.Point(17, 83)
        Me.txtApprovalEmail.MaxLength = 10
        Me.txtApprovalEmail.Name = "txtApprovalEmail"
        Me.txtApprovalEmail.SasForm = Me
        Me.txtApprovalEmail.SearchAddButton = False
        Me.txtApprovalEmail.SearchEditButton = False
        Me.txtApprovalEmail.Size = New System.Drawing.Size(302, 28)
        Me.txtApprovalEmail.SuDataControl = Me.dcApprovalTree
        Me.txtApprovalEmail.TabIndex = 4
        Me.txtApprovalEmail.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtApprovalEmail.txtEntryValue = CType(resources.GetObject("txtApprovalEmail.txtEntryValue"), Object)
        '
        'chkActive
        '
        Appearance27.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance27.TextHAlignAsString = "Left"
        Appearance27.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance27
        Me.chkActive.DataFieldName = Global.NortaNix.SU.Fields.ActiveFlag
        Me.chkActive.DataTableName = Global.NortaNix.SU.Tables.SasPrefix
        Me.chkActive.InSystemDataChangeFunctions = False
        Me.chkActive.Location = New System.Drawing.Point(359, 15)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(57, 20)
        Me.chkActive.SuDataControl = Me.dcApprovalTree
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtApprovalTreeOwnerKey
        '
        Me.txtApprovalTreeOwnerKey.AmFrom = "07:00"
        Me.txtApprovalTreeOwnerKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApprovalTreeOwnerKey.DataFieldName = Global.NortaNix.SU.Fields.ApprovalTreeOwnerKey
        Me.txtApprovalTreeOwnerKey.DataTableName = Global.NortaNix.SU.Tables.SasPrefix
        Me.txtApprovalTreeOwnerKey.EditType = JalnoRen.SasControls.EditTypes.Uppercase_Alpha
        Me.txtApprovalTreeOwnerKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalTreeOwnerKey.LabelText = "Approval Tree Owner ID"
        Me.txtApprovalTreeOwnerKey.Location = New System.Drawing.Point(17, 59)
        Me.txtApprovalTreeOwnerKey.MaxLength = 10
        Me.txtApprovalTreeOwnerKey.Name = "txtApprovalTreeOwnerKey"
        Me.txtApprovalTreeOwnerKey.Required = True
        Me.txtApprovalTreeOwnerKey.SasForm = Me
        Me.txtApprovalTreeOwnerKey.SearchAddButton = False
        Me.txtApprovalTreeOwnerKey.SearchEditButton = False
        Me.txtApprovalTreeOwnerKey.Size = New System.Drawing.Size(302, 24)
        Me.txtApprovalTreeOwnerKey.SuDataControl = Me.dcApprovalTree
        Me.txtApprovalTreeOwnerKey.TabIndex = 3
        Me.txtApprovalTreeOwnerKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtApprovalTreeOwnerKey.txtEntryValue = CType(resources.GetObject("txtApprovalTreeOwnerKey.txtEntryValue"), Object)
        '
        'txtApprovalTreeDescription
        '
        Me.txtApprovalTreeDescription.AmFrom = "07:00"
        Me.txtApprovalTreeDescription.DataFieldName = Global.NortaNix.SU.Fields.ApprovalTreeDesc
        Me.txtApprovalTreeDescription.DataTableName = Global.NortaNix.SU.Tables.SasPrefix
        Me.txtApprovalTreeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalTreeDescription.LabelText = "Approval Tree Description"
        Me.txtApprovalTreeDescription.Location = New System.Drawing.Point(17, 37)
        Me.txtApprovalTreeDescription.MaxLength = 40
        Me.txtApprovalTreeDescription.Name = "txtApprovalTreeDescription"
        Me.txtApprovalTreeDescription.SasForm = Me
        Me.txtApprovalTreeDescription.SearchImage = JalnoRen.SasControls.SearchImages.Calculator
        Me.txtApprovalTreeDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtApprovalTreeDescription.SuDataControl = Me.dcApprovalTree
        Me.txtApprovalTreeDescription.TabIndex = 2
        Me.txtApprovalTreeDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtApprovalTreeID
        '
        Me.txtApprovalTreeID.AmFrom = "07:00"
        Me.txtApprovalTreeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApprovalTreeID.DataFieldName = Global.NortaNix.SU.Fields.ApprovalTreeID
        Me.txtApprovalTreeID.DataTableName = Global.NortaNix.SU.Tables.SasPrefix
        Me.txtApprovalTreeID.EditType = JalnoRen.SasControls.EditTypes.Uppercase_Alpha
        Me.txtApprovalTreeID.IDColumn = True
        Me.txtApprovalTreeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalTreeID.LabelText = "Approval Tree ID"
        Me.txtApprovalTreeID.Location = New System.Drawing.Point(17, 13)
        Me.txtApprovalTreeID.MaxLength = 10
        Me.txtApprovalTreeID.Name = "txtApprovalTreeID"
        Me.txtApprovalTreeID.SasForm = Me
        Me.txtApprovalTreeID.SearchImage = JalnoRen.SasControls.SearchImages.EnterNewInfo
        Me.txtApprovalTreeID.SearchPerform = False
        Me.txtApprovalTreeID.Size = New System.Drawing.Size(322, 24)
        Me.txtApprovalTreeID.SuDataControl = Me.dcApprovalTree
        Me.txtApprovalTreeID.TabIndex = 0
        Me.txtApprovalTreeID.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtApprovalTreeID.txtEntryValue = CType(resources.GetObject("txtApprovalTreeID.txtEntryValue"), Object)
        '
        'grdApprovalTreeUsers
        '
        Me.grdApprovalTreeUsers.AddBlankLine = True
        Me.grdApprovalTreeUsers.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.Users
        Me.grdApprovalTreeUsers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdApprovalTreeUsers.DataTableName = Global.NortaNix.SU.Tables.SasPrefixUsers
        Me.grdApprovalTreeUsers.DataView = Nothing
        Me.grdApprovalTreeUsers.DeleteButton = True
        Me.grdApprovalTreeUsers.ImageList = Me.imgList
        Me.grdApprovalTreeUsers.Location = New System.Drawing.Point(2, 148)
        Me.grdApprovalTreeUsers.Name = "grdApprovalTreeUsers"
        Me.grdApprovalTreeUsers.NonDuplicableFieldName = Global.NortaNix.SU.Fields.UserKey
        Me.grdApprovalTreeUsers.Size = New System.Drawing.Size(717, 411)
        Me.grdApprovalTreeUsers.SuDataControl = Me.dcApprovalTreeUsers
        Me.grdApprovalTreeUsers.TabIndex = 1
        Me.grdApprovalTreeUsers.Text = "Approval Tree"
        '
        'dcApprovalTreeUsers
        '
        Me.dcApprovalTreeUsers.BatchKeyName = Global.NortaNix.SU.Fields.ApprovalTreeKey
        Me.dcApprovalTreeUsers.DataGroup = "ApprovalTree"
        Me.dcApprovalTreeUsers.DataOption = JalnoRen.SasControls.DataOptions.EditWhereDataGroupEqualsMainDataGroup
        Me.dcApprovalTreeUsers.MainDataGroup = "ApprovalTree"
        Me.dcApprovalTreeUsers.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.ApprovalTreeUsers
        Me.dcApprovalTreeUsers.SuDataControl = Me.dcApprovalTree
        '
        'tpUsers
        '
        Me.tpUsers.Controls.Add(Me.panUsers)
        Me.tpUsers.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpUsers.Name = "tpUsers"
        Me.tpUsers.Size = New System.Drawing.Size(722, 559)
        '
        'panUsers
        '
        Me.panUsers.Controls.Add(Me.grdUsers)
        Me.panUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panUsers.Location = New System.Drawing.Point(0, 0)
        Me.panUsers.Name = "panUsers"
        Me.panUsers.Size = New System.Drawing.Size(722, 559)
        Me.panUsers.TabIndex = 0
        '
        'grdUsers
        '
        Me.grdUsers.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.Users
        Me.grdUsers.DataTableName = Global.NortaNix.SU.Tables.SasUsers
        Me.grdUsers.DataView = Nothing
        Me.grdUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUsers.ImageList = Me.imgList
        Me.grdUsers.Location = New System.Drawing.Point(0, 0)
        Me.grdUsers.Name = "grdUsers"
        Me.grdUsers.Size = New System.Drawing.Size(722, 559)
        Me.grdUsers.SuDataControl = Me.dcMainDataControl
        Me.grdUsers.TabIndex = 0
        Me.grdUsers.Text = "Active Users"
        '
        'tcReq
        '
        Me.tcReq.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcReq.Controls.Add(Me.tpGeneral)
        Me.tcReq.Controls.Add(Me.tpApprovalTree)
        Me.tcReq.Controls.Add(Me.tpUsers)
        Me.tcReq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcReq.Location = New System.Drawing.Point(0, 22)
        Me.tcReq.Name = "tcReq"
        Me.tcReq.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcReq.Size = New System.Drawing.Size(726, 585)
        Me.tcReq.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        UltraTab2.Key = "ApprovalTree"
        UltraTab2.TabPage = Me.tpApprovalTree
        UltraTab2.Text = "Approval Tree"
        UltraTab3.Key = "Users"
        UltraTab3.TabPage = Me.tpUsers
        UltraTab3.Text = "Users"
        Me.tcReq.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.tcReq.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(722, 559)
        '
        'frmApRequisitionOptions
        '
        Me.ClientSize = New System.Drawing.Size(726, 655)
        Me.Controls.Add(Me.tcReq)
        Me.Name = "frmApRequisitionOptions"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.RequisitionOptions
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcReq
        Me.Text = "Requisition Options"
        Me.Controls.SetChildIndex(Me.tcReq, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpGeneral.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkAllowShowAllSeq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmail.ResumeLayout(False)
        CType(Me.chkApproverEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSendFirstApproverEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSubmittersEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSendFirstSubmitterEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRequireCOA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOverrideApproval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkReqOverBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpApprovalTree.ResumeLayout(False)
        Me.panApprovalTree.ResumeLayout(False)
        Me.panApprovalTreeHeader.ResumeLayout(False)
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdApprovalTreeUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpUsers.ResumeLayout(False)
        Me.panUsers.ResumeLayout(False)
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcReq.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcReq As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpApprovalTree As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpUsers As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panGeneral As System.Windows.Forms.Panel
    Friend WithEvents panApprovalTree As System.Windows.Forms.Panel
    Friend WithEvents panUsers As System.Windows.Forms.Panel
    Friend WithEvents txtMinimumBidAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkSendFirstApproverEmail As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkApproverEmail As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkOverrideApproval As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkReqOverBudget As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkRequireCOA As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdUsers As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcApprovalTree As JalnoRen.SasControls.SuDataControl
    Friend WithEvents txtApprovalTreeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtApprovalTreeID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdApprovalTreeUsers As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtApprovalTreeOwnerKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents dcApprovalTreeUsers As JalnoRen.SasControls.SuDataControl
    Friend WithEvents chkSendFirstSubmitterEmail As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSubmittersEmail As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents panApprovalTreeHeader As System.Windows.Forms.Panel
    Friend WithEvents txtUserName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromEmail As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromDisplayName As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpEmail As System.Windows.Forms.GroupBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents chkAllowShowAllSeq As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFullyApprvd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSingleReqRjct As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMultipleReq As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtApproverMessage As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSingleReqApprv As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtApprovalEmail As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPoEmail As JalnoRen.SasControls.SuComboEntry

End Class
