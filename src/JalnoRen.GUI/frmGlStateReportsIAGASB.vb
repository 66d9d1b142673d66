''' <summary>
''' Sets up the state-report form on load by turning on its business layers, collapsing the second
''' panel of both split editors, locking the report fund box and hiding Options. Once data loads, it
''' fills the report date.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmGlStateReportsIAGASB

#Region " Private Event Handlers "
    Private Sub frmGlStateReportsIAGASB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub
        SetBusinessLayers(True, True, True, True)
        splEdit.Panel2Collapsed = True
        splEditGrids.Panel2Collapsed = True
        txtReportFund.Editable = False
        'hide inactive menu options
        barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' This runs even if the base call or ReportDate throws, so the loaded flag and busy
            ' state still get updated.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub


#End Region 'Private Event Handlers

End Class
