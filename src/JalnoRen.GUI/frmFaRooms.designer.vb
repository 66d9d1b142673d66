<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaRooms
    Inherits frmFaMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtRoomDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtRoomID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBuildingKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSiteID As JalnoRen.SasControls.SUEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaRooms))
        Me.panInner = New System.Windows.Forms.Panel
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.txtRoomID = New JalnoRen.SasControls.SUEntry
        Me.txtSiteID = New JalnoRen.SasControls.SUEntry
        Me.txtRoomDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBuildingKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdUsers = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.splMain)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(521, 224)
        Me.panInner.TabIndex = 17
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 0)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.txtRoomID)
        Me.splMain.Panel1.Controls.Add(Me.txtSiteID)
        Me.splMain.Panel1.Controls.Add(Me.txtRoomDescription)
        Me.splMain.Panel1.Controls.Add(Me.txtBuildingKey)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdUsers)
        Me.splMain.Size = New System.Drawing.Size(521, 224)
        Me.splMain.SplitterDistance = 115
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'txtRoomID
        '
        Me.txtRoomID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRoomID.CompositeKey = True
        Me.txtRoomID.DataFieldName = NortaNix.SU.Fields.ROOM_ID
        Me.txtRoomID.DataTableName = NortaNix.SU.Tables.FA_ROOMS
        Me.txtRoomID.EditType = JalnoRen.SasControls.EditTypes.EditIgnore
        Me.txtRoomID.IDColumn = True
        Me.txtRoomID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRoomID.LabelText = "Room ID"
        Me.txtRoomID.Location = New System.Drawing.Point(10, 13)
        Me.txtRoomID.MaxLength = 10
        Me.txtRoomID.Name = "txtRoomID"
        Me.txtRoomID.SasForm = Me
        Me.txtRoomID.SearchImage = JalnoRen.SasControls.SearchImages.Magnifying
        Me.txtRoomID.SearchPerform = False
        Me.txtRoomID.Size = New System.Drawing.Size(332, 22)
        Me.txtRoomID.SuDataControl = Me.dcMainDataControl
        Me.txtRoomID.TabIndex = 0
        Me.txtRoomID.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtSiteID
        '
        Me.txtSiteID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteID.DataFieldName = NortaNix.SU.Fields.SITE_ID
        Me.txtSiteID.EditType = JalnoRen.SasControls.EditTypes.Key
        Me.txtSiteID.LabelEnabled = False
        Me.txtSiteID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteID.LabelText = "Site ID"
        Me.txtSiteID.Location = New System.Drawing.Point(10, 59)
        Me.txtSiteID.MaxLength = 10
        Me.txtSiteID.Name = "txtSiteID"
        Me.txtSiteID.SasForm = Me
        Me.txtSiteID.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtSiteID.Size = New System.Drawing.Size(332, 22)
        Me.txtSiteID.SuDataControl = Me.dcMainDataControl
        Me.txtSiteID.TabIndex = 2
        Me.txtSiteID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtSiteID.TextBoxReadOnly = True
        '
        'txtRoomDescription
        '
        Me.txtRoomDescription.DataFieldName = NortaNix.SU.Fields.ROOM_DESCRIPTION
        Me.txtRoomDescription.DataTableName = NortaNix.SU.Tables.FA_ROOMS
        Me.txtRoomDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRoomDescription.LabelText = "Room Description"
        Me.txtRoomDescription.Location = New System.Drawing.Point(10, 81)
        Me.txtRoomDescription.MaxLength = 40
        Me.txtRoomDescription.Name = "txtRoomDescription"
        Me.txtRoomDescription.Required = True
        Me.txtRoomDescription.SasForm = Me
        Me.txtRoomDescription.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtRoomDescription.Size = New System.Drawing.Size(464, 22)
        Me.txtRoomDescription.SuDataControl = Me.dcMainDataControl
        Me.txtRoomDescription.TabIndex = 3
        Me.txtRoomDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtBuildingKey
        '
        Me.txtBuildingKey.AllowInvalidID = False
        Me.txtBuildingKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBuildingKey.CompositeKey = True
        Me.txtBuildingKey.DataFieldName = NortaNix.SU.Fields.BUILDING_KEY
        Me.txtBuildingKey.DataTableName = NortaNix.SU.Tables.FA_ROOMS
        Me.txtBuildingKey.EditType = JalnoRen.SasControls.EditTypes.EditIgnore
        Me.txtBuildingKey.IDColumn = True
        Me.txtBuildingKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingKey.LabelText = "Building ID"
        Me.txtBuildingKey.Location = New System.Drawing.Point(10, 35)
        Me.txtBuildingKey.MaxLength = 10
        Me.txtBuildingKey.Name = "txtBuildingKey"
        Me.txtBuildingKey.Required = True
        Me.txtBuildingKey.RequiresAdditionalValidation = True
        Me.txtBuildingKey.SasForm = Me
        Me.txtBuildingKey.Size = New System.Drawing.Size(332, 24)
        Me.txtBuildingKey.SuDataControl = Me.dcMainDataControl
        Me.txtBuildingKey.TabIndex = 1
        Me.txtBuildingKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtBuildingKey.txtEntryValue = CType(resources.GetObject("txtBuildingKey.txtEntryValue"), Object)
        '
        'grdUsers
        '
        Me.grdUsers.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.No_user_info
        Me.grdUsers.DataTableName = NortaNix.SU.Tables.SY_USERS
        Me.grdUsers.DataView = Nothing
        Me.grdUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUsers.Editable = JalnoRen.SasControls.GridEditOptions.Add_Delete
        Me.grdUsers.EditableGrid = False
        Me.grdUsers.Location = New System.Drawing.Point(0, 0)
        Me.grdUsers.Name = "grdUsers"
        Me.grdUsers.Size = New System.Drawing.Size(517, 101)
        Me.grdUsers.SortColumns = 1
        Me.grdUsers.SuDataControl = Me.dcMainDataControl
        Me.grdUsers.TabIndex = 1
        Me.grdUsers.Text = "Active Users"
        '
        'frmFaRooms
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(521, 316)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.ROOM_ID
        Me.KeyFieldName = NortaNix.SU.Fields.RECORD_KEY
        Me.Name = "frmFaRooms"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FA_ROOMS
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.FA_ROOMS
        Me.SearchCaption = "Room Search"
        Me.Text = "Rooms"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdUsers As JalnoRen.SasControls.SuGrid

End Class
