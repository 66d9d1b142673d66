''' <summary>
''' Form whose only shown logic hands panInner to SetBusinessLayer when it loads.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmHrGradeLevels

#Region " Private Form and Control Events "

    ''' <summary>
    ''' Load fires before the form is first displayed.
    ''' </summary>
    Private Sub frmHrGradeLevels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub

#End Region

End Class
