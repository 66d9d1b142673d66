''' <summary>
''' Declares the form class as not CLS-compliant; no members declared.
''' </summary>
<CLSCompliant(False)> Public Class frmPrDirectDepositBanks

End Class
