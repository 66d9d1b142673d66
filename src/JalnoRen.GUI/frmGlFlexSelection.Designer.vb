<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlFlexSelection

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlFlexSelection))
        Me.splMainSplitter.SuspendLayout()
        Me.SuspendLayout()
        '
        'splMainSplitter
        '
        Me.splMainSplitter.Panel1Collapsed = True
        Me.splMainSplitter.Size = New System.Drawing.Size(784, 494)
        Me.splMainSplitter.SplitterDistance = 137
        '
        'frmGlFlexSelection
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.mdlGlFlex
        Me.Name = "frmGlFlexSelection"
        Me.SQLClauseType = JalnoRen.Business.SQLClauseType.Selection
        Me.Text = "Filter Records"
        Me.splMainSplitter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
