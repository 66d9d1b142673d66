' Specializes the inherited state-reports form: on load it collapses the secondary edit panels,
' makes the fund field read-only and hides the Options tool, and after data loads it runs
' ReportDate.
Option Explicit On
Option Strict On

<System.CLSCompliant(False)> _
Public Class frmGlStateReportsMOGASB
    Inherits frmGlStateReports

    Private Sub frmGlStateReportsMOGASB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runtime setup is skipped inside the designer.
        If Me.DesignMode Then Exit Sub

        SetBusinessLayers(True, True, True, True)
        splEdit.Panel2Collapsed = True
        splEditGrids.Panel2Collapsed = True
        txtReportFund.Editable = False
        barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)

            ReportDate()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs even if the base load or ReportDate throws, so the loaded flag is recorded and
            ' the busy state cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

End Class
