' Builds a direct deposit file for a payables batch: a file header, one batch of PPD entries and
' one of CCD entries, then a file footer and finishing block. Load sets the batch search to direct
' deposit batches matching the posted flag, and FormLoadedDataView lays out the build panel and
' opens that search. CreateDirectDepositFile passes the same running totals ByRef through both
' CreateBatch calls, so the file footer receives totals for both batches. CreateBatch writes one
' credit line per entry and then one combined offset debit line per bank account. Option Compare
' Text makes the string equality tests in the debit grouping loop case-insensitive.
Option Compare Text
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO


<CLSCompliant(False)> Public Class frmApDirectDeposit

#Region " Private Variables "
    Private _Posted As Boolean = False
#End Region

#Region " Private Routines "
    Private Sub frmApDirectDeposit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Exit Sub

        ' These parameters restrict the batch search to direct deposit batches whose posted state
        ' matches _Posted.
        Me.SearchParameters = New SqlParameter() {New SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.DirectDeposit) _
                                                  , New SqlParameter("@Posted", _Posted)}

        splBuild.Panel2Collapsed = True
        txtCompanyEntryDescription.DefaultText = "PAYABLES"
        TopControl = txtBatchDescription

    End Sub
#End Region

#Region " Friend Properties "
    ''' <summary>
    ''' Setting True also retitles the form for recreating a file; setting False leaves the title
    ''' unchanged.
    ''' </summary>
    Friend WriteOnly Property Posted() As Boolean
        Set(ByVal Value As Boolean)
            Me._Posted = Value

            If Me._Posted Then
                Me.FormText = "Recreate Direct Deposit File"
            End If

        End Set
    End Property
#End Region

#Region " Protected Routines "
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Places the build panel directly under the batch description box, then hides the date
            ' sequence box and gives it "0" as its default.
            panBuildFile.Top = Me.txtBatchDescription.Top + Me.txtBatchDescription.Height
            FixPanelLocation()
            Me.txtDateSequence.Visible = False
            Me.txtDateSequence.DefaultText = "0"

            ' The base class always receives False here; the caller's real flag is stored in
            ' bolFormDataIsLoaded only after the base call returns.
            MyBase.FormLoadedDataView(False)

            bolFormDataIsLoaded = FormDataIsLoaded

            MainSearch()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overrides Sub MainSearch()

        ' Lists batches in descending description order before the search screen opens.
        txtBatchDescription.SearchColumnSorts = New ColumnSort() {New ColumnSort(SU.Fields.Description.ToString, SortIndicator.Descending)}

        txtBatchDescription.SearchScreen()

    End Sub

    ''' <summary>
    ''' Stamps each saved batch with the direct deposit batch type and this module, the same batch
    ''' type that Load's search filters on, and starts its debit record count at zero.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)

        Try

            With e.SelectedDataRow
                .Item(SU.Fields.TotalDebitRecords.ToString) = 0
                .Item(SU.Fields.Module.ToString) = Me.Module
                .Item(SU.Fields.BatchTypeLkUpKey.ToString) = SU.LookUpValues.BatchTypes.DirectDeposit
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region

#Region " PPD and CCD Methods "

    ''' <summary>
    ''' Returns True only when every step finishes, including the header, both batches, the footer
    ''' and the finishing block. Any exception is logged and gives False. Finally always clears the
    ''' busy state and closes the writer if one was assigned.
    ''' </summary>
    Protected Overrides Function CreateDirectDepositFile() As Boolean

        Dim bolReturn As Boolean
        Dim twDirDep As TextWriter = Nothing

        Try
            txtResults.Visible = False

            ' Exit Function inside Try still runs the Finally block, so a failed header returns
            ' False without writing anything else.
            If Not DDHeader(twDirDep) Then Exit Function

            Dim spSearch() As SqlParameter

            spSearch = New SqlParameter() {New SqlParameter("@BatchKey", txtBatchDescription.PrimaryKeyValue) _
                                            , New SqlParameter("@Module", SU.LookUpValues.Modules.Payables.ToString)}

            ' Loads every payables direct deposit entry for the selected batch. CreateBatch later
            ' narrows this view by entry class.
            Dim dvEntities As DataView = Me.BusLayer.GetDataView(SU.Procedures.Search.APDirectDeposit.ToString, spSearch)

            ' If the batch has no entries, the user sees an error and no batches are written.
            If dvEntities.Count = 0 Then
                MessageBox.Show("No vendor direct deposit information found.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If

            ' Runs on the whole unfiltered view, before CreateBatch sets its RowFilter.
            DirectDepositSkipped(dvEntities)

            ' These start at zero and accumulate across both CreateBatch calls, so they end up as
            ' file-wide totals.
            Dim BatchNumber As Integer
            Dim TotalLines As Integer
            Dim TotalDebits As Decimal
            Dim TotalCredits As Decimal
            Dim HashTotal As Decimal


            'need to split out the entries, PPD's & CCD's
            CreateBatch(twDirDep, dvEntities, "PPD", BatchNumber, TotalLines, HashTotal, TotalDebits, TotalCredits)
            ' Exceptions inside CreateBatch are rethrown and logged here, so a failed batch
            ' skips the footer and the function returns False.
            CreateBatch(twDirDep, dvEntities, "CCD", BatchNumber, TotalLines, HashTotal, TotalDebits, TotalCredits)
            ' Written after both batches so it carries the combined line count, hash total, debits
            ' and credits.
            DDFooter(twDirDep, BatchNumber, TotalLines, HashTotal, TotalDebits, TotalCredits)

            DDFinishBlock(twDirDep)

            ' Appended after the per-batch summaries that CreateBatch added to txtResults.
            txtResults.TextBoxText &= "File Creation Date: " & Me.txtFileCreationDate.DateValue.ToString("MM/dd/yyyy") & Environment.NewLine _
                & "Effective Entry Date: " & Me.txtEffectiveEntryDate.DateValue.ToString("MM/dd/yyyy")

            txtResults.Visible = True

            bolReturn = True

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            If Not twDirDep Is Nothing Then
                twDirDep.Close()
                twDirDep.Dispose()
            End If

        End Try

        Return bolReturn

    End Function

    ''' <summary>
    ''' Writes one batch for EntryClass and adds its counts and amounts to the ByRef file totals. If
    ''' no entry matches, nothing is written and the totals are unchanged. The RowFilter and Sort it
    ''' sets on dvEntities remain on the caller's view.
    ''' </summary>
    Private Sub CreateBatch(ByRef twDirDep As TextWriter _
                                , ByVal dvEntities As DataView _
                                , ByVal EntryClass As String _
                                , ByRef BatchNumber As Integer _
                                , ByRef TotalLines As Integer _
                                , ByRef HashTotal As Decimal _
                                , ByRef TotalDebits As Decimal _
                                , ByRef TotalCredits As Decimal)

        Try
            ' Keeps entries of this class that have a nonzero transaction code and no CheckKey.
            dvEntities.RowFilter = SU.Fields.EntryClass.ToString & " = '" & EntryClass & "' And " _
                                & SU.Fields.TransactionCode.ToString & "<>'0' And " _
                                & SU.Fields.CheckKey.ToString & " is null"

            If dvEntities.Count > 0 Then

                Dim bolSimCredit As Boolean
                Dim DebitTotal As Decimal
                Dim CreditTotal As Decimal
                Dim BatchCreditTotal As Decimal
                Dim BatchHashTotal As Decimal
                Dim LastTransactionCode As String
                Dim LastRoutingNumber As String
                Dim LastAccountNumber As String
                Dim LastTaxID As String
                Dim CurrentLineNumber As Integer
                Dim CreditEntries As Integer
                Dim LastNetAmount As Decimal
                Dim bolDebitsPresent As Boolean
                Dim DebitEntries As Integer
                Dim dvBatchDebitRecords As DataView

                ' When DebitRecords returns any rows, bolSimCredit is True and offset debits are
                ' built per bank. bolDebitsPresent is always True here.
                dvBatchDebitRecords = DebitRecords()
                bolDebitsPresent = True
                bolSimCredit = dvBatchDebitRecords.Count > 0

                ' The added DebitTotal column starts empty on every debit record and collects the
                ' credits paid through that record's bank.
                dvBatchDebitRecords.Table.Columns.Add("DebitTotal", GetType(Decimal))

                DDBatchHeader(twDirDep, bolSimCredit, bolDebitsPresent, EntryClass, BatchNumber)

                ' Credit detail lines come out in last-name, first-name order.
                dvEntities.Sort = SU.Fields.EmployeeLastName.ToString & "," & SU.Fields.EmployeeFirstName.ToString

                For Each rowEntities As DataRowView In dvEntities
                    CreditTotal = EVDERELNumbers.DecimalValue(rowEntities.Row, SU.Fields.AmountCredit.ToString)

                    'detail write
                    DDDetail(twDirDep _
                        , rowEntities.Item(SU.Fields.TransactionCode.ToString).ToString _
                        , rowEntities.Item(SU.Fields.RoutingNumber.ToString).ToString _
                        , rowEntities.Item(SU.Fields.AccountNumber.ToString).ToString _
                        , CreditTotal _
                        , rowEntities.Item(SU.Fields.EmployeeFirstName.ToString).ToString _
                        , rowEntities.Item(SU.Fields.EmployeeLastName.ToString).ToString _
                        , DDAddendaFormat(rowEntities.Item(SU.Fields.TransactionDescription.ToString) _
                            , CreditTotal _
                            , rowEntities.Item(SU.Fields.DateSeq.ToString).ToString _
                            , txtEffectiveEntryDate.DateValue) _
                        , CurrentLineNumber)

                    CreditEntries += 1
                    ' The hash adds the first eight characters of the routing number as a number,
                    ' so "123456789" adds 12345678. A routing number shorter than eight characters
                    ' throws, which ends the whole file through the caller's handler.
                    BatchHashTotal += EVDERELNumbers.DecimalValue(rowEntities.Item(SU.Fields.RoutingNumber.ToString).ToString.Substring(0, 8))
                    BatchCreditTotal += CreditTotal

                    If bolSimCredit Then
                        'check for corresponding debit
                        dvBatchDebitRecords.RowFilter = SU.Fields.BankKey.ToString & "=" & rowEntities.Item(SU.Fields.BankKey.ToString).ToString

                        If dvBatchDebitRecords.Count > 0 Then
                            dvBatchDebitRecords.Item(0).Item("DebitTotal") = EVDERELNumbers.DecimalValue(dvBatchDebitRecords.Item(0).Item("DebitTotal")) + CreditTotal
                        End If
                    End If

                Next

                'credit records done
                'now write the debits
                LastTransactionCode = ""
                LastRoutingNumber = ""
                LastAccountNumber = ""
                LastTaxID = ""
                LastNetAmount = 0

                'write out each debit record if amount is not zero
                dvBatchDebitRecords.RowFilter = "DebitTotal is not null and DebitTotal > 0"
                dvBatchDebitRecords.Sort = SU.Fields.TransactionCode.ToString & ", " _
                    & SU.Fields.RoutingNumber.ToString & ", " _
                    & SU.Fields.AccountNumber.ToString & ", " _
                    & SU.Fields.TaxID.ToString

                ' This is a control-break loop. A row whose transaction code, routing, account and
                ' tax ID all equal the previous row's adds to LastNetAmount. Otherwise the
                ' previous group is written and a new group starts. On the first row LastNetAmount
                ' is 0, so nothing is written. For example, rows K:350, K:50 and M:100 write K as
                ' 400, and M is written after the loop.
                For Each drv As DataRowView In dvBatchDebitRecords
                    If LastTransactionCode = drv.Item(SU.Fields.TransactionCode.ToString).ToString Then
                        If LastRoutingNumber = drv.Item(SU.Fields.RoutingNumber.ToString).ToString Then
                            If LastAccountNumber = drv.Item(SU.Fields.AccountNumber.ToString).ToString Then
                                If LastTaxID = drv.Item(SU.Fields.TaxID.ToString).ToString Then
                                    LastNetAmount += EVDERELNumbers.DecimalValue(drv.Item("DebitTotal"))

                                    Continue For
                                End If
                            End If
                        End If
                    End If

                    'write the detail
                    If LastNetAmount <> 0 Then

                        ' For a debit line, the tax ID goes in the first-name slot, the customer
                        ' name in the last-name slot, and the addenda is empty.
                        DDDetail(twDirDep _
                            , LastTransactionCode _
                            , LastRoutingNumber _
                            , LastAccountNumber _
                            , LastNetAmount _
                            , LastTaxID _
                            , SystemSettings.CustomerName _
                            , "" _
                            , CurrentLineNumber)

                        DebitTotal += LastNetAmount
                        BatchHashTotal += EVDERELNumbers.DecimalValue(LastRoutingNumber.Substring(0, 8))
                        DebitEntries += 1
                    End If
                    LastTransactionCode = drv.Item(SU.Fields.TransactionCode.ToString).ToString
                    LastRoutingNumber = drv.Item(SU.Fields.RoutingNumber.ToString).ToString
                    LastAccountNumber = drv.Item(SU.Fields.AccountNumber.ToString).ToString
                    LastTaxID = drv.Item(SU.Fields.TaxID.ToString).ToString
                    LastNetAmount = EVDERELNumbers.DecimalValue(drv.Item("DebitTotal"))
                Next

                ' Writes the final group, which the loop only holds because no later key change
                ' triggered its write.
                If LastNetAmount <> 0 Then
                    DDDetail(twDirDep _
                        , LastTransactionCode _
                        , LastRoutingNumber _
                        , LastAccountNumber _
                        , LastNetAmount _
                        , LastTaxID _
                        , SystemSettings.CustomerName _
                        , "" _
                        , CurrentLineNumber)

                    DebitTotal += LastNetAmount
                    BatchHashTotal += EVDERELNumbers.DecimalValue(LastRoutingNumber.Substring(0, 8))
                    DebitEntries += 1
                End If

                txtResults.TextBoxText &= EntryClass & " Entries: " & Environment.NewLine & DebitEntries.ToString & " Debits: " & DebitTotal.ToString("$#,##0.00") & Environment.NewLine _
                    & CreditEntries.ToString & " Credits: " & BatchCreditTotal.ToString("$#,##0.00") & Environment.NewLine

                ' CurrentLineNumber, which is handed to every DDDetail call, is added as this
                ' batch's line count. The batch footer receives this batch's own totals, not the
                ' file totals.
                HashTotal += BatchHashTotal
                TotalLines += CurrentLineNumber
                TotalCredits += BatchCreditTotal
                TotalDebits += DebitTotal
                DDBatchFooter(twDirDep, bolSimCredit, bolDebitsPresent, CurrentLineNumber, BatchNumber, BatchHashTotal, DebitTotal, BatchCreditTotal)
            End If
        Catch ex As Exception
            ' The caller logs the error and skips the footer.
            Throw
        End Try

    End Sub

#End Region

End Class
