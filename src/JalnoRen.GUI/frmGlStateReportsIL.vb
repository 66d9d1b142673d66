''' <summary>
''' Sets up a state-report form that hides the Run Report toolbar and builds an annual report
''' spreadsheet instead. GenerateStateReport gathers the selected reports, sorts them by report ID
''' and asks where to save the file. It then passes the edit data, the chosen fiscal-year row and
''' the reports to the general-ledger business layer. The outcome comes back as an UpdateResults
''' value.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmGlStateReportsIL

#Region " Private Event Handlers "
    Private Sub frmGlStateReportsIL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub
        SetBusinessLayers(False, True, False, False)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ' Run Report is switched off as a flag and also hidden on the toolbar, before the
            ' report date is filled.
            _DisplayRunReport = False
            barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
            ReportDate()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub
#End Region 'Private Event Handlers

#Region "Protected Methods"
    Protected Overrides Function GenerateStateReport() As NortaNix.UpdateResults
        ' The result starts as error -999 with a message. It is returned unchanged when nothing is
        ' selected or the save dialog is cancelled.
        Dim rsResults As New NortaNix.UpdateResults(-999, "There are no reports selected.")

        Try
            Dim dvReports As DataView
            Dim strFileName As String

            Try
                dvReports = New DataView
                ' ReportsSelected fills dvReports. A False result returns the -999 result at once,
                ' though the outer Finally still runs.
                If ReportsSelected(frmMaint.Tools.Generate.ToString, dvReports) = False Then Return rsResults
                dvReports.Sort = NortaNix.SU.Fields.intReportID.ToString  'Ensures Statement of Nets Assets done last.
                With dlgSave
                    .Title = "Create Report File"
                    .DefaultExt = "xls"
                    .Filter = "spreadsheet|*.xls|All Files|*.*"
                    .FilterIndex = 1
                    ' Takes the last two digits of a four-digit year, so 2015 gives
                    ' afr15_form.xls. Year text shorter than four characters throws here, and the
                    ' error is logged and passed on to the caller.
                    .FileName = "afr" & txtFiscalYear.TextBoxText.Substring(2, 2) & "_form.xls"
                    If .ShowDialog() = DialogResult.OK Then
                        strFileName = .FileName
                        FormBusy(True, "Creating Annual Report File...")
                        ' The business layer writes the file. An ErrorNumber of 0 counts as
                        ' success, and any other value is shown with its message.
                        rsResults = CType(BusLayer, Business.GeneralLedger).IL_ArGenerate(dcMainDataControl.EditDataSet, txtFiscalYear.SearchDataRow, dvReports, strFileName, False)
                        FormBusy(False)
                        If rsResults.ErrorNumber = 0 Then
                            StatusMessage("Annual report file created.")
                        Else
                            StatusMessage("Error creating annual report file.", True, rsResults.ResultMessage)
                        End If
                    End If
                End With
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
                ' Exceptions become an UpdateResults instead of being rethrown, so callers read
                ' the failure from the returned value.
                rsResults = New NortaNix.UpdateResults(ex)
            End Try
        Finally
            ' Clears the busy state when an exception skipped the FormBusy(False) after
            ' generation.
            If FormIsBusy() Then FormBusy(False)
        End Try

        Return rsResults
    End Function

    Protected Overrides Function MissingRowFilter() As String
        ' Rows with both a zero final budget and a zero actual are treated as missing on this
        ' form.
        Return "FinalBudget<>0  or Actual <>0"
    End Function

#End Region 'Protected Methods

End Class
