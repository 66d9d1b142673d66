''' <summary>
''' Declares a public class marked not CLS-compliant, with no members here.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmGlVoidChecksBatches

End Class
