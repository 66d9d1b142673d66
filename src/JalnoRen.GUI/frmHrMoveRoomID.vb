' On load, ties the business layer to the inner panel, then sets the ID box's reference field to
' HFID.
Imports NortaNix

'=======================================================================
'
' Class for Moving Room ID
'
'=======================================================================
Public Class frmHrMoveRoomID

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetBusinessLayer(panInner)
        txtID.RefFieldName = SU.Fields.HFID

    End Sub

End Class
