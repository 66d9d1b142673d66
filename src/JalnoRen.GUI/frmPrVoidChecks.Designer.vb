Option Strict On
Option Explicit On 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)>
Partial Class frmPrVoidChecks
    Inherits JalnoRen.GUI.frmGlVoidChecks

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrVoidChecks))
        Me.SuspendLayout()
        '
        'frmPrVoidChecks
        '
        Me.ClientSize = New System.Drawing.Size(602, 412)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.[Module] = NortaNix.SU.LookUpValues.Modules.PayrollChecks
        Me.Name = "frmPrVoidChecks"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Posted", 1), New System.Data.SqlClient.SqlParameter("@Voided", 0), New System.Data.SqlClient.SqlParameter("@Cashed", 0)}
        Me.TopControl = Me.txtCheckTypeLkUpKey
        Me.ResumeLayout(False)

    End Sub

End Class
