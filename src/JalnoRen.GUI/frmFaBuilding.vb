#Region " Imports "

#End Region

''' <summary>
''' Buildings Form - contained in sites (called from renovation transaction forms)
''' </summary>
''' <remarks>
''' </remarks>
<CLSCompliant(False)> _
Public Class frmFaBuilding

    Inherits frmFaMaint

    ''' <summary>
    ''' The only load step hands over the panel holding the site, ID and description entries.
    ''' </summary>
    Private Sub frmFaBuilding_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub

End Class
