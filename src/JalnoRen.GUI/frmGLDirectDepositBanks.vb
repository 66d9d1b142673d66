Imports JalnoRen.SasControls.SETDATA
Imports JalnoRen.SasControls
Imports NortaNix.SU

''' <summary>
''' Form for GL Direct Deposit Banks File
''' </summary>
<System.CLSCompliant(False)> _
Partial Public Class frmGlDirectDepositBanks
    Inherits frmGLMaint

#Region " My code "

    ' Initialize the DataControl
    Private Sub frmGlBanks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the business object on DataControl
        SetBusinessLayer(panInner)

    End Sub

#End Region

End Class
