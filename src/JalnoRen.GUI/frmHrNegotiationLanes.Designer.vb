<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmHrNegotiationLanes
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
    Dim HumanResources1 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
    Dim HumanResources2 As JalnoRen.Business.HumanResources
    Dim Resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrNegotiationLanes))
    HumanResources2 = New JalnoRen.Business.HumanResources
    Me.panInner = New System.Windows.Forms.Panel
    Me.splLanes = New JalnoRen.SasControls.suSplitter
    Me.grdLanesDegrees = New JalnoRen.SasControls.SuGrid
    Me.grdPositionTitles = New JalnoRen.SasControls.SuGrid
    Me.txtLaneDescription = New JalnoRen.SasControls.SUEntry
    Me.txtLane = New JalnoRen.SasControls.SuComboEntry
    Me.txtPackageKey = New JalnoRen.SasControls.SuComboEntry
    Me.panInner.SuspendLayout()
    Me.splLanes.Panel1.SuspendLayout()
    Me.splLanes.Panel2.SuspendLayout()
    Me.splLanes.SuspendLayout()
    CType(Me.grdLanesDegrees, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grdPositionTitles, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'dcMainDataControl
    '
    Me.dcMainDataControl.AllowAddNew = False
    Me.dcMainDataControl.AllowChangeID = False
    Me.dcMainDataControl.AllowSaveAs = False
    Me.dcMainDataControl.BusLayer = CType(HumanResources1, JalnoRen.Interfaces.IBusiness)
    '
    'lblSuToolTip
    '
    Me.lblSuToolTip.Location = New System.Drawing.Point(713, 525)
    '
    'imgList
    '
    Me.imgList.ImageStream = CType(Resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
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
    Me.panInner.Controls.Add(Me.splLanes)
    Me.panInner.Controls.Add(Me.txtLaneDescription)
    Me.panInner.Controls.Add(Me.txtLane)
    Me.panInner.Controls.Add(Me.txtPackageKey)
    Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panInner.Location = New System.Drawing.Point(0, 44)
    Me.panInner.Name = "panInner"
    Me.panInner.Size = New System.Drawing.Size(792, 474)
    Me.panInner.TabIndex = 18
    '
    'splLanes
    '
    Me.splLanes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.splLanes.Location = New System.Drawing.Point(0, 111)
    Me.splLanes.Name = "splLanes"
    '
    'splLanes.Panel1
    '
    Me.splLanes.Panel1.Controls.Add(Me.grdLanesDegrees)
    '
    'splLanes.Panel2
    '
    Me.splLanes.Panel2.Controls.Add(Me.grdPositionTitles)
    Me.splLanes.Size = New System.Drawing.Size(791, 362)
    Me.splLanes.SplitterDistance = 446
    Me.splLanes.TabIndex = 3
    '
    'grdLanesDegrees
    '
    Me.grdLanesDegrees.AddBlankLine = True
    Me.grdLanesDegrees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoSelectInfoNeeded
    Me.grdLanesDegrees.DataTableName = NortaNix.SU.Tables.tblNegotiationLanesDegrees
    Me.grdLanesDegrees.DeleteButton = True
    Me.grdLanesDegrees.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdLanesDegrees.ImageList = Me.imgList
    Me.grdLanesDegrees.Location = New System.Drawing.Point(0, 0)
    Me.grdLanesDegrees.Name = "grdLanesDegrees"
    Me.grdLanesDegrees.PrimaryKeyFieldName = NortaNix.SU.Fields.NegotiationLaneDegreeKey
    Me.grdLanesDegrees.Size = New System.Drawing.Size(446, 362)
    Me.grdLanesDegrees.SuDataControl = Me.dcMainDataControl
    Me.grdLanesDegrees.TabIndex = 11
    Me.grdLanesDegrees.Text = "Degrees"
    '
    'grdPositionTitles
    '
    Me.grdPositionTitles.AddBlankLine = True
    Me.grdPositionTitles.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoSelectInfoNeeded
    Me.grdPositionTitles.DataTableName = NortaNix.SU.Tables.tblNegotiationLanesTitles
    Me.grdPositionTitles.DeleteButton = True
    Me.grdPositionTitles.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdPositionTitles.ImageList = Me.imgList
    Me.grdPositionTitles.Location = New System.Drawing.Point(0, 0)
    Me.grdPositionTitles.Name = "grdPositionTitles"
    Me.grdPositionTitles.NonDuplicableFieldName = NortaNix.SU.Fields.PositionTitleKey
    Me.grdPositionTitles.PrimaryKeyFieldName = NortaNix.SU.Fields.NegotiationLaneTitleKey
    Me.grdPositionTitles.Size = New System.Drawing.Size(341, 362)
    Me.grdPositionTitles.SuDataControl = Me.dcMainDataControl
    Me.grdPositionTitles.TabIndex = 12
    Me.grdPositionTitles.Text = "Position Titles"
    '
    'txtLaneDescription
    '
    Me.txtLaneDescription.DataFieldName = NortaNix.SU.Fields.LaneDescription
    Me.txtLaneDescription.DataTableName = NortaNix.SU.Tables.NegotiationLanes
    Me.txtLaneDescription.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtLaneDescription.LabelText = "Lane Description"
    Me.txtLaneDescription.Location = New System.Drawing.Point(22, 70)
    Me.txtLaneDescription.MaxLength = 30
    Me.txtLaneDescription.Name = "txtLaneDescription"
    Me.txtLaneDescription.PrimaryKeyValue = CType(resources.GetObject("txtLaneDescription.PrimaryKeyValue"), Object)
    Me.txtLaneDescription.RequiresAdditionalValidation = True
    Me.txtLaneDescription.SasForm = Me
    Me.txtLaneDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
    Me.txtLaneDescription.Size = New System.Drawing.Size(338, 22)
    Me.txtLaneDescription.SuDataControl = Me.dcMainDataControl
    Me.txtLaneDescription.TabIndex = 2
    Me.txtLaneDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
    '
    'txtLane
    '
    Me.txtLane.AllowComma = False
    Me.txtLane.AllowDecimals = False
    Me.txtLane.AllowInvalidID = False
    Me.txtLane.AllowNegatives = False
    Me.txtLane.AllowNulls = False
    Me.txtLane.AllowZeros = False
    Me.txtLane.CompositeKey = True
    Me.txtLane.DataFieldName = NortaNix.SU.Fields.Lane
    Me.txtLane.DataTableName = NortaNix.SU.Tables.NegotiationLanes
    Me.txtLane.EditType = JalnoRen.SasControls.EditTypes.NumericEntry
    Me.txtLane.IDColumn = True
    Me.txtLane.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtLane.LabelText = "Lane"
    Me.txtLane.Location = New System.Drawing.Point(22, 46)
    Me.txtLane.MaxLength = 3
    Me.txtLane.Name = "txtLane"
    Me.txtLane.PrimaryKeyValue = CType(resources.GetObject("txtLane.PrimaryKeyValue"), Object)
    Me.txtLane.Required = True
    Me.txtLane.RequiresAdditionalValidation = True
    Me.txtLane.SasForm = Me
    Me.txtLane.SearchImage = JalnoRen.SasControls.SearchImages.NoImage
    Me.txtLane.SearchPerform = False
    Me.txtLane.Size = New System.Drawing.Size(287, 24)
    Me.txtLane.SuDataControl = Me.dcMainDataControl
    Me.txtLane.TabIndex = 1
    Me.txtLane.TextBoxLocation = New System.Drawing.Point(105, 0)
    Me.txtLane.txtEntryValue = CType(resources.GetObject("txtLane.txtEntryValue"), Object)
    '
    'txtPackageKey
    '
    Me.txtPackageKey.CompositeKey = True
    Me.txtPackageKey.DataFieldName = NortaNix.SU.Fields.PackageKey
    Me.txtPackageKey.DataTableName = NortaNix.SU.Tables.NegotiationLanes
    Me.txtPackageKey.EditType = JalnoRen.SasControls.EditTypes.TextEntry
    Me.txtPackageKey.IDColumn = True
    Me.txtPackageKey.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtPackageKey.LabelText = "Package ID"
    Me.txtPackageKey.Location = New System.Drawing.Point(22, 22)
    Me.txtPackageKey.MaxLength = 10
    Me.txtPackageKey.Name = "txtPackageKey"
    Me.txtPackageKey.PrimaryKeyValue = CType(resources.GetObject("txtPackageKey.PrimaryKeyValue"), Object)
    Me.txtPackageKey.Required = True
    Me.txtPackageKey.RequiresAdditionalValidation = True
    Me.txtPackageKey.SasForm = Me
    Me.txtPackageKey.Size = New System.Drawing.Size(267, 24)
    Me.txtPackageKey.SuDataControl = Me.dcMainDataControl
    Me.txtPackageKey.TabIndex = 0
    Me.txtPackageKey.TextBoxLocation = New System.Drawing.Point(105, 0)
    Me.txtPackageKey.txtEntryValue = CType(resources.GetObject("txtPackageKey.txtEntryValue"), Object)
    '
    'frmHrNegotiationLanes
    '
    Me.BusLayer = HumanResources2
    Me.ClientSize = New System.Drawing.Size(792, 566)
    Me.Controls.Add(Me.panInner)
    Me.DescriptionFieldName = NortaNix.SU.Fields.LaneDescription
    Me.IdFieldName = NortaNix.SU.Fields.LaneID
    Me.KeyFieldName = NortaNix.SU.Fields.Lane
    Me.Name = "frmHrNegotiationLanes"
    Me.ProcedureSearch = NortaNix.SU.Procedures.Search.NegotiationLanes_Search
    Me.ProcedureSelect = NortaNix.SU.Procedures.Select.NegotiationLanes_Select
    Me.SearchCaption = "Lanes Search"
    Me.ShowPrintGrid = True
    Me.Sort = "Lane"
    Me.Text = "Negotiation Lanes"
    Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
    Me.Controls.SetChildIndex(Me.panInner, 0)
    Me.panInner.ResumeLayout(False)
    Me.splLanes.Panel1.ResumeLayout(False)
    Me.splLanes.Panel2.ResumeLayout(False)
    Me.splLanes.ResumeLayout(False)
    CType(Me.grdLanesDegrees, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grdPositionTitles, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents panInner As System.Windows.Forms.Panel
  Friend WithEvents txtPackageKey As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents txtLane As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents txtLaneDescription As JalnoRen.SasControls.SUEntry
  Friend WithEvents splLanes As JalnoRen.SasControls.suSplitter
  Friend WithEvents grdLanesDegrees As JalnoRen.SasControls.SuGrid
  Friend WithEvents grdPositionTitles As JalnoRen.SasControls.SuGrid
End Class
