<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPrRunProcess
    Inherits frmPrMaint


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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrRunProcess))
        Me.grdMessages = New JalnoRen.SasControls.SuGrid
        CType(Me.grdMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.DataTable
        '
        'grdMessages
        '
        Me.grdMessages.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdMessages.DataTableName = NortaNix.SU.Tables.tPayrollMessage
        Me.grdMessages.DataView = Nothing
        Me.grdMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMessages.Editable = JalnoRen.SasControls.GridEditOptions.Never
        Me.grdMessages.EditableGrid = False
        Me.grdMessages.Location = New System.Drawing.Point(0, 22)
        Me.grdMessages.Name = "grdMessages"
        Me.grdMessages.Size = New System.Drawing.Size(784, 494)
        Me.grdMessages.SortColumns = 0
        Me.grdMessages.SortFields = "PayrollMessageKey"
        Me.grdMessages.SuDataControl = Me.dcMainDataControl
        Me.grdMessages.TabIndex = 0
        Me.grdMessages.Text = "Payroll Messages"
        '
        'frmPrRunProcess
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.grdMessages)
        Me.Name = "frmPrRunProcess"
        Me.OverrideHelpTopic = "Payroll_Messages.htm"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].GetPayrollMessage
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Calculating Payroll"
        Me.Controls.SetChildIndex(Me.grdMessages, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.grdMessages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdMessages As JalnoRen.SasControls.SuGrid
End Class
