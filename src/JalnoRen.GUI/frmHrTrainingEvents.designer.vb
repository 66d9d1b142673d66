<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmHrTrainingEvents
    Inherits JalnoRen.GUI.frmHrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrTrainingEvents))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtHours = New JalnoRen.SasControls.SUEntry
        Me.txtTrainingEventDescription = New JalnoRen.SasControls.SUEntry
        Me.txtComments = New JalnoRen.SasControls.SUEntry
        Me.txtBuildingKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdTrainingEvents = New JalnoRen.SasControls.SuGrid
        Me.txtTrainingEventEndDateTime = New JalnoRen.SasControls.suDateTimeEntry
        Me.txtTrainingEventStartDateTime = New JalnoRen.SasControls.suDateTimeEntry
        Me.chkInternalTrainingEvent = New JalnoRen.SasControls.SuCheckBox
        Me.txtEventStatusLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTrainerKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtRoomKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtSiteKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTrainingKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdClassRoster = New JalnoRen.SasControls.SuGrid
        Me.splTraining = New JalnoRen.SasControls.suSplitter
        Me.tsSelect = New System.Windows.Forms.ToolStrip
        Me.btnMultipleSelection = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.panInner.SuspendLayout()
        CType(Me.grdTrainingEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInternalTrainingEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdClassRoster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splTraining.Panel1.SuspendLayout()
        Me.splTraining.Panel2.SuspendLayout()
        Me.splTraining.SuspendLayout()
        Me.tsSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(494, 319)
        Me.panInner.AutoSize = True
        Me.panInner.Controls.Add(Me.txtHours)
        Me.panInner.Controls.Add(Me.txtTrainingEventDescription)
        Me.panInner.Controls.Add(Me.txtComments)
        Me.panInner.Controls.Add(Me.txtBuildingKey)
        Me.panInner.Controls.Add(Me.grdTrainingEvents)
        Me.panInner.Controls.Add(Me.txtTrainingEventEndDateTime)
        Me.panInner.Controls.Add(Me.txtTrainingEventStartDateTime)
        Me.panInner.Controls.Add(Me.chkInternalTrainingEvent)
        Me.panInner.Controls.Add(Me.txtEventStatusLkUpKey)
        Me.panInner.Controls.Add(Me.txtTrainerKey)
        Me.panInner.Controls.Add(Me.txtRoomKey)
        Me.panInner.Controls.Add(Me.txtSiteKey)
        Me.panInner.Controls.Add(Me.txtTrainingKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(854, 349)
        Me.panInner.TabIndex = 0
        '
        'txtHours
        '
        Me.txtHours.DataFieldName = Global.NortaNix.SU.Fields.Hours
        Me.txtHours.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtHours.EditType = Global.JalnoRen.SasControls.EditTypes.Numeric
        Me.txtHours.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHours.LabelText = "Hours"
        Me.txtHours.Location = New System.Drawing.Point(12, 239)
        Me.txtHours.MaxLength = 8
        Me.txtHours.Name = "txtHours"
        Me.txtHours.SasForm = Me
        Me.txtHours.SearchImage = Global.JalnoRen.SasControls.SearchImages.Pencil
        Me.txtHours.Size = New System.Drawing.Size(231, 22)
        Me.txtHours.SuDataControl = Me.dcMainDataControl
        Me.txtHours.TabIndex = 9
        Me.txtHours.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtTrainingEventDescription
        '
        Me.txtTrainingEventDescription.DataFieldName = Global.NortaNix.SU.Fields.Description
        Me.txtTrainingEventDescription.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtTrainingEventDescription.FieldSequence = CType(1, Short)
        Me.txtTrainingEventDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainingEventDescription.LabelText = "Training Event Description"
        Me.txtTrainingEventDescription.Location = New System.Drawing.Point(12, 17)
        Me.txtTrainingEventDescription.MaxLength = 40
        Me.txtTrainingEventDescription.Name = "txtTrainingEventDescription"
        Me.txtTrainingEventDescription.Required = True
        Me.txtTrainingEventDescription.SasForm = Me
        Me.txtTrainingEventDescription.SearchImage = Global.JalnoRen.SasControls.SearchImages.Pencil
        Me.txtTrainingEventDescription.Size = New System.Drawing.Size(395, 22)
        Me.txtTrainingEventDescription.SuDataControl = Me.dcMainDataControl
        Me.txtTrainingEventDescription.TabIndex = 0
        Me.txtTrainingEventDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtComments.DataFieldName = Global.NortaNix.SU.Fields.comments
        Me.txtComments.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtComments.FieldSequence = CType(12, Short)
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelPosition = Global.JalnoRen.SasControls.LabelPositions.Above
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(12, 281)
        Me.txtComments.MaxLength = 255
        Me.txtComments.MultiLine = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = Global.JalnoRen.SasControls.SearchImages.Pencil
        Me.txtComments.Size = New System.Drawing.Size(395, 61)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 11
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtBuildingKey
        '
        Me.txtBuildingKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBuildingKey.DataFieldName = Global.NortaNix.SU.Fields.BuildingKey
        Me.txtBuildingKey.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtBuildingKey.EditType = Global.JalnoRen.SasControls.EditTypes.SmallKey
        Me.txtBuildingKey.FieldSequence = CType(4, Short)
        Me.txtBuildingKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingKey.LabelText = "Building ID"
        Me.txtBuildingKey.Location = New System.Drawing.Point(12, 87)
        Me.txtBuildingKey.MaxLength = 10
        Me.txtBuildingKey.Name = "txtBuildingKey"
        Me.txtBuildingKey.RequiresAdditionalValidation = True
        Me.txtBuildingKey.SasForm = Me
        Me.txtBuildingKey.Size = New System.Drawing.Size(302, 24)
        Me.txtBuildingKey.SuDataControl = Me.dcMainDataControl
        Me.txtBuildingKey.TabIndex = 3
        Me.txtBuildingKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtBuildingKey.txtEntryValue = CType(resources.GetObject("txtBuildingKey.txtEntryValue"), Object)
        '
        'grdTrainingEvents
        '
        Me.grdTrainingEvents.AllowFiltering = True
        Me.grdTrainingEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTrainingEvents.BatchKeyFieldName = Global.NortaNix.SU.Fields.TrainingKey
        Me.grdTrainingEvents.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.grdTrainingEvents.DataView = Nothing
        Me.grdTrainingEvents.Editable = Global.JalnoRen.SasControls.GridEditOptions.ChangeAllowedByCondition
        Me.grdTrainingEvents.EditableGrid = False
        Me.grdTrainingEvents.GridStyle = Global.JalnoRen.SasControls.SuGrid.GridStyles.CheckBoxSingleSelect
        Me.grdTrainingEvents.ImageList = Me.imgList
        Me.grdTrainingEvents.Location = New System.Drawing.Point(413, 3)
        Me.grdTrainingEvents.Name = "grdTrainingEvents"
        Me.grdTrainingEvents.PrimaryKeyFieldName = Global.NortaNix.SU.Fields.TrainingEventKey
        Me.grdTrainingEvents.Size = New System.Drawing.Size(438, 343)
        Me.grdTrainingEvents.SuDataControl = Me.dcMainDataControl
        Me.grdTrainingEvents.TabIndex = 12
        Me.grdTrainingEvents.Text = "Scheduled Events"
        '
        'txtTrainingEventEndDateTime
        '
        Me.txtTrainingEventEndDateTime.DataFieldName = Global.NortaNix.SU.Fields.TrainingEventEndDateTime
        Me.txtTrainingEventEndDateTime.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtTrainingEventEndDateTime.FieldSequence = CType(8, Short)
        Me.txtTrainingEventEndDateTime.HideSelection = False
        Me.txtTrainingEventEndDateTime.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainingEventEndDateTime.LabelText = "Training Event End Date/Time"
        Me.txtTrainingEventEndDateTime.Location = New System.Drawing.Point(12, 211)
        Me.txtTrainingEventEndDateTime.Name = "txtTrainingEventEndDateTime"
        Me.txtTrainingEventEndDateTime.OverrideHelpTopic = "CSH-HR_Training_Events_Training_Event_End_Date_Field.htm"
        Me.txtTrainingEventEndDateTime.OverrideHelpTopicTime = "CSH-HR_Training_Events_Training_Event_End_Time_Field.htm"
        Me.txtTrainingEventEndDateTime.RequiresAdditionalValidation = True
        Me.txtTrainingEventEndDateTime.SasForm = Me
        Me.txtTrainingEventEndDateTime.Size = New System.Drawing.Size(329, 28)
        Me.txtTrainingEventEndDateTime.SuDataControl = Me.dcMainDataControl
        Me.txtTrainingEventEndDateTime.TabIndex = 8
        Me.txtTrainingEventEndDateTime.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTrainingEventEndDateTime.TextBoxText = ""
        '
        'txtTrainingEventStartDateTime
        '
        Me.txtTrainingEventStartDateTime.DataFieldName = Global.NortaNix.SU.Fields.TrainingEventStartDateTime
        Me.txtTrainingEventStartDateTime.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtTrainingEventStartDateTime.FieldSequence = CType(7, Short)
        Me.txtTrainingEventStartDateTime.HideSelection = False
        Me.txtTrainingEventStartDateTime.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainingEventStartDateTime.LabelText = "Training Event Start Date/Time"
        Me.txtTrainingEventStartDateTime.Location = New System.Drawing.Point(12, 183)
        Me.txtTrainingEventStartDateTime.Name = "txtTrainingEventStartDateTime"
        Me.txtTrainingEventStartDateTime.OverrideHelpTopic = "CSH-HR_Training_Events_Training_Event_Start_Date_Field.htm"
        Me.txtTrainingEventStartDateTime.OverrideHelpTopicTime = "CSH-HR_Training_Events_Training_Event_Start_Time_Field.htm"
        Me.txtTrainingEventStartDateTime.Required = True
        Me.txtTrainingEventStartDateTime.RequiresAdditionalValidation = True
        Me.txtTrainingEventStartDateTime.SasForm = Me
        Me.txtTrainingEventStartDateTime.Size = New System.Drawing.Size(329, 28)
        Me.txtTrainingEventStartDateTime.SuDataControl = Me.dcMainDataControl
        Me.txtTrainingEventStartDateTime.TabIndex = 7
        Me.txtTrainingEventStartDateTime.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTrainingEventStartDateTime.TextBoxText = ""
        '
        'chkInternalTrainingEvent
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkInternalTrainingEvent.Appearance = Appearance1
        Me.chkInternalTrainingEvent.DataFieldName = Global.NortaNix.SU.Fields.InternalTrainingEvent
        Me.chkInternalTrainingEvent.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.chkInternalTrainingEvent.FieldSequence = CType(9, Short)
        Me.chkInternalTrainingEvent.Location = New System.Drawing.Point(12, 261)
        Me.chkInternalTrainingEvent.Name = "chkInternalTrainingEvent"
        Me.chkInternalTrainingEvent.Size = New System.Drawing.Size(153, 20)
        Me.chkInternalTrainingEvent.SuDataControl = Me.dcMainDataControl
        Me.chkInternalTrainingEvent.TabIndex = 10
        Me.chkInternalTrainingEvent.Text = "Internal Training Event"
        '
        'txtEventStatusLkUpKey
        '
        Me.txtEventStatusLkUpKey.DataFieldName = Global.NortaNix.SU.Fields.TrainingEventStatusLkUpKey
        Me.txtEventStatusLkUpKey.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtEventStatusLkUpKey.FieldSequence = CType(6, Short)
        Me.txtEventStatusLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEventStatusLkUpKey.LabelText = "Event Status"
        Me.txtEventStatusLkUpKey.Location = New System.Drawing.Point(12, 159)
        Me.txtEventStatusLkUpKey.MaxLength = 0
        Me.txtEventStatusLkUpKey.Name = "txtEventStatusLkUpKey"
        Me.txtEventStatusLkUpKey.Required = True
        Me.txtEventStatusLkUpKey.SasForm = Me
        Me.txtEventStatusLkUpKey.Size = New System.Drawing.Size(271, 24)
        Me.txtEventStatusLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtEventStatusLkUpKey.TabIndex = 6
        Me.txtEventStatusLkUpKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEventStatusLkUpKey.txtEntryValue = CType(resources.GetObject("txtEventStatusLkUpKey.txtEntryValue"), Object)
        '
        'txtTrainerKey
        '
        Me.txtTrainerKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTrainerKey.DataFieldName = Global.NortaNix.SU.Fields.TrainerKey
        Me.txtTrainerKey.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtTrainerKey.EditType = Global.JalnoRen.SasControls.EditTypes.SmallKey
        Me.txtTrainerKey.FieldSequence = CType(5, Short)
        Me.txtTrainerKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainerKey.LabelText = "Trainer ID"
        Me.txtTrainerKey.Location = New System.Drawing.Point(12, 135)
        Me.txtTrainerKey.MaxLength = 10
        Me.txtTrainerKey.Name = "txtTrainerKey"
        Me.txtTrainerKey.SasForm = Me
        Me.txtTrainerKey.SearchAddButton = False
        Me.txtTrainerKey.SearchEditButton = False
        Me.txtTrainerKey.Size = New System.Drawing.Size(302, 24)
        Me.txtTrainerKey.SuDataControl = Me.dcMainDataControl
        Me.txtTrainerKey.TabIndex = 5
        Me.txtTrainerKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTrainerKey.txtEntryValue = CType(resources.GetObject("txtTrainerKey.txtEntryValue"), Object)
        '
        'txtRoomKey
        '
        Me.txtRoomKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRoomKey.DataFieldName = Global.NortaNix.SU.Fields.TrainingRoomKey
        Me.txtRoomKey.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtRoomKey.EditType = Global.JalnoRen.SasControls.EditTypes.SmallKey
        Me.txtRoomKey.FieldSequence = CType(4, Short)
        Me.txtRoomKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRoomKey.LabelText = "Room ID"
        Me.txtRoomKey.Location = New System.Drawing.Point(12, 111)
        Me.txtRoomKey.MaxLength = 10
        Me.txtRoomKey.Name = "txtRoomKey"
        Me.txtRoomKey.RequiresAdditionalValidation = True
        Me.txtRoomKey.SasForm = Me
        Me.txtRoomKey.Size = New System.Drawing.Size(302, 24)
        Me.txtRoomKey.SuDataControl = Me.dcMainDataControl
        Me.txtRoomKey.TabIndex = 4
        Me.txtRoomKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtRoomKey.txtEntryValue = CType(resources.GetObject("txtRoomKey.txtEntryValue"), Object)
        '
        'txtSiteKey
        '
        Me.txtSiteKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteKey.DataFieldName = Global.NortaNix.SU.Fields.SiteKey
        Me.txtSiteKey.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtSiteKey.EditType = Global.JalnoRen.SasControls.EditTypes.SmallKey
        Me.txtSiteKey.FieldSequence = CType(2, Short)
        Me.txtSiteKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteKey.LabelText = "Site ID"
        Me.txtSiteKey.Location = New System.Drawing.Point(12, 63)
        Me.txtSiteKey.MaxLength = 10
        Me.txtSiteKey.Name = "txtSiteKey"
        Me.txtSiteKey.SasForm = Me
        Me.txtSiteKey.Size = New System.Drawing.Size(302, 24)
        Me.txtSiteKey.SuDataControl = Me.dcMainDataControl
        Me.txtSiteKey.TabIndex = 2
        Me.txtSiteKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtSiteKey.txtEntryValue = CType(resources.GetObject("txtSiteKey.txtEntryValue"), Object)
        '
        'txtTrainingKey
        '
        Me.txtTrainingKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTrainingKey.DataFieldName = Global.NortaNix.SU.Fields.TrainingKey
        Me.txtTrainingKey.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEvent
        Me.txtTrainingKey.EditType = Global.JalnoRen.SasControls.EditTypes.SmallKey
        Me.txtTrainingKey.FieldSequence = CType(1, Short)
        Me.txtTrainingKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainingKey.LabelText = "Training ID"
        Me.txtTrainingKey.Location = New System.Drawing.Point(12, 39)
        Me.txtTrainingKey.MaxLength = 10
        Me.txtTrainingKey.Name = "txtTrainingKey"
        Me.txtTrainingKey.Required = True
        Me.txtTrainingKey.SasForm = Me
        Me.txtTrainingKey.Size = New System.Drawing.Size(302, 24)
        Me.txtTrainingKey.SuDataControl = Me.dcMainDataControl
        Me.txtTrainingKey.TabIndex = 1
        Me.txtTrainingKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTrainingKey.txtEntryValue = CType(resources.GetObject("txtTrainingKey.txtEntryValue"), Object)
        '
        'grdClassRoster
        '
        Me.grdClassRoster.AddBlankLine = True
        Me.grdClassRoster.AdditionalSelectInfo = Global.NortaNix.SU.AdditionalSelectInfo.None
        Me.grdClassRoster.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdClassRoster.DataTableName = Global.NortaNix.SU.Tables.sas_TrainingEventRoster
        Me.grdClassRoster.DataView = Nothing
        Me.grdClassRoster.DeleteButton = True
        Me.grdClassRoster.ImageList = Me.imgList
        Me.grdClassRoster.Location = New System.Drawing.Point(3, 27)
        Me.grdClassRoster.Name = "grdClassRoster"
        Me.grdClassRoster.NonDuplicableFieldName = Global.NortaNix.SU.Fields.EmployeeKey
        Me.grdClassRoster.PrimaryKeyFieldName = Global.NortaNix.SU.Fields.EventRosterKey
        Me.grdClassRoster.Size = New System.Drawing.Size(852, 178)
        Me.grdClassRoster.SuDataControl = Me.dcMainDataControl
        Me.grdClassRoster.TabIndex = 12
        Me.grdClassRoster.Text = "Event Roster"
        '
        'splTraining
        '
        Me.splTraining.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTraining.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTraining.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTraining.Location = New System.Drawing.Point(0, 44)
        Me.splTraining.Name = "splTraining"
        Me.splTraining.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splTraining.Panel1
        '
        Me.splTraining.Panel1.Controls.Add(Me.panInner)
        '
        'splTraining.Panel2
        '
        Me.splTraining.Panel2.Controls.Add(Me.tsSelect)
        Me.splTraining.Panel2.Controls.Add(Me.grdClassRoster)
        Me.splTraining.Size = New System.Drawing.Size(858, 562)
        Me.splTraining.SplitterDistance = 353
        Me.splTraining.TabIndex = 13
        Me.splTraining.TabStop = False
        '
        'tsSelect
        '
        Me.tsSelect.AutoSize = False
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMultipleSelection, Me.tsSep1})
        Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(854, 24)
        Me.tsSelect.TabIndex = 13
        '
        'btnMultipleSelection
        '
        Me.btnMultipleSelection.AutoToolTip = False
        Me.btnMultipleSelection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMultipleSelection.Image = CType(resources.GetObject("btnMultipleSelection.Image"), System.Drawing.Image)
        Me.btnMultipleSelection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMultipleSelection.Name = "btnMultipleSelection"
        Me.btnMultipleSelection.Size = New System.Drawing.Size(161, 21)
        Me.btnMultipleSelection.Text = "Multiple Employee Selection"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'frmHrTrainingEvents
        '
        Me.ClientSize = New System.Drawing.Size(858, 654)
        Me.Controls.Add(Me.splTraining)
        Me.KeyFieldName = Global.NortaNix.SU.Fields.TrainingEventKey
        Me.Name = "frmHrTrainingEvents"
        Me.NavigationGrid = Me.grdTrainingEvents
        Me.ProcedureComboSearch = Global.NortaNix.SU.Procedures.Search.sas_spHrTrainingEvent_searchCombo
        Me.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.sas_spHrTrainingEvent_search
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.sas_spHrTrainingEvent_select
        Me.SearchCaption = "Training Events Search"
        Me.ShowPrintGrid = True
        Me.Text = "Training Events"
        Me.Controls.SetChildIndex(Me.splTraining, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdTrainingEvents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInternalTrainingEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdClassRoster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splTraining.Panel1.ResumeLayout(False)
        Me.splTraining.Panel1.PerformLayout()
        Me.splTraining.Panel2.ResumeLayout(False)
        Me.splTraining.ResumeLayout(False)
        Me.tsSelect.ResumeLayout(False)
        Me.tsSelect.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtTrainingKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtRoomKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSiteKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEventStatusLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTrainerKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkInternalTrainingEvent As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtTrainingEventStartDateTime As JalnoRen.SasControls.suDateTimeEntry
    Friend WithEvents txtTrainingEventEndDateTime As JalnoRen.SasControls.suDateTimeEntry
    Friend WithEvents grdTrainingEvents As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdClassRoster As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtBuildingKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtComments As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTrainingEventDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents splTraining As JalnoRen.SasControls.suSplitter
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnMultipleSelection As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtHours As JalnoRen.SasControls.SUEntry

End Class
