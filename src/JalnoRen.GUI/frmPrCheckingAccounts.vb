''' <summary>
''' Declares the public class frmPrCheckingAccounts, adding no members or behavior here.
''' </summary>
Public Class frmPrCheckingAccounts

End Class
