' Lets a user email direct deposit stubs for a payroll payments batch. After a batch is picked,
' the checks marked for email are loaded, and editing is refused unless each one already has a
' check number. RefreshScreen then fills the checking account, date sequence and entity range
' pickers from those checks, and each picker change reapplies the inherited entity filters and
' recount. The Email tool writes one attachment per filtered check, either a PDF exported by the
' report runner or a text check file, adds a recipient row per linked entity, and hands the
' options dataset to the email form. The inherited mdvChecks view carries the current filter
' between these steps.
Option Compare Text

Imports System
Imports System.Data
Imports JalnoRen
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinToolbars
Imports System.Reflection.MethodBase

<CLSCompliant(False)> _
Public Class frmPrEmailDirectDeposit
    Inherits frmPrCheckPrintBaseFunctions

    ''' <summary>
    ''' Rows loaded by ChecksDataTable for the current batch; mdvChecks and the entity picker views
    ''' are built over this table.
    ''' </summary>
    Private dtChecks As DataTable = Nothing

    Private Sub frmPrEmailDirectDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' mstrCheckTypeDescription and the wizard field names are read by inherited check
        ' routines, and the two wizard fields also name the Options columns that EmailStubs reads
        ' report keys from.
        mstrCheckTypeDescription = "direct deposit email"
        mintEmplWizardField = SU.Fields.EmployeeEditWizard
        mintPayWizardField = SU.Fields.PayeeEditWizard

        SetBusinessLayer(Me.panInner)

        ' Three parameters, indexes 0 to 2, for the batch search; the column filter below hides
        ' batches whose DirectDepositStubCount is zero, so only batches with stubs can be picked.
        SearchParameters = New SqlParameter(2) {}
        SearchParameters(0) = New SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.PaymentsPayroll.ToString)
        SearchParameters(1) = New SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.PaymentsPayroll)
        SearchParameters(2) = New SqlParameter("@Posted", False) 'Needed hot fix - spAppBatchesPosted
        txtBatchDescription.SearchColumnFilters = New ColumnFilter() {New ColumnFilter("DirectDepositStubCount", Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, 0)}
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(True)
            ' With no batch handed in, the user picks one through the main search; otherwise the
            ' search view is refreshed and the passed batch is found by its BatchKey.
            If BatchDataRow Is Nothing Then
                MainSearch()
                ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
            Else
                dcMainDataControl.SearchDataViewRefresh()
                dcMainDataControl.DataFind(LongValue(BatchDataRow, SU.Fields.BatchKey.ToString))
            End If
        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub BeforeEdit(ByVal e As DataEventArgs)
        ' ChecksDataTable returns False when the batch has no email stubs, when any stub lacks a
        ' check number, or when loading throws, and the edit is cancelled in each case.
        If Not ChecksDataTable() Then
            e.Cancel = True
        End If
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            RefreshScreen()
            ' Cleared after RefreshScreen so that only later user edits, such as to the check
            ' comment, make EmailStubs save the comment.
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean
        Return True
    End Function

    Protected Overrides Sub MainSearchCanceled()
        ' FormIsClosing is set first so RefreshScreen returns at once if it runs while the form
        ' shuts down.
        FormIsClosing = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when the batch has at least one emailable unprinted check and every one
    ''' has a check number. With zero rows, or any row whose CheckNumber is null, it shows a
    ''' message, closes the form and returns False, the default reached by Exit Function; an
    ''' exception is logged and also yields False.
    ''' </summary>
    Private Function ChecksDataTable() As Boolean
        Dim dsData As DataSet
        Dim SearchParameters As SqlParameter() = New SqlParameter(3) {}

        Try
            SearchParameters(0) = New SqlParameter("@" & SU.Fields.BatchKey.ToString, _
                dcMainDataControl.PrimaryKey)
            SearchParameters(1) = New SqlParameter("@" & SU.Fields.CheckTypeLkUpKey.ToString, _
                SU.LookUpValues.CheckTypes.Checks)
            SearchParameters(2) = New SqlParameter("@" & SU.Fields.CheckType.ToString, _
                SU.LookUpValues.CheckTypes.Checks.ToString)
            SearchParameters(3) = New SqlParameter("@Email", True)

            dsData = BusLayer.GetDataSet(SU.Procedures.Search.spAppChecksUnprinted.ToString, _
                    SearchParameters)
            dtChecks = dsData.Tables(0)
            If dtChecks.Rows.Count = 0 Then
                MessageBox.Show("There are no email direct deposit stubs in this batch.", _
                    SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                MainSearchCanceled()
                Exit Function
            Else
                ' mdvChecks starts over the rows with no check number, sorted by CheckSort, so a
                ' nonzero count means some stubs were never printed; RefreshScreen later clears
                ' this filter and reuses the view.
                mdvChecks = New DataView(dtChecks, SU.Fields.CheckNumber.ToString & _
                    " Is Null", SU.Fields.CheckSort.ToString, DataViewRowState.CurrentRows)
                If mdvChecks.Count > 0 Then
                    MessageBox.Show("You must print direct deposit stubs before continuing.", _
                    SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    MainSearchCanceled()
                    Exit Function
                End If
            End If
            Return True
        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' Resets the pickers, reloads their lookup views, then reapplies filters and counts. It runs
    ''' after each edit starts and after emailing, which also clears the stub filter EmailStubs
    ''' leaves on mdvChecks.
    ''' </summary>
    Private Sub RefreshScreen()

        Dim SearchParameters As SqlParameter()

        If FormIsClosing Then
            Exit Sub
        End If

        Try
            txtCheckingAccountKey.NewData()
            txtStartingEntityKey.NewData()
            txtEndingEntityKey.NewData()

            ' dtChecks is normally filled by BeforeEdit and is never set back to Nothing, so later
            ' calls reuse those rows rather than querying again.
            If dtChecks Is Nothing Then
                If Not ChecksDataTable() Then
                    Exit Sub
                End If
            End If

            mdvChecks.RowFilter = String.Empty

            ' Starting and ending entity pickers each get their own view over the same rows, both
            ' sorted by CheckSort.
            txtStartingEntityKey.SearchDataView = New DataView(dtChecks, String.Empty, _
                SU.Fields.CheckSort.ToString, DataViewRowState.CurrentRows)
            txtEndingEntityKey.SearchDataView = New DataView(dtChecks, String.Empty, _
                SU.Fields.CheckSort.ToString, DataViewRowState.CurrentRows)
            dtChecks.Dispose()

            SearchParameters = New SqlParameter(2) {}
            SearchParameters(0) = New SqlParameter("@BatchKey", _
                dcMainDataControl.PrimaryKey)
            SearchParameters(1) = New SqlParameter("@CheckTypeLkUpKey", _
                SU.LookUpValues.CheckTypes.Checks)
            SearchParameters(2) = New SqlParameter("@Email", 1)

            txtCheckingAccountKey.SearchDataView = BusLayer.GetDataView( _
                SU.Procedures.Count.spAppChecksAccountCount.ToString, SearchParameters)

            txtDateSequence.SearchDataView = New DataView( _
                dcMainDataControl.EditDataSet.Tables(SU.Tables.CheckDates.ToString))

            'Two sets of lines in the call routines both on adding to the grid and unloading.
            ChecksEntityFilters(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
            ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
            ' When exactly one date sequence or one checking account exists it is filled in; with
            ' none or several the field stays blank from the NewData calls above.
            If txtDateSequence.SearchDataView.Count = 1 Then
                txtDateSequence.NewData((txtDateSequence.SearchDataView()(0))(SU.Fields.DateSequence.ToString))
            End If
            If txtCheckingAccountKey.SearchDataView.Count = 1 Then
                txtCheckingAccountKey.NewData((txtCheckingAccountKey.SearchDataView()(0))(SU.Fields.CheckingAcctID.ToString),
                    (txtCheckingAccountKey.SearchDataView()(0))(SU.Fields.CheckingAccountKey.ToString))
            End If
        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both the checking account and the date sequence pickers, since either change alters
    ''' which checks are in range.
    ''' </summary>
    Private Sub txtCheckingAccountKey_TextBoxValidated(ByVal sender As Object, _
        ByVal e As DataValidationArgs) Handles txtCheckingAccountKey.TextBoxValidated, _
            txtDateSequence.TextBoxValidated
        ChecksEntityFilters(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
        ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
    End Sub

    ''' <summary>
    ''' Only the Email and ReportCancel tools act; other keys are ignored. Cancel clears
    ''' DataIsChanged first so FormClose sees no pending changes.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case frmMaint.Tools.Email.ToString
                EmailStubs()
            Case frmMaint.Tools.ReportCancel.ToString
                dcMainDataControl.DataIsChanged = False
                FormClose(False)
        End Select
    End Sub

    ''' <summary>
    ''' Validates, saves a changed check comment, then builds the email options with an employee
    ''' pass and a payee pass over mdvChecks and opens frmSuEmail with the result.
    ''' </summary>
    Private Sub EmailStubs()
        Dim bolCheckWritingSoftware As Boolean
        Dim dsEmail As dsEmailOptions
        Dim drEmailOptions As DataRow
        Dim intMaximumTextWidth As Integer

        Try
            If Not dcMainDataControl.DataValidate Then
                StatusMessage("Data failed validation.", True)
                Exit Sub
            End If
            ' When ShowLoadedForm returns True for frmSuEmail, nothing more is done here.
            If ShowLoadedForm(SU.Forms.frmSuEmail.ToString) Then Exit Sub

            ChecksEntityFilters(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)

            ' ChecksCount runs after ChecksEntityFilters so the count reflects the current
            ' account, date sequence and entity range.
            If ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey) = 0 Then
                MessageBox.Show("There are no direct deposit stubs to email.")
                Exit Sub
            End If

            FormBusy(True, "Processing...")
            TopMost = True
            If Me.dcMainDataControl.DataIsChanged Then
                CType(BusLayer, Business.Payroll).UpdateCheckMessage(txtCheckComment.TextBoxText, _
                    CInt(dcMainDataControl.PrimaryKey))
                dcMainDataControl.DataIsChanged = False
            End If
            dsEmail = New dsEmailOptions
            drEmailOptions = BusLayer.GetDataRow(SU.Procedures.Select.spAppEmailFrom.ToString, _
                    "@Key", txtCheckingAccountKey.PrimaryKeyValue)

            ' The employee report key comes from the Options column named by mintEmplWizardField;
            ' its defaults row supplies the text width (DefaultValue) and whether a check file is
            ' written instead of a PDF (CreateCheckFile).
            Dim iReportDefaultKey As Integer = IntegerValue(dcMainDataControl.EditDataSet, SU.Tables.Options.ToString, mintEmplWizardField.ToString)
            If iReportDefaultKey = 0 Then
                MessageBox.Show("There is no default employee direct deposit stub report for this checking account.", _
                    SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                FormBusy(False)
                Exit Sub
            End If
            Dim drReportDefaults As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.spRwSelectDefaults.ToString, "@Key", iReportDefaultKey)
            intMaximumTextWidth = IntegerValue(drReportDefaults, SU.Fields.DefaultValue.ToString)
            bolCheckWritingSoftware = BooleanValue(drReportDefaults, SU.Fields.CreateCheckFile.ToString)
            ' The range filter is saved and extended separately for each pass, so the payee pass
            ' does not inherit the employee condition: a filter F becomes F And EmployeeStub =
            ' true, then F And PayeeStub = true.
            Dim sRowFilter As String = mdvChecks.RowFilter
            mdvChecks.RowFilter = sRowFilter & " And " & SU.Fields.EmployeeStub.ToString & " = true"
            If mdvChecks.Count > 0 Then
                EmailStubs("Employee", dsEmail, intMaximumTextWidth, bolCheckWritingSoftware, iReportDefaultKey)
            End If

            mdvChecks.RowFilter = sRowFilter & " And " & SU.Fields.PayeeStub.ToString & " = true"
            If mdvChecks.Count > 0 Then
                ' For PDFs the payee pass switches to the report key and width from
                ' mintPayWizardField; when writing check files the employee key and width carry
                ' over.
                If Not bolCheckWritingSoftware Then
                    iReportDefaultKey = IntegerValue(dcMainDataControl.EditDataSet, SU.Tables.Options.ToString, mintPayWizardField.ToString)
                    drReportDefaults = BusLayer.GetDataRow(SU.Procedures.Select.spRwSelectDefaults.ToString, "@Key", iReportDefaultKey)
                    intMaximumTextWidth = IntegerValue(drReportDefaults, SU.Fields.DefaultValue.ToString)
                End If
                EmailStubs("Payee", dsEmail, intMaximumTextWidth, bolCheckWritingSoftware, iReportDefaultKey)
            End If
            TopMost = False
            ' dsEmail now holds one recipient row per entity from both passes; RefreshScreen runs
            ' before the form is shown non-modally, resetting mdvChecks's filter.
            Dim EmailForm As New frmSuEmail
            EmailForm.EmailOptionsDataSet = dsEmail
            SubFormPermission(EmailForm)
            EmailForm.DeleteAttachments = True
            EmailForm.Module = [Module]
            RefreshScreen()
            FormBusy(False)
            TopMost = False
            EmailForm.Show(Me)
        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name)
            ' FormBusy(False) is repeated here because an exception skips the normal reset; the
            ' Finally block clears TopMost on every exit, including the early returns after it was
            ' set.
            FormBusy(False)
        Finally
            TopMost = False
        End Try
    End Sub

    ''' <summary>
    ''' Writes one file per check in mdvChecks, in check number order, and adds a recipient row for
    ''' each entity linked to that check. EmployeePayee picks the check file routine, matched as
    ''' lower-case 'employee' or 'payee'; width, file mode and report key come from the caller.
    ''' </summary>
    Private Sub EmailStubs(ByVal EmployeePayee As String, ByRef dsEmail As dsEmailOptions, _
        ByVal intMaximumTextWidth As Integer, ByVal bolCheckWritingSoftware As Boolean, _
        ByVal iReportKey As Integer)
        Dim PdfFileName As String
        Dim bolFirstPrint As Boolean
        Dim rwRunReport As frmRwRunReport
        Dim Defaults As New ReportDefaults(FormKey)
        Dim dRowReportKeys As DataRowView
        Dim dvReportKeys As DataView
        Defaults.SetValues(SU.RwParameterTypes.AccountID, txtCheckingAccountKey.TextBoxText)
        Defaults.SetValues(SU.RwParameterTypes.Module, "Direct Deposit")
        Defaults.SetValues(SU.RwParameterTypes.MaximumTextWidth, intMaximumTextWidth)

        rwRunReport = New frmRwRunReport
        bolFirstPrint = False

        mdvChecks.Sort = SU.Fields.CheckNumber.ToString
        For Each drv As DataRowView In mdvChecks
            ' Files are named after the check key under LocalApplicationData, e.g. CheckKey 512
            ' gives JalnoRen\School Accounting System SQL\Stub512 with .txt or .pdf added below.
            PdfFileName = IO.Path.Combine(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), _
                                                                          "JalnoRen\School Accounting System SQL"), _
                                                                          "Stub" & drv(SU.Fields.CheckKey.ToString).ToString)
            If bolCheckWritingSoftware Then
                Dim crrCreateCheckFileResults As UpdateResults
                PdfFileName &= ".txt"
                Select Case EmployeePayee.ToLower
                    Case "payee"
                        ' Start and end check numbers are both this row's CheckNumber, so each
                        ' call covers the single check; a failed write is shown in the status bar
                        ' and the loop goes on.
                        crrCreateCheckFileResults = CType(BusLayer, Business.Payroll).CreatePayeeCheckFile(PdfFileName, CInt(dcMainDataControl.PrimaryKey), IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), _
                        IntegerValue(drv.Row, SU.Fields.CheckNumber.ToString), IntegerValue(drv.Row, SU.Fields.CheckNumber.ToString), SU.LookUpValues.CheckTypes.Checks, iReportKey)
                    Case "employee"
                        crrCreateCheckFileResults = CType(BusLayer, Business.Payroll).CreateEmployeeCheckFile(PdfFileName, CInt(dcMainDataControl.PrimaryKey), IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), _
                        IntegerValue(drv.Row, SU.Fields.CheckNumber.ToString), IntegerValue(drv.Row, SU.Fields.CheckNumber.ToString), SU.LookUpValues.CheckTypes.Checks, iReportKey)
                End Select
                If crrCreateCheckFileResults.ErrorNumber <> 0 Then
                    StatusMessage("Error writing file", True, crrCreateCheckFileResults.ResultMessage)
                End If
            Else
                PdfFileName &= ".pdf"
                rwRunReport.ExportFile = PdfFileName
                ' The first PDF row configures the runner, starting at this check's number, and
                ' shows it; each later row restarts the same runner on its own check number,
                ' exporting to the ExportFile path set just above.
                If bolFirstPrint Then
                    rwRunReport.RestartReport("[vprChecks].[CheckNumber]", drv(SU.Fields.CheckNumber.ToString).ToString)
                Else
                    bolFirstPrint = True
                    Defaults.SetValues(SU.RwParameterTypes.BeginingPage, IntegerValue(drv.Row, SU.Fields.CheckNumber.ToString))
                    rwRunReport.ReportDefaults = Defaults
                    rwRunReport.Checks = True
                    rwRunReport.FormPermission = FormPermission
                    rwRunReport.ParentKey = iReportKey
                    rwRunReport.RunReportOnly = frmRwRunReport.ReportOnly.PDF_File
                    rwRunReport.Restarting = True
                    rwRunReport.Show()
                End If
                ' Cancelling the runner stops the loop before this check's recipients are added,
                ' so no remaining stubs are queued, while rows already added stay in dsEmail.
                If rwRunReport.FormCanceled Then
                    Exit For
                End If
            End If
            ' Entities are looked up by the row's EntityKey with DirectDeposit true; each returned
            ' row adds a recipient sharing this check's file and email address, with its own
            ' entity identification.
            dvReportKeys = BusLayer.GetDataView(SU.Procedures.Select.spPrSelectCheckEntitiesByCheckKey.ToString, _
                New SqlParameter() {New SqlParameter("@EntityKey", drv(SU.Fields.EntityKey.ToString)), _
                New SqlParameter("@DirectDeposit", True)})
            For Each dRowReportKeys In dvReportKeys
                dsEmail.RecipientsAddRow(PdfFileName, StringValue(drv.Row, SU.Fields.EmailAddress.ToString), _
                        StringValue(dRowReportKeys.Row, SU.Fields.EntityIdentidfication.ToString), _
                        "")
            Next dRowReportKeys
        Next drv
        ' The one runner reused for every PDF row is disposed after the loop ends or is cancelled.
        rwRunReport.Dispose()
    End Sub

    Private Sub EntityKeyTextBoxValidated(ByVal sender As Object, _
    ByVal e As DataValidationArgs) Handles txtEndingEntityKey.TextBoxValidated, _
         txtStartingEntityKey.TextBoxValidated

        ' Range validation is delegated to the inherited ChecksEntityTextBoxValidated, passing the
        ' picker that changed along with all four pickers.
        ChecksEntityTextBoxValidated(CType(sender, SuComboEntry), txtCheckingAccountKey, _
            txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)
    End Sub

End Class
