''' <summary>
''' All behaviour comes from frmPrEmployees; the designer only sets Module to HumanResources.
''' </summary>
<CLSCompliant(False)>
Public Class frmHrEmployees
  

End Class
