' Writes a plain-text check print file for an accounts payable batch. It also deletes batches and
' clears outstanding purchase orders and requisitions through stored procedures. CreateCheckFile
' loads one dataset and builds column headers from the layout rows in its Invoices table. It then
' writes each check as two stub copies, each padded to 28 lines, followed by a check face laid out
' at fixed positions. When the batch key is negative, the open writer is passed to
' CreateDummyCheckFile, which writes the same layout filled with X's, zeros and today's date. The
' two clearing methods run one procedure per view row inside a single serializable transaction,
' and errors come back as UpdateResults rather than being thrown.
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports JalnoRen.Data
Imports EVDEREL
Imports SU = NortaNix.SU

Partial Public Class AccountsPayable
	Inherits SasBusiness

#Region "Public Methods"
	Public Function DeleteBatch(ByVal BatchDataRow As DataRow) As NortaNix.UpdateResults

		Dim mySqlParameters() As SqlParameter

		Try
			' ReDim with an upper bound of 5 gives six slots, indexes 0 to 5, one for each
			' parameter set below.
			ReDim mySqlParameters(5)
			mySqlParameters(0) = New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchDataRow.Item(SU.Fields.BatchKey.ToString))
			mySqlParameters(1) = New SqlParameter("@Original_" & SU.Fields.BatchNumber.ToString, BatchDataRow.Item(SU.Fields.BatchNumber.ToString))
			mySqlParameters(2) = New SqlParameter("@Original_" & SU.Fields.CreationUserKey.ToString, BatchDataRow.Item(SU.Fields.CreationUserKey.ToString))
			mySqlParameters(3) = New SqlParameter("@Original_" & SU.Fields.BatchType.ToString, BatchDataRow.Item(SU.Fields.BatchType.ToString))
			mySqlParameters(4) = New SqlParameter("@Original_" & SU.Fields.BatchSubType.ToString, BatchDataRow.Item(SU.Fields.BatchSubType.ToString))
			' The acting user is read from the static system settings, not from the batch row.
			mySqlParameters(5) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

			DeleteBatch = ExecuteStoredProcedure(SU.Procedures.Delete.Batch.ToString, mySqlParameters)

		Catch ex As Exception
			' Any failure, including a missing column in BatchDataRow, is turned into a failure
			' UpdateResults instead of propagating to the caller.
			DeleteBatch = SystemExceptionMessage(ex)
		End Try

	End Function

	''' <summary>
	''' Returns UpdateResults(0, "") on success. FileName is created or overwritten, and the range,
	''' check type and wizard keys only filter the select procedure.
	''' </summary>
	Public Function CreateCheckFile(ByVal FileName As String, ByVal BatchKey As Integer, ByVal CheckingAccountKey As Integer, _
									ByVal StartingCheckNumber As Integer, ByVal EndingCheckNumber As Integer, _
									ByVal CheckTypeLkupKey As Integer, ByVal WizardKey As Integer) As NortaNix.UpdateResults

		Dim CheckData As DataSet
		Dim ChecksDataView As DataView
		Dim InvoicesDataView As DataView
		Dim InvoiceDetailsDataView As DataView
		Dim CheckDetailDataView As DataView
		Dim CLDetailDataView As DataView
		Dim InvoiceHeaderLine As System.Text.StringBuilder
		Dim DetailHeaderLine As System.Text.StringBuilder
		Dim DetailLine As System.Text.StringBuilder
		Dim InvoiceDrv As DataRowView
		Dim ChecksDrv As DataRowView
		Dim InvoicedetailsDrv As DataRowView
		Dim StringsArray() As String
		Dim LineString As String
		Dim MyString As String
		Dim CountNumber As Integer
		Dim CheckLines As Boolean
		Dim DetailLines As Boolean
		Dim fsNewFile As System.IO.Stream
		Dim swReport As System.IO.StreamWriter = Nothing
		Dim ColDrv As DataRowView
		Dim ColumnValue As Object
        ' Stays as the success value unless the Catch below replaces it.
        Dim CheckFile As New NortaNix.UpdateResults(0, "")
        Dim PrintDD As Integer
        Dim InvStartLine As Integer
        Dim CurLine As Integer
        Try
            ' The dataset must hold the Checks, CheckDetail, InvoiceDetail, Invoices and
            ' CheckingAccounts tables that the views and lookups below read by name.
            CheckData = GetDataSet(SU.Procedures.Select.CheckFile.ToString, New SqlParameter() { _
                                   New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey), _
                                   New SqlParameter("@" & SU.Fields.CheckingAccountKey.ToString, CheckingAccountKey), _
                                   New SqlParameter("@" & SU.Fields.StartingCheckNumber.ToString, StartingCheckNumber), _
                                   New SqlParameter("@" & SU.Fields.EndingCheckNumber.ToString, EndingCheckNumber), _
                                   New SqlParameter("@" & SU.Fields.CheckTypeLkupKey.ToString, CheckTypeLkupKey), _
                                   New SqlParameter("@" & SU.Fields.DEDWizardKey.ToString, WizardKey)})

            ' Each view uses an empty filter and DataViewRowState.CurrentRows, so it starts with
            ' every current row, sorted by the given key.
            ChecksDataView = New DataView(CheckData.Tables(SU.Tables.Checks.ToString), "", SU.Fields.CheckKey.ToString, DataViewRowState.CurrentRows)
            CheckDetailDataView = New DataView(CheckData.Tables(SU.Tables.CheckDetail.ToString), "", SU.Fields.InvoiceKey.ToString, DataViewRowState.CurrentRows)
            InvoiceDetailsDataView = New DataView(CheckData.Tables(SU.Tables.InvoiceDetail.ToString), "", SU.Fields.InvoiceLineItemKey.ToString, DataViewRowState.CurrentRows)
            ' Rows of the Invoices table describe layout columns. Rows with CopyToCheckLayout = 1
            ' become invoice columns, and the rest become line-item detail columns, both sorted by
            ' LayoutOrder.
            InvoicesDataView = New DataView(CheckData.Tables(SU.Tables.Invoices.ToString), SU.Fields.CopyToCheckLayout.ToString & "=1", SU.Fields.LayoutOrder.ToString, DataViewRowState.CurrentRows)
            CLDetailDataView = New DataView(CheckData.Tables(SU.Tables.Invoices.ToString), SU.Fields.CopyToCheckLayout.ToString & "<>1", SU.Fields.LayoutOrder.ToString, DataViewRowState.CurrentRows)
            ' PrintDD selects the deposit line below: 0 or the Layout value suppresses it, and the
            ' payee values add an extra field.
            PrintDD = EVDERELNumbers.IntegerValue(CheckData, SU.Tables.CheckingAccounts.ToString, SU.Fields.PrintDDList.ToString)

            ' Define a header line.
            CheckLines = False
            InvoiceHeaderLine = New System.Text.StringBuilder
            ' Header widths match the data lines written later. Date and Amount columns are
            ' right-aligned in 15 characters, Description takes a space plus 30, and any other
            ' column takes a space plus 15.
            For Each ColDrv In InvoicesDataView
                If ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Date") OrElse ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Amount") Then
                    InvoiceHeaderLine.Append(EVDERELStrings.PadLeft(ColDrv.Item(SU.Fields.FormatString.ToString), 15))
                ElseIf ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Description") Then
                    InvoiceHeaderLine.Append(" " & EVDERELStrings.PadRight(ColDrv.Item(SU.Fields.FormatString.ToString), 30))
                Else
                    InvoiceHeaderLine.Append(" " & EVDERELStrings.PadRight(ColDrv.Item(SU.Fields.FormatString.ToString), 15))
                End If
            Next
            ' Length is converted to Boolean, so any layout column at all turns on invoice lines.
            ' The two leading spaces match the "  " prefix of every data line.
            If InvoiceHeaderLine.Length Then
                CheckLines = True
                InvoiceHeaderLine.Insert(0, "  ")
            End If
            DetailLines = False
            DetailHeaderLine = New System.Text.StringBuilder
            ' Detail columns carry no separating space. Non-date, non-amount fields are 30 wide,
            ' matching the detail lines written at 175.
            For Each ColDrv In CLDetailDataView
                If ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Date") OrElse ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Amount") Then
                    DetailHeaderLine.Append(EVDERELStrings.PadLeft(ColDrv.Item(SU.Fields.FormatString.ToString), 15))
                Else
                    DetailHeaderLine.Append(EVDERELStrings.PadRight(ColDrv.Item(SU.Fields.FormatString.ToString), 30))
                End If
            Next
            If DetailHeaderLine.Length Then
                DetailLines = True
                DetailHeaderLine.Insert(0, "  ")
            End If

            ' Creating and immediately closing the stream empties or creates the file and releases
            ' its handle, so the StreamWriter can open the same path.
            fsNewFile = System.IO.File.Create(FileName)
            fsNewFile.Close()

            swReport = New System.IO.StreamWriter(FileName)

            ' A negative key produces a sample of the layout only. The loaded check rows are not
            ' written.
            If BatchKey < 0 Then
                CreateDummyCheckFile(swReport, CheckLines, DetailLines, InvoiceHeaderLine.ToString, DetailHeaderLine.ToString, InvoicesDataView, CLDetailDataView, PrintDD)
            Else
                For Each ChecksDrv In ChecksDataView
                    ' Builds the 80-character stub title: check number at 1 for 8, payee at 9 for
                    ' 30, date at 62 for 10 and the check key at 73 for 7.
                    MyString = "".PadRight(80)
                    MyString = EVDERELStrings.SubstringInsert(MyString, 1, 8, ChecksDrv.Item(SU.Fields.CheckNumber.ToString))
                    MyString = EVDERELStrings.SubstringInsert(MyString, 9, 30, ChecksDrv.Item(SU.Fields.CheckPayee.ToString))
                    MyString = EVDERELStrings.SubstringInsert(MyString, 62, 10, EVDERELDates.Format(ChecksDrv.Item(SU.Fields.CheckDate.ToString), "MM-dd-yyyy"))
                    LineString = EVDERELNumbers.ZeroFillInteger(ChecksDrv.Row, SU.Fields.CheckKey.ToString, 7)
                    ' Keeps only the last seven characters, so a key of 12345678 prints as 2345678
                    ' and the title stays 80 wide.
                    If LineString.Length > 7 Then
                        LineString = LineString.Substring(LineString.Length - 7)
                    End If
                    MyString = EVDERELStrings.SubstringInsert(MyString, 73, 7, LineString)

                    ' The stub is written twice. InvStartLine counts the lines of the current
                    ' copy, starting at 2 for the blank line and the title.
                    For CountNumber = 1 To 2
                        swReport.WriteLine()
                        swReport.WriteLine(MyString)
                        InvStartLine = 2
                        If CheckLines Then
                            swReport.WriteLine(InvoiceHeaderLine.ToString)
                            InvStartLine = InvStartLine + 1
                        End If
                        If DetailLines Then
                            swReport.WriteLine(DetailHeaderLine.ToString)
                            InvStartLine = InvStartLine + 1
                        End If

                        ' CheckDetail rows act as the invoices of this check. The filter is reset
                        ' for each check and each copy.
                        CheckDetailDataView.RowFilter = SU.Fields.CheckKey.ToString & "=" & ChecksDrv.Item(SU.Fields.CheckKey.ToString).ToString
                        For Each InvoiceDrv In CheckDetailDataView
                            If CheckLines Then
                                DetailLine = New System.Text.StringBuilder("  ")
                                ' Each layout name must be a column of CheckDetail. A missing name
                                ' raises an error that ends the whole file through the outer
                                ' Catch.
                                For Each ColDrv In InvoicesDataView
                                    If ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Date") Then
                                        DetailLine.Append(EVDERELDates.Format(InvoiceDrv.Item(ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString), "MM-dd-yyyy").PadLeft(15))
                                    ElseIf ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Amount") Then
                                        DetailLine.Append(EVDERELNumbers.DecimalValue(InvoiceDrv.Item(ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString)).ToString("#,##0.00").PadLeft(15))
                                    ElseIf ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Description") Then
                                        DetailLine.Append(" " & EVDERELStrings.PadRight(InvoiceDrv.Item(ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString), 30))
                                    Else
                                        DetailLine.Append(" " & EVDERELStrings.PadRight(InvoiceDrv.Item(ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString), 15))
                                    End If
                                Next
                                swReport.WriteLine(DetailLine.ToString)
                                InvStartLine = InvStartLine + 1
                            End If
                            If DetailLines Then
                                ' Narrows line items to this check and invoice. The invoice key is
                                ' compared as a quoted string, while the check key is compared as
                                ' a number.
                                InvoiceDetailsDataView.RowFilter = SU.Fields.CheckKey.ToString & "=" & ChecksDrv.Item(SU.Fields.CheckKey.ToString).ToString & " And " & SU.Fields.InvoiceKey.ToString & "= '" & InvoiceDrv(SU.Fields.InvoiceKey.ToString).ToString & "'"
                                For Each InvoicedetailsDrv In InvoiceDetailsDataView
                                    DetailLine = New System.Text.StringBuilder("  ")
                                    For Each ColDrv In CLDetailDataView
                                        ColumnValue = Nothing
                                        ' Reads from the line item when InvoiceDetail has the
                                        ' column, and otherwise falls back to the invoice row, so
                                        ' one detail layout can mix both levels.
                                        If InvoiceDetailsDataView.Table.Columns.IndexOf(ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString) >= 0 Then
                                            ColumnValue = InvoicedetailsDrv.Item(ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString)
                                        Else
                                            ColumnValue = InvoiceDrv.Item(ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString)
                                        End If
                                        If ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Date") Then
                                            DetailLine.Append(EVDERELDates.Format(ColumnValue, "MM-dd-yyyy").PadLeft(15))
                                        ElseIf ColDrv.Item(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Amount") Then
                                            DetailLine.Append(EVDERELNumbers.DecimalValue(ColumnValue).ToString("#,##0.00").PadLeft(15))
                                        Else
                                            DetailLine.Append(EVDERELStrings.PadRight(ColumnValue, 30))
                                        End If
                                    Next
                                    swReport.WriteLine(DetailLine.ToString)
                                    InvStartLine = InvStartLine + 1
                                Next
                            End If
                        Next
                        ' The blank line and the total line together add 2 to the line count.
                        swReport.WriteLine()
                        swReport.WriteLine("Check Total:  $" & EVDERELNumbers.DecimalValue(ChecksDrv.Row, SU.Fields.CheckAmount.ToString).ToString("#,##0.00"))
                        InvStartLine = InvStartLine + 2
                        ' The deposit line needs a PrintDD that is neither Layout nor 0, and a
                        ' non-null DepositTo. Other PrintDD values print only the name and the
                        ' payee total.
                        If PrintDD <> SU.Lookups.DropDownList.Layout AndAlso PrintDD <> 0 AndAlso ChecksDrv(SU.Fields.DepositTo.ToString) IsNot DBNull.Value Then
                            DetailLine = New System.Text.StringBuilder("Deposit To: ")
                            DetailLine.Append(EVDERELStrings.PadRight(ChecksDrv(SU.Fields.DepositTo.ToString).ToString, 40))
                            Select Case PrintDD
                                Case SU.Lookups.DropDownList.PayeeAccountNumber
                                    DetailLine.Append(" " & EVDERELStrings.PadRight(EVDERELStrings.StringValue(ChecksDrv.Row, SU.Fields.AccountNumber.ToString).ToString, 17))
                                Case SU.Lookups.DropDownList.PayeePayeeNumber
                                    DetailLine.Append(" " & EVDERELStrings.PadRight(EVDERELStrings.StringValue(ChecksDrv.Row, SU.Fields.PayeeNumber.ToString).ToString, 17))
                            End Select
                            DetailLine.Append(EVDERELNumbers.DecimalValue(ChecksDrv.Row, SU.Fields.PayeeTotal.ToString).ToString("#,##0.00").PadLeft(15))
                            swReport.WriteLine()
                            swReport.WriteLine(DetailLine.ToString)
                            InvStartLine = InvStartLine + 2
                        End If
                        For CurLine = InvStartLine + 1 To 28
                            swReport.WriteLine()
                        Next
                    Next
                    ' Check face: 3 blanks, then the date at column 55, 5 blanks, the payee and
                    ' amount, 7 blanks, 5 address lines and 2 blanks, which makes 24 lines. Each
                    ' check therefore uses 56 + 24 = 80 lines.
                    For CountNumber = 1 To 3
                        swReport.WriteLine()
                    Next
                    swReport.WriteLine("".PadRight(54) & EVDERELDates.Format(ChecksDrv.Item(SU.Fields.CheckDate.ToString), "MM-dd-yyyy"))
                    For CountNumber = 1 To 5
                        swReport.WriteLine()
                    Next
                    ' Six spaces of indent, then the payee name padded to 55 and the dollar amount
                    ' right-aligned in 15.
                    DetailLine = New System.Text.StringBuilder("".PadRight(6))
                    DetailLine.Append(ChecksDrv.Item(SU.Fields.PayeeName.ToString).ToString.PadRight(55))
                    DetailLine.Append(("$" & EVDERELNumbers.DecimalValue(ChecksDrv.Row, SU.Fields.CheckAmount.ToString).ToString("#,##0.00")).PadLeft(15))
                    swReport.WriteLine(DetailLine.ToString)
                    For CountNumber = 1 To 7
                        swReport.WriteLine()
                    Next
                    ' preserve multi-lines in address.
                    StringsArray = EVDERELStrings.StringValue(ChecksDrv.Row, SU.Fields.PayeeAddress.ToString).Split(Chr(10))
                    ' Seven spaces.
                    For CountNumber = 0 To 4
                        ' Exactly five address lines are written. Parts beyond the fifth are
                        ' dropped, and missing parts become blank lines.
                        If CountNumber <= StringsArray.GetUpperBound(0) Then
                            swReport.WriteLine("".PadRight(7) + StringsArray(CountNumber))
                        Else
                            swReport.WriteLine()
                        End If
                    Next
                    For CountNumber = 1 To 2
                        swReport.WriteLine()
                    Next
                Next
            End If

            ' Closing flushes the text to disk. The Finally block closes again, and closing an
            ' already closed StreamWriter has no further effect.
            swReport.Close()
        Catch ex As Exception
            ' Lines written before the error stay in the file, because the Finally close flushes
            ' them.
            CheckFile = SystemExceptionMessage(ex)
        Finally
            If Not swReport Is Nothing Then
                swReport.Close()
            End If
        End Try

        Return CheckFile
	End Function

    ''' <summary>
    ''' Writes one sample check in the same geometry as CreateCheckFile: two 28-line stub copies and
    ''' a 24-line face. The placeholders are the same widths as the real fields, so the layout can
    ''' be checked on paper.
    ''' </summary>
    Private Sub CreateDummyCheckFile(ByVal swReport As System.IO.StreamWriter, ByVal bolHeader As Boolean, ByVal bolDetail As Boolean, _
                                     ByVal InvoiceHeaderLine As String, ByVal DetailHeaderLine As String, ByVal dvHeaderFields As DataView, _
                                     ByVal dvDetailFields As DataView, ByVal iPrintDD As Integer)

        Dim LineString As System.Text.StringBuilder
        Dim MyString As String
        ' Counts the lines of the current stub copy, like InvStartLine in CreateCheckFile.
        Dim CheckLines As Integer
        Dim InvoiceDrv As DataRowView
        Dim DetailDrv As DataRowView
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim L As Integer
        Dim M As Integer
        Dim N As Integer

        Try
            MyString = "".PadRight(80)
            ' The X and zero runs fill the same positions and widths as the check number, payee
            ' and key in the real title.
            MyString = EVDERELStrings.SubstringInsert(MyString, 1, 8, "".PadRight(8, "X"c))
            MyString = EVDERELStrings.SubstringInsert(MyString, 9, 30, "".PadRight(30, "X"c))
            MyString = EVDERELStrings.SubstringInsert(MyString, 62, 10, Date.Today.ToString("MM-dd-yyyy"))
            MyString = EVDERELStrings.SubstringInsert(MyString, 73, 7, "".PadRight(7, "0"c))

            For I = 1 To 2
                swReport.WriteLine()
                swReport.WriteLine(MyString)
                CheckLines = 2
                If bolHeader Then
                    swReport.WriteLine(InvoiceHeaderLine)
                    CheckLines = CheckLines + 1
                End If
                If bolDetail Then
                    swReport.WriteLine(DetailHeaderLine)
                    CheckLines = CheckLines + 1
                End If
                If bolHeader Then
                    LineString = New System.Text.StringBuilder("  ")
                    ' One placeholder line stands in for all invoices.
                    For Each InvoiceDrv In dvHeaderFields
                        If InvoiceDrv(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Date") Then
                            LineString.Append(Date.Today.ToString("MM-dd-yyyy").PadLeft(15))
                        ElseIf InvoiceDrv(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Amount") Then
                            LineString.Append("0.00".PadLeft(15))
                        ElseIf InvoiceDrv(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Description") Then
                            ' A space followed by 30 X's equals the real width of a space plus a
                            ' 30-character description. The next branch gives a space plus 15 X's.
                            LineString.Append(" ".PadRight(31, "X"c))
                        Else
                            LineString.Append(" ".PadRight(16, "X"c))
                        End If
                    Next
                    swReport.WriteLine(LineString.ToString)
                    CheckLines = CheckLines + 1
                End If
                If bolDetail Then
                    LineString = New System.Text.StringBuilder("  ")
                    For Each DetailDrv In dvDetailFields
                        If DetailDrv(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Date") Then
                            LineString.Append(Date.Today.ToString("MM-dd-yyyy").PadLeft(15))
                        ElseIf DetailDrv(SU.Fields.LayoutFieldName.ToString).ToString.EndsWith("Amount") Then
                            LineString.Append("0.00".PadLeft(15))
                        Else
                            ' Detail text columns have no leading space, so 30 X's match the real
                            ' 30-character field.
                            LineString.Append("".PadRight(30, "X"c))
                        End If
                    Next
                    swReport.WriteLine(LineString.ToString)
                    CheckLines = CheckLines + 1
                End If
                swReport.WriteLine()
                swReport.WriteLine("Check Total:  $0.00")
                CheckLines = CheckLines + 2
                ' Both operands are Boolean comparisons, so And gives the same result as AndAlso
                ' here. No DepositTo check is needed because no check row exists.
                If iPrintDD <> SU.Lookups.DropDownList.Layout And iPrintDD <> 0 Then
                    LineString = New System.Text.StringBuilder("Deposit To: " & "".PadRight(40, "X"c))
                    Select Case iPrintDD
                        ' Both payee options append 18 characters, matching the real space plus
                        ' 17.
                        Case SU.Lookups.DropDownList.PayeeAccountNumber, SU.Lookups.DropDownList.PayeePayeeNumber
                            LineString.Append(" ".PadRight(18, "X"c))
                    End Select
                    LineString.Append("0.00".PadLeft(15))
                    swReport.WriteLine()
                    swReport.WriteLine(LineString.ToString)
                    CheckLines = CheckLines + 2
                End If
                ' Pads to 28 lines, as the real stub does.
                For J = CheckLines + 1 To 28
                    swReport.WriteLine()
                Next
            Next
            ' blank lines after the check.
            For K = 1 To 3
                swReport.WriteLine()
            Next
            swReport.WriteLine("".PadRight(54) & Date.Today.ToString("MM-dd-yyyy"))
            For L = 1 To 5
                swReport.WriteLine()
            Next
            LineString = New System.Text.StringBuilder("".PadRight(6))
            ' Fixed wording takes the place of the payee name, within the same 55-character field.
            LineString.Append("* Zero And 00/100 Dollars *".PadRight(55))
            LineString.Append("$0.00".PadLeft(15))
            swReport.WriteLine(LineString.ToString)
            For M = 1 To 7
                swReport.WriteLine()
            Next
            For N = 1 To 5
                ' Each address placeholder is 7 spaces plus 55 X's, 62 characters in total. All
                ' five lines are filled.
                swReport.WriteLine("".PadRight(7).PadRight(62, "X"c))
            Next
            For K = 1 To 2
                swReport.WriteLine()
            Next

        Catch ex As Exception
            ' Rethrows to CreateCheckFile, whose Catch turns the error into its UpdateResults.
            Throw
        End Try

    End Sub

	''' <summary>
	''' Calls the clear procedure once per row of dvOsPo on one connection and one transaction.
	''' Either every row is cleared or the rollback undoes all of them. An empty view commits
	''' without doing anything.
	''' </summary>
	Public Function ClearOutstandingPurchaseOrders(ByVal dvOsPo As DataView) As NortaNix.UpdateResults

		Dim Cn As SqlConnection = New SqlConnection(ConnectionString)
		Dim Tn As SqlTransaction = Nothing
		Dim drv As DataRowView
		Dim SqlParameters() As SqlParameter
		Dim myUpdateResults As New NortaNix.UpdateResults(0, "")

		Try
			' One parameter array is reused across rows. Only the key's Value changes on each
			' pass.
			ReDim SqlParameters(1)
			' DBNull is a placeholder that is overwritten before each call.
			SqlParameters(0) = New SqlParameter("@" & SU.Fields.OutstandingPurchaseOrderKey.ToString, DBNull.Value)
			SqlParameters(1) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

			Cn.Open()
			' Serializable isolation holds locks on the rows that are read until the commit or
			' rollback.
			Tn = Cn.BeginTransaction(IsolationLevel.Serializable)

			For Each drv In dvOsPo
				SqlParameters(0).Value = drv.Item(SU.Fields.OutstandingPurchaseOrderKey.ToString)
				' Passing the transaction makes every call enlist in it. A failure on any row
				' jumps to the Catch before the commit.
				SqlHelper.ExecuteNonQuery(Tn, CommandType.StoredProcedure, SU.Procedures.Process.ClearOutstandingPurchaseOrders.ToString, SqlParameters)
			Next

			Tn.Commit()

		Catch ex As Exception
			myUpdateResults = SystemExceptionMessage(ex)
			' Tn is still Nothing if opening the connection or beginning the transaction failed,
			' so there is nothing to roll back.
			If Not Tn Is Nothing Then Tn.Rollback()
		Finally
			If Not Cn Is Nothing AndAlso Cn.State <> ConnectionState.Closed Then
				Cn.Close()
			End If
			' Dispose runs whether or not the connection was opened.
			Cn.Dispose()
		End Try

		Return myUpdateResults
	End Function

	''' <summary>
	''' Same single-transaction pattern as ClearOutstandingPurchaseOrders, applied to requisitions.
	''' </summary>
	Public Function ClearOutstandingRequisition(ByVal dvReq As DataView, ByVal Comments As String) As NortaNix.UpdateResults

		Dim Cn As SqlConnection = New SqlConnection(ConnectionString)
		Dim Tn As SqlTransaction = Nothing
		Dim drv As DataRowView
		Dim SqlParameters() As SqlParameter
		Dim myUpdateResults As New NortaNix.UpdateResults(0, "")

		Try
			ReDim SqlParameters(2)
			SqlParameters(0) = New SqlParameter("@" & SU.Fields.RequisitionKey.ToString, DBNull.Value)
			' The same Comments text is passed for every requisition in the view.
			SqlParameters(1) = New SqlParameter("@" & SU.Fields.Comments.ToString, Comments)
			SqlParameters(2) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

			Cn.Open()
			Tn = Cn.BeginTransaction(IsolationLevel.Serializable)

			For Each drv In dvReq
				SqlParameters(0).Value = drv.Item(SU.Fields.RequisitionKey.ToString)
				SqlHelper.ExecuteNonQuery(Tn, CommandType.StoredProcedure, SU.Procedures.Process.ClearOutstandingRequisition.ToString, SqlParameters)
			Next

			Tn.Commit()

		Catch ex As Exception
			myUpdateResults = SystemExceptionMessage(ex)
			' Rolls back every requisition cleared earlier in the loop, so none remain changed
			' after a failure.
			If Not Tn Is Nothing Then Tn.Rollback()
		Finally
			If Not Cn Is Nothing AndAlso Cn.State <> ConnectionState.Closed Then
				Cn.Close()
			End If
			Cn.Dispose()
		End Try

		Return myUpdateResults
	End Function
#End Region


End Class
