Option Strict Off
Option Explicit On

Imports NortaNix.SU

<CLSCompliant(False)> _
Public Class frmGlCoaCombine
    Inherits frmSuCombineIDs

    Public Sub New()
        ' Base constructor runs first; InitializeComponent then sets this form's size, title and
        ' module.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
