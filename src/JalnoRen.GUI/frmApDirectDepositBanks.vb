''' <summary>
''' Payables bank maintenance screen; its behaviour comes from frmGlDirectDepositBanks.
''' </summary>
<CLSCompliant(False)> Public Class frmApDirectDepositBanks

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
