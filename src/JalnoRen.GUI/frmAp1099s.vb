' Works as a launcher for 1099 processing. On load it checks that the accounts payable system data
' holds a Federal ID, then shows a search of 1099 periods and passes the chosen row to
' ReportDates. ReportDates stops if any checks are unposted. It then compares the saved, period
' end, last check and last void dates to decide whether to offer generating or regenerating the
' report. On Yes it runs the Process procedure to get a fresh row, then opens frmAp1099s2011 with
' the batch key and the don't-ask choice. Outside design mode, each path ends by closing this
' form.
Option Compare Text

Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmAp1099s

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


#End Region

#Region "Member Variables"

    Private mdatFyEnd As Date
    Private mintFederalFormNameKey As Integer
    Public Enum Sheets
        Misc = 0
    End Enum

#End Region

#Region "Form Methods"

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Returning early in the designer keeps the Federal ID check and the search dialog from
        ' running at design time.
        If DesignMode Then
            Exit Sub
        End If
        Try
            ' An empty Federal ID closes the form before any search is shown.
            If BusLayer.SystemDataRead(SU.SystemFields.FederalID.ToString, SU.LookUpValues.Modules.AccountsPayable) = "" Then
                MessageBox.Show("Cannot edit 1099s without a valid Federal ID.")
                FormClose(False)
                Exit Sub
            End If
            FormBusy(True, "")
            Dim laparamField As SqlClient.SqlParameter() = Nothing
            ' The @SystemLogin filter is passed only when more than one Federal ID is configured.
            ' Otherwise laparamField stays Nothing and the search is not filtered by login.
            If SystemSettings.NumberOfFederalIDs > 1 Then
                Dim larFields(0) As SqlClient.SqlParameter
                larFields(0) = New SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin)
                laparamField = larFields
            End If
            Dim sch As New Business.Search
            ' Sorting on FyEndDate in descending order lists the newest year first.
            Dim srch As NortaNix.SearchSelection = sch.SearchShow(NameOf(SU.Procedures.Search), "1099 Search", Nothing, True, False, False, KeyFieldName, "", laparamField, Nothing, New NortaNix.ColumnSort() {New NortaNix.ColumnSort(SU.Fields.FyEndDate.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}, mBusLayer, Nothing, HelpNamespace, "", "")
            ' Any selection other than Cancelled or NoRecords falls through, and the row picked in
            ' the search goes to ReportDates.
            Select Case srch
                Case NortaNix.SearchSelection.Cancelled
                    FormClose(False)
                    Exit Sub
                Case NortaNix.SearchSelection.NoRecords
                    MessageBox.Show("There are no Accounts Payable checks.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    FormClose(False)
                    Exit Sub

            End Select
            ReportDates(sch.SearchDataRow)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            FormClose(False)
        End Try
    End Sub

#End Region

    Private Sub ReportDates(ByVal drReturned As DataRow)
        Try
            FormBusy(True, "Loading...")
            ' Unposted checks block both generating and viewing.
            If EVDEREL.EVDERELMisc.BooleanValue(drReturned, "UnpostedChecks") Then
                MessageBox.Show("You must update the checks before continuing.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                FormClose(False)
                Exit Sub
            End If
            Dim lstrMessage As String = ""
            Dim lstrAction As String = "No"
            Dim lblnDontAsk As Boolean = False
            ' Only the first matching prompt is used. No batch key means the report was never
            ' generated. Otherwise the last check date is tested before the last void date, and
            ' each test needs DateCompare to return -1 for both the saved date and the period end
            ' date.
            If drReturned.Item(SU.Fields.BatchKey.ToString) Is DBNull.Value Then
                lstrMessage = "This report has not been generated for the specified period. Generate now?"
            ElseIf EVDEREL.EVDERELDates.DateCompare(drReturned.Item(SU.Fields.SavedDate.ToString), drReturned.Item("LastCheckDate"), True) = -1 AndAlso EVDEREL.EVDERELDates.DateCompare(drReturned.Item(SU.Fields.PeriodEndDate.ToString), drReturned.Item("LastCheckDate"), True) = -1 Then
                lstrMessage = "This report was generated " & EVDEREL.EVDERELDates.Format(drReturned.Item(SU.Fields.SavedDate.ToString), "MM/dd/yyyy") & ". The last check was " & EVDEREL.EVDERELDates.Format(drReturned.Item("LastCheckDate"), "MM/dd/yyyy") & ". Regenerate report?"
            ElseIf EVDEREL.EVDERELDates.DateCompare(drReturned.Item(SU.Fields.SavedDate.ToString), drReturned.Item("LastVoidDate"), True) = -1 AndAlso EVDEREL.EVDERELDates.DateCompare(drReturned.Item(SU.Fields.PeriodEndDate.ToString), drReturned.Item("LastVoidDate"), True) = -1 Then
                lstrMessage = "This report was generated " & EVDEREL.EVDERELDates.Format(drReturned.Item(SU.Fields.SavedDate.ToString), "MM/dd/yyyy") & ". The last void check was " & EVDEREL.EVDERELDates.Format(drReturned.Item("LastVoidDate"), "MM/dd/yyyy") & ". Regenerate report?"
            End If
            ' With no message, lstrAction stays "No", so an existing batch opens without a prompt.
            If lstrMessage > "" Then
                Dim ldlgOptions As New SasControls.suCustomDialog2
                ldlgOptions.FormMessage = lstrMessage
                Dim lstrActionList(2) As String
                lstrActionList(0) = "Yes"
                lstrActionList(1) = "No"
                lstrActionList(2) = "Cancel"
                ldlgOptions.FormButtons = lstrActionList
                ldlgOptions.FormText = "1099s"
                ldlgOptions.CheckBoxShow = True
                ldlgOptions.CheckBoxText = "Don't ask me this question again."
                ldlgOptions.ShowDialog()
                ' OptionSelected is matched against the button texts "Yes", "No" and "Cancel"
                ' below.
                lstrAction = ldlgOptions.OptionSelected
                lblnDontAsk = ldlgOptions.CheckBoxChecked
                ldlgOptions.Dispose()
            End If

1:
            ' Option Compare Text makes these matches case-insensitive. A value matching none of
            ' them skips every case and goes on to open the grid with the search row.
            Select Case lstrAction
                Case "Yes"
                    FormBusy(True, "Generating...")
                    Dim lrdcParams(2) As SqlClient.SqlParameter
                    lrdcParams(0) = New SqlClient.SqlParameter("@CalendarYearEndingDate", drReturned.Item(SU.Fields.FyEndDate.ToString))
                    ' The login is left as DBNull unless more than one Federal ID is configured.
                    lrdcParams(1) = New SqlClient.SqlParameter("@SystemLogin", DBNull.Value)
                    lrdcParams(2) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    If SystemSettings.NumberOfFederalIDs > 1 Then lrdcParams(1).Value = SystemSettings.SystemLogin
                    ' A freshly generated batch clears the don't-ask choice.
                    lblnDontAsk = False
                    ' The search row is replaced by the row from the Process procedure. A Nothing
                    ' result closes the form at the check below.
                    drReturned = BusLayer.GetDataRow(NameOf(SU.Procedures.Process), lrdcParams)
                Case "No"
                    ' Declining when no batch exists leaves nothing to show.
                    If drReturned.Item(SU.Fields.BatchKey.ToString) Is DBNull.Value Then
                        FormClose(False)
                        Exit Sub
                    End If
                Case "Cancel"
                    FormClose(False)
                    Exit Sub
            End Select
            If drReturned Is Nothing Then
                FormClose(False)
                Exit Sub
            End If
            Dim ldatFyEnd As Date = EVDEREL.EVDERELDates.DateValue(drReturned, SU.Fields.FyEndDate.ToString, False, False)
            Dim lfrmGrid As New frmAp1099s2011
            ' The batch key comes from the processed row after Yes, or from the original search
            ' row after No.
            lfrmGrid.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(drReturned, SU.Fields.BatchKey.ToString)
            lfrmGrid.DontAsk = lblnDontAsk
            lfrmGrid.Show()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Finally also runs after each Exit Sub above. This form therefore closes whether the
            ' grid form opens, the user stops or an error is logged.
            FormClose(False)
        End Try
    End Sub

End Class
