''' <summary>
''' Form class with no members or handlers declared here.
''' </summary>
Public Class frmHrEmployees
  

End Class
