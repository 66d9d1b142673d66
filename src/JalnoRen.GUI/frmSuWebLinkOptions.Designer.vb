<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSuWebLinkOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuWebLinkOptions))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Tab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Tab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Tab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Tab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Tab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.splMain = New JalnoRen.SasControls.suSplitter()
        Me.panLeft = New System.Windows.Forms.Panel()
        Me.grpEmail = New System.Windows.Forms.GroupBox()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.chkAllowPasswordRetrieval = New JalnoRen.SasControls.SuCheckBox()
        Me.txtUserName = New JalnoRen.SasControls.SUEntry()
        Me.txtPassword = New JalnoRen.SasControls.SUEntry()
        Me.txtFromEmail = New JalnoRen.SasControls.SUEntry()
        Me.txtFromDisplayName = New JalnoRen.SasControls.SUEntry()
        Me.grpInfoMsg = New System.Windows.Forms.GroupBox()
        Me.txtInfoMsg = New JalnoRen.SasControls.SUEntry()
        Me.grpMisc = New System.Windows.Forms.GroupBox()
        Me.txtInvalidAttempts = New JalnoRen.SasControls.SUEntry()
        Me.txtLockout = New JalnoRen.SasControls.SUEntry()
        Me.txtInactivity = New JalnoRen.SasControls.SUEntry()
        Me.panRight = New System.Windows.Forms.Panel()
        Me.splRight = New JalnoRen.SasControls.suSplitter()
        Me.grdWebUsers = New JalnoRen.SasControls.SuGrid()
        Me.splBottom = New JalnoRen.SasControls.suSplitter()
        Me.grdLockout = New JalnoRen.SasControls.SuGrid()
        Me.grpMaintMsg = New System.Windows.Forms.GroupBox()
        Me.txtMaintMsg = New JalnoRen.SasControls.SUEntry()
        Me.chkDisconnectLogins = New JalnoRen.SasControls.SuCheckBox()
        Me.chkPreventLogins = New JalnoRen.SasControls.SuCheckBox()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panGL = New System.Windows.Forms.Panel()
        Me.txtDefaultReceiptReport = New JalnoRen.SasControls.SuComboEntry()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panAP = New System.Windows.Forms.Panel()
        Me.grpBatchOptions = New System.Windows.Forms.GroupBox()
        Me.chkDisplayBudget = New JalnoRen.SasControls.SuCheckBox()
        Me.chkDisplayFundBal = New JalnoRen.SasControls.SuCheckBox()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panPR = New System.Windows.Forms.Panel()
        Me.grdW2Years = New JalnoRen.SasControls.SuGrid()
        Me.txtW2Consent = New JalnoRen.SasControls.SUEntry()
        Me.grpCheckInfo = New System.Windows.Forms.GroupBox()
        Me.chkDisplayUnpostedLeaves = New JalnoRen.SasControls.SuCheckBox()
        Me.txtPayrollYears = New JalnoRen.SasControls.SUEntry()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panFA = New System.Windows.Forms.Panel()
        Me.txtDateToView = New JalnoRen.SasControls.SuDateEntry()
        Me.txtWebLinkRoomInventoryStatus = New JalnoRen.SasControls.SuComboEntry()
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.txtPwdExpireDays = New JalnoRen.SasControls.SUEntry()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.panLeft.SuspendLayout()
        Me.grpEmail.SuspendLayout()
        CType(Me.chkAllowPasswordRetrieval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInfoMsg.SuspendLayout()
        Me.grpMisc.SuspendLayout()
        Me.panRight.SuspendLayout()
        Me.splRight.Panel1.SuspendLayout()
        Me.splRight.Panel2.SuspendLayout()
        Me.splRight.SuspendLayout()
        CType(Me.grdWebUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBottom.Panel1.SuspendLayout()
        Me.splBottom.Panel2.SuspendLayout()
        Me.splBottom.SuspendLayout()
        CType(Me.grdLockout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMaintMsg.SuspendLayout()
        CType(Me.chkDisconnectLogins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPreventLogins, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.panGL.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.panAP.SuspendLayout()
        Me.grpBatchOptions.SuspendLayout()
        CType(Me.chkDisplayBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDisplayFundBal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.panPR.SuspendLayout()
        CType(Me.grdW2Years, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCheckInfo.SuspendLayout()
        CType(Me.chkDisplayUnpostedLeaves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.panFA.SuspendLayout()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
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
        Me.imgList.Images.SetKeyName(8, "Edit")
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.splMain)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(1011, 511)
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 0)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.panLeft)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.panRight)
        Me.splMain.SasForm = Nothing
        Me.splMain.Size = New System.Drawing.Size(1011, 511)
        Me.splMain.SplitterDistance = 550
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'panLeft
        '
        Me.panLeft.AutoScroll = True
        Me.panLeft.Controls.Add(Me.grpEmail)
        Me.panLeft.Controls.Add(Me.grpInfoMsg)
        Me.panLeft.Controls.Add(Me.grpMisc)
        Me.panLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLeft.Location = New System.Drawing.Point(0, 0)
        Me.panLeft.Name = "panLeft"
        Me.panLeft.Size = New System.Drawing.Size(546, 507)
        Me.panLeft.TabIndex = 0
        '
        'grpEmail
        '
        Me.grpEmail.Controls.Add(Me.btnTest)
        Me.grpEmail.Controls.Add(Me.chkAllowPasswordRetrieval)
        Me.grpEmail.Controls.Add(Me.txtUserName)
        Me.grpEmail.Controls.Add(Me.txtPassword)
        Me.grpEmail.Controls.Add(Me.txtFromEmail)
        Me.grpEmail.Controls.Add(Me.txtFromDisplayName)
        Me.grpEmail.Location = New System.Drawing.Point(10, 123)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(530, 137)
        Me.grpEmail.TabIndex = 3
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = "Email Information"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(427, 11)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(75, 23)
        Me.btnTest.TabIndex = 5
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'chkAllowPasswordRetrieval
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkAllowPasswordRetrieval.Appearance = Appearance1
        Me.chkAllowPasswordRetrieval.IgnoreAddNew = True
        Me.chkAllowPasswordRetrieval.IgnoreEdit = True
        Me.chkAllowPasswordRetrieval.IgnoreSave = True
        Me.chkAllowPasswordRetrieval.InSystemDataChangeFunctions = False
        Me.chkAllowPasswordRetrieval.Location = New System.Drawing.Point(8, 20)
        Me.chkAllowPasswordRetrieval.Name = "chkAllowPasswordRetrieval"
        Me.chkAllowPasswordRetrieval.Size = New System.Drawing.Size(202, 20)
        Me.chkAllowPasswordRetrieval.SuDataControl = Me.dcMainDataControl
        Me.chkAllowPasswordRetrieval.TabIndex = 0
        Me.chkAllowPasswordRetrieval.Text = "Allow Password Retrieval"
        Me.chkAllowPasswordRetrieval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserName.LabelText = "User Name"
        Me.txtUserName.Location = New System.Drawing.Point(8, 84)
        Me.txtUserName.MaxLength = 128
        Me.txtUserName.MinimumSize = New System.Drawing.Size(516, 22)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.SasForm = Me
        Me.txtUserName.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtUserName.Size = New System.Drawing.Size(516, 22)
        Me.txtUserName.SuDataControl = Me.dcMainDataControl
        Me.txtUserName.TabIndex = 3
        Me.txtUserName.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword.LabelText = "Password"
        Me.txtPassword.Location = New System.Drawing.Point(8, 106)
        Me.txtPassword.MaxLength = 128
        Me.txtPassword.MinimumSize = New System.Drawing.Size(516, 22)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.SasForm = Me
        Me.txtPassword.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtPassword.Size = New System.Drawing.Size(516, 22)
        Me.txtPassword.SuDataControl = Me.dcMainDataControl
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'txtFromEmail
        '
        Me.txtFromEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFromEmail.DataFieldName = NortaNix.SU.Fields.WL_EmailAddress
        Me.txtFromEmail.IgnoreEdit = True
        Me.txtFromEmail.IgnoreSave = True
        Me.txtFromEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromEmail.LabelText = "From Email Address"
        Me.txtFromEmail.Location = New System.Drawing.Point(8, 40)
        Me.txtFromEmail.MaxLength = 100
        Me.txtFromEmail.MinimumSize = New System.Drawing.Size(516, 22)
        Me.txtFromEmail.Name = "txtFromEmail"
        Me.txtFromEmail.Required = True
        Me.txtFromEmail.SasForm = Me
        Me.txtFromEmail.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtFromEmail.Size = New System.Drawing.Size(516, 22)
        Me.txtFromEmail.SuDataControl = Me.dcMainDataControl
        Me.txtFromEmail.TabIndex = 1
        Me.txtFromEmail.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'txtFromDisplayName
        '
        Me.txtFromDisplayName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFromDisplayName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDisplayName.LabelText = "From Display Name"
        Me.txtFromDisplayName.Location = New System.Drawing.Point(8, 62)
        Me.txtFromDisplayName.MaxLength = 100
        Me.txtFromDisplayName.MinimumSize = New System.Drawing.Size(516, 22)
        Me.txtFromDisplayName.Name = "txtFromDisplayName"
        Me.txtFromDisplayName.Required = True
        Me.txtFromDisplayName.SasForm = Me
        Me.txtFromDisplayName.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtFromDisplayName.Size = New System.Drawing.Size(516, 22)
        Me.txtFromDisplayName.SuDataControl = Me.dcMainDataControl
        Me.txtFromDisplayName.TabIndex = 2
        Me.txtFromDisplayName.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'grpInfoMsg
        '
        Me.grpInfoMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInfoMsg.Controls.Add(Me.txtInfoMsg)
        Me.grpInfoMsg.Location = New System.Drawing.Point(10, 260)
        Me.grpInfoMsg.MinimumSize = New System.Drawing.Size(264, 85)
        Me.grpInfoMsg.Name = "grpInfoMsg"
        Me.grpInfoMsg.Size = New System.Drawing.Size(530, 244)
        Me.grpInfoMsg.TabIndex = 4
        Me.grpInfoMsg.TabStop = False
        '
        'txtInfoMsg
        '
        Me.txtInfoMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInfoMsg.IgnoreEdit = True
        Me.txtInfoMsg.IgnoreSave = True
        Me.txtInfoMsg.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInfoMsg.LabelPosition = JalnoRen.SasControls.LabelPositions.TopLeft
        Me.txtInfoMsg.LabelText = "Informational Message to Display"
        Me.txtInfoMsg.Location = New System.Drawing.Point(6, 14)
        Me.txtInfoMsg.MaxLength = 1000
        Me.txtInfoMsg.MultiLine = True
        Me.txtInfoMsg.Name = "txtInfoMsg"
        Me.txtInfoMsg.SasForm = Me
        Me.txtInfoMsg.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtInfoMsg.Size = New System.Drawing.Size(517, 219)
        Me.txtInfoMsg.SuDataControl = Me.dcMainDataControl
        Me.txtInfoMsg.TabIndex = 0
        Me.txtInfoMsg.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtInfoMsg.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'grpMisc
        '
        Me.grpMisc.Controls.Add(Me.txtPwdExpireDays)
        Me.grpMisc.Controls.Add(Me.txtInvalidAttempts)
        Me.grpMisc.Controls.Add(Me.txtLockout)
        Me.grpMisc.Controls.Add(Me.txtInactivity)
        Me.grpMisc.Location = New System.Drawing.Point(10, 6)
        Me.grpMisc.Name = "grpMisc"
        Me.grpMisc.Size = New System.Drawing.Size(530, 117)
        Me.grpMisc.TabIndex = 2
        Me.grpMisc.TabStop = False
        Me.grpMisc.Text = "Miscellaneous"
        '
        'txtInvalidAttempts
        '
        Me.txtInvalidAttempts.AllowComma = False
        Me.txtInvalidAttempts.AllowDecimals = False
        Me.txtInvalidAttempts.AllowNegatives = False
        Me.txtInvalidAttempts.AllowNulls = False
        Me.txtInvalidAttempts.AllowZeros = False
        Me.txtInvalidAttempts.DefaultText = "5"
        Me.txtInvalidAttempts.EditType = JalnoRen.SasControls.EditTypes.WholeNumber
        Me.txtInvalidAttempts.IgnoreEdit = True
        Me.txtInvalidAttempts.IgnoreSave = True
        Me.txtInvalidAttempts.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInvalidAttempts.LabelText = "Invalid Login Attempts in (Minutes)"
        Me.txtInvalidAttempts.Location = New System.Drawing.Point(6, 63)
        Me.txtInvalidAttempts.MaxLength = 2
        Me.txtInvalidAttempts.Name = "txtInvalidAttempts"
        Me.txtInvalidAttempts.Required = True
        Me.txtInvalidAttempts.SasForm = Me
        Me.txtInvalidAttempts.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtInvalidAttempts.Size = New System.Drawing.Size(305, 22)
        Me.txtInvalidAttempts.SuDataControl = Me.dcMainDataControl
        Me.txtInvalidAttempts.TabIndex = 2
        Me.txtInvalidAttempts.TextBoxLocation = New System.Drawing.Point(238, 0)
        '
        'txtLockout
        '
        Me.txtLockout.AllowComma = False
        Me.txtLockout.AllowDecimals = False
        Me.txtLockout.AllowNegatives = False
        Me.txtLockout.AllowNulls = False
        Me.txtLockout.AllowZeros = False
        Me.txtLockout.DefaultText = "99"
        Me.txtLockout.EditType = JalnoRen.SasControls.EditTypes.WholeNumber
        Me.txtLockout.IgnoreEdit = True
        Me.txtLockout.IgnoreSave = True
        Me.txtLockout.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLockout.LabelText = "Lockout IP Address After (Attempts)"
        Me.txtLockout.Location = New System.Drawing.Point(6, 41)
        Me.txtLockout.MaxLength = 2
        Me.txtLockout.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.txtLockout.Name = "txtLockout"
        Me.txtLockout.Required = True
        Me.txtLockout.SasForm = Me
        Me.txtLockout.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtLockout.Size = New System.Drawing.Size(305, 22)
        Me.txtLockout.SuDataControl = Me.dcMainDataControl
        Me.txtLockout.TabIndex = 1
        Me.txtLockout.TextBoxLocation = New System.Drawing.Point(238, 0)
        '
        'txtInactivity
        '
        Me.txtInactivity.AllowComma = False
        Me.txtInactivity.AllowDecimals = False
        Me.txtInactivity.AllowNegatives = False
        Me.txtInactivity.AllowNulls = False
        Me.txtInactivity.AllowZeros = False
        Me.txtInactivity.DefaultText = "3"
        Me.txtInactivity.EditType = JalnoRen.SasControls.EditTypes.WholeNumber
        Me.txtInactivity.IgnoreEdit = True
        Me.txtInactivity.IgnoreSave = True
        Me.txtInactivity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInactivity.LabelText = "Inactivity Timeout (Minutes)"
        Me.txtInactivity.Location = New System.Drawing.Point(6, 19)
        Me.txtInactivity.MaxLength = 2
        Me.txtInactivity.Name = "txtInactivity"
        Me.txtInactivity.Required = True
        Me.txtInactivity.SasForm = Me
        Me.txtInactivity.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtInactivity.Size = New System.Drawing.Size(305, 22)
        Me.txtInactivity.SuDataControl = Me.dcMainDataControl
        Me.txtInactivity.TabIndex = 0
        Me.txtInactivity.TextBoxLocation = New System.Drawing.Point(238, 0)
        '
        'panRight
        '
        Me.panRight.AutoScroll = True
        Me.panRight.Controls.Add(Me.splRight)
        Me.panRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRight.Location = New System.Drawing.Point(0, 0)
        Me.panRight.Name = "panRight"
        Me.panRight.Size = New System.Drawing.Size(453, 507)
        Me.panRight.TabIndex = 0
        '
        'splRight
        '
        Me.splRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRight.Location = New System.Drawing.Point(0, 0)
        Me.splRight.Name = "splRight"
        Me.splRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splRight.Panel1
        '
        Me.splRight.Panel1.Controls.Add(Me.grdWebUsers)
        '
        'splRight.Panel2
        '
        Me.splRight.Panel2.Controls.Add(Me.splBottom)
        Me.splRight.SasForm = Nothing
        Me.splRight.Size = New System.Drawing.Size(453, 507)
        Me.splRight.SplitterDistance = 176
        Me.splRight.TabIndex = 0
        Me.splRight.TabStop = False
        '
        'grdWebUsers
        '
        Me.grdWebUsers.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdWebUsers.DataTableName = NortaNix.SU.Tables.WebLoginListings
        Me.grdWebUsers.DataView = Nothing
        Me.grdWebUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWebUsers.Editable = JalnoRen.SasControls.GridEditOptions.SingleRowRefresh
        Me.grdWebUsers.EditableGrid = False
        Me.grdWebUsers.IgnoreDataChanged = True
        Me.grdWebUsers.ImageList = Me.imgList
        Me.grdWebUsers.Location = New System.Drawing.Point(0, 0)
        Me.grdWebUsers.Name = "grdWebUsers"
        Me.grdWebUsers.Size = New System.Drawing.Size(449, 172)
        Me.grdWebUsers.SuDataControl = Me.dcMainDataControl
        Me.grdWebUsers.TabIndex = 0
        Me.grdWebUsers.Text = "Connected Web Link Users"
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Name = "splBottom"
        Me.splBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.grdLockout)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.grpMaintMsg)
        Me.splBottom.SasForm = Nothing
        Me.splBottom.Size = New System.Drawing.Size(453, 327)
        Me.splBottom.SplitterDistance = 162
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'grdLockout
        '
        Me.grdLockout.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdLockout.DataTableName = NortaNix.SU.Tables.LockedIPAddressesListings
        Me.grdLockout.DataView = Nothing
        Me.grdLockout.DeleteButton = True
        Me.grdLockout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLockout.ImageList = Me.imgList
        Me.grdLockout.Location = New System.Drawing.Point(0, 0)
        Me.grdLockout.Name = "grdLockout"
        Me.grdLockout.Size = New System.Drawing.Size(449, 158)
        Me.grdLockout.SuDataControl = Me.dcMainDataControl
        Me.grdLockout.TabIndex = 0
        Me.grdLockout.Text = "Locked IP Addresses"
        '
        'grpMaintMsg
        '
        Me.grpMaintMsg.Controls.Add(Me.txtMaintMsg)
        Me.grpMaintMsg.Controls.Add(Me.chkDisconnectLogins)
        Me.grpMaintMsg.Controls.Add(Me.chkPreventLogins)
        Me.grpMaintMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMaintMsg.Location = New System.Drawing.Point(0, 0)
        Me.grpMaintMsg.MinimumSize = New System.Drawing.Size(238, 141)
        Me.grpMaintMsg.Name = "grpMaintMsg"
        Me.grpMaintMsg.Size = New System.Drawing.Size(449, 157)
        Me.grpMaintMsg.TabIndex = 1
        Me.grpMaintMsg.TabStop = False
        '
        'txtMaintMsg
        '
        Me.txtMaintMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaintMsg.IgnoreEdit = True
        Me.txtMaintMsg.IgnoreSave = True
        Me.txtMaintMsg.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMaintMsg.LabelPosition = JalnoRen.SasControls.LabelPositions.TopLeft
        Me.txtMaintMsg.LabelText = "Maintenance Message to Display"
        Me.txtMaintMsg.Location = New System.Drawing.Point(8, 61)
        Me.txtMaintMsg.MaxLength = 1000
        Me.txtMaintMsg.MultiLine = True
        Me.txtMaintMsg.Name = "txtMaintMsg"
        Me.txtMaintMsg.SasForm = Me
        Me.txtMaintMsg.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtMaintMsg.Size = New System.Drawing.Size(435, 86)
        Me.txtMaintMsg.SuDataControl = Me.dcMainDataControl
        Me.txtMaintMsg.TabIndex = 2
        Me.txtMaintMsg.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtMaintMsg.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'chkDisconnectLogins
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkDisconnectLogins.Appearance = Appearance2
        Me.chkDisconnectLogins.IgnoreAddNew = True
        Me.chkDisconnectLogins.IgnoreEdit = True
        Me.chkDisconnectLogins.IgnoreSave = True
        Me.chkDisconnectLogins.InSystemDataChangeFunctions = False
        Me.chkDisconnectLogins.Location = New System.Drawing.Point(8, 39)
        Me.chkDisconnectLogins.Name = "chkDisconnectLogins"
        Me.chkDisconnectLogins.Size = New System.Drawing.Size(213, 20)
        Me.chkDisconnectLogins.SuDataControl = Me.dcMainDataControl
        Me.chkDisconnectLogins.TabIndex = 1
        Me.chkDisconnectLogins.Text = "Disconnect Existing Web Link Logins"
        Me.chkDisconnectLogins.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPreventLogins
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkPreventLogins.Appearance = Appearance3
        Me.chkPreventLogins.IgnoreAddNew = True
        Me.chkPreventLogins.IgnoreEdit = True
        Me.chkPreventLogins.IgnoreSave = True
        Me.chkPreventLogins.InSystemDataChangeFunctions = False
        Me.chkPreventLogins.Location = New System.Drawing.Point(8, 19)
        Me.chkPreventLogins.Name = "chkPreventLogins"
        Me.chkPreventLogins.Size = New System.Drawing.Size(213, 20)
        Me.chkPreventLogins.SuDataControl = Me.dcMainDataControl
        Me.chkPreventLogins.TabIndex = 0
        Me.chkPreventLogins.Text = "Prevent New Web Link Logins"
        Me.chkPreventLogins.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.panGL)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(1011, 511)
        '
        'panGL
        '
        Me.panGL.Controls.Add(Me.txtDefaultReceiptReport)
        Me.panGL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGL.Location = New System.Drawing.Point(0, 0)
        Me.panGL.Name = "panGL"
        Me.panGL.Size = New System.Drawing.Size(1011, 511)
        Me.panGL.TabIndex = 0
        '
        'txtDefaultReceiptReport
        '
        Me.txtDefaultReceiptReport.DataFieldName = NortaNix.SU.Fields.SystemDefaultReceiptReport
        Me.txtDefaultReceiptReport.IgnoreEdit = True
        Me.txtDefaultReceiptReport.IgnoreSave = True
        Me.txtDefaultReceiptReport.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultReceiptReport.LabelText = "Default Receipt Report"
        Me.txtDefaultReceiptReport.Location = New System.Drawing.Point(17, 20)
        Me.txtDefaultReceiptReport.Name = "txtDefaultReceiptReport"
        Me.txtDefaultReceiptReport.SasForm = Me
        Me.txtDefaultReceiptReport.SearchAddButton = False
        Me.txtDefaultReceiptReport.SearchEditButton = False
        Me.txtDefaultReceiptReport.Size = New System.Drawing.Size(375, 24)
        Me.txtDefaultReceiptReport.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultReceiptReport.TabIndex = 3
        Me.txtDefaultReceiptReport.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtDefaultReceiptReport.txtEntryValue = CType(resources.GetObject("txtDefaultReceiptReport.txtEntryValue"), Object)
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.panAP)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(1011, 511)
        '
        'panAP
        '
        Me.panAP.Controls.Add(Me.grpBatchOptions)
        Me.panAP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAP.Location = New System.Drawing.Point(0, 0)
        Me.panAP.Name = "panAP"
        Me.panAP.Size = New System.Drawing.Size(1011, 511)
        Me.panAP.TabIndex = 0
        '
        'grpBatchOptions
        '
        Me.grpBatchOptions.Controls.Add(Me.chkDisplayBudget)
        Me.grpBatchOptions.Controls.Add(Me.chkDisplayFundBal)
        Me.grpBatchOptions.Location = New System.Drawing.Point(20, 15)
        Me.grpBatchOptions.Name = "grpBatchOptions"
        Me.grpBatchOptions.Size = New System.Drawing.Size(263, 68)
        Me.grpBatchOptions.TabIndex = 1
        Me.grpBatchOptions.TabStop = False
        Me.grpBatchOptions.Text = "Batch Options"
        '
        'chkDisplayBudget
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkDisplayBudget.Appearance = Appearance4
        Me.chkDisplayBudget.IgnoreAddNew = True
        Me.chkDisplayBudget.IgnoreEdit = True
        Me.chkDisplayBudget.IgnoreSave = True
        Me.chkDisplayBudget.InSystemDataChangeFunctions = False
        Me.chkDisplayBudget.Location = New System.Drawing.Point(8, 39)
        Me.chkDisplayBudget.Name = "chkDisplayBudget"
        Me.chkDisplayBudget.Size = New System.Drawing.Size(202, 20)
        Me.chkDisplayBudget.SuDataControl = Me.dcMainDataControl
        Me.chkDisplayBudget.TabIndex = 1
        Me.chkDisplayBudget.Text = "Display Budget Balances"
        Me.chkDisplayBudget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDisplayFundBal
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkDisplayFundBal.Appearance = Appearance5
        Me.chkDisplayFundBal.IgnoreAddNew = True
        Me.chkDisplayFundBal.IgnoreEdit = True
        Me.chkDisplayFundBal.IgnoreSave = True
        Me.chkDisplayFundBal.InSystemDataChangeFunctions = False
        Me.chkDisplayFundBal.Location = New System.Drawing.Point(8, 19)
        Me.chkDisplayFundBal.Name = "chkDisplayFundBal"
        Me.chkDisplayFundBal.Size = New System.Drawing.Size(202, 20)
        Me.chkDisplayFundBal.SuDataControl = Me.dcMainDataControl
        Me.chkDisplayFundBal.TabIndex = 0
        Me.chkDisplayFundBal.Text = "Display Fund Balance"
        Me.chkDisplayFundBal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.panPR)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(1011, 511)
        '
        'panPR
        '
        Me.panPR.Controls.Add(Me.grdW2Years)
        Me.panPR.Controls.Add(Me.txtW2Consent)
        Me.panPR.Controls.Add(Me.grpCheckInfo)
        Me.panPR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPR.Location = New System.Drawing.Point(0, 0)
        Me.panPR.Name = "panPR"
        Me.panPR.Size = New System.Drawing.Size(1011, 511)
        Me.panPR.TabIndex = 1
        '
        'grdW2Years
        '
        Me.grdW2Years.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdW2Years.AllowFiltering = True
        Me.grdW2Years.DataTableName = NortaNix.SU.Tables.WebLinkW2Choices
        Me.grdW2Years.DataView = Nothing
        Me.grdW2Years.Editable = JalnoRen.SasControls.GridEditOptions.CellLevel
        Me.grdW2Years.Location = New System.Drawing.Point(13, 16)
        Me.grdW2Years.Name = "grdW2Years"
        Me.grdW2Years.Size = New System.Drawing.Size(203, 159)
        Me.grdW2Years.SuDataControl = Me.dcMainDataControl
        Me.grdW2Years.TabIndex = 0
        Me.grdW2Years.Text = "Available W2 Years"
        '
        'txtW2Consent
        '
        Me.txtW2Consent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtW2Consent.IgnoreEdit = True
        Me.txtW2Consent.IgnoreSave = True
        Me.txtW2Consent.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtW2Consent.LabelPosition = JalnoRen.SasControls.LabelPositions.TopLeft
        Me.txtW2Consent.LabelText = "Consent Message to Display"
        Me.txtW2Consent.Location = New System.Drawing.Point(13, 191)
        Me.txtW2Consent.MaxLength = 8000
        Me.txtW2Consent.MultiLine = True
        Me.txtW2Consent.Name = "txtW2Consent"
        Me.txtW2Consent.SasForm = Me
        Me.txtW2Consent.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtW2Consent.Size = New System.Drawing.Size(989, 317)
        Me.txtW2Consent.SuDataControl = Me.dcMainDataControl
        Me.txtW2Consent.TabIndex = 2
        Me.txtW2Consent.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtW2Consent.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'grpCheckInfo
        '
        Me.grpCheckInfo.Controls.Add(Me.chkDisplayUnpostedLeaves)
        Me.grpCheckInfo.Controls.Add(Me.txtPayrollYears)
        Me.grpCheckInfo.Location = New System.Drawing.Point(237, 16)
        Me.grpCheckInfo.Name = "grpCheckInfo"
        Me.grpCheckInfo.Size = New System.Drawing.Size(263, 68)
        Me.grpCheckInfo.TabIndex = 1
        Me.grpCheckInfo.TabStop = False
        Me.grpCheckInfo.Text = "Employee Check Information"
        '
        'chkDisplayUnpostedLeaves
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkDisplayUnpostedLeaves.Appearance = Appearance6
        Me.chkDisplayUnpostedLeaves.IgnoreAddNew = True
        Me.chkDisplayUnpostedLeaves.IgnoreEdit = True
        Me.chkDisplayUnpostedLeaves.IgnoreSave = True
        Me.chkDisplayUnpostedLeaves.InSystemDataChangeFunctions = False
        Me.chkDisplayUnpostedLeaves.Location = New System.Drawing.Point(8, 19)
        Me.chkDisplayUnpostedLeaves.Name = "chkDisplayUnpostedLeaves"
        Me.chkDisplayUnpostedLeaves.Size = New System.Drawing.Size(202, 20)
        Me.chkDisplayUnpostedLeaves.SuDataControl = Me.dcMainDataControl
        Me.chkDisplayUnpostedLeaves.TabIndex = 0
        Me.chkDisplayUnpostedLeaves.Text = "Display Unposted Leave Balances"
        Me.chkDisplayUnpostedLeaves.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPayrollYears
        '
        Me.txtPayrollYears.AllowComma = False
        Me.txtPayrollYears.AllowDecimals = False
        Me.txtPayrollYears.AllowNegatives = False
        Me.txtPayrollYears.AllowNulls = False
        Me.txtPayrollYears.AllowZeros = False
        Me.txtPayrollYears.DefaultText = "1"
        Me.txtPayrollYears.EditType = JalnoRen.SasControls.EditTypes.WholeNumber
        Me.txtPayrollYears.IgnoreEdit = True
        Me.txtPayrollYears.IgnoreSave = True
        Me.txtPayrollYears.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayrollYears.LabelText = "Number of Payroll Years to Display"
        Me.txtPayrollYears.Location = New System.Drawing.Point(8, 39)
        Me.txtPayrollYears.MaxLength = 1
        Me.txtPayrollYears.Name = "txtPayrollYears"
        Me.txtPayrollYears.Required = True
        Me.txtPayrollYears.SasForm = Me
        Me.txtPayrollYears.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtPayrollYears.Size = New System.Drawing.Size(249, 22)
        Me.txtPayrollYears.SuDataControl = Me.dcMainDataControl
        Me.txtPayrollYears.TabIndex = 1
        Me.txtPayrollYears.TextBoxLocation = New System.Drawing.Point(188, 0)
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.panFA)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(1011, 511)
        '
        'panFA
        '
        Me.panFA.Controls.Add(Me.txtDateToView)
        Me.panFA.Controls.Add(Me.txtWebLinkRoomInventoryStatus)
        Me.panFA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panFA.Location = New System.Drawing.Point(0, 0)
        Me.panFA.Name = "panFA"
        Me.panFA.Size = New System.Drawing.Size(1011, 511)
        Me.panFA.TabIndex = 0
        '
        'txtDateToView
        '
        Me.txtDateToView.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDateToView.Editable = False
        Me.txtDateToView.IgnoreEdit = True
        Me.txtDateToView.IgnoreSave = True
        Me.txtDateToView.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateToView.LabelText = "Date to View"
        Me.txtDateToView.Location = New System.Drawing.Point(22, 49)
        Me.txtDateToView.Name = "txtDateToView"
        Me.txtDateToView.SasForm = Me
        Me.txtDateToView.Size = New System.Drawing.Size(277, 23)
        Me.txtDateToView.SuDataControl = Me.dcMainDataControl
        Me.txtDateToView.TabIndex = 1
        Me.txtDateToView.TabStop = False
        Me.txtDateToView.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtDateToView.TextBoxReadOnly = True
        '
        'txtWebLinkRoomInventoryStatus
        '
        Me.txtWebLinkRoomInventoryStatus.DataFieldName = NortaNix.SU.Fields.WL_RmInventoryStatus
        Me.txtWebLinkRoomInventoryStatus.IgnoreEdit = True
        Me.txtWebLinkRoomInventoryStatus.IgnoreSave = True
        Me.txtWebLinkRoomInventoryStatus.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWebLinkRoomInventoryStatus.LabelText = "Web Link Room Inventory Status"
        Me.txtWebLinkRoomInventoryStatus.Location = New System.Drawing.Point(22, 25)
        Me.txtWebLinkRoomInventoryStatus.Name = "txtWebLinkRoomInventoryStatus"
        Me.txtWebLinkRoomInventoryStatus.SasForm = Me
        Me.txtWebLinkRoomInventoryStatus.SearchAddButton = False
        Me.txtWebLinkRoomInventoryStatus.SearchEditButton = False
        Me.txtWebLinkRoomInventoryStatus.Size = New System.Drawing.Size(384, 24)
        Me.txtWebLinkRoomInventoryStatus.SuDataControl = Me.dcMainDataControl
        Me.txtWebLinkRoomInventoryStatus.TabIndex = 0
        Me.txtWebLinkRoomInventoryStatus.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtWebLinkRoomInventoryStatus.txtEntryValue = CType(resources.GetObject("txtWebLinkRoomInventoryStatus.txtEntryValue"), Object)
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcMain.Controls.Add(Me.UltraTabPageControl1)
        Me.tcMain.Controls.Add(Me.UltraTabPageControl2)
        Me.tcMain.Controls.Add(Me.UltraTabPageControl3)
        Me.tcMain.Controls.Add(Me.UltraTabPageControl4)
        Me.tcMain.Controls.Add(Me.UltraTabPageControl5)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcMain.Size = New System.Drawing.Size(1015, 537)
        Me.tcMain.TabIndex = 0
        Tab1.Key = "General"
        Tab1.TabPage = Me.UltraTabPageControl1
        Tab1.Text = "General Options"
        Tab2.Key = "GL"
        Tab2.TabPage = Me.UltraTabPageControl2
        Tab2.Text = "General Ledger"
        Tab3.Key = "AP"
        Tab3.TabPage = Me.UltraTabPageControl3
        Tab3.Text = "Accounts Payable"
        Tab4.Key = "PR"
        Tab4.TabPage = Me.UltraTabPageControl4
        Tab4.Text = "Payroll"
        Tab5.Key = "FA"
        Tab5.TabPage = Me.UltraTabPageControl5
        Tab5.Text = "Fixed Asset Inventory"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Tab1, Tab2, Tab3, Tab4, Tab5})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1011, 511)
        '
        'txtPwdExpireDays
        '
        Me.txtPwdExpireDays.AllowComma = False
        Me.txtPwdExpireDays.AllowDecimals = False
        Me.txtPwdExpireDays.AllowNegatives = False
        Me.txtPwdExpireDays.AllowNulls = False
        Me.txtPwdExpireDays.EditType = JalnoRen.SasControls.EditTypes.WholeNumber
        Me.txtPwdExpireDays.IgnoreEdit = True
        Me.txtPwdExpireDays.IgnoreSave = True
        Me.txtPwdExpireDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPwdExpireDays.LabelText = "Days Before User Password Change Required"
        Me.txtPwdExpireDays.Location = New System.Drawing.Point(6, 85)
        Me.txtPwdExpireDays.MaxLength = 3
        Me.txtPwdExpireDays.Name = "txtPwdExpireDays"
        Me.txtPwdExpireDays.SasForm = Me
        Me.txtPwdExpireDays.SearchImage = JalnoRen.SasControls.SearchImages.TextBox
        Me.txtPwdExpireDays.Size = New System.Drawing.Size(305, 22)
        Me.txtPwdExpireDays.SuDataControl = Me.dcMainDataControl
        Me.txtPwdExpireDays.TabIndex = 3
        Me.txtPwdExpireDays.TextBoxLocation = New System.Drawing.Point(238, 0)
        '
        'frmSuWebLinkOptions
        '
        Me.ClientSize = New System.Drawing.Size(1015, 607)
        Me.Controls.Add(Me.tcMain)
        Me.FormType = NortaNix.SU.FormTypes.Options
        Me.Name = "frmSuWebLinkOptions"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.ItemTypesSelect
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcMain
        Me.Text = "Web Link Setup Options"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.panLeft.ResumeLayout(False)
        Me.grpEmail.ResumeLayout(False)
        CType(Me.chkAllowPasswordRetrieval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInfoMsg.ResumeLayout(False)
        Me.grpMisc.ResumeLayout(False)
        Me.panRight.ResumeLayout(False)
        Me.splRight.Panel1.ResumeLayout(False)
        Me.splRight.Panel2.ResumeLayout(False)
        Me.splRight.ResumeLayout(False)
        CType(Me.grdWebUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBottom.Panel1.ResumeLayout(False)
        Me.splBottom.Panel2.ResumeLayout(False)
        Me.splBottom.ResumeLayout(False)
        CType(Me.grdLockout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMaintMsg.ResumeLayout(False)
        CType(Me.chkDisconnectLogins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPreventLogins, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.panGL.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.panAP.ResumeLayout(False)
        Me.grpBatchOptions.ResumeLayout(False)
        CType(Me.chkDisplayBudget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDisplayFundBal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.panPR.ResumeLayout(False)
        CType(Me.grdW2Years, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCheckInfo.ResumeLayout(False)
        CType(Me.chkDisplayUnpostedLeaves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.panFA.ResumeLayout(False)
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkDisplayUnpostedLeaves As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpCheckInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtPayrollYears As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpMisc As System.Windows.Forms.GroupBox
    Friend WithEvents txtInvalidAttempts As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLockout As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInactivity As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpBatchOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkDisplayBudget As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkDisplayFundBal As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdWebUsers As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdLockout As JalnoRen.SasControls.SuGrid
    Friend WithEvents grpMaintMsg As System.Windows.Forms.GroupBox
    Friend WithEvents grpInfoMsg As System.Windows.Forms.GroupBox
    Friend WithEvents txtMaintMsg As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkDisconnectLogins As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkPreventLogins As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtInfoMsg As JalnoRen.SasControls.SUEntry
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panLeft As System.Windows.Forms.Panel
    Friend WithEvents panRight As System.Windows.Forms.Panel
    Friend WithEvents splRight As JalnoRen.SasControls.suSplitter
    Friend WithEvents grpEmail As System.Windows.Forms.GroupBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents chkAllowPasswordRetrieval As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtUserName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromEmail As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromDisplayName As JalnoRen.SasControls.SUEntry
    Friend WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtDefaultReceiptReport As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panGL As System.Windows.Forms.Panel
    Friend WithEvents panAP As System.Windows.Forms.Panel
    Friend WithEvents panPR As System.Windows.Forms.Panel
    Friend WithEvents txtW2Consent As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdW2Years As JalnoRen.SasControls.SuGrid
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panFA As System.Windows.Forms.Panel
    Friend WithEvents txtDateToView As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtWebLinkRoomInventoryStatus As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPwdExpireDays As JalnoRen.SasControls.SUEntry
End Class
