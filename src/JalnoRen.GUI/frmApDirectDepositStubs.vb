' Prints or exports direct deposit stubs. Load sets the module fields to the stub check type,
' report wording, wizard field and description, and relabels the number range fields for stubs.
' PrintChecks reloads the checks from the business layer and sorts them by line number. It then
' handles sequence 0 and sequence 1 separately, either exporting each group to a file chosen in a
' save dialog or printing it over a check number range. The CheckWritingSoftware override takes
' that range from the same filtered view.
Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmApDirectDepositStubs

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmApDirectDepositStubs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mintCheckType = NortaNix.SU.LookUpValues.CheckTypes.DirectDepositStubs
        mstrCheckTypeForReport = "Direct Deposit"
        mintWizardField = NortaNix.SU.Fields.AccountsPayableChecksOrder
        mstrCheckTypeDescription = "direct deposit stub"

        txtStartingCheckNumber.LabelText = "Starting Stub Number"
        txtEndingCheckNumber.LabelText = "Ending Stub Number"

        tpChecks.Tab.Text = "Stub Printing"
    End Sub

    Protected Overrides Sub PrintChecks(ByVal ToolKey As String)
        Try
            Dim dtChecks As DataTable
            Dim rdpDefaults As NortaNix.ReportDefaults
            Dim strFilter As String

            ' The filter in force on the old view is kept and applied again, with a sequence
            ' condition added, to the freshly loaded view.
            strFilter = mdvChecks.RowFilter
            dtChecks = CType(BusLayer, Business.AccountsPayable).ChecksToPrint(CInt(EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)), mintCheckType, Nothing)

            mdvChecks = New DataView(dtChecks)
            ' Sorting by line number makes the first and last rows of each filtered view the ends
            ' of the range; these are positions in the view, not the lowest and highest check
            ' numbers.
            mdvChecks.Sort = CType(SU.Fields.ChkTrnLineNumber, SU.Fields).ToString

            rdpDefaults = New NortaNix.ReportDefaults(FormKey)
            rdpDefaults.SetValues(NortaNix.SU.RwParameterTypes.BankAccountKey, txtCheckingAccountKey.TextBoxText)
            rdpDefaults.SetValues(NortaNix.SU.RwParameterTypes.CheckTypeDescription, mstrCheckTypeForReport)
            rdpDefaults.SetValues(NortaNix.SU.RwParameterTypes.MaxTextWidth, _MaximumTextWidth)

            ' Sequences 0 and 1 are handled as separate runs; a sequence with no rows is skipped,
            ' so it gets no dialog and no print.
            For intRecordSet As Integer = 0 To 1
                mdvChecks.RowFilter = strFilter & " And " & CType(SU.Fields.CheckingSoftwareSequence, SU.Fields).ToString & "=" & intRecordSet.ToString
                If mdvChecks.Count > 0 Then
                    If _CheckWritingSoftware Then
                        ' The default file name and title tell the sequence 0 stubs apart from the
                        ' email stubs of sequence 1.
                        If intRecordSet = 0 Then
                            dlgChecksSave.FileName = "APDIRDEP"
                            dlgChecksSave.Title = "Direct Deposit Stubs File Name"
                        Else
                            dlgChecksSave.FileName = "APDIRDEPEMAIL"
                            dlgChecksSave.Title = "Email Direct Deposit Stubs File Name"
                        End If
                        ' Cancelling the dialog skips the export for that sequence only.
                        If dlgChecksSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                            CheckWritingSoftware(dlgChecksSave.FileName)
                        End If
                    Else
                        rdpDefaults.SetValues(NortaNix.SU.RwParameterTypes.RangeBegin, EVDEREL.EVDERELNumbers.IntegerValue(mdvChecks.Item(0).Row, CType(SU.Fields.CheckNumber, SU.Fields).ToString), _
                            EVDEREL.EVDERELNumbers.IntegerValue(mdvChecks.Item(mdvChecks.Count - 1).Row, CType(SU.Fields.CheckNumber, SU.Fields).ToString))
                        PrintChecks(rdpDefaults, _ReportKey, ToolKey)
                    End If
                End If
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    Protected Overrides Sub CheckWritingSoftware(ByVal FileName As String)
        ' Reads the first and last rows of mdvChecks as currently filtered, so the view must not
        ' be empty; PrintChecks calls this only after checking Count.
        CheckWritingSoftware(FileName, EVDEREL.EVDERELNumbers.IntegerValue(mdvChecks.Item(0).Row, CType(SU.Fields.CheckNumber, SU.Fields).ToString), _
         EVDEREL.EVDERELNumbers.IntegerValue(mdvChecks.Item(mdvChecks.Count - 1).Row, CType(SU.Fields.CheckNumber, SU.Fields).ToString))
    End Sub

End Class
