Option Strict Off
#Region "   Option Statements"
'*******************************************************************************
'Description :  Used to add a User of the system and define access rights.
'*******************************************************************************
#End Region

<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuUserSecurity
    Inherits JalnoRen.GUI.frmSuMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tcSecurity As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpReports As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtUserID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtUserName As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSupervisor As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtVendorGroupKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtShipToKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdUsersModules As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtUserPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLastPasswordUpdate As JalnoRen.SasControls.SuDateEntry
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents splOther As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdCategoriesReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents panGeneral As System.Windows.Forms.Panel
    Friend WithEvents dcUserModules As JalnoRen.SasControls.SuDataControl
    Friend WithEvents dcUserReports As JalnoRen.SasControls.SuDataControl
    Friend WithEvents chkPrintFederalID As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdRwRights As JalnoRen.SasControls.SuGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuUserSecurity))
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splGeneral0 = New JalnoRen.SasControls.suSplitter
        Me.splGeneral = New JalnoRen.SasControls.suSplitter
        Me.panGeneral = New System.Windows.Forms.Panel
        Me.chkDatabaseAdministrator = New JalnoRen.SasControls.SuCheckBox
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkAllowAPDataEntryEmployeeSelection = New JalnoRen.SasControls.SuCheckBox
        Me.txtEmailPassword = New JalnoRen.SasControls.SUEntry
        Me.txtEmailUserName = New JalnoRen.SasControls.SUEntry
        Me.chkPrintFederalID = New JalnoRen.SasControls.SuCheckBox
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.chkSupervisor = New JalnoRen.SasControls.SuCheckBox
        Me.txtVendorGroupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtShipToKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtUserName = New JalnoRen.SasControls.SUEntry
        Me.txtUserID = New JalnoRen.SasControls.SuComboEntry
        Me.grdUsersModules = New JalnoRen.SasControls.SuGrid
        Me.dcUserModules = New JalnoRen.SasControls.SuDataControl
        Me.splFA = New JalnoRen.SasControls.suSplitter
        Me.splGeneralBottom = New JalnoRen.SasControls.suSplitter
        Me.grdUsersAccountGroups = New JalnoRen.SasControls.SuGrid
        Me.grdUsersApprovalTrees = New JalnoRen.SasControls.SuGrid
        Me.grdRooms = New JalnoRen.SasControls.SuGrid
        Me.txtLastPasswordUpdate = New JalnoRen.SasControls.SuDateEntry
        Me.txtUserPassword = New JalnoRen.SasControls.SUEntry
        Me.tpReports = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splReports = New JalnoRen.SasControls.suSplitter
        Me.splOther = New JalnoRen.SasControls.suSplitter
        Me.grdRwRights = New JalnoRen.SasControls.SuGrid
        Me.dcUserReports = New JalnoRen.SasControls.SuDataControl
        Me.grdCategoriesReports = New JalnoRen.SasControls.SuGrid
        Me.grdWebLinkReports = New JalnoRen.SasControls.SuGrid
        Me.tcSecurity = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpGeneral.SuspendLayout()
        CType(Me.splGeneral0.Panel1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.splGeneral0.Panel2, System.Windows.Forms.Control).SuspendLayout()
        Me.splGeneral0.SuspendLayout()
        CType(Me.splGeneral.Panel1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.splGeneral.Panel2, System.Windows.Forms.Control).SuspendLayout()
        Me.splGeneral.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkDatabaseAdministrator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowAPDataEntryEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintFederalID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSupervisor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdUsersModules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splFA.Panel1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.splFA.Panel2, System.Windows.Forms.Control).SuspendLayout()
        Me.splFA.SuspendLayout()
        CType(Me.splGeneralBottom.Panel1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.splGeneralBottom.Panel2, System.Windows.Forms.Control).SuspendLayout()
        Me.splGeneralBottom.SuspendLayout()
        CType(Me.grdUsersAccountGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdUsersApprovalTrees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpReports.SuspendLayout()
        CType(Me.splReports.Panel1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.splReports.Panel2, System.Windows.Forms.Control).SuspendLayout()
        Me.splReports.SuspendLayout()
        CType(Me.splOther.Panel1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.splOther.Panel2, System.Windows.Forms.Control).SuspendLayout()
        Me.splOther.SuspendLayout()
        CType(Me.grdRwRights, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCategoriesReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWebLinkReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcSecurity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcSecurity.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "General"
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'tpGeneral
        '
        Me.tpGeneral.AutoScroll = True
        Me.tpGeneral.AutoScrollMinSize = New System.Drawing.Size(640, 250)
        Me.tpGeneral.Controls.Add(Me.splGeneral0)
        Me.tpGeneral.Controls.Add(Me.txtLastPasswordUpdate)
        Me.tpGeneral.Controls.Add(Me.txtUserPassword)
        Me.tpGeneral.Location = New System.Drawing.Point(1, 23)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(804, 543)
        '
        'splGeneral0
        '
        Me.splGeneral0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGeneral0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGeneral0.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGeneral0.Location = New System.Drawing.Point(0, 0)
        Me.splGeneral0.Name = "splGeneral0"
        Me.splGeneral0.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splGeneral0.Panel1
        '
        Me.splGeneral0.Panel1.Controls.Add(Me.splGeneral)
        '
        'splGeneral0.Panel2
        '
        Me.splGeneral0.Panel2.Controls.Add(Me.splFA)
        Me.splGeneral0.SasForm = Nothing
        Me.splGeneral0.Size = New System.Drawing.Size(804, 543)
        Me.splGeneral0.SplitterDistance = 353
        Me.splGeneral0.TabIndex = 0
        Me.splGeneral0.TabStop = False
        '
        'splGeneral
        '
        Me.splGeneral.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGeneral.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGeneral.Location = New System.Drawing.Point(0, 0)
        Me.splGeneral.Name = "splGeneral"
        '
        'splGeneral.Panel1
        '
        Me.splGeneral.Panel1.Controls.Add(Me.panGeneral)
        '
        'splGeneral.Panel2
        '
        Me.splGeneral.Panel2.Controls.Add(Me.grdUsersModules)
        Me.splGeneral.SasForm = Nothing
        Me.splGeneral.Size = New System.Drawing.Size(804, 353)
        Me.splGeneral.SplitterDistance = 442
        Me.splGeneral.TabIndex = 0
        Me.splGeneral.TabStop = False
        '
        'panGeneral
        '
        Me.panGeneral.Controls.Add(Me.chkDatabaseAdministrator)
        Me.panGeneral.Controls.Add(Me.txtEmployeeKey)
        Me.panGeneral.Controls.Add(Me.chkAllowAPDataEntryEmployeeSelection)
        Me.panGeneral.Controls.Add(Me.txtEmailPassword)
        Me.panGeneral.Controls.Add(Me.txtEmailUserName)
        Me.panGeneral.Controls.Add(Me.chkPrintFederalID)
        Me.panGeneral.Controls.Add(Me.chkActive)
        Me.panGeneral.Controls.Add(Me.chkSupervisor)
        Me.panGeneral.Controls.Add(Me.txtVendorGroupKey)
        Me.panGeneral.Controls.Add(Me.txtShipToKey)
        Me.panGeneral.Controls.Add(Me.txtUserName)
        Me.panGeneral.Controls.Add(Me.txtUserID)
        Me.panGeneral.Location = New System.Drawing.Point(3, 3)
        Me.panGeneral.Name = "panGeneral"
        Me.panGeneral.Size = New System.Drawing.Size(440, 363)
        Me.panGeneral.TabIndex = 0
        '
        'chkDatabaseAdministrator
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkDatabaseAdministrator.Appearance = Appearance4
        Me.chkDatabaseAdministrator.DataFieldName = NortaNix.SU.Fields.bDBAdmin
        Me.chkDatabaseAdministrator.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkDatabaseAdministrator.InSystemDataChangeFunctions = False
        Me.chkDatabaseAdministrator.Location = New System.Drawing.Point(14, 80)
        Me.chkDatabaseAdministrator.Name = "chkDatabaseAdministrator"
        Me.chkDatabaseAdministrator.Size = New System.Drawing.Size(164, 20)
        Me.chkDatabaseAdministrator.SuDataControl = Me.dcMainDataControl
        Me.chkDatabaseAdministrator.TabIndex = 4
        Me.chkDatabaseAdministrator.Text = "Database Administrator"
        Me.chkDatabaseAdministrator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeKey.DataFieldName = NortaNix.SU.Fields.UserEmployee_ID
        Me.txtEmployeeKey.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtEmployeeKey.EditType = JalnoRen.SasControls.EditTypes.suComboEntry
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(14, 151)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.Size = New System.Drawing.Size(312, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 11
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtEmployeeKey.txtEntryValue = CType(resources.GetObject("txtEmployeeKey.txtEntryValue"), Object)
        '
        'chkAllowAPDataEntryEmployeeSelection
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Top"
        Me.chkAllowAPDataEntryEmployeeSelection.Appearance = Appearance5
        Me.chkAllowAPDataEntryEmployeeSelection.DataFieldName = NortaNix.SU.Fields.bAPITAllowEmplSelection
        Me.chkAllowAPDataEntryEmployeeSelection.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkAllowAPDataEntryEmployeeSelection.InSystemDataChangeFunctions = False
        Me.chkAllowAPDataEntryEmployeeSelection.Location = New System.Drawing.Point(14, 120)
        Me.chkAllowAPDataEntryEmployeeSelection.Name = "chkAllowAPDataEntryEmployeeSelection"
        Me.chkAllowAPDataEntryEmployeeSelection.Size = New System.Drawing.Size(164, 31)
        Me.chkAllowAPDataEntryEmployeeSelection.SuDataControl = Me.dcMainDataControl
        Me.chkAllowAPDataEntryEmployeeSelection.TabIndex = 9
        Me.chkAllowAPDataEntryEmployeeSelection.Text = "Allow AP Data Entry Employee Selection"
        '
        'txtEmailPassword
        '
        Me.txtEmailPassword.DataFieldName = NortaNix.SU.Fields.cEmailPwd
        Me.txtEmailPassword.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtEmailPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmailPassword.LabelText = "Email Password"
        Me.txtEmailPassword.Location = New System.Drawing.Point(14, 245)
        Me.txtEmailPassword.MaxLength = 128
        Me.txtEmailPassword.Name = "txtEmailPassword"
        Me.txtEmailPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEmailPassword.SasForm = Me
        Me.txtEmailPassword.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtEmailPassword.Size = New System.Drawing.Size(422, 22)
        Me.txtEmailPassword.SuDataControl = Me.dcMainDataControl
        Me.txtEmailPassword.TabIndex = 16
        Me.txtEmailPassword.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtEmailUserName
        '
        Me.txtEmailUserName.DataFieldName = NortaNix.SU.Fields.cEmailUser
        Me.txtEmailUserName.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtEmailUserName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmailUserName.LabelText = "Email User Name"
        Me.txtEmailUserName.Location = New System.Drawing.Point(14, 223)
        Me.txtEmailUserName.MaxLength = 128
        Me.txtEmailUserName.Name = "txtEmailUserName"
        Me.txtEmailUserName.SasForm = Me
        Me.txtEmailUserName.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtEmailUserName.Size = New System.Drawing.Size(422, 22)
        Me.txtEmailUserName.SuDataControl = Me.dcMainDataControl
        Me.txtEmailUserName.TabIndex = 15
        Me.txtEmailUserName.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'chkPrintFederalID
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkPrintFederalID.Appearance = Appearance6
        Me.chkPrintFederalID.DataFieldName = NortaNix.SU.Fields.bPrintFedTaxID
        Me.chkPrintFederalID.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkPrintFederalID.InSystemDataChangeFunctions = False
        Me.chkPrintFederalID.Location = New System.Drawing.Point(14, 100)
        Me.chkPrintFederalID.Name = "chkPrintFederalID"
        Me.chkPrintFederalID.Size = New System.Drawing.Size(164, 20)
        Me.chkPrintFederalID.SuDataControl = Me.dcMainDataControl
        Me.chkPrintFederalID.TabIndex = 5
        Me.chkPrintFederalID.Text = "Print Federal ID"
        Me.chkPrintFederalID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkActive
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance1
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.bActive
        Me.chkActive.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkActive.InSystemDataChangeFunctions = False
        Me.chkActive.Location = New System.Drawing.Point(360, 17)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(54, 18)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSupervisor
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkSupervisor.Appearance = Appearance2
        Me.chkSupervisor.DataFieldName = NortaNix.SU.Fields.bSupervisor
        Me.chkSupervisor.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkSupervisor.InSystemDataChangeFunctions = False
        Me.chkSupervisor.Location = New System.Drawing.Point(14, 60)
        Me.chkSupervisor.Name = "chkSupervisor"
        Me.chkSupervisor.Size = New System.Drawing.Size(164, 20)
        Me.chkSupervisor.SuDataControl = Me.dcMainDataControl
        Me.chkSupervisor.TabIndex = 3
        Me.chkSupervisor.Text = "Supervisor"
        Me.chkSupervisor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVendorGroupKey
        '
        Me.txtVendorGroupKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorGroupKey.DataFieldName = NortaNix.SU.Fields.VendorGroupKey
        Me.txtVendorGroupKey.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtVendorGroupKey.EditType = JalnoRen.SasControls.EditTypes.suComboEntry
        Me.txtVendorGroupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorGroupKey.LabelText = "Vendor Group ID"
        Me.txtVendorGroupKey.Location = New System.Drawing.Point(14, 175)
        Me.txtVendorGroupKey.MaxLength = 10
        Me.txtVendorGroupKey.Name = "txtVendorGroupKey"
        Me.txtVendorGroupKey.SasForm = Me
        Me.txtVendorGroupKey.Size = New System.Drawing.Size(312, 24)
        Me.txtVendorGroupKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorGroupKey.TabIndex = 12
        Me.txtVendorGroupKey.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtVendorGroupKey.txtEntryValue = CType(resources.GetObject("txtVendorGroupKey.txtEntryValue"), Object)
        '
        'txtShipToKey
        '
        Me.txtShipToKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtShipToKey.DataFieldName = NortaNix.SU.Fields.ShipToKey
        Me.txtShipToKey.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtShipToKey.EditType = JalnoRen.SasControls.EditTypes.suComboEntry
        Me.txtShipToKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShipToKey.LabelText = "Ship To Address ID"
        Me.txtShipToKey.Location = New System.Drawing.Point(14, 199)
        Me.txtShipToKey.MaxLength = 10
        Me.txtShipToKey.Name = "txtShipToKey"
        Me.txtShipToKey.SasForm = Me
        Me.txtShipToKey.Size = New System.Drawing.Size(312, 24)
        Me.txtShipToKey.SuDataControl = Me.dcMainDataControl
        Me.txtShipToKey.TabIndex = 13
        Me.txtShipToKey.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtShipToKey.txtEntryValue = CType(resources.GetObject("txtShipToKey.txtEntryValue"), Object)
        '
        'txtUserName
        '
        Me.txtUserName.DataFieldName = NortaNix.SU.Fields.sName
        Me.txtUserName.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtUserName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserName.LabelText = "User Name"
        Me.txtUserName.Location = New System.Drawing.Point(14, 38)
        Me.txtUserName.MaxLength = 40
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Required = True
        Me.txtUserName.SasForm = Me
        Me.txtUserName.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtUserName.Size = New System.Drawing.Size(422, 22)
        Me.txtUserName.SuDataControl = Me.dcMainDataControl
        Me.txtUserName.TabIndex = 2
        Me.txtUserName.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtUserID
        '
        Me.txtUserID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserID.DataFieldName = NortaNix.SU.Fields.sID
        Me.txtUserID.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtUserID.EditType = JalnoRen.SasControls.EditTypes.suComboEntry
        Me.txtUserID.IDColumn = True
        Me.txtUserID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserID.LabelText = "User ID"
        Me.txtUserID.Location = New System.Drawing.Point(14, 14)
        Me.txtUserID.MaxLength = 10
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.SasForm = Me
        Me.txtUserID.SearchImage = JalnoRen.SasControls.SearchImages.Binoculars
        Me.txtUserID.SearchPerform = False
        Me.txtUserID.Size = New System.Drawing.Size(332, 24)
        Me.txtUserID.SuDataControl = Me.dcMainDataControl
        Me.txtUserID.TabIndex = 0
        Me.txtUserID.TextBoxLocation = New System.Drawing.Point(150, 0)
        Me.txtUserID.txtEntryValue = CType(resources.GetObject("txtUserID.txtEntryValue"), Object)
        '
        'grdUsersModules
        '
        Me.grdUsersModules.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Sort
        Me.grdUsersModules.DataTableName = NortaNix.SU.Tables.SuAccessUserView
        Me.grdUsersModules.DataView = Nothing
        Me.grdUsersModules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUsersModules.DoValidate = False
        Me.grdUsersModules.ImageList = Me.imgList
        Me.grdUsersModules.Location = New System.Drawing.Point(0, 0)
        Me.grdUsersModules.Name = "grdUsersModules"
        Me.grdUsersModules.Size = New System.Drawing.Size(354, 349)
        Me.grdUsersModules.SuDataControl = Me.dcUserModules
        Me.grdUsersModules.TabIndex = 0
        Me.grdUsersModules.Text = "User Permissions"
        '
        'dcUserModules
        '
        Me.dcUserModules.BatchKeyName = NortaNix.SU.Fields.UserKey
        Me.dcUserModules.DataOption = JalnoRen.SasControls.DataOptions.Grid
        Me.dcUserModules.ProcedureSelect = NortaNix.SU.Procedures.Select.PermissionsByUserProcedure
        Me.dcUserModules.ReloadOnSave = True
        Me.dcUserModules.SuDataControl = Me.dcMainDataControl
        '
        'splFA
        '
        Me.splFA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFA.Location = New System.Drawing.Point(0, 0)
        Me.splFA.Name = "splFA"
        '
        'splFA.Panel1
        '
        Me.splFA.Panel1.Controls.Add(Me.splGeneralBottom)
        '
        'splFA.Panel2
        '
        Me.splFA.Panel2.Controls.Add(Me.grdRooms)
        Me.splFA.SasForm = Nothing
        Me.splFA.Size = New System.Drawing.Size(804, 186)
        Me.splFA.SplitterDistance = 536
        Me.splFA.TabIndex = 0
        Me.splFA.TabStop = False
        '
        'splGeneralBottom
        '
        Me.splGeneralBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGeneralBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGeneralBottom.Location = New System.Drawing.Point(0, 0)
        Me.splGeneralBottom.Name = "splGeneralBottom"
        '
        'splGeneralBottom.Panel1
        '
        Me.splGeneralBottom.Panel1.Controls.Add(Me.grdUsersAccountGroups)
        '
        'splGeneralBottom.Panel2
        '
        Me.splGeneralBottom.Panel2.Controls.Add(Me.grdUsersApprovalTrees)
        Me.splGeneralBottom.SasForm = Nothing
        Me.splGeneralBottom.Size = New System.Drawing.Size(536, 186)
        Me.splGeneralBottom.SplitterDistance = 268
        Me.splGeneralBottom.TabIndex = 1
        Me.splGeneralBottom.TabStop = False
        '
        'grdUsersAccountGroups
        '
        Me.grdUsersAccountGroups.AddBlankLine = True
        Me.grdUsersAccountGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Sort
        Me.grdUsersAccountGroups.DataTableName = NortaNix.SU.Tables.SuUserAccountGroup
        Me.grdUsersAccountGroups.DataView = Nothing
        Me.grdUsersAccountGroups.DeleteButton = True
        Me.grdUsersAccountGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUsersAccountGroups.ImageList = Me.imgList
        Me.grdUsersAccountGroups.Location = New System.Drawing.Point(0, 0)
        Me.grdUsersAccountGroups.Name = "grdUsersAccountGroups"
        Me.grdUsersAccountGroups.NonDuplicableFieldName = NortaNix.SU.Fields.AccountGroupKey
        Me.grdUsersAccountGroups.Size = New System.Drawing.Size(264, 182)
        Me.grdUsersAccountGroups.SortColumns = 1
        Me.grdUsersAccountGroups.SuDataControl = Me.dcMainDataControl
        Me.grdUsersAccountGroups.TabIndex = 0
        Me.grdUsersAccountGroups.Text = "Account Groups"
        '
        'grdUsersApprovalTrees
        '
        Me.grdUsersApprovalTrees.AddBlankLine = True
        Me.grdUsersApprovalTrees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Sort
        Me.grdUsersApprovalTrees.DataTableName = NortaNix.SU.Tables.SuUserNoAddr
        Me.grdUsersApprovalTrees.DataView = Nothing
        Me.grdUsersApprovalTrees.DeleteButton = True
        Me.grdUsersApprovalTrees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUsersApprovalTrees.Location = New System.Drawing.Point(0, 0)
        Me.grdUsersApprovalTrees.Name = "grdUsersApprovalTrees"
        Me.grdUsersApprovalTrees.NonDuplicableFieldName = NortaNix.SU.Fields.ApprovalTreeKey
        Me.grdUsersApprovalTrees.Size = New System.Drawing.Size(260, 182)
        Me.grdUsersApprovalTrees.SortColumns = 1
        Me.grdUsersApprovalTrees.SuDataControl = Me.dcMainDataControl
        Me.grdUsersApprovalTrees.TabIndex = 0
        Me.grdUsersApprovalTrees.Text = "Approval Trees"
        '
        'grdRooms
        '
        Me.grdRooms.AddBlankLine = True
        Me.grdRooms.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Sort
        Me.grdRooms.DataTableName = NortaNix.SU.Tables.SuUserFaRoom
        Me.grdRooms.DataView = Nothing
        Me.grdRooms.DeleteButton = True
        Me.grdRooms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRooms.Location = New System.Drawing.Point(0, 0)
        Me.grdRooms.Name = "grdRooms"
        Me.grdRooms.NonDuplicableFieldName = NortaNix.SU.Fields.FaRoomKey
        Me.grdRooms.Size = New System.Drawing.Size(260, 182)
        Me.grdRooms.SortColumns = 1
        Me.grdRooms.SuDataControl = Me.dcMainDataControl
        Me.grdRooms.TabIndex = 0
        Me.grdRooms.Text = "Fixed Asset Inventory Rooms"
        '
        'txtLastPasswordUpdate
        '
        Me.txtLastPasswordUpdate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastPasswordUpdate.Location = New System.Drawing.Point(0, 0)
        Me.txtLastPasswordUpdate.Name = "txtLastPasswordUpdate"
        Me.txtLastPasswordUpdate.SasForm = Me
        Me.txtLastPasswordUpdate.Size = New System.Drawing.Size(212, 23)
        Me.txtLastPasswordUpdate.TabIndex = 1
        Me.txtLastPasswordUpdate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtUserPassword
        '
        Me.txtUserPassword.DataFieldName = NortaNix.SU.Fields.sPassword
        Me.txtUserPassword.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtUserPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserPassword.LabelText = "Hidden Password"
        Me.txtUserPassword.Location = New System.Drawing.Point(264, 0)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.SasForm = Me
        Me.txtUserPassword.SearchImage = JalnoRen.SasControls.SearchImages.Repeat
        Me.txtUserPassword.Size = New System.Drawing.Size(192, 20)
        Me.txtUserPassword.SuDataControl = Me.dcMainDataControl
        Me.txtUserPassword.TabIndex = 11
        Me.txtUserPassword.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtUserPassword.Visible = False
        '
        'tpReports
        '
        Me.tpReports.Controls.Add(Me.splReports)
        Me.tpReports.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpReports.Name = "tpReports"
        Me.tpReports.Size = New System.Drawing.Size(804, 552)
        '
        'splReports
        '
        Me.splReports.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splReports.Location = New System.Drawing.Point(0, 0)
        Me.splReports.Name = "splReports"
        Me.splReports.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splReports.Panel1
        '
        Me.splReports.Panel1.Controls.Add(Me.splOther)
        '
        'splReports.Panel2
        '
        Me.splReports.Panel2.Controls.Add(Me.grdWebLinkReports)
        Me.splReports.SasForm = Nothing
        Me.splReports.Size = New System.Drawing.Size(804, 552)
        Me.splReports.SplitterDistance = 274
        Me.splReports.TabIndex = 0
        Me.splReports.TabStop = False
        '
        'splOther
        '
        Me.splOther.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splOther.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splOther.Location = New System.Drawing.Point(0, 0)
        Me.splOther.Name = "splOther"
        '
        'splOther.Panel1
        '
        Me.splOther.Panel1.Controls.Add(Me.grdRwRights)
        '
        'splOther.Panel2
        '
        Me.splOther.Panel2.Controls.Add(Me.grdCategoriesReports)
        Me.splOther.SasForm = Nothing
        Me.splOther.Size = New System.Drawing.Size(804, 274)
        Me.splOther.SplitterDistance = 402
        Me.splOther.TabIndex = 0
        Me.splOther.TabStop = False
        '
        'grdRwRights
        '
        Me.grdRwRights.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Sort
        Me.grdRwRights.DataTableName = NortaNix.SU.Tables.SuAccessUserReport
        Me.grdRwRights.DataView = Nothing
        Me.grdRwRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRwRights.DoValidate = False
        Me.grdRwRights.ImageList = Me.imgList
        Me.grdRwRights.Location = New System.Drawing.Point(0, 0)
        Me.grdRwRights.Name = "grdRwRights"
        Me.grdRwRights.Size = New System.Drawing.Size(398, 270)
        Me.grdRwRights.SuDataControl = Me.dcUserReports
        Me.grdRwRights.TabIndex = 0
        Me.grdRwRights.Text = "Reports Security"
        '
        'dcUserReports
        '
        Me.dcUserReports.BatchKeyName = NortaNix.SU.Fields.UserKey
        Me.dcUserReports.DataOption = JalnoRen.SasControls.DataOptions.Grid
        Me.dcUserReports.ProcedureSelect = NortaNix.SU.Procedures.Select.ReportPermissionsByUserProcedure
        Me.dcUserReports.ReloadOnSave = True
        Me.dcUserReports.SuDataControl = Me.dcMainDataControl
        '
        'grdCategoriesReports
        '
        Me.grdCategoriesReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Sort
        Me.grdCategoriesReports.AllowFiltering = True
        Me.grdCategoriesReports.DataTableName = NortaNix.SU.Tables.suFavReportView
        Me.grdCategoriesReports.DataView = Nothing
        Me.grdCategoriesReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCategoriesReports.ImageList = Me.imgList
        Me.grdCategoriesReports.Location = New System.Drawing.Point(0, 0)
        Me.grdCategoriesReports.Name = "grdCategoriesReports"
        Me.grdCategoriesReports.Size = New System.Drawing.Size(394, 270)
        Me.grdCategoriesReports.SuDataControl = Me.dcMainDataControl
        Me.grdCategoriesReports.TabIndex = 0
        Me.grdCategoriesReports.Text = "Favorite Reports"
        '
        'grdWebLinkReports
        '
        Me.grdWebLinkReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Sort
        Me.grdWebLinkReports.AllowFiltering = True
        Me.grdWebLinkReports.DataTableName = NortaNix.SU.Tables.cuReportWebLink
        Me.grdWebLinkReports.DataView = Nothing
        Me.grdWebLinkReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWebLinkReports.Editable = JalnoRen.SasControls.GridEditOptions.Yes
        Me.grdWebLinkReports.ImageList = Me.imgList
        Me.grdWebLinkReports.Location = New System.Drawing.Point(0, 0)
        Me.grdWebLinkReports.Name = "grdWebLinkReports"
        Me.grdWebLinkReports.Size = New System.Drawing.Size(800, 270)
        Me.grdWebLinkReports.SortSelected = True
        Me.grdWebLinkReports.SuDataControl = Me.dcMainDataControl
        Me.grdWebLinkReports.TabIndex = 0
        Me.grdWebLinkReports.Tag = ""
        Me.grdWebLinkReports.Text = "Web Link Reports"
        '
        'tcSecurity
        '
        Me.tcSecurity.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcSecurity.Controls.Add(Me.tpGeneral)
        Me.tcSecurity.Controls.Add(Me.tpReports)
        Me.tcSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcSecurity.Location = New System.Drawing.Point(0, 22)
        Me.tcSecurity.Name = "tcSecurity"
        Me.tcSecurity.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcSecurity.Size = New System.Drawing.Size(808, 569)
        Me.tcSecurity.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        UltraTab2.Key = "Reports"
        UltraTab2.TabPage = Me.tpReports
        UltraTab2.Text = "Reports"
        Me.tcSecurity.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tcSecurity.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(804, 543)
        '
        'frmSuUserSecurity
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(808, 648)
        Me.Controls.Add(Me.tcSecurity)
        Me.DescriptionFieldName = NortaNix.SU.Fields.sName
        Me.IdFieldName = NortaNix.SU.Fields.sID
        Me.KeyFieldName = NortaNix.SU.Fields.UserKey
        Me.Name = "frmSuUserSecurity"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.SuUserComboSearchProcedure
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SuUserSearchProcedure
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.UserSecurityProcedure
        Me.SearchCaption = "Users Search"
        Me.ShowPrintGrid = True
        Me.ShowSearchBar = True
        Me.TabControl = Me.tcSecurity
        Me.Text = "User Security"
        Me.Controls.SetChildIndex(Me.tcSecurity, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpGeneral.ResumeLayout(False)
        CType(Me.splGeneral0.Panel1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.splGeneral0.Panel2, System.Windows.Forms.Control).ResumeLayout(False)
        Me.splGeneral0.ResumeLayout(False)
        CType(Me.splGeneral.Panel1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.splGeneral.Panel2, System.Windows.Forms.Control).ResumeLayout(False)
        Me.splGeneral.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkDatabaseAdministrator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllowAPDataEntryEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintFederalID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSupervisor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdUsersModules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.splFA.Panel1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.splFA.Panel2, System.Windows.Forms.Control).ResumeLayout(False)
        Me.splFA.ResumeLayout(False)
        CType(Me.splGeneralBottom.Panel1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.splGeneralBottom.Panel2, System.Windows.Forms.Control).ResumeLayout(False)
        Me.splGeneralBottom.ResumeLayout(False)
        CType(Me.grdUsersAccountGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdUsersApprovalTrees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpReports.ResumeLayout(False)
        CType(Me.splReports.Panel1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.splReports.Panel2, System.Windows.Forms.Control).ResumeLayout(False)
        Me.splReports.ResumeLayout(False)
        CType(Me.splOther.Panel1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.splOther.Panel2, System.Windows.Forms.Control).ResumeLayout(False)
        Me.splOther.ResumeLayout(False)
        CType(Me.grdRwRights, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCategoriesReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWebLinkReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcSecurity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcSecurity.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEmailPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmailUserName As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkAllowAPDataEntryEmployeeSelection As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splReports As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdWebLinkReports As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkDatabaseAdministrator As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents splGeneral As JalnoRen.SasControls.suSplitter
    Friend WithEvents splGeneralBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdUsersAccountGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdUsersApprovalTrees As JalnoRen.SasControls.SuGrid
    Friend WithEvents splGeneral0 As JalnoRen.SasControls.suSplitter
    Friend WithEvents splFA As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdRooms As JalnoRen.SasControls.SuGrid

End Class
