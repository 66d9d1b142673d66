' Emails direct-deposit stubs for one unposted check batch. Choosing a batch runs BeforeEdit,
' which loads the batch's checks into dtChecks and refuses the batch if it has no rows or if any
' emailed direct-deposit row still has no check number. RefreshScreen then builds the
' checking-account and vendor-range lookups from that table. VendorFilters and CheckCount narrow
' the shared view mdvChecks to the chosen account and vendor range. EmailStubs walks that view,
' writes one text or PDF file per check, gathers the vendor contacts' addresses and hands
' everything to the email form.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Business.AccountsPayable
Imports System.Data.SqlClient
Imports System.IO
Imports SasBaseClasses
Imports SasBaseClasses.DuplicateOrMissingCheck
Imports JalnoRen.Interfaces
Imports NortaNix


Public Class frmApEmailDirectDeposit
    Inherits GUI.frmApMaint
#Region " Declarations "
    ''' <summary>
    ''' Shared view over dtChecks. ChecksDataTable, RefreshScreen and CheckCount each rewrite its
    ''' RowFilter, and EmailStubs loops over whatever rows the last filter left in it.
    ''' </summary>
    Protected mdvChecks As New DataView
    ''' <summary>
    ''' Stays Nothing until ChecksDataTable succeeds. RefreshScreen reloads it only while it is
    ''' Nothing, so later refreshes reuse the same table.
    ''' </summary>
    Private dtChecks As DataTable = Nothing
#End Region

#Region " Forms Interface "
    Private Sub frmApEmailDirectDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SetBusinessLayer(Me.panInner)

        ' SqlParameter(2) makes a three-element array, so the main search gets the check batch
        ' type as both name and key, plus Posted = False.
        Me.SearchParameters = _
            New SqlParameter(2) _
            {New SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.Checks.ToString), _
             New SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.Checks), _
             New SqlParameter("@Posted", False)}
    End Sub
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub BeforeEdit(ByVal e As DataEventArgs)
        ' ChecksDataTable returns False on each early exit and on an exception, and any of those
        ' cancels the edit.
        If Not ChecksDataTable() Then
            e.Cancel = True
        End If
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            RefreshScreen()
            ' Clears the changed flag after RefreshScreen has reset and refilled the lookup
            ' controls.
            Me.dcMainDataControl.DataIsChanged = False
        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            bolFormDataIsLoaded = FormDataIsLoaded

            ' The main search runs before CheckCount, so the count reflects whatever batch the
            ' search loads.
            MainSearch()
            CheckCount()
        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub MainSearchCanceled()
        ' A primary key of 0 means no batch is loaded, so the form closes. With a batch loaded, it
        ' stays open.
        If Me.dcMainDataControl.PrimaryKey = 0 Then
            Me.FormIsClosing = True
            Me.Close()
        End If
    End Sub

    Private Function ChecksDataTable() As Boolean
        Try
            ' Fetches the batch's check-type rows, with the batch key converted to an integer.
            dtChecks = CType(BusLayer, Business.AccountsPayable).ChecksToPrint(EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.PrimaryKey), SU.LookUpValues.CheckTypes.Check, Nothing)
            If dtChecks.Rows.Count = 0 Then
                MessageBox.Show("There are no email direct deposit stubs in this batch.", _
                    SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.MainSearchCanceled()
                Exit Function
            End If

            ' Create new data view and filter
            mdvChecks = New DataView(dtChecks)
            mdvChecks.Sort = SU.Fields.VendorName.ToString
            ' Rows flagged for emailed direct deposit but still lacking a check number block the
            ' batch. Stubs must be printed first.
            mdvChecks.RowFilter = SU.Fields.EmailDirectDeposit.ToString & " =1 And " & SU.Fields.CheckNumber.ToString & " Is Null"
            If mdvChecks.Count > 0 Then
                MessageBox.Show("You must print direct deposit stubs before continuing.", _
                   SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.MainSearchCanceled()
                Exit Function
            End If

            ' Returning True is the only success path. Every Exit Function, and the Catch, leaves
            ' the default False.
            Return True
        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function


    Private Sub RefreshScreen()
        ' EmailStubs calls this again after building the recipient list, so it must do nothing
        ' once closing has begun.
        If Me.FormIsClosing Then
            Exit Sub
        End If

        Try
            txtCheckingAccountKey.NewData()
            txtStartingVendorKey.NewData()
            txtEndingVendorKey.NewData()
            ' Loads checks only on the first refresh. If that load fails, the lookups are left
            ' empty.
            If dtChecks Is Nothing AndAlso Not ChecksDataTable() Then Exit Sub
            ' Drops the null-check-number clause that ChecksDataTable applied, keeping every
            ' emailed direct-deposit row.
            mdvChecks.RowFilter = SU.Fields.EmailDirectDeposit.ToString & " =1"
            ' Each vendor lookup gets its own DataView over the same table, so filtering one
            ' lookup does not move the other.
            txtStartingVendorKey.SearchDataView = New DataView(dtChecks)
            txtStartingVendorKey.SearchDataView.RowFilter = SU.Fields.EmailDirectDeposit.ToString & " =1"
            txtStartingVendorKey.SearchDataView.Sort = SU.Fields.VendorName.ToString
            txtEndingVendorKey.SearchDataView = New DataView(dtChecks)
            txtEndingVendorKey.SearchDataView.RowFilter = SU.Fields.EmailDirectDeposit.ToString & " =1"
            txtStartingVendorKey.SearchDataView.Sort = SU.Fields.VendorName.ToString
            dtChecks.Dispose()

            Dim SqlParameters() As SqlParameter = _
                    New SqlParameter(2) _
                    {New SqlParameter("@BatchKey", Me.dcMainDataControl.PrimaryKey), _
                    New SqlParameter("@CheckTypeLkUpKey", SU.LookUpValues.CheckTypes.Check), _
                    New SqlParameter("@Email", 1)}
            ' The checking-account lookup comes from the SearchCount procedure, limited to this
            ' batch, the check type and emailed stubs.
            txtCheckingAccountKey.SearchDataView = BusLayer.GetDataView(SU.Procedures.Count.SearchCount.ToString, SqlParameters)
            ' With exactly one account, it is filled in and marked validated, so the user need not
            ' choose it.
            If txtCheckingAccountKey.SearchDataView IsNot Nothing AndAlso txtCheckingAccountKey.SearchDataView.Count = 1 Then
                ' If there is just one acct fill in fields
                txtCheckingAccountKey.ChangeData(EVDEREL.EVDERELNumbers.IntegerValue(txtCheckingAccountKey.SearchDataView, SU.Fields.CheckingAccount.ToString), "", "", "", ValidationCodes.Validated)
            End If

            ' Filters the vendor lookups to the current account, then recounts and reports how
            ' many stubs are selected.
            VendorFilters()
            CheckCount()
        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case frmMaint.Tools.Email.ToString
                EmailStubs()

            Case frmMaint.Tools.ReportCancel.ToString
                ' Clears the changed flag before FormClose(False) runs.
                Me.dcMainDataControl.DataIsChanged = False
                Me.FormClose(False)
        End Select
    End Sub

    Protected Sub EmailStubs()
        Dim ReportDefaults As NortaNix.ReportDefaults
        Dim strFile As String
        Dim dsEmailOptions As JalnoRen.Business.dsEmailOptions
        Dim frmEmail As frmSuEmail

        Try
            ' Nothing is generated unless the main data control passes validation.
            If Not Me.dcMainDataControl.DataValidate Then
                Me.StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            ' When the email options form is already loaded, ShowLoadedForm returns True and this
            ' run stops.
            If frmMaint.ShowLoadedForm(SU.Forms.frmSuEmailOptions.ToString) Then
                Exit Sub
            End If

            VendorFilters()
            ' CheckCount returns a count only when the account or a vendor field is filled, and 0
            ' otherwise, so an empty selection ends here.
            If CheckCount() = 0 Then
                MessageBox.Show("There are no direct deposit stubs to email.")
                Exit Sub
            End If

            ' Form is now busy
            Me.FormBusy(True, "Processing...")
            ' TopMost is reset in the Finally block, so an exception cannot leave the form pinned
            ' on top.
            TopMost = True

            Dim CheckingAccount As DataRow
            Dim CheckingAccounts As Integer, Bank As Integer
            Dim DirectDepositStubsInBatch As Boolean
            ' Follows the chosen GL account to its checking-account key, then reads that account's
            ' bank key and DirectDeposit flag.
            CheckingAccount = BusLayer.GetDataRow(SU.Procedures.Select.GlAccountsAccountSelect.ToString, "@Key", txtCheckingAccountKey.PrimaryKeyValue)
            CheckingAccounts = EVDEREL.EVDERELNumbers.IntegerValue(CheckingAccount, SU.Fields.CheckingAccounts.ToString)
            CheckingAccount = BusLayer.GetDataRow(SU.Procedures.Select.CheckingAccountsSelect.ToString, "@Key", CheckingAccounts)
            Bank = EVDEREL.EVDERELNumbers.IntegerValue(CheckingAccount, SU.Fields.BankKey.ToString)
            ' This flag decides the file type below: True writes a text file through
            ' CreateCheckFile, False exports a PDF report.
            DirectDepositStubsInBatch = EVDEREL.EVDERELMisc.BooleanValue(CheckingAccount, SU.Fields.DirectDeposit.ToString)

            ' Report defaults are built once and shared by every PDF export in the loop. Only the
            ' low report sequence changes per check.
            ReportDefaults = New NortaNix.ReportDefaults(Me.FormKey)
            ReportDefaults.SetValues(SU.RwParameterTypes.CheckingAccount, txtCheckingAccountKey.TextBoxText)
            ReportDefaults.SetValues(SU.RwParameterTypes.CheckBatchDescription, "Direct Deposit")
            ReportDefaults.SetValues(SU.RwParameterTypes.Bank, Bank)

            dsEmailOptions = New Business.dsEmailOptions
            ' Re-sorting by check number makes the files and recipient rows follow check order
            ' rather than vendor-name order.
            mdvChecks.Sort = SU.Fields.CheckNumber.ToString
            For Each drcvCheck As DataRowView In mdvChecks
                ' Each stub goes to LocalApplicationData\JalnoRen\School Accounting System SQL\Stub
                ' plus the vendor key and check number; vendor key 1234 with check 5678 gives
                ' Stub1234_5678.txt or Stub1234_5678.pdf.
                strFile = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), _
             "JalnoRen\School Accounting System SQL"), "Stub" & drcvCheck(SU.Fields.VendorKey.ToString).ToString & "_" & drcvCheck(SU.Fields.CheckNumber.ToString).ToString)

                If DirectDepositStubsInBatch Then
                    strFile &= ".txt"
                    ' Passes the same check number as both start and end, so each call writes one
                    ' check to its own file.
                    Dim stuResults As NortaNix.UpdateResults = CType(BusLayer, Business.AccountsPayable).CreateCheckFile( _
                        strFile, CInt(Me.dcMainDataControl.PrimaryKey), _
                        EVDEREL.EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), EVDEREL.EVDERELNumbers.IntegerValue(drcvCheck.Row, SU.Fields.CheckNumber.ToString), _
                        EVDEREL.EVDERELNumbers.IntegerValue(drcvCheck.Row, SU.Fields.CheckNumber.ToString), 782, CheckingAccounts)
                    ' A write error only shows a status message. The loop goes on, and the file
                    ' path is still added for the recipients.
                    If stuResults.ErrorNumber <> 0 Then
                        Me.StatusMessage("Error writing file", True, stuResults.ResultMessage)
                    End If
                Else
                    strFile &= ".pdf"
                    ' Sets the report sequence to this row's check number, one check per PDF
                    ' export.
                    ReportDefaults.SetValues(SU.RwParameterTypes.LowReportSequence, EVDEREL.EVDERELNumbers.IntegerValue(drcvCheck.Row, SU.Fields.CheckNumber.ToString))
                    Dim frmReport As New JalnoRen.GUI.frmRwRunReport
                    frmReport.Checks = True
                    frmReport.FormPermission = FormPermission ' send in user permission

                    frmReport.ParentKey = CheckingAccounts
                    frmReport.RunReportOnly = GUI.frmRwRunReport.ReportOnly.PDF_File
                    frmReport.ExportFile = strFile
                    frmReport.ReportDefaults = ReportDefaults
                    frmReport.Show()
                    ' A canceled report ends the whole run before the email form opens. Files
                    ' already written stay on disk.
                    If frmReport.FormCanceled Then
                        Me.FormBusy(False)
                        Exit Sub
                    End If
                End If

                ' Looks up the direct-deposit email contacts for this row's business contact.
                Dim ResultsView As DataView = BusLayer.GetDataView(SU.Procedures.Select.BusinessContactRoleEmailSelect.ToString, _
                    New SqlParameter() { _
                    New SqlParameter("@EntityKey", drcvCheck(SU.Fields.BusinessContactKey.ToString)), _
                    New SqlParameter("@DirectDeposit", True)})
                ' Adds one recipient row per address, pairing the stub path with the check's
                ' DirectDepositConfirmation text. A vendor with no matching contacts gets a file
                ' but no recipient.
                For Each ResultView As DataRowView In ResultsView
                    dsEmailOptions.RecipientsAddRow(strFile, _
                        EVDEREL.EVDERELStrings.StringValue(drcvCheck.Row, SU.Fields.DirectDepositConfirmation.ToString), _
                      EVDEREL.EVDERELStrings.StringValue(ResultView.Row, SU.Fields.Email.ToString), "")
                Next
            Next

            TopMost = False
            frmEmail = New GUI.frmSuEmail
            frmEmail.EmailOptionsDataSet = dsEmailOptions
            Me.SubFormPermission(frmEmail)
            ' Marks the generated attachments for deletion by the email form.
            frmEmail.DeleteAttachments = True
            frmEmail.Module = Me.Module
            ' Resets the lookups and filters before the email form opens, so the next selection
            ' starts from scratch.
            RefreshScreen()
            Me.FormBusy(False)
            TopMost = False
            frmEmail.Show(Me)

        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Clears the busy state on failure too, since the normal path clears it just before
            ' showing the email form.
            Me.FormBusy(False)
        Finally
            TopMost = False

        End Try
    End Sub

#End Region

#Region " Control Events "
    ''' <summary>
    ''' Shared by both vendor lookups, so sender tells which one was validated.
    ''' </summary>
    Private Sub VendorKeyTextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtStartingVendorKey.TextBoxValidated, txtEndingVendorKey.TextBoxValidated
        Dim drVendor As DataRow
        Dim cmbEntry As SuComboEntry

        Try
            If Me.FormIsClosing Then
                Exit Sub
            End If

            cmbEntry = CType(sender, SuComboEntry)
            If Not cmbEntry.TextBoxText = "" Then
                drVendor = cmbEntry.SearchDataRow
                If drVendor IsNot Nothing Then
                    ' Choosing a vendor whose checking account ID differs from the current account
                    ' switches the account to the vendor's.
                    If Not EVDEREL.EVDERELStrings.StringValue(drVendor, SU.Fields.CheckingAccountID.ToString) = txtCheckingAccountKey.TextBoxText Then
                        txtCheckingAccountKey.ChangeData(EVDEREL.EVDERELNumbers.IntegerValue(drVendor, SU.Fields.CheckingAccount.ToString), "", "", "", ValidationCodes.Validated)
                    End If
                End If
            End If
            cmbEntry = Nothing

            ' Re-filters both lookups and recounts after each vendor change, so the range and
            ' status stay current.
            VendorFilters()
            CheckCount()
        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub VendorFilters()
        Dim ColumnFilter As ColumnFilter

        Try
            ' Stays Nothing when no checking account is entered, and is passed on as Nothing in
            ' that case.
            ColumnFilter = Nothing

            If Not txtCheckingAccountKey.TextBoxText = "" Then
                ColumnFilter = New ColumnFilter(SU.Fields.CheckingAccountID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText)
            End If
            ' Each lookup is filtered against the other one's text: the starting lookup with
            ' GreaterThanOrEqualTo, the ending lookup with LessThanOrEqualTo.
            VendorResetSortAndFilter(txtStartingVendorKey, txtEndingVendorKey, ColumnFilter, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo)
            VendorResetSortAndFilter(txtEndingVendorKey, txtStartingVendorKey, ColumnFilter, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.LessThanOrEqualTo)

        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub VendorResetSortAndFilter(ByVal VendorControl As SuComboEntry, ByVal CompareControl As SuComboEntry, ByVal Filter As ColumnFilter, ByVal FilterComparisionOperator As Infragistics.Win.UltraWinGrid.FilterComparisionOperator)
        Try
            VendorControl.SearchColumnFilters = Nothing
            ' Clears any user-applied grid sort so the view's VendorName sort takes effect again.
            VendorControl.UltraCombo.DisplayLayout.Bands(0).SortedColumns.Clear()
            VendorControl.SearchDataView.Sort = SU.Fields.VendorName.ToString
            If CompareControl.TextBoxText = "" Then
                ' With the other lookup empty, only the account filter is applied, and the array
                ' may hold a single Nothing.
                VendorControl.SearchColumnFilters = New ColumnFilter() {Filter}
            Else
                VendorControl.SearchColumnFilters = New ColumnFilter() {New ColumnFilter(SU.Fields.VendorName.ToString, FilterComparisionOperator, CompareControl.TextBoxText), Filter}
            End If
            VendorControl.FilterGrid(VendorControl.SearchColumnFilters)
        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overridable Function CheckCount() As Integer
        Dim strFind As Text.StringBuilder
        Dim blnNoVendorFilter As Boolean
        Try
            If Me.FormIsClosing Then
                Exit Function
            End If

            ' With no matching checking account, the status explains why, and 0 is returned
            ' without touching mdvChecks.
            If txtCheckingAccountKey.SearchDataView Is Nothing OrElse txtCheckingAccountKey.SearchDataView.Count = 0 Then
                Me.StatusMessage("There are no direct deposit stubs to email in this batch.")
                Exit Function
            End If

            strFind = New Text.StringBuilder()
            ' Builds a RowFilter from the filled fields, joined by " And ". For example, account
            ' A'1 and start Smith give CheckingAccountID='A''1' And VendorName >= followed by
            ' SQLExpression of Smith, with the single quote doubled.
            If txtCheckingAccountKey.TextBoxText > "" Then
                EVDEREL.EVDERELStrings.StringBuilderAppend(strFind, "", " And ", SU.Fields.CheckingAccountID.ToString & "='" & txtCheckingAccountKey.TextBoxText.Replace("'", "''") & "' ")
            End If
            If txtStartingVendorKey.TextBoxText > "" Then
                EVDEREL.EVDERELStrings.StringBuilderAppend(strFind, "", " And ", SU.Fields.VendorName.ToString & " >= " & EVDEREL.EVDERELData.SQLExpression(txtStartingVendorKey.TextBoxText))
            End If
            If txtEndingVendorKey.TextBoxText > "" Then
                EVDEREL.EVDERELStrings.StringBuilderAppend(strFind, "", " And ", SU.Fields.VendorName.ToString & " <= " & EVDEREL.EVDERELData.SQLExpression(txtEndingVendorKey.TextBoxText))
            End If

            ' Measured before the email clause is added, so it is True only when the account and
            ' both vendor fields are empty.
            blnNoVendorFilter = strFind.Length = 0

            ' The email clause is always appended, so the view never includes non-emailed checks.
            EVDEREL.EVDERELStrings.StringBuilderAppend(strFind, "", " And ", SU.Fields.EmailDirectDeposit.ToString & " =1")
            mdvChecks.RowFilter = strFind.ToString

            ' In this branch the return value stays 0 and only the status message shows the count.
            If blnNoVendorFilter Then
                Me.StatusMessage(mdvChecks.Count.ToString & " stub(s) to email.")
            Else
                CheckCount = mdvChecks.Count
                Me.StatusMessage(mdvChecks.Count.ToString & " direct deposit stub(s) selected.")
            End If

        Catch exc As Exception
            ' log and display error message
            Me.LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function


#End Region
End Class
