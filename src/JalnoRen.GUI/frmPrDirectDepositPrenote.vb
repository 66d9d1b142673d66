' Builds a prenotification direct deposit text file in which every detail entry carries a zero
' amount. The entity grid supplies the credit rows marked for prenote, and the checking account
' grid supplies the offsetting debit rows. The Load handler sets the selection parameters and
' hides the batch fields, and FormLoadedDataView then fills both grids, which
' CreateDirectDepositFile reads. CreateDirectDepositFile writes the file header and calls
' CreateBatch for PPD and then for CCD, sharing the batch, line and hash counters between the two
' calls. It then writes the footer and block fill and appends a summary to txtResults.
Option Compare Text
Option Explicit On
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports EVDEREL.EVDERELNumbers
Imports NortaNix
Imports System.IO

Public Class frmPrDirectDepositPrenote
    Inherits frmSuDirectDepositBase

    ''' <summary>
    ''' Records are selected with Prenote = 1 for the current module, and txtBatchDescription is
    ''' hidden and detached from its data control, so it is neither shown nor bound.
    ''' </summary>
    Private Sub frmPrDirectDepositPrenote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SelectParameters = New SqlClient.SqlParameter() _
          {New SqlClient.SqlParameter("@Prenote", 1), _
             New SqlClient.SqlParameter("@ModuleLkUpKey", [Module])}
        txtCompanyEntryDescription.DefaultText = "PAYROLL"
        txtBatchDescription.Visible = False
        txtBatchDescription.SuDataControl = Nothing
        panBuildFile.Dock = DockStyle.Fill
        grdEntities.FixPosition()
        grdCheckingAccounts.FixPosition()
        SetBusinessLayer(grdEntities)
    End Sub

    ''' <summary>
    ''' The base is told the data is not loaded, and bolFormDataIsLoaded gets the caller's value
    ''' only in Finally, so it is set even when filling the grids throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        MyBase.FormLoadedDataView(False)
        Try
            ' Position the panel at the batch description.
            panBuildFile.Top = txtBatchDescription.Top
            FixPanelLocation()
            txtBatchDescription.Visible = False
            txtDateSequence.Visible = False
            txtDateSequence.DefaultText = "0"
            dcMainDataControl.DataFind()
            grdEntities.Text = "Employees and Payees"
            grdEntities.DataView = BusLayer.GetDataView(SU.Procedures.Search.spprDirectDepositEntitiesSearch.ToString)
            ' CreateDirectDepositFile later reads the tables behind both grids, so both must be
            ' filled here first.
            grdCheckingAccounts.DataView = DebitRecords()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The setter ignores the value passed in and installs a new Business.Payroll, and the getter
    ''' returns whatever the base holds.
    ''' </summary>
    Public Overrides Property BusLayer() As JalnoRen.Interfaces.IBusiness
        Get

            Return MyBase.BusLayer
        End Get
        Set(ByVal Value As JalnoRen.Interfaces.IBusiness)
            MyBase.BusLayer = New Business.Payroll
        End Set
    End Property

    ''' <summary>
    ''' Stamps each saved row as a prenote for this module with CheckingAccountKey 0; errors are
    ''' logged and not rethrown to the caller.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            With e.SelectedDataRow
                .Item(SU.Fields.Prenote.ToString) = 1
                .Item(SU.Fields.ModuleLkUpKey.ToString) = [Module]
                .Item(SU.Fields.CheckingAccountKey.ToString) = 0
            End With
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the whole file is written; the early exits and any exception fall
    ''' through with the default False, and Finally closes the writer if one was assigned.
    ''' </summary>
    Protected Overrides Function CreateDirectDepositFile() As Boolean
        Dim dvCreditRecords As DataView
        Dim dvSubRecords As DataView
        Dim iBatchCount As Integer
        Dim intLineCount As Integer
        Dim decHashTotal As Decimal
        Dim twDirDep As TextWriter = Nothing ' Used to create a text file.

        Try
            txtResults.Visible = False
            dvCreditRecords = New DataView
            dvCreditRecords.Table = grdEntities.DataView.Table
            ' This filter only checks that something is selected; CreateBatch replaces it on the
            ' same view with a filter by entry class.
            dvCreditRecords.RowFilter = SU.Fields.PrenoteIndicator.ToString & " = 1 "
            If dvCreditRecords.Count = 0 Then
                MessageBox.Show("Please selects employee(s)/payee(s) for prenotification.", _
                 SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If

            ' Is everything set up OK?
            If Not DDHeader(twDirDep) Then Exit Function

            txtResults.TextBoxText = "Direct Deposit Prenotification: " & Environment.NewLine & _
             txtFileName.TextBoxText & Environment.NewLine

            dvSubRecords = New DataView(grdCheckingAccounts.DataView.Table)
            ' Debit rows are not filtered by entry class, so the PPD batch and the CCD batch each
            ' loop over the same debit rows.
            dvSubRecords.RowFilter = SU.Fields.PrenoteIndicator.ToString & "=true"

            ' Process PPD Entries.
            CreateBatch(twDirDep, dvCreditRecords, dvSubRecords, "PPD", _
             iBatchCount, intLineCount, decHashTotal)

            ' Process CCD Entries.
            CreateBatch(twDirDep, dvCreditRecords, dvSubRecords, "CCD", _
             iBatchCount, intLineCount, decHashTotal)

            ' Both dollar totals are 0 because no detail entry carries an amount.
            DDFooter(twDirDep, iBatchCount, intLineCount, decHashTotal, 0, 0)
            DDFinishBlock(twDirDep)

            txtResults.TextBoxText &= "File Creation Date: " & _
             txtFileCreationDate.DateValue.ToString("MM/dd/yyyy") & Environment.NewLine & _
             "Effective Entry Date: " & _
             txtEffectiveEntryDate.DateValue.ToString("MM/dd/yyyy")
            txtResults.Visible = True
            Return True

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
            If Not twDirDep Is Nothing Then
                twDirDep.Close()
                twDirDep.Dispose()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Writes nothing when no selected entity has this entry class. Otherwise it writes a header,
    ''' the credit details sorted by routing and account number, the debit details without adjacent
    ''' repeats, and a footer, then adds its hash and line count to the caller's totals.
    ''' </summary>
    Private Sub CreateBatch(ByRef twDirDep As TextWriter, ByVal dvEntities As DataView, _
     ByVal dvDebitRecords As DataView, ByVal EntryClass As String, _
     ByRef BatchNumber As Integer, ByRef TotalLines As Integer, ByRef HashTotal As Decimal)
        ' Send a batch.
        Dim decCreditRecordsHash As Decimal
        Dim intCreditCount As Integer
        Dim intDebitCount As Integer
        Dim intTotalBatchCount As Integer
        Dim bolCreditRecords As Boolean
        Dim bolDebitRecords As Boolean
        Dim strTransactionCode As String

        ' Credit Records.
        With dvEntities
            .RowFilter = SU.Fields.PrenoteIndicator.ToString & " = 1 And " & _
             SU.Fields.EntryClass.ToString & " = '" & EntryClass & "'"

            If dvEntities.Count > 0 Then
                bolDebitRecords = dvDebitRecords.Count > 0
                bolCreditRecords = True
                DDBatchHeader(twDirDep, _
                 bolDebitRecords, bolCreditRecords, EntryClass, BatchNumber)

                dvEntities.Sort = SU.Fields.EntityRoutingAndTransitNumber.ToString & _
                 "," & SU.Fields.EntityCheckingAccountNumber.ToString

                For Each datarow As DataRowView In dvEntities
                    strTransactionCode = datarow.Item(SU.Fields.EntryTransactionCode.ToString).ToString
                    DDDetail(twDirDep, strTransactionCode, _
                     datarow.Item(SU.Fields.RoutingAndTransitNumber.ToString).ToString, _
                     datarow.Item(SU.Fields.CheckingAccountNumber.ToString).ToString, 0, _
                     datarow.Item(SU.Fields.EntityCheckingAccountNumber.ToString).ToString, _
                     datarow.Item(SU.Fields.EntityRoutingAndTransitNumber.ToString).ToString, DDAddendaFormat _
                     (datarow.Item(SU.Fields.PayeeIdentificationNumber.ToString), 0, "", txtEffectiveEntryDate.DateValue), _
                     intTotalBatchCount)

                    intCreditCount += 1
                    ' The hash adds the first eight characters of each routing number as a number,
                    ' e.g. 123456789 adds 12345678; a routing number shorter than eight characters
                    ' throws, which ends the file in CreateDirectDepositFile's Catch.
                    decCreditRecordsHash += DecimalValue(datarow.Item(SU.Fields.RoutingAndTransitNumber.ToString).ToString.Substring(0, 8))
                Next datarow

                ' Building file Debit Records Subrecord.

                Dim TransactionCodeHolder As String = ""
                Dim RTNHolder As String = ""
                Dim CheckingAccountNumberHolder As String = ""
                Dim LastNameHolder As String = ""

                For Each datarow As DataRowView In dvDebitRecords

                    ' Check for duplicate.
                    If TransactionCodeHolder = datarow.Item(SU.Fields.TransactionCode.ToString).ToString Then
                        If RTNHolder = datarow.Item(SU.Fields.RoutingAndTransitNumber.ToString).ToString Then
                            If CheckingAccountNumberHolder = datarow.Item(SU.Fields.CheckingAccountNumber.ToString).ToString Then
                                If LastNameHolder = datarow.Item(SU.Fields.LastName.ToString).ToString Then
                                    Continue For
                                End If
                            End If
                        End If
                    End If

                    DDDetail(twDirDep, datarow.Item(SU.Fields.TransactionCode.ToString).ToString, _
                     datarow.Item(SU.Fields.RoutingAndTransitNumber.ToString).ToString, _
                     datarow.Item(SU.Fields.CheckingAccountNumber.ToString).ToString, 0, _
                     datarow.Item(SU.Fields.LastName.ToString).ToString, _
                     SystemSettings.CustomerName, "", intTotalBatchCount)

                    intDebitCount += 1
                    ' Debit routing numbers add into the same batch hash as the credit routing
                    ' numbers.
                    decCreditRecordsHash += DecimalValue(datarow.Item(SU.Fields.RoutingAndTransitNumber.ToString).ToString.Substring(0, 8))

                    TransactionCodeHolder = datarow.Item(SU.Fields.TransactionCode.ToString).ToString
                    RTNHolder = datarow.Item(SU.Fields.RoutingAndTransitNumber.ToString).ToString
                    CheckingAccountNumberHolder = datarow.Item(SU.Fields.CheckingAccountNumber.ToString).ToString
                    LastNameHolder = datarow.Item(SU.Fields.LastName.ToString).ToString

                Next datarow

                txtResults.TextBoxText &= EntryClass & " Entries: " & Environment.NewLine & _
                 intDebitCount.ToString & " Debits: $0.00 " & Environment.NewLine & _
                 intCreditCount.ToString & " Credits: $0.00 " & Environment.NewLine

                HashTotal += decCreditRecordsHash
                ' TotalLines takes whatever count DDDetail left in intTotalBatchCount, and the
                ' batch footer receives the same count.
                TotalLines += intTotalBatchCount

                DDBatchFooter(twDirDep, bolDebitRecords, bolCreditRecords, _
                 intTotalBatchCount, BatchNumber, decCreditRecordsHash, 0, 0)
            End If
        End With

    End Sub

End Class
