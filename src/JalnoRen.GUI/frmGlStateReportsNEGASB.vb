' Adapts the inherited state report form: on load it wires the business layers, collapses the
' second panels, locks the report fund field and hides the Options tool, and after data loads it
' runs the base view logic and then ReportDate.
Option Strict On
Option Explicit On 

<System.CLSCompliant(False)> Public Class frmGlStateReportsNEGASB
    'Going to use the normal GASB but change a few things
    Inherits frmGlStateReports


    Private Sub frmGlStateReportsNEGASB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips runtime setup when the form is opened in the designer.
        If Me.DesignMode Then Exit Sub

        Call Me.SetBusinessLayers(True, True, True, True)

        ' Hide any unused panels
        Me.splEdit.Panel2Collapsed = True
        Me.splEditGrids.Panel2Collapsed = True
        Me.txtReportFund.Editable = False

        barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even after a logged error, so the loaded flag is always recorded and the busy
            ' state is cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub


End Class
