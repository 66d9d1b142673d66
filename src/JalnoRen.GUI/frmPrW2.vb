' Opens the W2 editor for a chosen calendar year, generating or regenerating the W2 batch first
' when needed. On load the form requires a default account, runs a year search sorted newest
' first, and passes the chosen row to ReportDates. ReportDates blocks years with unposted checks
' and decides whether the batch is missing or older than the last payroll or void. It asks the
' user what to do, can run the W2 process and reread the row, then opens frmPrW22011 with the
' batch key. Its Finally always closes this form, so the form only acts as a launcher.
Option Compare Text
Imports JalnoRen
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.SasControls

Public Class frmPrW2

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.DesignMode Then
            Return
        End If

        Try
            ' A blank default account for the payroll module ends the load before any search runs.
            If BusLayer.SystemDataRead(SU.SystemFields.DefaultAccount.ToString(), SU.LookUpValues.Modules.Pr) = "" Then
                MessageBox.Show("Cannot edit W2s without a valid Federal ID.")
                FormClose(False)
                Return
            End If

            FormBusy(True, "")
            Dim parms() As SqlClient.SqlParameter = Nothing

            ' The search gets a @SystemLogin parameter only when more than one Federal ID exists;
            ' otherwise parms stays Nothing.
            If SystemSettings.NumberOfFederalIDs > 1 Then
                parms = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin)}
            End If

            Dim s As Business.Search = New Business.Search()
            Dim srchResult As NortaNix.SearchSelection = s.SearchShow(SU.Procedures.Search.Year.ToString(), "W2 Search", Nothing, True, False, False, KeyFieldName, "", parms, _
                    Nothing, New NortaNix.ColumnSort() {New NortaNix.ColumnSort(SU.Fields.CalendarYearEndingDate.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}, _
                    mBusLayer, Nothing, HelpNamespace, "", "")
            ' Cancel and no data both close the form. Any other result hands the selected search
            ' row on to ReportDates.
            Select Case srchResult
                Case NortaNix.SearchSelection.Canceled
                    FormClose(False)
                Case NortaNix.SearchSelection.NoData
                    MessageBox.Show("There are no payrolls generated.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    FormClose(False)
                Case Else
                    ReportDates(s.SearchDataRow)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            FormClose(False)
        End Try
    End Sub

    Private Sub ReportDates(ByVal drReturned As DataRow)
        Try
            FormBusy(True, "Loading...")

            ' A year that still has unposted checks is refused before any generation prompt.
            If EVDERELMisc.BooleanValue(drReturned, "UnpostedChecks") Then
                MessageBox.Show("You must update payroll before continuing.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                FormClose(False)
                Exit Sub
            End If

            Dim strMessage As String = ""
            Dim strOption As String = "No"
            Dim blnShowOption As Boolean = False

            ' Picks the prompt. A null BatchKey means no batch exists yet. Otherwise the batch
            ' counts as stale when DateCompare returns -1 for both EndDate and StartDate against
            ' LastCheckDate, or else against LastVoidDate. The messages show EndDate as the
            ' generation date.
            If drReturned(Fields.BatchKey.ToString()) Is DBNull.Value Then
                strMessage = "This report has not been generated for the specified period. Generate now?"
            ElseIf EVDERELDates.DateCompare(drReturned(Fields.EndDate.ToString()), drReturned("LastCheckDate"), True) = -1 AndAlso
                EVDERELDates.DateCompare(drReturned(Fields.StartDate.ToString()), drReturned("LastCheckDate"), True) = -1 Then
                strMessage = "This report was generated " & EVDERELDates.Format(drReturned(Fields.EndDate.ToString()), "MM/dd/yyyy") & _
                             ". The last payroll was " & EVDERELDates.Format(drReturned("LastCheckDate"), "MM/dd/yyyy") & ". Regenerate report?"
            ElseIf EVDERELDates.DateCompare(drReturned(Fields.EndDate.ToString()), drReturned("LastVoidDate"), True) = -1 AndAlso
                   EVDERELDates.DateCompare(drReturned(Fields.StartDate.ToString()), drReturned("LastVoidDate"), True) = -1 Then
                strMessage = "This report was generated " & EVDERELDates.Format(drReturned(Fields.EndDate.ToString()), "MM/dd/yyyy") & _
                             ". The last void check was " & EVDERELDates.Format(drReturned("LastVoidDate"), "MM/dd/yyyy") & ". Regenerate report?"
            End If

            ' With no prompt, strOption stays "No", so an up-to-date batch opens without asking.
            If strMessage > "" Then
                Dim dlg As New suCustomDialog2
                dlg.FormMessage = strMessage
                dlg.FormButtons = New String() {"Yes", "No", "Cancel"}
                dlg.FormText = "W2s"
                dlg.CheckBoxShow = True
                dlg.CheckBoxText = "Don't ask me this question again."
                dlg.ShowDialog()
                strOption = dlg.OptionSelected
                blnShowOption = dlg.CheckBoxChecked
                dlg.Dispose()
            End If

            Select Case strOption
                Case "Yes"
                    FormBusy(True, "Generating...")

                    ' @SystemLogin starts as DBNull and is filled only when there are several
                    ' Federal IDs, the same rule as in the search.
                    Dim Params() As SqlClient.SqlParameter = { _
                        New SqlClient.SqlParameter("@CalendarYearEndingDate", drReturned(Fields.CalendarYearEndingDate.ToString())), _
                        New SqlClient.SqlParameter("@SystemLogin", DBNull.Value), _
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                    If SystemSettings.NumberOfFederalIDs > 1 Then
                        Params(1).Value = (SystemSettings.SystemLogin)
                    End If

                    blnShowOption = False

                    BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.W2s.ToString, Params)

                    Params = New SqlClient.SqlParameter() { _
                        New SqlClient.SqlParameter("@CalendarYearEndingDate", drReturned(Fields.CalendarYearEndingDate.ToString())), _
                        New SqlClient.SqlParameter("@SystemLogin", DBNull.Value)}

                    If SystemSettings.NumberOfFederalIDs > 1 Then
                        Params(1).Value = (SystemSettings.SystemLogin)
                    End If

                    ' Rereads the year's row after the W2 process so the BatchKey passed on below
                    ' comes from the regenerated data.
                    drReturned = BusLayer.GetDataRow(SU.Procedures.Select.rptPrendingW2s.ToString, Params)

                Case "No"
                    ' Declining is only allowed to continue when a batch already exists to open.
                    If drReturned(Fields.BatchKey.ToString()) Is DBNull.Value Then
                        FormClose(False)
                        Exit Sub
                    End If
                Case "Cancel"
                    FormClose(False)
                    Exit Sub
            End Select

            ' A reread that returns no row closes the form instead of opening the editor.
            If drReturned Is Nothing Then
                FormClose(False)
                Exit Sub
            End If

            Dim W2ToDate As Date = EVDERELDates.DateValue(drReturned, Fields.CalendarYearEndingDate.ToString(), False, False)

            Dim W2Info As New frmPrW22011()
            ' The editor receives only the batch key from the row, so it must identify the batch
            ' to edit.
            W2Info.BatchKey = EVDERELNumbers.IntegerValue(drReturned, Fields.BatchKey.ToString())
            W2Info.Show()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs on every path, including after the editor is shown, so this form closes once
            ' ReportDates finishes.
            FormClose(False)
        End Try
    End Sub
End Class
