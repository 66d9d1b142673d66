' Sets up the ND GASB state-reports form: on load it sets up the business layers, collapses the
' second pane of both splitters, locks the report fund box and hides Options; after data loads it
' runs the base handling and then ReportDate.
<System.CLSCompliant(False)> _
Partial Public Class frmGlStateReportsNDGASB
    Inherits frmGlStateReports

    Private Sub frmGlStateReportsNDGASB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.DesignMode Then Exit Sub

        SetBusinessLayers(True, True, True, True)

        splEdit.Panel2Collapsed = True
        splEditGrids.Panel2Collapsed = True

        txtReportFund.Editable = False
        'Hide the Options menu tool.
        barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False

    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Recorded in Finally so the loaded flag and busy state are reset even when the base
            ' handler or ReportDate throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try

    End Sub

End Class
