<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrBenefits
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
        Dim _HumanResources1 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrBenefits))
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtComments = New JalnoRen.SasControls.SUEntry
        Me.txtStudentAgeLimit = New JalnoRen.SasControls.SUEntry
        Me.txtDependentAgeLimit = New JalnoRen.SasControls.SUEntry
        Me.txtBenefitTypeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdBenefitLevels = New JalnoRen.SasControls.SuGrid
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtBenefitDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBenefitID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdBenefitLevels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = CType(_HumanResources1, JalnoRen.Interfaces.IBusiness)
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
        Me.panInner.Controls.Add(Me.txtComments)
        Me.panInner.Controls.Add(Me.txtStudentAgeLimit)
        Me.panInner.Controls.Add(Me.txtDependentAgeLimit)
        Me.panInner.Controls.Add(Me.txtBenefitTypeKey)
        Me.panInner.Controls.Add(Me.grdBenefitLevels)
        Me.panInner.Controls.Add(Me.chkActive)
        Me.panInner.Controls.Add(Me.txtBenefitDescription)
        Me.panInner.Controls.Add(Me.txtBenefitID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 474)
        Me.panInner.TabIndex = 22
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.DataFieldName = NortaNix.SU.Fields.HRP_BenefitType_BTY_Comments
        Me.txtComments.DataTableName = NortaNix.SU.Tables.HRP_BenefitType
        Me.txtComments.FieldSequence = CType(6, Short)
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(21, 141)
        Me.txtComments.MaxLength = 255
        Me.txtComments.MultiLine = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.PrimaryKeyValue = CType(resources.GetObject("txtComments.PrimaryKeyValue"), Object)
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = JalnoRen.SasControls.SearchImages.EditCtrl
        Me.txtComments.Size = New System.Drawing.Size(759, 41)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 6
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtStudentAgeLimit
        '
        Me.txtStudentAgeLimit.AllowComma = False
        Me.txtStudentAgeLimit.AllowDecimals = False
        Me.txtStudentAgeLimit.AllowNegatives = False
        Me.txtStudentAgeLimit.DataFieldName = NortaNix.SU.Fields.HRP_BenefitType_BTY_StudentAgeLimit
        Me.txtStudentAgeLimit.DataTableName = NortaNix.SU.Tables.HRP_BenefitType
        Me.txtStudentAgeLimit.EditType = JalnoRen.SasControls.EditTypes.Numeric_Only
        Me.txtStudentAgeLimit.FieldSequence = CType(5, Short)
        Me.txtStudentAgeLimit.Incrementable = True
        Me.txtStudentAgeLimit.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStudentAgeLimit.LabelText = "Student Age Limit"
        Me.txtStudentAgeLimit.Location = New System.Drawing.Point(21, 119)
        Me.txtStudentAgeLimit.MaxLength = 2
        Me.txtStudentAgeLimit.Name = "txtStudentAgeLimit"
        Me.txtStudentAgeLimit.PrimaryKeyValue = CType(resources.GetObject("txtStudentAgeLimit.PrimaryKeyValue"), Object)
        Me.txtStudentAgeLimit.SasForm = Me
        Me.txtStudentAgeLimit.SearchImage = JalnoRen.SasControls.SearchImages.EditCtrl
        Me.txtStudentAgeLimit.Size = New System.Drawing.Size(288, 22)
        Me.txtStudentAgeLimit.SuDataControl = Me.dcMainDataControl
        Me.txtStudentAgeLimit.TabIndex = 5
        Me.txtStudentAgeLimit.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtDependentAgeLimit
        '
        Me.txtDependentAgeLimit.AllowComma = False
        Me.txtDependentAgeLimit.AllowDecimals = False
        Me.txtDependentAgeLimit.AllowNegatives = False
        Me.txtDependentAgeLimit.DataFieldName = NortaNix.SU.Fields.HRP_BenefitType_BTY_DependentAgeLimit
        Me.txtDependentAgeLimit.DataTableName = NortaNix.SU.Tables.HRP_BenefitType
        Me.txtDependentAgeLimit.EditType = JalnoRen.SasControls.EditTypes.Numeric_Only
        Me.txtDependentAgeLimit.FieldSequence = CType(4, Short)
        Me.txtDependentAgeLimit.Incrementable = True
        Me.txtDependentAgeLimit.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDependentAgeLimit.LabelText = "Dependent Age Limit"
        Me.txtDependentAgeLimit.Location = New System.Drawing.Point(21, 97)
        Me.txtDependentAgeLimit.MaxLength = 2
        Me.txtDependentAgeLimit.Name = "txtDependentAgeLimit"
        Me.txtDependentAgeLimit.PrimaryKeyValue = CType(resources.GetObject("txtDependentAgeLimit.PrimaryKeyValue"), Object)
        Me.txtDependentAgeLimit.SasForm = Me
        Me.txtDependentAgeLimit.SearchImage = JalnoRen.SasControls.SearchImages.EditCtrl
        Me.txtDependentAgeLimit.Size = New System.Drawing.Size(288, 22)
        Me.txtDependentAgeLimit.SuDataControl = Me.dcMainDataControl
        Me.txtDependentAgeLimit.TabIndex = 4
        Me.txtDependentAgeLimit.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtBenefitTypeKey
        '
        Me.txtBenefitTypeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBenefitTypeKey.DataFieldName = NortaNix.SU.Fields.HRP_BenefitTypeSeq_BTY_BTY_Key
        Me.txtBenefitTypeKey.DataTableName = NortaNix.SU.Tables.HRP_BenefitType
        Me.txtBenefitTypeKey.EditType = JalnoRen.SasControls.EditTypes.Alpha_Only_Caps_Allowed
        Me.txtBenefitTypeKey.FieldSequence = CType(3, Short)
        Me.txtBenefitTypeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitTypeKey.LabelText = "Benefit Type ID"
        Me.txtBenefitTypeKey.Location = New System.Drawing.Point(21, 73)
        Me.txtBenefitTypeKey.MaxLength = 10
        Me.txtBenefitTypeKey.Name = "txtBenefitTypeKey"
        Me.txtBenefitTypeKey.PrimaryKeyValue = CType(resources.GetObject("txtBenefitTypeKey.PrimaryKeyValue"), Object)
        Me.txtBenefitTypeKey.Required = True
        Me.txtBenefitTypeKey.SasForm = Me
        Me.txtBenefitTypeKey.Size = New System.Drawing.Size(327, 24)
        Me.txtBenefitTypeKey.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitTypeKey.TabIndex = 3
        Me.txtBenefitTypeKey.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtBenefitTypeKey.txtEntryValue = CType(resources.GetObject("txtBenefitTypeKey.txtEntryValue"), Object)
        '
        'grdBenefitLevels
        '
        Me.grdBenefitLevels.AddBlankLine = True
        Me.grdBenefitLevels.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ByForeignKey
        Me.grdBenefitLevels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBenefitLevels.DataTableName = NortaNix.SU.Tables.HRP_BenefitTypeSeq
        Me.grdBenefitLevels.DataView = Nothing
        Me.grdBenefitLevels.DeleteButton = True
        Me.grdBenefitLevels.DeleteExecute = False
        Me.grdBenefitLevels.ImageList = Me.imgList
        Me.grdBenefitLevels.Location = New System.Drawing.Point(3, 196)
        Me.grdBenefitLevels.Name = "grdBenefitLevels"
        Me.grdBenefitLevels.NonDuplicableFieldName = NortaNix.SU.Fields.HRP_BenefitTypeSeq_BTS_EffectiveDate
        Me.grdBenefitLevels.PrimaryKeyFieldName = NortaNix.SU.Fields.HRP_BenefitTypeSeq_BTS_BTS_Key
        Me.grdBenefitLevels.Size = New System.Drawing.Size(786, 275)
        Me.grdBenefitLevels.SuDataControl = Me.dcMainDataControl
        Me.grdBenefitLevels.TabIndex = 7
        Me.grdBenefitLevels.Text = "Benefit Levels"
        '
        'chkActive
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkActive.Appearance = Appearance4
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.HRP_BenefitType_Active
        Me.chkActive.DataTableName = NortaNix.SU.Tables.HRP_BenefitType
        Me.chkActive.FieldSequence = CType(1, Short)
        Me.chkActive.Location = New System.Drawing.Point(386, 27)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(74, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        '
        'txtBenefitDescription
        '
        Me.txtBenefitDescription.DataFieldName = NortaNix.SU.Fields.HRP_BenefitType_Description
        Me.txtBenefitDescription.DataTableName = NortaNix.SU.Tables.HRP_BenefitType
        Me.txtBenefitDescription.FieldSequence = CType(2, Short)
        Me.txtBenefitDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitDescription.LabelText = "Benefit Description"
        Me.txtBenefitDescription.Location = New System.Drawing.Point(21, 51)
        Me.txtBenefitDescription.MaxLength = 40
        Me.txtBenefitDescription.Name = "txtBenefitDescription"
        Me.txtBenefitDescription.PrimaryKeyValue = CType(resources.GetObject("txtBenefitDescription.PrimaryKeyValue"), Object)
        Me.txtBenefitDescription.Required = True
        Me.txtBenefitDescription.SasForm = Me
        Me.txtBenefitDescription.SearchImage = JalnoRen.SasControls.SearchImages.EditCtrl
        Me.txtBenefitDescription.Size = New System.Drawing.Size(459, 22)
        Me.txtBenefitDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitDescription.TabIndex = 2
        Me.txtBenefitDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        '
        'txtBenefitID
        '
        Me.txtBenefitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBenefitID.DataFieldName = NortaNix.SU.Fields.HRP_BenefitType_BTY_Key
        Me.txtBenefitID.DataTableName = NortaNix.SU.Tables.HRP_BenefitType
        Me.txtBenefitID.EditType = JalnoRen.SasControls.EditTypes.Alpha_Only_Caps_Allowed
        Me.txtBenefitID.IDColumn = True
        Me.txtBenefitID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitID.LabelText = "Benefit ID"
        Me.txtBenefitID.Location = New System.Drawing.Point(21, 27)
        Me.txtBenefitID.MaxLength = 10
        Me.txtBenefitID.Name = "txtBenefitID"
        Me.txtBenefitID.PrimaryKeyValue = CType(resources.GetObject("txtBenefitID.PrimaryKeyValue"), Object)
        Me.txtBenefitID.SasForm = Me
        Me.txtBenefitID.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtBenefitID.SearchPerform = False
        Me.txtBenefitID.Size = New System.Drawing.Size(347, 24)
        Me.txtBenefitID.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitID.TabIndex = 0
        Me.txtBenefitID.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtBenefitID.txtEntryValue = CType(resources.GetObject("txtBenefitID.txtEntryValue"), Object)
        '
        'frmHrBenefits
        '
        Me.BusLayer = _HumanResources1
        Me.ChildGrid = Me.grdBenefitLevels
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.HRP_BenefitType_Description
        Me.IdFieldName = NortaNix.SU.Fields.HRP_BenefitType_BTY_Key
        Me.KeyFieldName = NortaNix.SU.Fields.HRP_BenefitTypeSeq_BTY_Key
        Me.Name = "frmHrBenefits"
        Me.PrintableGrid = Me.grdBenefitLevels
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.HRP_BenefitType
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.HRP_BenefitTypes
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].HRP_BenefitTypes
        Me.SearchCaption = "Benefits Search"
        Me.ShowPrintGrid = True
        Me.Text = "Benefits"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdBenefitLevels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdBenefitLevels As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtBenefitDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBenefitID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBenefitTypeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtComments As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtStudentAgeLimit As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDependentAgeLimit As JalnoRen.SasControls.SUEntry

End Class
