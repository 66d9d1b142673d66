''' <summary>
''' Accounts Payable checking-accounts form, inheriting the general-ledger form unchanged.
''' </summary>
<CLSCompliant(False)> Public Class frmApCheckingAccounts
    Inherits JalnoRen.GUI.frmGLCheckingAccounts

End Class
