' When not in design mode, loading the form links related payee fields to each other and attaches
' the General and Miscellaneous tab pages to the business layer, logging any exception instead of
' letting it escape.
Imports Infragistics.Win.FormattedLinkLabel
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win

Partial Public Class frmPrPayees
    Inherits frmPrMaint

    Private Sub frmPrPayees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Exit Sub
        Try
            'Start  double check data not missing
            txtCountry.ValidationInformation = txtState
            txtState.ValidationInformation = txtCountry
            txtLastName.ValidationInformation = txtLegalBusinessName
            txtLegalBusinessName.ValidationInformation = txtLastName
            txtW9ReceivedDate.ValidationInformation = txtW9SentDate
            txtW9SentDate.ValidationInformation = txtW9ReceivedDate
            ' End
            SetBusinessLayer(tpGeneral, tpGeneral.Tab.Key)
            SetBusinessLayer(tpMiscellaneous, tpMiscellaneous.Tab.Key)
        Catch ex As Exception
            ' The failure is logged under this method's name and the form still opens.
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
