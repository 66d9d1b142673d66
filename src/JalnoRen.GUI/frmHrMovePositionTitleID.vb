' On load, ties the business layer to the inner panel, then sets the ID box's reference field to
' the PtyID field.
Imports NortaNix

'=======================================================================
'
' Class for Moving PositionTitleID
'
'=======================================================================
Public Class frmHrMovePositionTitleID

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetBusinessLayer(panInner)
        txtID.RefFieldName = SU.Fields.PtyID

    End Sub

End Class
