#Region " Namespace Imports "

Option Strict On
Option Explicit On

Imports NortaNix
Imports JalnoRen.SasControls

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bCPI
    Inherits JalnoRen.GUI.frmPr403b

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bCPI))
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions
        '
        Me.splReportOptions.Panel2Collapsed = True
        Me.splReportOptions.Size = New System.Drawing.Size(758, 358)
        Me.splReportOptions.SplitterDistance = 379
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
        Me.grdPrBatches.Size = New System.Drawing.Size(757, 403)
        '
        'frmPr403bCPI
        '
        Me.ClientSize = New System.Drawing.Size(762, 454)
        Me.Name = "frmPr403bCPI"
        Me.OverrideHelpTopic = "403b_Reporting_-_CPI.htm"
        Me.Text = "403b Reporting - CPI"
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
