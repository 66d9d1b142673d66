Option Strict Off
Option Explicit On

<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bPlanServices
    Inherits frmPr403b

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose( _
        ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bPlanServices))
		Me.splReportOptions.SuspendLayout()
		CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'grdDeducts
		'
		Me.grdDeducts.AllowUserPinning = True
		Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
		'
		'grdContributions
		'
		Me.grdContributions.AllowUserPinning = True
		Me.grdContributions.Size = New System.Drawing.Size(780, 518)
		'
		'grdPrBatches
		'
		Me.grdPrBatches.DisplayLayout.ForceSerialization = True
		'
		'frmPr403bPlanServices
		'
		Me.ClientSize = New System.Drawing.Size(784, 564)
		Me.Name = "frmPr403bPlanServices"
		Me.OverrideHelpTopic = "403b_Reporting_-_Plan_Services.htm"
		Me.Text = "403b Reporting - Plan Services"
		Me.splReportOptions.ResumeLayout(False)
		CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region

End Class
