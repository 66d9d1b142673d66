' On load, ties the business layer to the inner panel, then sets the ID box's reference field to
' the Endor field.
Imports NortaNix

'=======================================================================
'
' Class for Moving Endorsement ID
'
'=======================================================================
Public Class frmHrMoveEndorsementID

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetBusinessLayer(panInner)
        txtID.RefFieldName = SU.Fields.Endor

    End Sub

End Class
