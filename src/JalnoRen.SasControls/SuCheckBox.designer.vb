Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SuCheckBox
    Inherits Infragistics.Win.UltraWinEditors.UltraCheckEditor

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents epCritical As System.Windows.Forms.ErrorProvider
    Friend WithEvents epWarning As System.Windows.Forms.ErrorProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  Do not 
    'modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuCheckBox))
        Me.epCritical = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.epWarning = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.epCritical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.epWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'epCritical
        '
        Me.epCritical.Icon = CType(resources.GetObject("epCritical.Icon"), System.Drawing.Icon)
        '
        'epWarning
        '
        Me.epWarning.Icon = CType(resources.GetObject("epWarning.Icon"), System.Drawing.Icon)
        '
        'SuCheckBox
        '
        Me.Size = New System.Drawing.Size(153, 20)
        CType(Me.epCritical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.epWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
