' A general-ledger state report form that customizes the shared frmGlStateReports base through
' overrides. On load it sets up the business layers and collapses both secondary panels. After the
' base finishes loading data, it sets the report date and restores the busy state. Missing fills a
' grid with rows from a stored procedure. PrintAllFunds looks up the fund row of type "All" and
' prints it. Tab changes switch toolbar tools and clear the data-changed flag.
Option Compare Text
Imports NortaNix.SU
<System.CLSCompliant(False)> _
Public Class frmGlStateReportsIABSR
    Inherits frmGlStateReports
    Private Sub frmGlStateReportsIABSR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setup is skipped in the designer, so no business-layer calls run while editing the form
        ' there.
        If Me.DesignMode Then Exit Sub

        ' GL
        Me.SetBusinessLayers(True, True, True, False)

        ' Both secondary panels start collapsed; EditReport keeps the edit panel collapsed until a
        ' report and a fund are chosen.
        splEdit.Panel2Collapsed = True
        splEditGrids.Panel2Collapsed = True

    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' This sits in Finally, so the loaded flag is recorded even when the base call or
            ' ReportDate throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            ' Repeat the initial form busy state as AR overrides
            FormBusy(False, "")
        End Try
    End Sub
    Protected Overrides Sub Missing()
        Dim Busn As Interfaces.IBusiness = BusLayer
        Dim dv As DataView = Busn.GetDataView(Procedures.Select.StateReportsIABSRMissing.ToString, _
            New SqlClient.SqlParameter("@Budget", EVDEREL.EVDERELDates.DateValue(txtFiscalYearEndDate.TextBoxText)), _
            New SqlClient.SqlParameter("@StateReportKey", _StateReportKey), _
            New SqlClient.SqlParameter("@StateReportYearKey", txtFiscalYear.SearchDataRowField(Fields.Year.ToString, False)))

        ' Rows whose three amounts are all zero are hidden; a row with Budget 0, ReEstimated 0 and
        ' Actual 5 still shows.
        dv.RowFilter = "Budget <> 0 or ReEstimated <>0 or Actual <>0"
        grdMissing.DataView = dv

    End Sub
    Public Overrides Function ReportCopyValues() As System.Windows.Forms.DialogResult
        ' With no report fund chosen, No is returned without prompting the user.
        If txtReportFund.PrimaryKeyValue Is DBNull.Value Then
            Return DialogResult.No ' this will make caller ignore this result
        Else
            Return MessageBox.Show("Do you want to copy these amounts to the Combined Report?", _
                NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        End If

    End Function
    Protected Overrides Sub EditReport()
        ' No Funds selected in Report Fund combo box
        If txtStateReportNameKey.TextBoxText = "" Or txtReportFund.TextBoxText = "" Then
            Me.splEdit.Panel2Collapsed = True
        Else
            MyBase.EditReport()

        End If

    End Sub
    Protected Overrides Sub DisplayBudgetBatches()
        ' The parameter is set before the base call, so the batches load with @Posted passed as
        ' null.
        dcBudgetBatches.Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Posted", DBNull.Value)}
        MyBase.DisplayBudgetBatches()
    End Sub
    Protected Overrides Sub PrintAllFunds(ByVal ReportsDataRow As System.Data.DataRow)

        Dim FundDataRow As DataRow
        Try
            ' All Funds
            Dim Busn As Interfaces.IBusiness = BusLayer
            FundDataRow = Busn.GetDataRow(Procedures.LookUp.StateReportFund.ToString, _
                                            New SqlClient.SqlParameter("@" & Fields.StateReportKey.ToString, _StateReportKey), _
                                            New SqlClient.SqlParameter("@" & Fields.ReportFundType.ToString, "All"))

            ' Errors from the lookup or from printing are logged here, not rethrown.
            LoadAndPrintFund(ReportsDataRow, FundDataRow)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        MyBase.SelectedTabChanged(sender, e)
        Try
            Select Case e.Tab.Key
                Case tpEdit.Tab.Key
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(frmMaint.Tools.ExportSpreadsheet.ToString).SharedProps.Visible = True
                ' Only Options is hidden on other tabs; ExportSpreadsheet keeps whatever
                ' visibility it already had.
                Case Else
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
            End Select

            ' Reset flag
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
