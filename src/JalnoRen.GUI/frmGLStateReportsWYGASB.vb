Imports JalnoRen.Framework
Imports JalnoRen.SAS.Business


<CLSCompliant(False)> Public Class frmGlStateReportsWYGASB
    Inherits frmGlStateReports


#Region " FORM PROPERTIES "


#End Region

#Region " FORM FUNCTIONS "

    Private Sub frmGlStateReportsWYGASB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The designer also raises Load, so the business layers and menu setup are skipped there.
        If Me.DesignMode Then Return

        'Set business layers.
        SetBusinessLayers(True, True, True, True)

        'Format splitter containers.
        Me.splEdit.Panel2Collapsed = True
        Me.splEditGrids.Panel2Collapsed = True

        'Format the report fund textbox.
        txtReportFund.Editable = False

        'Hide the options button on a SAS report form.
        barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
    End Sub

    ''' <summary>
    ''' Loads controls and data with info from the database. Also sets the focus control.
    ''' </summary>
    ''' <param name="FormDataIsLoaded"></param>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)

            ReportDate()
        Catch exp As Exception
            ' Logged and not rethrown, so a failure here leaves the form open.
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even when the base load or ReportDate throws, so the loaded flag is always
            ' recorded and the busy state always cleared.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub
#End Region

End Class
