<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrAutopayStubs
    Inherits frmPrCheckPrint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrAutopayStubs))
        Me.panInner.SuspendLayout()
        CType(Me.mdvChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmPrAutopayStubs
        '
        Me.ClientSize = New System.Drawing.Size(578, 342)
        Me.Name = "frmPrAutopayStubs"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", CType("PyrllClcltn", String)), New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", CType(SU.LookUpValues.BatchTypes.PyrllClcltn, Object)), New System.Data.SqlClient.SqlParameter("@Posted", CType(False, Boolean))}
        Me.Text = "Automatic Payment Stubs"
        Me.panInner.ResumeLayout(False)
        CType(Me.mdvChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
