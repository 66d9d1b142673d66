Imports EVDEREL
Imports SasBaseClasses
Imports JalnoRen.Data
Imports JalnoRen.CalleRix
Imports JalnoRen.Business

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> <CLSCompliant(False)> Partial Public Class frmPrMaint
    Inherits JalnoRen.GUI.frmMaint

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is set, so frmMaint always releases its own resources
        ' after this form's components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    ''' <summary>
    ''' One dock area per form edge, used by barMenu.
    ''' </summary>
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Protected mintLastEmployee As Integer = 0
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so derived screens can compare or concatenate
    ''' it before an account is known.
    ''' </summary>
    Protected mstrEmployeeCheckingAccountID As String = ""
End Class
