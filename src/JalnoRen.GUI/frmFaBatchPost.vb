' Adds nothing of its own; all behavior comes from frmSuBatchPost.
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports NortaNix.SU
Public Class frmFaBatchPost : Inherits JalnoRen.GUI.frmSuBatchPost

#Region " Variables "
#End Region

End Class
