' Drives a payroll direct-deposit batch form. On load it limits the batch search to direct-deposit
' batches with the chosen posted flag, then either opens that search or loads the given batch for
' editing. Editing fills the date-sequence choices from the PRTIMES table, and saving stamps the
' module and file-interface fields on the row. CreateDirectDepositFile writes the file header, a
' PPD batch, a CCD batch, the file footer and the finishing block through one TextWriter, then
' stores the summary shown in txtResults through a recreate procedure. CreateBatch writes each
' batch's entry lines and grouped offset lines and adds its counts and amounts into totals owned
' by its caller.
Option Compare Text

<CLSCompliant(False)> Public Class frmPrDirectDeposit

    ''' <summary>
    ''' Skips all setup in the designer. The search parameters capture _Posted's value at this
    ''' moment, so Posted must be set before the form loads to change which batches the search
    ''' finds.
    ''' </summary>
    Private Sub frmPrDirectDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub

#Region "Control Assignements"
        With Me
            .SearchParameters = _
                New System.Data.SqlClient.SqlParameter() { _
                    New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", NortaNix.SU.LookUpValues.BatchTypes.BT_Direct_Deposit_File), _
                    New System.Data.SqlClient.SqlParameter("@Posted", _Posted)}
        End With

        Me.splBuild.Panel2Collapsed = True
        Me.txtCompanyEntryDescription.DefaultText = "PAYROLL"
        Me.chkCombineDateSequences.Visible = True
        Me.TopControl = txtBatchDescription
#End Region

    End Sub

    ''' <summary>
    ''' Lays out the build panel under the date-sequence box. With no batch row given it opens the
    ''' batch search; otherwise it refreshes the search list and loads that batch's data set by its
    ''' description key. Any error is logged, not raised.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Me.panBuildFile.Top = txtDateSequence.Top + txtDateSequence.Height
            Me.FixPanelLocation()
            Me.txtDateSequence.DefaultText = "1"
            ' The base call always receives False; the caller's actual flag is written to
            ' bolFormDataIsLoaded only after that call returns.
            MyBase.FormLoadedDataView(False)
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.txtBatchDescription.SearchColumnSorts = New NortaNix.ColumnSort() {New NortaNix.ColumnSort(NortaNix.SU.Fields.BatchDescription.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}
            If BatchDataRow Is Nothing Then
                MainSearch()
            Else
                dcMainDataControl.SearchDataViewRefresh()
                ' The search view gets the same descending batch-description order as the lookup's
                ' column sort before the text box uses it.
                dcMainDataControl.SearchDataView.Sort = NortaNix.SU.Fields.BatchDescription.ToString & " desc"
                txtBatchDescription.SearchDataView = dcMainDataControl.SearchDataView
                ' Loads the edit data set by passing the batch row's description key as the select
                ' procedure's single parameter.
                dcMainDataControl.DataEdit(BusLayer.GetDataSet(ProcedureSelect.ToString, "@" & NortaNix.SU.Fields.PrDirectDepositDescriptionKey.ToString, BatchDataRow(NortaNix.SU.Fields.PrDirectDepositDescriptionKey.ToString)))
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Friend WriteOnly Property Posted() As Boolean
        Set(ByVal Value As Boolean)
            Me._Posted = Value
            If Me._Posted Then
                Me.FormText = "Recreate Direct Deposit File"
            End If
        End Set
    End Property
    Private _Posted As Boolean = False

    ''' <summary>
    ''' Fills the date-sequence lookup from the PRTIMES table of the edit data set. With exactly one
    ''' sequence it is filled in as required and valid, and combining is locked because there is
    ''' nothing to combine. With zero or several, combining is allowed and the selected row's
    ''' sequence is loaded only when it is not null.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        With Me
            .txtDateSequence.SearchDataView = New DataView(.dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.PRTIMES.ToString))
            If .txtDateSequence.SearchDataView.Count = 1 Then
                .txtDateSequence.NewData(.txtDateSequence.SearchDataView()(0)(NortaNix.SU.Fields.PrDirectDepositDateSequence.ToString), SasControls.ValidationCodes.RequiredValid)
                .chkCombineDateSequences.Editable = False
            Else
                .chkCombineDateSequences.Editable = True
                If e.SelectedDataRow(NortaNix.SU.Fields.PrDirectDepositDateSequence.ToString) IsNot DBNull.Value Then
                    .txtDateSequence.NewData(e.SelectedDataRow, SasControls.ValidationCodes.Modifiable)
                End If
            End If
        End With

        MyBase.EditAdditional(e)


    End Sub

    Protected Overrides Sub MainSearch()
        Me.txtBatchDescription.SearchScreen()
    End Sub

    ''' <summary>
    ''' Before each save, marks the row as not using the file interface (0) and tags it with this
    ''' form's module key; errors are logged and not rethrown.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            With e.SelectedDataRow
                .Item(NortaNix.SU.Fields.UseFileInterface.ToString) = 0
                .Item(NortaNix.SU.Fields.ModuleLkUpKey.ToString) = Me.Module
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region "Electronic Fund Transfer"
    ''' <summary>
    ''' Returns True only when every step through the recreate insert succeeds; a failed header, an
    ''' empty entity search or any exception returns False. The Finally block clears the busy state
    ''' and closes the writer on every path, including after Exit Try.
    ''' </summary>
    Protected Overrides Function CreateDirectDepositFile() As Boolean
        Dim twDirDep As System.IO.TextWriter = Nothing
        Try
            ' Results stay hidden until both batch summaries and the dates have been appended.
            txtResults.Visible = False
            If Not DDHeader(twDirDep) Then Exit Try
            Dim parameters() As SqlClient.SqlParameter
            parameters = { _
                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PrDirectDepositDescriptionKey.ToString, txtBatchDescription.PrimaryKeyValue), _
                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PrDirectDepositDateSequence.ToString, DBNull.Value), _
                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ModuleName.ToString, NortaNix.SU.LookUpValues.Modules.Payroll.ToString)}

            ' Unchecked, the typed date sequence is sent as an integer; checked, the parameter
            ' stays DBNull instead of naming one sequence.
            If Not chkCombineDateSequences.Checked Then
                parameters(1).Value = EVDEREL.EVDERELNumbers.IntegerValue(txtDateSequence.TextBoxText)
            End If
            Dim dvEntities As DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.PrDirectDepositEntitySearch.ToString, parameters)
            If dvEntities.Count = 0 Then
                MessageBox.Show("No direct deposit information found.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If
            DirectDepositSkipped(dvEntities)
            Dim iNumberDeposits As Integer
            Dim iLinesInAFile As Integer
            Dim dTotalCredits As Decimal
            Dim dTotalDebits As Decimal
            Dim dHashTotal As Decimal
            ' The PPD batch is written before the CCD batch, and both add into the same running
            ' totals that DDFooter reads. CreateBatch rethrows its errors, so a batch that stopped
            ' part way skips the footer and the function returns False.
            CreateBatch(twDirDep, dvEntities, "PPD", iNumberDeposits, iLinesInAFile, dTotalCredits, dTotalDebits, dHashTotal)
            CreateBatch(twDirDep, dvEntities, "CCD", iNumberDeposits, iLinesInAFile, dTotalCredits, dTotalDebits, dHashTotal)
            DDFooter(twDirDep, iNumberDeposits, iLinesInAFile, dTotalCredits, dTotalDebits, dHashTotal)
            DDFinishBlock(twDirDep)
            ' Appends both dates as MM/dd/yyyy after the batch summaries that CreateBatch wrote
            ' into the same text box.
            txtResults.TextBoxText = txtResults.TextBoxText & "File Creation Date: " & Me.txtFileCreationDate.DateValue().ToString("MM/dd/yyyy") & System.Environment.NewLine & _
                    "Effective Entry Date: " & Me.txtEffectiveEntryDate.DateValue().ToString("MM/dd/yyyy")
            txtResults.Visible = True
            ' The whole results text is saved as the DDFile value with Posted set to false, keyed
            ' by the loaded batch's primary key.
            parameters = { _
                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PrDirectDepositDescriptionKey.ToString, dcMainDataControl.PrimaryKey), _
                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DDFile.ToString, txtResults.TextBoxText), _
                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Posted.ToString, False), _
                New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

            BusLayer.ExecuteStoredProcedure(NortaNix.SU.Procedures.Insert.PrDirectDepositRecreate.ToString, parameters)
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
            If twDirDep IsNot Nothing Then
                twDirDep.Close()
                twDirDep.Dispose()
            End If
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Writes one batch for a single entry class, using only rows of that class with an EntryHash
    ''' other than '0' and no BatchNumber. When no row passes this filter, nothing is written and
    ''' the totals are untouched. Otherwise it writes the header, one detail per row, one offset
    ''' detail per debit-record group and the footer. It then appends a summary to txtResults and
    ''' adds the batch's hash, entry count and amounts into the ByRef totals.
    ''' </summary>
    Private Sub CreateBatch(ByRef twDirDep As System.IO.TextWriter, ByVal dvEntities As DataView, ByVal EntryClass As String, ByRef BatchNumber As Integer, ByRef TotalLines As Integer, ByRef HashTotal As Decimal, ByRef TotalDebits As Decimal, ByRef TotalCredits As Decimal)
        Try
            With dvEntities
                .RowFilter = NortaNix.SU.Fields.EntryClass.ToString & " = '" & EntryClass & "' And " & _
                    NortaNix.SU.Fields.EntryHash.ToString & "<>'0' And " & NortaNix.SU.Fields.BatchNumber.ToString & " is null"

                Dim _ReversalAmount As Decimal
                Dim Entries As Integer
                Dim NumCredits As Integer
                Dim NumReversals As Integer
                Dim NumDebits As Integer
                Dim CreditAmount As Decimal
                Dim DebitAmount As Decimal
                Dim BatchHash As Decimal
                Dim bolReversal As Boolean
                Dim bolCreateBatch As Boolean
                Dim _ReversalTotal As Decimal

                If dvEntities.Count > 0 Then
                    'There are entries for this batch type
                    BatchHash = 0
                    CreditAmount = 0
                    DebitAmount = 0

                    Dim dvDebitRecords As DataView = DebitRecords()
                    bolReversal = (dvDebitRecords.Count > 0)
                    bolCreateBatch = True
                    ' A working DebitTotal column on the debit records' table collects each line's
                    ' amounts in the loop below.
                    dvDebitRecords.Table.Columns.Add("DebitTotal", GetType(Decimal))

                    ' Table.Compute ignores the view's RowFilter, so both sums cover every row of
                    ' this entry class, including rows the filter drops. Example: amounts 100 and
                    ' -30 give _ReversalAmount 100 and _ReversalTotal 30. With no positive amount,
                    ' the batch is flagged as not to be created.
                    _ReversalAmount = EVDEREL.EVDERELNumbers.DecimalValue(dvEntities.Table.Compute("Sum(" & NortaNix.SU.Fields.Amount.ToString & ")", NortaNix.SU.Fields.EntryClass.ToString & " = '" & EntryClass & "' And " & NortaNix.SU.Fields.Amount.ToString & ">0"))
                    _ReversalTotal = -EVDEREL.EVDERELNumbers.DecimalValue(dvEntities.Table.Compute("Sum(" & NortaNix.SU.Fields.Amount.ToString & ")", NortaNix.SU.Fields.EntryClass.ToString & " = '" & EntryClass & "' And " & NortaNix.SU.Fields.Amount.ToString & "<0"))
                    If _ReversalAmount = 0 Then
                        bolCreateBatch = False
                    End If
                    ' The header's first flag is set when debit records exist or any amount of
                    ' this class is negative; DDBatchFooter later gets the same two flags.
                    DDBatchHeader(twDirDep, (bolReversal Or _ReversalTotal > 0), bolCreateBatch, EntryClass, BatchNumber)
                    ' Sorting by trust name, then entry bank, sets the order of the detail lines.
                    dvEntities.Sort = NortaNix.SU.Fields.TrustName.ToString & "," & NortaNix.SU.Fields.EntryBankName.ToString
                    Dim lngAmount As Decimal
                    For Each row As DataRowView In dvEntities
                        lngAmount = EVDEREL.EVDERELNumbers.DecimalValue(row.Row, NortaNix.SU.Fields.Amount.ToString)
                        DDDetail(twDirDep, row(NortaNix.SU.Fields.EntryHash.ToString).ToString, row(NortaNix.SU.Fields.AchRoutingNumber.ToString).ToString, row(NortaNix.SU.Fields.AchAccountNumber.ToString).ToString, _
                            lngAmount, row(NortaNix.SU.Fields.EntryBankName.ToString).ToString, _
                            row(NortaNix.SU.Fields.TrustName.ToString).ToString, DDAddendaFormat(row(NortaNix.SU.Fields.UnionCode.ToString), _
                            lngAmount, "", Me.txtEffectiveEntryDate.DateValue()), Entries)

                        ' The hash adds the first 8 characters of each routing number as a number,
                        ' so routing 987654321 adds 98765432. A routing number shorter than 8
                        ' characters makes Substring throw, and the error reaches the caller.
                        BatchHash += EVDEREL.EVDERELNumbers.DecimalValue(row(NortaNix.SU.Fields.AchRoutingNumber.ToString).ToString.Substring(0, 8))
                        ' Zero counts as a credit. A negative amount is a refund: DebitAmount
                        ' subtracts it, so -25 adds 25 and DebitAmount stays positive.
                        If lngAmount >= 0 Then
                            NumCredits += 1
                            CreditAmount += lngAmount
                        Else
                            NumDebits += 1
                            DebitAmount -= lngAmount
                        End If
                        If bolReversal Then

                            ' Finds the debit record with this entry's DDLineNumber and adds the
                            ' signed amount to its DebitTotal, so each line's net amount builds up
                            ' across entries.
                            dvDebitRecords.RowFilter = NortaNix.SU.Fields.DDLineNumber.ToString & "=" & row(NortaNix.SU.Fields.DDLineNumber.ToString).ToString
                            If dvDebitRecords.Count > 0 Then
                                dvDebitRecords(0).Item("DebitTotal") = EVDEREL.EVDERELNumbers.DecimalValue(dvDebitRecords(0).Item("DebitTotal")) + lngAmount
                            End If
                        End If
                    Next

                    Dim strEntryHash As String = ""
                    Dim strRoutingNumber As String = ""
                    Dim strAccountNumber As String = ""
                    Dim strBankName As String = ""

                    ' Nothing is the Decimal zero. The loop below is a control break: rows are
                    ' sorted by the four group keys, totals add up while the keys match, and a
                    ' changed key writes the finished group. The first row writes nothing, since
                    ' the running total is still zero. Example: two rows with the same keys and
                    ' DebitTotal 100 and 50 write one offset line of 150, counted as a debit.
                    Dim decFirstReversal As Decimal = Nothing
                    ' Only lines whose DebitTotal was set and did not net to zero get offset
                    ' lines.
                    dvDebitRecords.RowFilter = "DebitTotal is not null and DebitTotal <> 0"
                    dvDebitRecords.Sort = NortaNix.SU.Fields.EntryHash.ToString & ", " & NortaNix.SU.Fields.AchRoutingNumber.ToString & ", " & NortaNix.SU.Fields.AchAccountNumber.ToString & ", " & NortaNix.SU.Fields.CompanyBankName.ToString
                    For Each row As DataRowView In dvDebitRecords
                        If strEntryHash = row(NortaNix.SU.Fields.EntryHash.ToString).ToString AndAlso _
                            strRoutingNumber = row(NortaNix.SU.Fields.AchRoutingNumber.ToString).ToString AndAlso _
                            strAccountNumber = row(NortaNix.SU.Fields.AchAccountNumber.ToString).ToString AndAlso _
                            strBankName = row(NortaNix.SU.Fields.CompanyBankName.ToString).ToString Then
                            decFirstReversal += EVDEREL.EVDERELNumbers.DecimalValue(row("DebitTotal"))
                        Else
                            ' A group is written when the key changes. Its offset is counted as a
                            ' debit, or as a credit when negative, and its routing number joins the hash.
                            If decFirstReversal <> 0 Then
                                ' Offset lines carry the customer name and an empty addenda text.
                                DDDetail(twDirDep, strEntryHash, strRoutingNumber, strAccountNumber, decFirstReversal, strBankName, NortaNix.SystemSettings.CustomerName, "", Entries)
                                If decFirstReversal < 0 Then
                                    CreditAmount -= decFirstReversal
                                    NumCredits += 1
                                Else
                                    DebitAmount += decFirstReversal
                                    NumReversals += 1
                                End If
                                BatchHash += EVDEREL.EVDERELNumbers.DecimalValue(strRoutingNumber.Substring(0, 8))
                            End If
                            strEntryHash = row(NortaNix.SU.Fields.EntryHash.ToString).ToString
                            strRoutingNumber = row(NortaNix.SU.Fields.AchRoutingNumber.ToString).ToString
                            strAccountNumber = row(NortaNix.SU.Fields.AchAccountNumber.ToString).ToString
                            strBankName = row(NortaNix.SU.Fields.CompanyBankName.ToString).ToString
                            decFirstReversal = EVDEREL.EVDERELNumbers.DecimalValue(row("DebitTotal"))
                        End If
                    Next
                    ' Writes the last group, which the loop leaves pending because no later key
                    ' change follows it.
                    If decFirstReversal <> 0 Then
                        DDDetail(twDirDep, strEntryHash, strRoutingNumber, strAccountNumber, decFirstReversal, strBankName, NortaNix.SystemSettings.CustomerName, "", Entries)
                        If decFirstReversal < 0 Then
                            CreditAmount -= decFirstReversal
                            NumCredits += 1
                        Else
                            DebitAmount += decFirstReversal
                            NumReversals += 1
                        End If
                        BatchHash += EVDEREL.EVDERELNumbers.DecimalValue(strRoutingNumber.Substring(0, 8))
                    End If

                    ' The refund note counts only negative entry rows; the debit count shown below
                    ' also includes the offset lines counted in NumReversals.
                    Dim strReversalCount As String = ""
                    If NumDebits > 0 Then
                        strReversalCount = " (includes " & NumDebits.ToString & " refund(s))"
                    End If

                    txtResults.TextBoxText = txtResults.TextBoxText & EntryClass & " Entries: " & Environment.NewLine & _
                        (NumReversals + NumDebits).ToString & " Debits: " & DebitAmount.ToString("$#,##0.00") & strReversalCount & Environment.NewLine & _
                        NumCredits.ToString & " Credits: " & CreditAmount.ToString("$#,##0.00") & Environment.NewLine
                    ' The batch's figures go into the ByRef totals before the footer is written;
                    ' the footer itself receives only this batch's values.
                    HashTotal += BatchHash
                    TotalLines += Entries
                    TotalCredits += CreditAmount
                    TotalDebits += DebitAmount
                    DDBatchFooter(twDirDep, (bolReversal Or _ReversalTotal > 0), bolCreateBatch, Entries, BatchNumber, BatchHash, DebitAmount, CreditAmount)

                End If


            End With

        Catch ex As Exception
            ' The caller logs the error and skips the footer.
            Throw
        End Try
    End Sub
#End Region

End Class
