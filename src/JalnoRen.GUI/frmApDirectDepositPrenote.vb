' Builds a zero-dollar ACH prenotification file for the vendors ticked in grdEntities, together
' with the debit records ticked in grdCheckingAccounts. Loading selects only prenote rows of the
' current module, and saving stamps those same two values, so saved rows come back under that
' selection. CreateDirectDepositFile writes the file header and then calls CreateBatch once for
' PPD and once for CCD. Both calls share a batch counter, a line count and a hash total by
' reference, and the footer uses their final values. The writer comes from DDHeader and is closed
' in Finally on every path.
Option Compare Text

Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmApDirectDepositPrenote

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmApDirectDepositPrenote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only rows with Prenote = 1 for this module are selected; SaveAdditional writes the same
        ' two values into each saved row so the select and save sides stay in step.
        SelectParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Prenote", 1), New System.Data.SqlClient.SqlParameter("@ModuleLkUpKey", [Module])}

        txtCompanyEntryDescription.DefaultText = "PAYABLES"

        ' The batch description is both hidden and cut off from the data control, so it is neither
        ' shown nor linked through it.
        txtBatchDescription.Visible = False
        txtBatchDescription.SuDataControl = Nothing

        panBuildFile.Dock = System.Windows.Forms.DockStyle.Fill

        grdEntities.FixPosition()
        grdCheckingAccounts.FixPosition()
        SetBusinessLayer(grdEntities)
    End Sub

    Public Overrides Property BusLayer() As JalnoRen.Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal Value As JalnoRen.Interfaces.IBusiness)
            ' The incoming Value is ignored: every assignment installs a new AccountsPayable
            ' object, so after any set the getter returns that type.
            MyBase.BusLayer = New JalnoRen.Business.AccountsPayable
        End Set
    End Property

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' The base is told the data is not loaded yet; the caller's flag is stored only in
        ' Finally, after the grids are filled, and it is stored even if that setup throws.
        MyBase.FormLoadedDataView(False)
        Try
            panFileCreation.Top = txtBatchDescription.Top
            FixPanelLocation()
            txtBatchDescription.Visible = False
            txtDateSequence.Visible = False
            txtDateSequence.DefaultText = "0"

            dcMainDataControl.DataFind()

            grdEntities.Text = "Vendors"
            ' The vendor grid is filled from the business layer's Search view; its Include column
            ' is the one CreateDirectDepositFile filters on.
            grdEntities.DataView = BusLayer.GetDataView(NameOf(NortaNix.SU.Procedures.Search))

            grdCheckingAccounts.DataView = DebitRecords()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            With e.SelectedDataRow
                ' Marks each saved row as a prenote of this module, matching the select parameters
                ' set at load.
                .Item(CType(NortaNix.SU.Fields.Prenote, NortaNix.SU.Fields).ToString) = 1
                .Item(CType(NortaNix.SU.Fields.ModuleLkUpKey, NortaNix.SU.Fields).ToString) = [Module]
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Function CreateDirectDepositFile() As Boolean
        Dim twDirDep As System.IO.TextWriter = Nothing
        Dim dvEntities As System.Data.DataView
        Dim dvDebitRecords As System.Data.DataView
        Dim decHashTotalForFileCreation As Decimal
        Dim intTotalDistinctBatches As Integer
        Dim intTotalLinesInFile As Integer

        Try
            txtResults.Visible = False

            ' A separate view over the grid's table, so the filters and sort applied here and in
            ' CreateBatch leave the grid's own view untouched.
            dvEntities = New System.Data.DataView
            dvEntities.Table = grdEntities.DataView.Table
            dvEntities.RowFilter = CType(SU.Fields.Include, SU.Fields).ToString & " = 1 "

            ' With no ticked vendors nothing is written and no writer is opened; the function
            ' falls through and returns False.
            If dvEntities.Count = 0 Then
                MessageBox.Show("Please selects vendor(s) for prenotification.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' DDHeader receives the writer by reference, and batches are written only when it
                ' reports success.
                If DDHeader(twDirDep) Then
                    txtResults.TextBoxText = "Direct Deposit Prenotification: " & Environment.NewLine & txtFileName.TextBoxText & Environment.NewLine
                    dvDebitRecords = New DataView(grdCheckingAccounts.DataView.Table)
                    dvDebitRecords.RowFilter = CType(SU.Fields.Include, SU.Fields).ToString & "=true"

                    ' Both calls add to the same three counters, so the footer receives totals
                    ' summed over both batches; an entry class with no ticked vendors adds
                    ' nothing.
                    CreateBatch(twDirDep, dvEntities, dvDebitRecords, "PPD", intTotalDistinctBatches, intTotalLinesInFile, decHashTotalForFileCreation)
                    CreateBatch(twDirDep, dvEntities, dvDebitRecords, "CCD", intTotalDistinctBatches, intTotalLinesInFile, decHashTotalForFileCreation)

                    ' The debit and credit dollar totals are passed as 0 because every entry in
                    ' this file carries a zero amount.
                    DDFooter(twDirDep, intTotalDistinctBatches, intTotalLinesInFile, decHashTotalForFileCreation, 0, 0)
                    DDFinishBlock(twDirDep)
                    txtResults.TextBoxText += "File Creation Date: " & txtFileCreationDate.DateValue.ToString("MM/dd/yyyy") & Environment.NewLine & _
                        "Effective Entry Date: " & txtEffectiveEntryDate.DateValue.ToString("MM/dd/yyyy")
                    txtResults.Visible = True
                    Return True
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one thrown inside CreateBatch, is logged, and the function
            ' then returns False.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            ' Closes whatever writer DDHeader produced, whether the build finished or failed.
            If twDirDep IsNot Nothing Then
                twDirDep.Close()
                twDirDep.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Writes one batch for one entry class. It writes the batch header, then a zero-amount detail
    ''' for each ticked vendor of that class, sorted by legal name and then account number. Next
    ''' comes a detail for each distinct debit record, and last the batch footer. BatchNumber,
    ''' TotalLines and HashTotal belong to the caller; this method adds its own batch's lines and
    ''' hash to them.
    ''' </summary>
    Private Sub CreateBatch(ByRef twDirDep As System.IO.TextWriter, _
                             ByVal dvEntities As System.Data.DataView, _
                             ByVal dvDebitRecords As System.Data.DataView, _
                             ByVal EntryClass As String, _
                             ByRef BatchNumber As Integer, _
                             ByRef TotalLines As Integer, _
                             ByRef HashTotal As Decimal)

        Dim decPreHashTotal As Decimal
        Dim intTotalLinesInBatch As Integer
        Dim intTotalPrenotes As Integer
        Dim intTotalDebitRecords As Integer
        Dim bolCredits As Boolean
        Dim bolDebits As Boolean
        Dim strCurrentEntity As String
        Dim strPreviousCreditEntity As String
        Dim strPreviousCreditAccount As String
        Dim strPreviousCreditBank As String
        Dim strPreviousCreditAccountName As String

        ' Replaces the caller's filter, narrowing the ticked vendors to this entry class; the
        ' class is quoted into the filter text as a string literal.
        dvEntities.RowFilter = CType(SU.Fields.Include, SU.Fields).ToString & " = 1 And " & CType(SU.Fields.CompanyEntryClassCode, SU.Fields).ToString & " = '" & EntryClass & "'"
        If dvEntities.Count > 0 Then
            ' Credits are always flagged because the batch is written only when at least one
            ' vendor matches; debits are flagged only when a debit record is ticked.
            bolDebits = (dvDebitRecords.Count > 0)
            bolCredits = True

            DDBatchHeader(twDirDep, bolDebits, bolCredits, EntryClass, BatchNumber)

            dvEntities.Sort = CType(SU.Fields.IndividualsLegalName, SU.Fields).ToString & "," & CType(SU.Fields.AccountNumber, SU.Fields).ToString

            For Each drvVendor As System.Data.DataRowView In dvEntities
                strCurrentEntity = drvVendor.Item(CType(SU.Fields.EntityKey, SU.Fields).ToString).ToString

                DDDetail(twDirDep, _
                    strCurrentEntity, _
                    drvVendor.Item(CType(SU.Fields.RoutingNumber, SU.Fields).ToString).ToString, _
                    drvVendor.Item(CType(SU.Fields.BankAccountNumber, SU.Fields).ToString).ToString, _
                    0, _
                    drvVendor.Item(CType(SU.Fields.AccountNumber, SU.Fields).ToString).ToString, _
                    drvVendor.Item(CType(SU.Fields.IndividualsLegalName, SU.Fields).ToString).ToString, _
                    DDAddendaFormat(drvVendor.Item(CType(SU.Fields.CitationNumber, SU.Fields).ToString), 0, "", txtEffectiveEntryDate.DateValue), _
                    intTotalLinesInBatch)

                intTotalPrenotes += 1
                ' The hash takes the first eight characters of each routing number as a number:
                ' routing 123456780 adds 12345678. A routing number shorter than eight characters
                ' throws, and the caller's handler then ends the whole build.
                decPreHashTotal += EVDEREL.EVDERELNumbers.DecimalValue(drvVendor.Item(CType(SU.Fields.RoutingNumber, SU.Fields).ToString).ToString.Substring(0, 8))
            Next

            strPreviousCreditEntity = ""
            strPreviousCreditAccount = ""
            strPreviousCreditBank = ""
            strPreviousCreditAccountName = ""

            For Each drvCreditRecord As DataRowView In dvDebitRecords
                ' A debit record is skipped only when its customer code, routing number, bank
                ' account number and account name all equal those of the row written just before
                ' it; the view has no sort, so equal rows that are not adjacent are each written
                ' again.
                If strPreviousCreditEntity = drvCreditRecord.Item(CType(SU.Fields.CustomerCode, SU.Fields).ToString).ToString Then
                    If strPreviousCreditAccount = drvCreditRecord.Item(CType(SU.Fields.RoutingNumber, SU.Fields).ToString).ToString Then
                        If strPreviousCreditBank = drvCreditRecord.Item(CType(SU.Fields.BankAccountNumber, SU.Fields).ToString).ToString Then
                            If strPreviousCreditAccountName = drvCreditRecord.Item(CType(SU.Fields.BankAccountName, SU.Fields).ToString).ToString Then
                                Continue For
                            End If
                        End If
                    End If
                End If
                ' Debit records are written under the customer code, with the system customer name
                ' and an empty addenda.
                DDDetail(twDirDep, _
                    drvCreditRecord.Item(CType(SU.Fields.CustomerCode, SU.Fields).ToString).ToString, _
                    drvCreditRecord.Item(CType(SU.Fields.RoutingNumber, SU.Fields).ToString).ToString, _
                    drvCreditRecord.Item(CType(SU.Fields.BankAccountNumber, SU.Fields).ToString).ToString, _
                    0, _
                    drvCreditRecord.Item(CType(SU.Fields.BankAccountName, SU.Fields).ToString).ToString, _
                    NortaNix.SystemSettings.CustomerName, _
                    "", _
                    intTotalLinesInBatch)

                intTotalDebitRecords += 1
                decPreHashTotal += EVDEREL.EVDERELNumbers.DecimalValue(drvCreditRecord.Item(CType(SU.Fields.RoutingNumber, SU.Fields).ToString).ToString.Substring(0, 8))

                strPreviousCreditEntity = drvCreditRecord.Item(CType(SU.Fields.CustomerCode, SU.Fields).ToString).ToString
                strPreviousCreditAccount = drvCreditRecord.Item(CType(SU.Fields.RoutingNumber, SU.Fields).ToString).ToString
                strPreviousCreditBank = drvCreditRecord.Item(CType(SU.Fields.BankAccountNumber, SU.Fields).ToString).ToString
                strPreviousCreditAccountName = drvCreditRecord.Item(CType(SU.Fields.BankAccountName, SU.Fields).ToString).ToString

            Next

            ' The counts are reported as Debits for debit records and Credits for vendor prenotes,
            ' each with a zero amount.
            txtResults.TextBoxText &= EntryClass & " Entries: " & Environment.NewLine & intTotalDebitRecords.ToString & " Debits: $0.00 " & Environment.NewLine & intTotalPrenotes.ToString & " Credits: $0.00 " & Environment.NewLine

            HashTotal += decPreHashTotal
            TotalLines += intTotalLinesInBatch

            ' The footer receives this batch's own line count and hash, not the running totals.
            DDBatchFooter(twDirDep, bolDebits, bolCredits, intTotalLinesInBatch, BatchNumber, decPreHashTotal, 0, 0)
        End If
    End Sub

End Class
