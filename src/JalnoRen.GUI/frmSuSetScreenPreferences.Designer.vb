<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuSetScreenPreferences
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

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdScreenPreferences As JalnoRen.SasControls.SuGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim component As New Business.SasBusiness
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuSetScreenPreferences))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdScreenPreferences = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        CType(Me.grdScreenPreferences, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = CType(component, Global.JalnoRen.Interfaces.IBusiness)
        Me.dcMainDataControl.DataOption = Global.JalnoRen.SasControls.DataOptions.FixedSizeGrid
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(464, 99)
        Me.panInner.Controls.Add(Me.grdScreenPreferences)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(648, 419)
        Me.panInner.TabIndex = 20
        '
        'grdScreenPreferences
        '
        Me.grdScreenPreferences.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AdditionalBlankRow
        Me.grdScreenPreferences.AllowUserSort = False
        Me.grdScreenPreferences.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdScreenPreferences.DataTableName = NortaNix.SU.Tables.SystemScreenPreferences
        Me.grdScreenPreferences.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdScreenPreferences.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.ExternalSortSingle
        Me.grdScreenPreferences.ImageList = Me.imgList
        Me.grdScreenPreferences.Location = New System.Drawing.Point(0, 0)
        Me.grdScreenPreferences.Name = "grdScreenPreferences"
        Me.grdScreenPreferences.Size = New System.Drawing.Size(648, 419)
        Me.grdScreenPreferences.SortColumns = 0
        Me.grdScreenPreferences.SuDataControl = Me.dcMainDataControl
        Me.grdScreenPreferences.TabIndex = 0
        Me.grdScreenPreferences.Text = "Field Preferences"
        '
        'frmSuSetScreenPreferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = component
        Me.ClientSize = New System.Drawing.Size(648, 517)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmSuSetScreenPreferences"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.ScreenPreferencesByTableName
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].ScreenPreferencesByTableName
        Me.ShowRepeatBar = False
        Me.Text = "Set Screen Preferences"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdScreenPreferences, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
