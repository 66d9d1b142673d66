<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlAccountTransfer
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlAccountTransfer))
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("AccountTransferOptions", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PrimaryKey")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("StructureTypeKey")
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountTypeMask")
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("AccountGroupKey")
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Percent")
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TransactionDescription")
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("EntryDate")
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("DeleteButton", 0)
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.mdsAccountTransfers = New JalnoRen.Business.dsAccountTransfers
        Me.grdTransfer = New JalnoRen.SasControls.SuGrid
        CType(Me.mdsAccountTransfers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.AddAndEdit
        '
        'mdsAccountTransfers
        '
        Me.mdsAccountTransfers.DataSetName = "dsAccountTransfers"
        Me.mdsAccountTransfers.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'grdTransfer
        '
        Me.grdTransfer.AddBlankLine = True
        Me.grdTransfer.DataMember = "AccountTransferOptions"
        Me.grdTransfer.DataSource = Me.mdsAccountTransfers
        Me.grdTransfer.DataView = Nothing
        Me.grdTransfer.DeleteButton = True
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn1.Header.VisiblePosition = 1
        UltraGridColumn2.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn2.Header.VisiblePosition = 2
        UltraGridColumn3.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn3.Header.VisiblePosition = 3
        UltraGridColumn4.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn4.Header.VisiblePosition = 4
        UltraGridColumn5.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn5.Header.VisiblePosition = 5
        UltraGridColumn6.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn6.Header.VisiblePosition = 6
        UltraGridColumn7.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn7.Header.VisiblePosition = 7
        UltraGridColumn8.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
        UltraGridColumn8.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn8.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Appearance9.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        UltraGridColumn8.CellButtonAppearance = Appearance9
        UltraGridColumn8.Header.Caption = ""
        UltraGridColumn8.Header.VisiblePosition = 0
        UltraGridColumn8.MaxWidth = 20
        UltraGridColumn8.MinWidth = 20
        UltraGridColumn8.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        UltraGridColumn8.Width = 20
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn6, UltraGridColumn7, UltraGridColumn8})
        Me.grdTransfer.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Appearance10.BackColor = System.Drawing.Color.LightYellow
        Appearance10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.grdTransfer.DisplayLayout.Override.ActiveRowAppearance = Appearance10
        Me.grdTransfer.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop
        Me.grdTransfer.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Appearance11.BackColor = System.Drawing.SystemColors.Control
        Appearance11.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        Me.grdTransfer.DisplayLayout.Override.CellButtonAppearance = Appearance11
        Me.grdTransfer.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Me.grdTransfer.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdTransfer.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdTransfer.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Show
        Me.grdTransfer.DisplayLayout.Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.True
        Me.grdTransfer.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.grdTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTransfer.ImageList = Me.imgList
        Me.grdTransfer.Location = New System.Drawing.Point(0, 44)
        Me.grdTransfer.Name = "grdTransfer"
        Me.grdTransfer.Size = New System.Drawing.Size(784, 472)
        Me.grdTransfer.SuDataControl = Me.dcMainDataControl
        Me.grdTransfer.TabIndex = 18
        Me.grdTransfer.Text = "Transfer Options"
        '
        'frmGlAccountTransfer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.CloseIfModal = False
        Me.Controls.Add(Me.grdTransfer)
        Me.Name = "frmGlAccountTransfer"
        Me.PrintableGrid = Me.grdTransfer
        Me.ShowPrintGrid = True
        Me.Text = "Account Transfer Options"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.grdTransfer, 0)
        CType(Me.mdsAccountTransfers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mdsAccountTransfers As Business.dsAccountTransfers
    Friend WithEvents grdTransfer As SasControls.SuGrid

End Class
