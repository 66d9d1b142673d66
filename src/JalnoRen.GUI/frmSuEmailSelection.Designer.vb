Imports Infragistics.Win.UltraWinGrid
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(false)> _
Partial Class frmSuEmailSelection
    Inherits frmSuMaint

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
        Dim AppearanceDropDown As Infragistics.Win.Appearance
        Dim AppearanceButton As Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim busLayer1 As New JalnoRen.Business.SasBusiness()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(frmSuEmailSelection))
        UltraGridBand1 = New Infragistics.Win.UltraWinGrid.UltraGridBand("EmployeeSelections", -1)
        UltraGridColumn1 = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Selected")
        UltraGridColumn5 = New Infragistics.Win.UltraWinGrid.UltraGridColumn("EmployeeSelection", -1, Nothing, 0, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, False)
        AppearanceDropDown = New Infragistics.Win.Appearance
        AppearanceButton = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel()
        Me.grdSendOptions = New JalnoRen.SasControls.SuGrid()
        Me.mdsEmailSelection = New JalnoRen.Business.dsEmailSelection()
        Me.panInner.SuspendLayout()
        CType(Me.grdSendOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mdsEmailSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = busLayer1
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.grdSendOptions)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(381, 141)
        Me.panInner.TabIndex = 18
        '
        'grdSendOptions
        '
        Me.grdSendOptions.DataMember = "EmployeeSelections"
        Me.grdSendOptions.DataSource = Me.mdsEmailSelection
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn5.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn5.Header.VisiblePosition = 1
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn5})
        Me.grdSendOptions.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        AppearanceDropDown.BackColor = System.Drawing.Color.LightYellow
        AppearanceDropDown.ForeColor = System.Drawing.SystemColors.WindowText
        Me.grdSendOptions.DisplayLayout.Override.ActiveRowAppearance = AppearanceDropDown
        Me.grdSendOptions.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        AppearanceButton.BackColor = System.Drawing.SystemColors.Control
        AppearanceButton.Image = resources.GetObject("Appearance1.Image")
        Me.grdSendOptions.DisplayLayout.Override.CellButtonAppearance = AppearanceButton
        Me.grdSendOptions.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.VisibleRows
        Me.grdSendOptions.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdSendOptions.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdSendOptions.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Show
        Me.grdSendOptions.DisplayLayout.Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdSendOptions.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.grdSendOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSendOptions.Editable = JalnoRen.SasControls.GridEditOptions.AllowCreate
        Me.grdSendOptions.ImageList = Me.imgList
        Me.grdSendOptions.Location = New System.Drawing.Point(0, 0)
        Me.grdSendOptions.Name = "grdSendOptions"
        Me.grdSendOptions.OverrideHelpTopic = "CSH-HR_Send_Email_Send_to_which_employees__List.htm "
        Me.grdSendOptions.Size = New System.Drawing.Size(381, 141)
        Me.grdSendOptions.TabIndex = 11
        Me.grdSendOptions.Text = "Send to"
        '
        'mdsEmailSelection
        '
        Me.mdsEmailSelection.DataSetName = "dsEmailSelection"
        Me.mdsEmailSelection.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'frmSuEmailSelection
        '
        Me.BusLayer = busLayer1
        Me.ClientSize = New System.Drawing.Size(381, 239)
        Me.Controls.Add(Me.panInner)
        Me.HelpPrefix = "HR"
        Me.Name = "frmSuEmailSelection"
        Me.ShowRepeatBar = False
        Me.Text = "Send Email"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdSendOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mdsEmailSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdSendOptions As JalnoRen.SasControls.SuGrid
    Friend WithEvents mdsEmailSelection As JalnoRen.Business.dsEmailSelection

End Class
