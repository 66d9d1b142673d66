<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmApCostCenters
    Inherits JalnoRen.GUI.frmApMaint

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then

				components.Dispose()

			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCostCenterID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCostCenterDescription As JalnoRen.SasControls.SUEntry
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApCostCenters))
		Me.panInner = New System.Windows.Forms.Panel()
		Me.txtCostCenterDescription = New JalnoRen.SasControls.SUEntry()
		Me.txtCostCenterID = New JalnoRen.SasControls.SuComboEntry()
		Me.panInner.SuspendLayout()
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(440, 85)
        Me.panInner.Controls.Add(Me.txtCostCenterDescription)
        Me.panInner.Controls.Add(Me.txtCostCenterID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(481, 95)
        Me.panInner.TabIndex = 10
        '
        'txtCostCenterDescription
        '
        Me.txtCostCenterDescription.DataFieldName = NortaNix.SU.Fields.CostCenterDescription
        Me.txtCostCenterDescription.DataTableName = NortaNix.SU.Tables.CostCenters
        Me.txtCostCenterDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCostCenterDescription.LabelText = "Cost Center Description"
        Me.txtCostCenterDescription.Location = New System.Drawing.Point(13, 42)
        Me.txtCostCenterDescription.MaxLength = 40
        Me.txtCostCenterDescription.Name = "txtCostCenterDescription"
        Me.txtCostCenterDescription.Required = True
        Me.txtCostCenterDescription.SasForm = Me
        Me.txtCostCenterDescription.SearchImage = JalnoRen.SasControls.SearchImages.bmpSearchNoCode
        Me.txtCostCenterDescription.Size = New System.Drawing.Size(456, 22)
        Me.txtCostCenterDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCostCenterDescription.TabIndex = 1
        Me.txtCostCenterDescription.TextBoxLocation = New System.Drawing.Point(130, 0)
        '
        'txtCostCenterID
        '
        Me.txtCostCenterID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCostCenterID.DataFieldName = NortaNix.SU.Fields.CostCenterID
        Me.txtCostCenterID.DataTableName = NortaNix.SU.Tables.CostCenters
        Me.txtCostCenterID.EditType = JalnoRen.SasControls.EditTypes.Uppercase
        Me.txtCostCenterID.IDColumn = True
        Me.txtCostCenterID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCostCenterID.LabelText = "Cost Center ID"
        Me.txtCostCenterID.Location = New System.Drawing.Point(13, 18)
        Me.txtCostCenterID.MaxLength = 10
        Me.txtCostCenterID.Name = "txtCostCenterID"
        Me.txtCostCenterID.SasForm = Me
        Me.txtCostCenterID.SearchImage = JalnoRen.SasControls.SearchImages.bmpMagnifyingGlass
        Me.txtCostCenterID.SearchPerform = False
        Me.txtCostCenterID.Size = New System.Drawing.Size(312, 24)
        Me.txtCostCenterID.SuDataControl = Me.dcMainDataControl
        Me.txtCostCenterID.TabIndex = 0
        Me.txtCostCenterID.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtCostCenterID.txtEntryValue = CType(resources.GetObject("txtCostCenterID.txtEntryValue"), Object)
        '
        'frmApCostCenters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(481, 165)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.CostCenterID
        Me.KeyFieldName = NortaNix.SU.Fields.CostCenterNumber
        Me.Name = "frmApCostCenters"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.spSuSEARCHCostCenters
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.spSuSELECTCostCenters
        Me.SearchCaption = "Cost Centers Search"
        Me.Text = "Cost Centers"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub

End Class
