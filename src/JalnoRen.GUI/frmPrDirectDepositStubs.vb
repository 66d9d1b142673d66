' Prints direct deposit stubs through the check print form. The Load handler sets the check type,
' wizard fields and labels, plus a batch search filter that keeps only batches that have stubs.
' PrintChecks replaces the base printing: it sets the report defaults once, then makes two passes
' over mdvChecks, regular stubs first and email stubs second. Each pass either saves the stubs to
' a file for check writing software or sends them to the report. The row filter that was in place
' before printing is restored in Finally.
Option Compare Text
Imports NortaNix
Imports EVDEREL.EVDERELNumbers

Public Class frmPrDirectDepositStubs
    Inherits frmPrCheckPrint

    Private Sub frmPrDirectDepositStubs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set check type specific values.
        mintCheckType = NortaNix.SU.LookUpValues.CheckTypes.DirectDeposit
        mstrCheckTypeForReport = "Direct Deposit"
        mintEmplWizardField = NortaNix.SU.Fields.EmployeeDirectDepositStubCount
        mintPayWizardField = NortaNix.SU.Fields.PayeeDirectDepositStubCount
        mstrCheckTypeDescription = "direct deposit stub"

        txtStartingCheckNumber.LabelText = "Starting Stub Number"
        txtEndingCheckNumber.LabelText = "Ending Stub Number"

        ' The batch search lists only batches whose DirectDepositStubCount is not 0.
        txtBatchDescription.SearchColumnFilters = New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter("DirectDepositStubCount", Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, 0)}
    End Sub

    Protected Overrides Sub PrintChecks(ByVal ToolKey As String, ByVal EmployeePayee As String)
        Dim strDefaultText As String
        Dim strExistingFilter As String
        Dim intStart As Integer
        Dim intEnd As Integer
        Dim intEmailAddresses As Integer
        Dim rdfs As ReportDefaults

        Try
            ' Preserve the current filter.
            strExistingFilter = mdvChecks.RowFilter

            ' A zero report key means there is no default stub report, so nothing is printed.
            If _ReportKey = 0 Then
                MessageBox.Show("There is no default " & EmployeePayee & " " & mstrCheckTypeDescription & " report for this checking account.", _
                 SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'Provide last direct deposit file save path.
            With New JalnoRen.Business.dsSavedSettings
                ' The last saved stub path becomes the report's DefaultText value.
                strDefaultText = .GetSavedSetting(JalnoRen.Business.dsSavedSettings.Fields.DirectDepositStubSavePath).ToString
                .Dispose()
            End With

            ' Set report default values.
            rdfs = New ReportDefaults(FormKey)
            With rdfs
                .SetValues(SU.RwParameterTypes.BankAccount, txtCheckingAccountKey.TextBoxText)
                .SetValues(SU.RwParameterTypes.CheckTypeDescription, mstrCheckTypeForReport)
                .SetValues(SU.RwParameterTypes.TextFieldWidth, _MaximumTextWidth)
                .SetValues(SU.RwParameterTypes.DefaultText, strDefaultText)
            End With

            ' Process regular stubs, then email stubs.
            For intEmailAddresses = 0 To 1
                ' Each pass builds its filter from the saved one, so the email condition of pass 0
                ' does not carry into pass 1.
                mdvChecks.RowFilter = strExistingFilter & " And " & NortaNix.SU.Fields.EmailStubIndicator.ToString & "=" & intEmailAddresses.ToString

                ' We need to find out which check number will be printed next.
                mdvChecks.Sort = NortaNix.SU.Fields.CheckNumber.ToString
                intStart = IntegerValue(mdvChecks, NortaNix.SU.Fields.CheckNumber.ToString)
                mdvChecks.Sort = NortaNix.SU.Fields.CheckNumber.ToString & " desc"
                intEnd = IntegerValue(mdvChecks, NortaNix.SU.Fields.CheckNumber.ToString)

                If mdvChecks.Count > 0 Then
                    If _CheckWritingSoftware Then
                        Select Case EmployeePayee
                            Case "payee"
                                dlgChecksSave.FileName = "PAYEESTUB"
                            Case Else
                                ' The default names are PAYEESTUB for payee and DIRDEP for
                                ' anything else, and the email pass appends EMAIL, e.g.
                                ' DIRDEPEMAIL.
                                dlgChecksSave.FileName = "DIRDEP"
                        End Select

                        If intEmailAddresses = 0 Then
                            dlgChecksSave.Title = "Direct Deposit Stubs File Name"
                        Else
                            dlgChecksSave.Title = "Email Direct Deposit Stubs File Name"
                            dlgChecksSave.FileName &= "EMAIL"
                        End If

                        ' A cancelled dialog skips only this pass; the email pass still runs
                        ' afterwards.
                        If dlgChecksSave.ShowDialog = DialogResult.OK Then
                            CheckWritingSoftware(dlgChecksSave.FileName, intStart, intEnd, EmployeePayee)
                        End If
                    Else
                        ' The same rdfs is used in both passes, so the email pass sets the stub
                        ' number range again on it before printing.
                        rdfs.SetValues(SU.RwParameterTypes.BeginningCheckNumber, intStart, intEnd)
                        PrintChecks(rdfs, ToolKey)
                    End If
                End If
            Next

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
            ' Put back the filter that was in place before printing.
            If strExistingFilter IsNot Nothing Then mdvChecks.RowFilter = strExistingFilter
        End Try

    End Sub

End Class
