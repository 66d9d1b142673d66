Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmHrPositionTypes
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
        Dim HRBus1 As HumanResources = New HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrPositionTypes))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtPositionTypeUsage = New JalnoRen.SasControls.SuComboEntry
        Me.grdPositionTitles = New JalnoRen.SasControls.SuGrid
        Me.txtPositionTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtPositionTypeID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdPositionTitles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.BusLayer = HRBus1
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
        Me.panInner.Controls.Add(Me.txtPositionTypeUsage)
        Me.panInner.Controls.Add(Me.grdPositionTitles)
        Me.panInner.Controls.Add(Me.txtPositionTypeDescription)
        Me.panInner.Controls.Add(Me.txtPositionTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 474)
        Me.panInner.TabIndex = 0
        '
        'txtPositionTypeUsage
        '
        Me.txtPositionTypeUsage.DataFieldName = NortaNix.SU.Fields.hr_position_type_usage
        Me.txtPositionTypeUsage.DataTableName = NortaNix.SU.Tables.hr_position_types
        Me.txtPositionTypeUsage.EditType = JalnoRen.SasControls.EditTypes.ActiveList
        Me.txtPositionTypeUsage.FieldSequence = CType(3, Short)
        Me.txtPositionTypeUsage.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionTypeUsage.LabelText = "Position Type Usage"
        Me.txtPositionTypeUsage.Location = New System.Drawing.Point(21, 71)
        Me.txtPositionTypeUsage.MaxLength = 10
        Me.txtPositionTypeUsage.Name = "txtPositionTypeUsage"
        Me.txtPositionTypeUsage.PrimaryKeyValue = CType(resources.GetObject("txtPositionTypeUsage.PrimaryKeyValue"), Object)
        Me.txtPositionTypeUsage.Required = True
        Me.txtPositionTypeUsage.RequiresAdditionalValidation = True
        Me.txtPositionTypeUsage.SasForm = Me
        Me.txtPositionTypeUsage.Size = New System.Drawing.Size(271, 24)
        Me.txtPositionTypeUsage.SuDataControl = Me.dcMainDataControl
        Me.txtPositionTypeUsage.TabIndex = 2
        Me.txtPositionTypeUsage.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtPositionTypeUsage.txtEntryValue = CType(resources.GetObject("txtPositionTypeUsage.txtEntryValue"), Object)
        '
        'grdPositionTitles
        '
        Me.grdPositionTitles.AddBlankLine = True
        Me.grdPositionTitles.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Valid
        Me.grdPositionTitles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPositionTitles.DataTableName = NortaNix.SU.Tables.hr_position_titles
        Me.grdPositionTitles.DataView = Nothing
        Me.grdPositionTitles.DeleteButton = True
        Me.grdPositionTitles.DeleteExecute = False
        Me.grdPositionTitles.IDColumnKeyFieldName = NortaNix.SU.Fields.hr_position_title_key
        Me.grdPositionTitles.ImageList = Me.imgList
        Me.grdPositionTitles.Location = New System.Drawing.Point(3, 111)
        Me.grdPositionTitles.Name = "grdPositionTitles"
        Me.grdPositionTitles.PrimaryKeyFieldName = NortaNix.SU.Fields.hr_position_title
        Me.grdPositionTitles.Size = New System.Drawing.Size(786, 357)
        Me.grdPositionTitles.SuDataControl = Me.dcMainDataControl
        Me.grdPositionTitles.TabIndex = 3
        Me.grdPositionTitles.Text = "Position Titles"
        '
        'txtPositionTypeDescription
        '
        Me.txtPositionTypeDescription.DataFieldName = NortaNix.SU.Fields.hr_position_type_description
        Me.txtPositionTypeDescription.DataTableName = NortaNix.SU.Tables.hr_position_types
        Me.txtPositionTypeDescription.FieldSequence = CType(1, Short)
        Me.txtPositionTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionTypeDescription.LabelText = "Position Type Description"
        Me.txtPositionTypeDescription.Location = New System.Drawing.Point(21, 49)
        Me.txtPositionTypeDescription.MaxLength = 40
        Me.txtPositionTypeDescription.Name = "txtPositionTypeDescription"
        Me.txtPositionTypeDescription.PrimaryKeyValue = CType(resources.GetObject("txtPositionTypeDescription.PrimaryKeyValue"), Object)
        Me.txtPositionTypeDescription.Required = True
        Me.txtPositionTypeDescription.SasForm = Me
        Me.txtPositionTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.Description
        Me.txtPositionTypeDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtPositionTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtPositionTypeDescription.TabIndex = 1
        Me.txtPositionTypeDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        '
        'txtPositionTypeID
        '
        Me.txtPositionTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPositionTypeID.DataFieldName = NortaNix.SU.Fields.hr_position_type
        Me.txtPositionTypeID.DataTableName = NortaNix.SU.Tables.hr_position_types
        Me.txtPositionTypeID.EditType = JalnoRen.SasControls.EditTypes.ActiveList
        Me.txtPositionTypeID.IDColumn = True
        Me.txtPositionTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionTypeID.LabelText = "Position Type ID"
        Me.txtPositionTypeID.Location = New System.Drawing.Point(21, 25)
        Me.txtPositionTypeID.MaxLength = 10
        Me.txtPositionTypeID.Name = "txtPositionTypeID"
        Me.txtPositionTypeID.PrimaryKeyValue = CType(resources.GetObject("txtPositionTypeID.PrimaryKeyValue"), Object)
        Me.txtPositionTypeID.SasForm = Me
        Me.txtPositionTypeID.SearchImage = JalnoRen.SasControls.SearchImages.ActiveListMagnify
        Me.txtPositionTypeID.SearchPerform = False
        Me.txtPositionTypeID.Size = New System.Drawing.Size(327, 24)
        Me.txtPositionTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtPositionTypeID.TabIndex = 0
        Me.txtPositionTypeID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtPositionTypeID.txtEntryValue = CType(resources.GetObject("txtPositionTypeID.txtEntryValue"), Object)
        '
        'frmHrPositionTypes
        '
        Me.BusLayer = HRBus1
        Me.ChildGrid = Me.grdPositionTitles
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.hr_position_type_description
        Me.IdFieldName = NortaNix.SU.Fields.hr_position_type
        Me.KeyFieldName = NortaNix.SU.Fields.hr_position_type_key
        Me.Name = "frmHrPositionTypes"
        Me.PrintableGrid = Me.grdPositionTitles
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.hr_position_types_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.hr_position_types_Select
        Me.SearchCaption = "Position Types Search"
        Me.ShowPrintGrid = True
        Me.Text = "Position Titles"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdPositionTitles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtPositionTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPositionTypeID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdPositionTitles As SasControls.SuGrid
    Friend WithEvents txtPositionTypeUsage As JalnoRen.SasControls.SuComboEntry
End Class
