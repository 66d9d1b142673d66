<CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrDirectDepositPrenote
    Inherits JalnoRen.GUI.frmSuDirectDepositBase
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
        Dim SasBusiness1 As JalnoRen.Business.SasBusiness = New JalnoRen.Business.SasBusiness
        Dim Resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrDirectDepositPrenote))
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = SasBusiness1
        Me.dcMainDataControl.DataGroup = "BuildFile"
        '
        'frmPrDirectDepositPrenote
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Icon = CType(Resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Payroll
        Me.Name = "frmPrDirectDepositPrenote"
        Me.Text = "Direct Deposit Prenotification"
        Me.ResumeLayout(False)

    End Sub


End Class
