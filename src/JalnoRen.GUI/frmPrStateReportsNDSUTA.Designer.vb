<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrStateReportsNDSUTA
  Inherits JalnoRen.GUI.frmPrStateReports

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrStateReportsNDSUTA))
    Me.txtEndingQuarter = New JalnoRen.SasControls.SuComboEntry
    CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.panInner.SuspendLayout()
    CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tcReport, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'grdDeducts
    '
    Me.grdDeducts.AllowUserPinning = True
    Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
    '
    'grdHoursWorked
    '
    Me.grdHoursWorked.DisplayLayout.ForceSerialization = True
    Me.grdHoursWorked.Size = New System.Drawing.Size(780, 518)
    '
    'panInner
    '
    Me.panInner.Controls.Add(Me.txtEndingQuarter)
    '
    'grd12thPayrolls
    '
    Me.grd12thPayrolls.DisplayLayout.ForceSerialization = True
    Me.grd12thPayrolls.Size = New System.Drawing.Size(780, 518)
    '
    'txtEndingQuarter
    '
    Me.txtEndingQuarter.DataFieldName = NortaNix.SU.Fields.PaCoStEndDate
    Me.txtEndingQuarter.DataTableName = NortaNix.SU.Tables.Pa_Co_State_
    Me.txtEndingQuarter.EditType = JalnoRen.SasControls.EditTypes.edDate
    Me.txtEndingQuarter.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtEndingQuarter.LabelText = "Ending Quarter"
    Me.txtEndingQuarter.Location = New System.Drawing.Point(22, 19)
    Me.txtEndingQuarter.MaxLength = 10
    Me.txtEndingQuarter.Name = "txtEndingQuarter"
    Me.txtEndingQuarter.Required = True
    Me.txtEndingQuarter.SasForm = Me
    Me.txtEndingQuarter.Size = New System.Drawing.Size(250, 24)
    Me.txtEndingQuarter.SuDataControl = Me.dcMainDataControl
    Me.txtEndingQuarter.TabIndex = 3
    Me.txtEndingQuarter.TextBoxLocation = New System.Drawing.Point(140, 0)
    Me.txtEndingQuarter.txtEntryValue = resources.GetObject("txtEndingQuarter.txtEntryValue")
    '
    'frmPrStateReportsNDSUTA
    '
    Me.ClientSize = New System.Drawing.Size(784, 564)
    Me.Name = "frmPrStateReportsNDSUTA"
    Me.Text = "North Dakota Unemployment Report"
    CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grdHoursWorked, System.ComponentModel.ISupportInitialize).EndInit()
    Me.panInner.ResumeLayout(False)
    CType(Me.grd12thPayrolls, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tcReport, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents txtEndingQuarter As JalnoRen.SasControls.SuComboEntry
End Class
