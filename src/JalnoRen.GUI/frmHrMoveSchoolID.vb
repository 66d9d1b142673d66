' When the form loads, it hands the inner panel to SetBusinessLayer and then sets txtID's
' reference field name to SchoolTypeRef.
Imports NortaNix

<CLSCompliant(False)> Public Class frmHrMoveSchoolID

    Private Sub FormLoad(ByVal sender As Object,
                         ByVal e As System.EventArgs) _
                         Handles MyBase.Load
        SetBusinessLayer(panInner)
        txtID.RefFieldName = SU.Fields.SchoolTypeRef
    End Sub

End Class
