' On load, ties the business layer to the inner panel, then points the ID box's search at the
' SecSubsidiaryRefIDCrsCrsType reference field.
Imports NortaNix

'=======================================================================
'
' Class for Moving Course ID
'
'=======================================================================
Public Class frmHrMoveCourseID

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetBusinessLayer(panInner)
        txtID.SearchRefFieldName = SU.Fields.SecSubsidiaryRefIDCrsCrsType

    End Sub

End Class
