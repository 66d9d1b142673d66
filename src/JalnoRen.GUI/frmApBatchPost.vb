''' <summary>
''' Uses the inherited batch posting form unchanged, adding no members.
''' </summary>
Public Class frmApBatchPost
    Inherits JalnoRen.GUI.frmSuBatchPost

End Class
