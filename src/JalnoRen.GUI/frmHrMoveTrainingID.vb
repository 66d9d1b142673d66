' The load steps match the school form, except that txtID's reference field name is set to
' TrainingTypeRef instead.
Imports NortaNix

<CLSCompliant(False)> Public Class frmHrMoveTrainingID

    Private Sub FormLoad(ByVal sender As Object,
                         ByVal e As System.EventArgs) _
                         Handles MyBase.Load
        SetBusinessLayer(panInner)
        txtID.RefFieldName = SU.Fields.TrainingTypeRef
    End Sub

End Class
