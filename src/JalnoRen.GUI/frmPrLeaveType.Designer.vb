<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrLeaveType
    Inherits JalnoRen.GUI.frmPrMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtLeaveDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLeaveID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtMainLeaveKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkAllowNegativeBalance As JalnoRen.SasControls.SuCheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrLeaveType))
        Dim CheckBoxAppearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim CheckBoxAppearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtLeaveID = New JalnoRen.SasControls.SuComboEntry
        Me.chkCreatePayCode = New JalnoRen.SasControls.SuCheckBox
        Me.txtLeaveDescription = New JalnoRen.SasControls.SUEntry
        Me.txtDisplay = New JalnoRen.SasControls.SuComboEntry
        Me.txtMainLeaveKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtUnitOfTracking = New JalnoRen.SasControls.SUEntry
        Me.chkAllowNegativeBalance = New JalnoRen.SasControls.SuCheckBox
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.chkCreatePayCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowNegativeBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.splMain)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(684, 391)
        Me.panInner.TabIndex = 0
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
        Me.splMain.Panel1.Controls.Add(Me.Panel1)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdPayCodes)
        Me.splMain.Size = New System.Drawing.Size(684, 391)
        Me.splMain.SplitterDistance = 181
        Me.splMain.TabIndex = 7
        Me.splMain.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.txtLeaveID)
        Me.Panel1.Controls.Add(Me.chkCreatePayCode)
        Me.Panel1.Controls.Add(Me.txtLeaveDescription)
        Me.Panel1.Controls.Add(Me.txtDisplay)
        Me.Panel1.Controls.Add(Me.txtMainLeaveKey)
        Me.Panel1.Controls.Add(Me.txtUnitOfTracking)
        Me.Panel1.Controls.Add(Me.chkAllowNegativeBalance)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 177)
        Me.Panel1.TabIndex = 0
        '
        'txtLeaveID
        '
        Me.txtLeaveID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLeaveID.DataFieldName = NortaNix.SU.Fields.LeaveID
        Me.txtLeaveID.DataTableName = NortaNix.SU.Tables.LeaveInfo
        Me.txtLeaveID.EditType = JalnoRen.SasControls.EditTypes.Search_Control
        Me.txtLeaveID.IDColumn = True
        Me.txtLeaveID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLeaveID.LabelText = "Leave ID"
        Me.txtLeaveID.Location = New System.Drawing.Point(12, 12)
        Me.txtLeaveID.MaxLength = 10
        Me.txtLeaveID.Name = "txtLeaveID"
        Me.txtLeaveID.SasForm = Me
        Me.txtLeaveID.SearchImage = JalnoRen.SasControls.SearchImages.PrLeaveCode
        Me.txtLeaveID.SearchPerform = False
        Me.txtLeaveID.Size = New System.Drawing.Size(352, 24)
        Me.txtLeaveID.SuDataControl = Me.dcMainDataControl
        Me.txtLeaveID.TabIndex = 0
        Me.txtLeaveID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtLeaveID.txtEntryValue = resources.GetObject("txtLeaveID.txtEntryValue")
        '
        'chkCreatePayCode
        '
        CheckBoxAppearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        CheckBoxAppearance1.TextHAlignAsString = "Left"
        CheckBoxAppearance1.TextVAlignAsString = "Middle"
        Me.chkCreatePayCode.Appearance = CheckBoxAppearance1
        Me.chkCreatePayCode.DataTableName = NortaNix.SU.Tables.LeaveInfo
        Me.chkCreatePayCode.IgnoreEdit = True
        Me.chkCreatePayCode.IgnoreSave = True
        Me.chkCreatePayCode.IgnoreValidate = True
        Me.chkCreatePayCode.Location = New System.Drawing.Point(12, 148)
        Me.chkCreatePayCode.Name = "chkCreatePayCode"
        Me.chkCreatePayCode.Size = New System.Drawing.Size(185, 20)
        Me.chkCreatePayCode.SuDataControl = Me.dcMainDataControl
        Me.chkCreatePayCode.TabIndex = 6
        Me.chkCreatePayCode.Text = "Create Pay Code"
        Me.chkCreatePayCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLeaveDescription
        '
        Me.txtLeaveDescription.DataFieldName = NortaNix.SU.Fields.LeaveDescription
        Me.txtLeaveDescription.DataTableName = NortaNix.SU.Tables.LeaveInfo
        Me.txtLeaveDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLeaveDescription.LabelText = "Leave Description"
        Me.txtLeaveDescription.Location = New System.Drawing.Point(12, 36)
        Me.txtLeaveDescription.MaxLength = 40
        Me.txtLeaveDescription.Name = "txtLeaveDescription"
        Me.txtLeaveDescription.Required = True
        Me.txtLeaveDescription.SasForm = Me
        Me.txtLeaveDescription.SearchImage = JalnoRen.SasControls.SearchImages.PayCode
        Me.txtLeaveDescription.Size = New System.Drawing.Size(497, 22)
        Me.txtLeaveDescription.SuDataControl = Me.dcMainDataControl
        Me.txtLeaveDescription.TabIndex = 1
        Me.txtLeaveDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtDisplay
        '
        Me.txtDisplay.DataFieldName = NortaNix.SU.Fields.PayCodeDisplay
        Me.txtDisplay.DataTableName = NortaNix.SU.Tables.LeaveInfo
        Me.txtDisplay.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisplay.LabelText = "Display"
        Me.txtDisplay.Location = New System.Drawing.Point(12, 82)
        Me.txtDisplay.MaxLength = 7
        Me.txtDisplay.Name = "txtDisplay"
        Me.txtDisplay.SasForm = Me
        Me.txtDisplay.Size = New System.Drawing.Size(289, 24)
        Me.txtDisplay.SuDataControl = Me.dcMainDataControl
        Me.txtDisplay.TabIndex = 3
        Me.txtDisplay.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtDisplay.txtEntryValue = resources.GetObject("txtDisplay.txtEntryValue")
        '
        'txtMainLeaveKey
        '
        Me.txtMainLeaveKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMainLeaveKey.DataFieldName = NortaNix.SU.Fields.MainLeaveID
        Me.txtMainLeaveKey.DataTableName = NortaNix.SU.Tables.LeaveInfo
        Me.txtMainLeaveKey.EditType = JalnoRen.SasControls.EditTypes.Search_Control
        Me.txtMainLeaveKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMainLeaveKey.LabelText = "Main Leave ID"
        Me.txtMainLeaveKey.Location = New System.Drawing.Point(12, 58)
        Me.txtMainLeaveKey.MaxLength = 10
        Me.txtMainLeaveKey.Name = "txtMainLeaveKey"
        Me.txtMainLeaveKey.RequiresAdditionalValidation = True
        Me.txtMainLeaveKey.SasForm = Me
        Me.txtMainLeaveKey.Size = New System.Drawing.Size(332, 24)
        Me.txtMainLeaveKey.SuDataControl = Me.dcMainDataControl
        Me.txtMainLeaveKey.TabIndex = 2
        Me.txtMainLeaveKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtMainLeaveKey.txtEntryValue = resources.GetObject("txtMainLeaveKey.txtEntryValue")
        Me.txtMainLeaveKey.UpdateReferences = False
        '
        'txtUnitOfTracking
        '
        Me.txtUnitOfTracking.DataFieldName = NortaNix.SU.Fields.UnitOfTracking
        Me.txtUnitOfTracking.DataTableName = NortaNix.SU.Tables.LeaveInfo
        Me.txtUnitOfTracking.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUnitOfTracking.LabelText = "Unit of Tracking"
        Me.txtUnitOfTracking.Location = New System.Drawing.Point(12, 106)
        Me.txtUnitOfTracking.MaxLength = 10
        Me.txtUnitOfTracking.Name = "txtUnitOfTracking"
        Me.txtUnitOfTracking.SasForm = Me
        Me.txtUnitOfTracking.SearchImage = JalnoRen.SasControls.SearchImages.PrUnitOfTracking
        Me.txtUnitOfTracking.Size = New System.Drawing.Size(289, 22)
        Me.txtUnitOfTracking.SuDataControl = Me.dcMainDataControl
        Me.txtUnitOfTracking.TabIndex = 4
        Me.txtUnitOfTracking.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'chkAllowNegativeBalance
        '
        CheckBoxAppearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        CheckBoxAppearance2.TextHAlignAsString = "Left"
        CheckBoxAppearance2.TextVAlignAsString = "Middle"
        Me.chkAllowNegativeBalance.Appearance = CheckBoxAppearance2
        Me.chkAllowNegativeBalance.DataFieldName = NortaNix.SU.Fields.AllowNegative
        Me.chkAllowNegativeBalance.DataTableName = NortaNix.SU.Tables.LeaveInfo
        Me.chkAllowNegativeBalance.Location = New System.Drawing.Point(12, 128)
        Me.chkAllowNegativeBalance.Name = "chkAllowNegativeBalance"
        Me.chkAllowNegativeBalance.Size = New System.Drawing.Size(185, 20)
        Me.chkAllowNegativeBalance.SuDataControl = Me.dcMainDataControl
        Me.chkAllowNegativeBalance.TabIndex = 5
        Me.chkAllowNegativeBalance.Text = "Warn if Negative Balance"
        Me.chkAllowNegativeBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PayCodes
        Me.grdPayCodes.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdPayCodes.DataTableName = NortaNix.SU.Tables.PayCodeInfo
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayCodes.Editable = JalnoRen.SasControls.GridEditOptions.Update_And_Delete
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.SelectedCheckBox = True
        Me.grdPayCodes.Size = New System.Drawing.Size(680, 202)
        Me.grdPayCodes.SortSelected = True
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 0
        Me.grdPayCodes.Text = "Pay Codes"
        '
        'frmPrLeaveType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.LeaveID
        Me.KeyFieldName = NortaNix.SU.Fields.LeaveKey
        Me.Name = "frmPrLeaveType"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.LeaveGetCombo
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.LeaveGets
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].LeaveSelect
        Me.SearchCaption = "Leaves Search"
        Me.Text = "Leaves"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.chkCreatePayCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllowNegativeBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDisplay As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtUnitOfTracking As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkCreatePayCode As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid
End Class
