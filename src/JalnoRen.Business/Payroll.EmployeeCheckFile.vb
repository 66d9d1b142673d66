' Writes a fixed-width text file of payroll checks for printers, one block per check, built from a
' data set returned by the PayrollCheckFile select procedure. CreateEmployeeCheckFile loads the
' data, filters several views per check number, and fills a 28-slot stub array that it writes
' twice before the check face lines. When the batch key is negative it passes its open writer to
' CreateDummyCheckFile, which writes one placeholder check in the same layout.
' UpdateContractPayments is separate: it saves new pay dates and lookup keys for a set of checks
' inside one transaction.
Option Compare Text
Option Explicit On
Option Strict On
Imports System.Data.SqlClient
Imports System.IO
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SU = NortaNix.SU
Partial Public Class Payroll
    Inherits SasBusiness
#Region "Methods: Public"
    ''' <summary>
    ''' Returns an UpdateResults that stays at (0, "") on success or holds the exception message on
    ''' failure. Each check writes 79 lines: 56 for the twice-written stub, then 23 for the date,
    ''' amount and memo lines with blank spacing between them.
    ''' </summary>
    Public Function CreateEmployeeCheckFile(ByVal FileName As String, ByVal BatchKey As Integer, ByVal CheckingAccountKey As Integer, ByVal StartingCheckNumber As Integer, ByVal EndingCheckNumber As Integer,
                                            ByVal CheckTypeLkupKey As Integer, ByVal WizardKey As Integer) As NortaNix.UpdateResults
        '*************************************************     Variables     ********************************************************
        Dim Result As New NortaNix.UpdateResults(0, "") ' Holds results of the update process
        ' Declared outside the Try so that the Finally block can close the writer even when
        ' building the file throws part way through.
        Dim swReport As StreamWriter = Nothing
        Try
            '*************************************************     Variables     ********************************************************
            Dim printEmployeeID As Boolean
            Dim data As DataSet
            Dim checkDataview As DataView
            Dim fsFile As FileStream
            Dim intDirectDeposit As Integer
            Dim sLine As System.Text.StringBuilder
            Dim SumDetailDataview, GrossDataview, GrossTotalDataview,
                DeductionDataview, DeductionTotalDataview, DirectDepositDataview As DataView
            Dim drRowView, drRowView2 As DataRowView
            Dim iLineCountMax, iLineCountTemp As Integer
            Dim astrStub() As String
            Dim Memo, strCheck As String
            Dim strField() As String
            '*************************************************     Code     *************************************************************
            '*************************************************     Retrieve Data     *****************************************************
            data = GetDataSet(SU.Procedures.Select.PayrollCheckFile.ToString, New SqlParameter("@" + SU.Fields.BatchKey.ToString, BatchKey),
                              New SqlParameter("@" + SU.Fields.CheckingAccountKey.ToString, CheckingAccountKey),
                              New SqlParameter("@" + SU.Fields.StartingCheckNumber.ToString, StartingCheckNumber),
                              New SqlParameter("@" + SU.Fields.EndingCheckNumber.ToString, EndingCheckNumber),
                              New SqlParameter("@" + SU.Fields.CheckTypeLkupKey.ToString, CheckTypeLkupKey),
                              New SqlParameter("@" + SU.Fields.WizardKey.ToString, WizardKey))
            ' Sorting by CheckNumber writes the checks in ascending check-number order. Every
            ' other view is then filtered to match the current check's number.
            checkDataview = New DataView(data.Tables(SU.Tables.Check.ToString), "", SU.Fields.CheckNumber.ToString, DataViewRowState.CurrentRows)
            ' Both settings come from the DeductionDefault table. The direct-deposit key sets
            ' whether and how deposit lines print, and the Boolean sets whether the employee ID
            ' goes on the stub.
            intDirectDeposit = EVDEREL.EVDERELNumbers.IntegerValue(data, SU.Tables.DeductionDefault.ToString, SU.Fields.DirectDepositLkupKey.ToString)
            printEmployeeID = EVDEREL.EVDERELMisc.BooleanValue(data, SU.Tables.DeductionDefault.ToString, SU.Fields.PrintEmployeeID.ToString)
            ' Creating and closing the file first leaves an empty file at FileName before the
            ' writer opens it.
            fsFile = File.Create(FileName)
            fsFile.Close()
            swReport = New StreamWriter(FileName)
            ' A negative batch key skips the loaded check rows and writes one sample check
            ' instead.
            If BatchKey < 0 Then
                CreateDummyCheckFile(swReport, printEmployeeID, intDirectDeposit)
            Else
                ' Each view is created once and then re-filtered for every check, so a filter left
                ' from the previous check is always replaced before the view is read.
                SumDetailDataview = New DataView(data.Tables(SU.Tables.PaySummaryDetail.ToString))
                GrossTotalDataview = New DataView(data.Tables(SU.Tables.PaySummaryAmount.ToString))
                ' GrossDataview reads the "Totals" table and feeds only the TOTALS line.
                ' GrossTotalDataview reads the per-pay-code rows, one stub line each.
                GrossDataview = New DataView(data.Tables(SU.Tables.PaySummaryAmount.ToString + "Totals"))
                GrossTotalDataview.Sort = "PayCodeCheckDescription"
                DeductionDataview = New DataView(data.Tables(SU.Tables.PayDeductionEmployer.ToString))
                DeductionTotalDataview = New DataView(data.Tables(SU.Tables.PayDeductionEmployer.ToString + "Totals"))
                ' Deductions sort by DeductionSort in descending order, then by description, so
                ' higher sort values print first in the deduction columns.
                DeductionDataview.Sort = "DeductionSort Desc, DeductionCheckDescription"
                DirectDepositDataview = New DataView(data.Tables(SU.Tables.DeductionDisbursementDirectDeposit.ToString))
                '*************************************************     Print Each Check     *************************************************
                For Each drRowView In checkDataview
                    '********************************************     Initalize Variables     ********************************************
                    ReDim astrStub(27)
                    '********************************************     Create Stub Column 1     ********************************************
                    Memo = "Sort:".PadRight(124)
                    Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 7, 10, drRowView("StubSortField"))
                    If printEmployeeID Then
                        Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 25, 10, drRowView(SU.Fields.EmployeeID.ToString))
                    End If
                    Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 34, 70, drRowView(SU.Fields.EmployeeName.ToString))
                    Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 107, 10, EVDEREL.EVDERELDates.Format(drRowView(SU.Fields.CheckDate.ToString), "MM-dd-yyyy"))
                    ' The check number is zero-filled to 7 characters. If the value is longer,
                    ' only its last 7 characters are kept: "12345678" becomes "2345678".
                    strCheck = EVDEREL.EVDERELNumbers.ZeroFillInteger(drRowView.Row, SU.Fields.CheckNumber.ToString, 7)
                    If strCheck.Length > 7 Then strCheck = strCheck.Substring(strCheck.Length - 7)
                    Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 118, 7, strCheck)
                    astrStub(1) = Memo
                    '********************************************     Create Stub Column 2     ********************************************
                    SumDetailDataview.RowFilter = SU.Fields.CheckNumber.ToString & "=" & drRowView(SU.Fields.CheckNumber.ToString).ToString & " And " & SU.Fields.DetailSummaryCode.ToString & "='Summary'"
                    sLine = New System.Text.StringBuilder
                    For Each drRowView2 In SumDetailDataview
                        sLine.Append(drRowView2(SU.Fields.DetailDescription.ToString).ToString & " " & drRowView2(SU.Fields.Comments.ToString).ToString & "   ")
                    Next drRowView2
                    astrStub(2) = sLine.ToString
                    '********************************************     Create Stub Column 3     ********************************************
                    astrStub(3) = " Included   Units   Current       Y-T-D  Deductions   Current      Y-T-D   Employer      Y-T-D    Taxable      Y-T-D"
                    ' The column header sits at index 3, so pay-code lines start at index 4. The
                    ' cap at 25 allows at most 22 of them.
                    iLineCountMax = 3
                    GrossTotalDataview.RowFilter = SU.Fields.CheckNumber.ToString & "=" & drRowView(SU.Fields.CheckNumber.ToString).ToString
                    For Each drRowView2 In GrossTotalDataview
                        sLine = New System.Text.StringBuilder
                        ' Each pay-code line is 39 characters wide (10 + 7 + 10 + 12). The
                        ' deduction pass later pads it to 41 and appends the deduction columns on
                        ' the right.
                        sLine.Append(EVDEREL.EVDERELStrings.PadRight(drRowView2.Row, "PayCodeCheckDescription", 10))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "CurrentUnits").ToString("###0.00"), 7))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "CurrentWages").ToString("#,##0.00"), 10))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "YTDWages").ToString("#,##0.00"), 12))
                        iLineCountMax += 1
                        astrStub(iLineCountMax) = sLine.ToString
                        If iLineCountMax = 25 Then Exit For
                    Next drRowView2
                    ' The pay-code count is saved and the counter is reset to 3. The deductions
                    ' then fill the same indexes 4 to 25 side by side with the pay codes, not
                    ' below them.
                    iLineCountTemp = iLineCountMax
                    iLineCountMax = 3
                    DeductionDataview.RowFilter = SU.Fields.CheckNumber.ToString & "=" & drRowView(SU.Fields.CheckNumber.ToString).ToString
                    For Each drRowView2 In DeductionDataview
                        iLineCountMax += 1
                        ' The text already at this index is the pay-code line. It is padded to 41
                        ' characters so the deduction columns line up whether or not a pay code
                        ' shares the row.
                        sLine = New System.Text.StringBuilder(EVDEREL.EVDERELStrings.PadRight(astrStub(iLineCountMax), 41))
                        sLine.Append(EVDEREL.EVDERELStrings.PadRight(drRowView2.Row, "DeductionCheckDescription", 10))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "CurrentEmployee").ToString("#,##0.00"), 10))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "YTDEmployee").ToString("#,##0.00"), 11))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "CurrentEmployer").ToString("#,##0.00"), 11))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "YTDEmployer").ToString("#,##0.00"), 11))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "CurrentGross").ToString("#,##0.00"), 11))
                        sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "YTDGross").ToString("#,##0.00"), 11) & " ")
                        sLine.Append(EVDEREL.EVDERELStrings.PadRight(drRowView2.Row, "W4RateTableDescription", 10))
                        astrStub(iLineCountMax) = sLine.ToString
                        If iLineCountMax = 25 Then Exit For
                    Next drRowView2
                    ' The deepest of the two columns sets where the totals go. For example, 5 pay
                    ' codes (indexes 4 to 8) and 8 deductions (indexes 4 to 11) give 11, so TOTALS
                    ' lands at index 12.
                    If iLineCountTemp < iLineCountMax Then iLineCountTemp = iLineCountMax
                    '********************************************     Create Stub Column 4     ********************************************
                    GrossDataview.RowFilter = SU.Fields.CheckNumber.ToString & "=" & drRowView(SU.Fields.CheckNumber.ToString).ToString
                    ' Both totals views are filtered to this check before their values are read
                    ' into the single TOTALS line.
                    DeductionTotalDataview.RowFilter = SU.Fields.CheckNumber.ToString & "=" & drRowView(SU.Fields.CheckNumber.ToString).ToString
                    sLine = New System.Text.StringBuilder("TOTALS")
                    sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(GrossDataview, "CurrentUnits").ToString("###0.00"), 11))
                    sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(GrossDataview, "CurrentWages").ToString("#,##0.00"), 10))
                    sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(GrossDataview, "YTDWages").ToString("#,##0.00"), 12))
                    ' The width of 22 skips past the deduction description column so the deduction
                    ' totals line up under the Current and Y-T-D headers.
                    sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(DeductionTotalDataview, "CurrentEmployee").ToString("#,##0.00"), 22))
                    sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(DeductionTotalDataview, "YTDEmployee").ToString("#,##0.00"), 11))
                    sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(DeductionTotalDataview, "CurrentEmployer").ToString("#,##0.00"), 11))
                    sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(DeductionTotalDataview, "YTDEmployer").ToString("#,##0.00"), 11))
                    iLineCountMax = iLineCountTemp + 1
                    astrStub(iLineCountMax) = sLine.ToString
                    ' The same SumDetailDataview is reused, now filtered to 'Detail' rows, which
                    ' print as balance lines under the totals.
                    SumDetailDataview.RowFilter = SU.Fields.CheckNumber.ToString & "=" & drRowView(SU.Fields.CheckNumber.ToString).ToString & " And " & SU.Fields.DetailSummaryCode.ToString & "='Detail'"
                    ' Detail lines are added only while the counter is below 26 and stop at 26.
                    ' This leaves index 27 free for the NET CHECK line, so the stub never needs
                    ' more than 28 slots.
                    If SumDetailDataview.Count > 0 And iLineCountMax < 26 Then
                        For Each drRowView2 In SumDetailDataview
                            sLine = New System.Text.StringBuilder(EVDEREL.EVDERELStrings.PadRight(drRowView2.Row, SU.Fields.DetailDescription.ToString, 12))
                            sLine.Append(" Beg Bal")
                            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "BeginningBalance").ToString("###0.00"), 7))
                            sLine.Append("   Earned")
                            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "Earned").ToString("###0.00"), 6))
                            sLine.Append("     Taken")
                            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "Taken").ToString("###0.00"), 7))
                            sLine.Append("    End Bal")
                            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "EndingBalance").ToString("###0.00"), 7))
                            iLineCountMax += 1
                            astrStub(iLineCountMax) = sLine.ToString
                            If iLineCountMax = 26 Then Exit For
                        Next drRowView2
                    End If
                    ' The NET CHECK line always follows the last line written, 104 spaces in,
                    ' using this check's CheckAmount.
                    iLineCountMax += 1
                    astrStub(iLineCountMax) = "".PadRight(104) & "NET CHECK: $" & EVDEREL.EVDERELNumbers.DecimalValue(drRowView.Row, "CheckAmount").ToString("#,##0.00")
                    '********************************************     Create Stub Column 5     ********************************************
                    If iLineCountMax < 27 AndAlso CheckTypeLkupKey = 782 AndAlso intDirectDeposit <> 15703 Then
                        ' Deposit lines print only when the check type key is 782, the
                        ' direct-deposit setting is not 15703 and a slot below 27 remains. They
                        ' stop once index 27 is filled.
                        DirectDepositDataview.RowFilter = SU.Fields.CheckNumber.ToString & "=" & drRowView(SU.Fields.CheckNumber.ToString).ToString
                        For Each drRowView2 In DirectDepositDataview
                            sLine = New System.Text.StringBuilder("DEPOSIT TO: ")
                            sLine.Append(EVDEREL.EVDERELStrings.PadRight(drRowView2.Row, "BankName", 31))
                            ' The direct-deposit setting picks the middle field. 15704 gives 21
                            ' blanks, 15701 the AccountNumber and 15702 the MaskAccountNumber. Any
                            ' other value appends nothing, so the amount moves 21 columns left.
                            Select Case intDirectDeposit
                                Case 15704
                                    sLine.Append(" "c, 21)
                                Case 15701
                                    sLine.Append(EVDEREL.EVDERELStrings.PadRight(drRowView2.Row, "AccountNumber", 21))
                                Case 15702
                                    sLine.Append(EVDEREL.EVDERELStrings.PadRight(drRowView2.Row, "MaskAccountNumber", 21))
                            End Select
                            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drRowView2.Row, "DepositAmount").ToString("#,##0.00"), 10))
                            iLineCountMax += 1
                            astrStub(iLineCountMax) = sLine.ToString
                            If iLineCountMax = 27 Then Exit For
                        Next drRowView2
                    End If
                    '********************************************     Print Stub Twice     *************************************************
                    For i As Integer = 1 To 2
                        ' All 28 slots are written in both passes. Index 0 and any unfilled slot
                        ' hold Nothing, which WriteLine writes as an empty line, so each stub copy
                        ' is always exactly 28 lines tall.
                        For iLineCountMax = 0 To 27
                            swReport.WriteLine(astrStub(iLineCountMax))
                        Next iLineCountMax
                    Next i
                    '********************************************     Extra Blank Lines     *************************************************
                    For i As Integer = 1 To 3
                        swReport.WriteLine()
                    Next i
                    ' The check date is indented 54 spaces after three blank lines. These fixed
                    ' counts of blank lines set where each field falls on the check form.
                    swReport.WriteLine("".PadRight(54) & EVDEREL.EVDERELDates.Format(drRowView(SU.Fields.CheckDate.ToString), "MM-dd-yyyy"))
                    '********************************************     Extra Blank Lines     *************************************************
                    For i As Integer = 1 To 5
                        swReport.WriteLine()
                    Next i
                    sLine = New System.Text.StringBuilder("".PadRight(6))
                    ' The amount in words is padded to 63 characters after a 6-space indent, so
                    ' the numeric amount always starts in the same column.
                    sLine.Append(drRowView(SU.Fields.AmountInWords.ToString).ToString.PadRight(63))
                    sLine.Append("$" & EVDEREL.EVDERELNumbers.DecimalValue(drRowView.Row, SU.Fields.CheckAmount.ToString).ToString("#,##0.00"))
                    swReport.WriteLine(sLine.ToString)
                    '********************************************     Extra Blank Lines     *************************************************
                    For i As Integer = 1 To 7
                        swReport.WriteLine()
                    Next i
                    ' The memo is split on line feeds. Up to four parts are written, each indented
                    ' 7 spaces, and any part after the fourth is dropped.
                    strField = EVDEREL.EVDERELStrings.StringValue(drRowView.Row, SU.Fields.Memo.ToString).Split(ControlChars.Lf)
                    For i As Integer = 0 To 3
                        ' Missing memo lines are written as blanks, so the memo area is always 4
                        ' lines and the next check starts at the same offset.
                        If i <= strField.GetUpperBound(0) Then
                            swReport.WriteLine("".PadRight(7) & strField(i))
                        Else
                            swReport.WriteLine()
                        End If
                    Next i
                    For i As Integer = 1 To 2
                        swReport.WriteLine()
                    Next i
                Next drRowView
            End If
            ' Closing here flushes the finished file on success. The Finally block also closes the
            ' writer on the error path, so a partly written file is closed either way.
            swReport.Close()
            '*************************************************     Catch     *************************************************************
        Catch ex As Exception
            ' Any failure, including a missing table or column, is turned into the returned result
            ' instead of being thrown to the caller.
            Result = SystemExceptionMessage(ex)
            '*************************************************     Finally     ***********************************************************
        Finally
            ' Runs on both paths. Calling Close on a StreamWriter that is already closed has no
            ' effect, so the success path is not affected.
            If swReport IsNot Nothing Then swReport.Close()
        End Try
        '*************************************************     Return     ************************************************************
        Return Result
    End Function
#End Region

#Region "Methods: Private"

#Region "Report Generation"

    ''' <summary>
    ''' Writes one check with X placeholders for text and zeros for amounts, using the same column
    ''' widths and line spacing as real checks. It writes through the caller's writer, does not
    ''' close it, and rethrows any error to the caller's handler.
    ''' </summary>
    Private Sub CreateDummyCheckFile(ByVal swReport As StreamWriter, ByVal bPrintEmployeeID As Boolean, ByVal iPrintDD As Integer)
        Dim sLine As System.Text.StringBuilder
        Dim Memo As String
        Try
            '*************************************************     Variables     ********************************************************
            Dim iLineCountMax, iLoopCount As Integer
            ' Sized 0 to 27 like the real stub, so the two-pass write below emits the same 56 stub
            ' lines.
            Dim astrStub(27) As String

            '*************************************************     Create Stub Column 1     ********************************************
            Memo = "Sort:".PadRight(124)
            ' The same start positions and widths as real checks are filled with X, so the sample
            ' shows the full extent of each field. Today's date stands in for the check date.
            Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 7, 10, "".PadRight(10, "X"c))
            If bPrintEmployeeID Then
                Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 25, 10, "".PadRight(10, "X"c))
            End If
            Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 34, 70, "".PadRight(70, "X"c))
            Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 107, 10, System.DateTime.Today.ToString("MM-dd-yyyy"))
            Memo = EVDEREL.EVDERELStrings.SubstringInsert(Memo, 118, 7, "".PadRight(7, "0"c))
            astrStub(1) = Memo

            '********************************************     Create Stub Column 2     ********************************************
            sLine = New System.Text.StringBuilder()
            ' Four sample summary entries, each 10 X's and seven zeros, mimic the joined 'Summary'
            ' line.
            For iLoopCount = 1 To 4
                sLine.Append("".PadRight(10, "X"c) & " " & "".PadRight(7, "0"c) & "   ")
            Next iLoopCount
            astrStub(2) = sLine.ToString

            '********************************************     Create Stub Column 3     ********************************************
            astrStub(3) = " Included   Units   Current       Y-T-D  Deductions   Current      Y-T-D   Employer      Y-T-D    Taxable      Y-T-D"
            ' One combined line holds a pay code and a deduction side by side. The two spaces
            ' after the Y-T-D wages take the place of the pad to 41 used for real checks.
            iLineCountMax = 3
            sLine = New System.Text.StringBuilder()
            sLine.Append("".PadRight(10, "X"c))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("###0.00"), 7))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 10))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 12) & "  ")
            sLine.Append("".PadRight(10, "X"c))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 10))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 11))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 11))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 11))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 11))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 11) & " ")
            sLine.Append("".PadRight(10, "X"c))
            ' The same sample line fills indexes 4, 5 and 6, so the column area shows three rows.
            astrStub(iLineCountMax + 1) = sLine.ToString
            astrStub(iLineCountMax + 2) = sLine.ToString
            astrStub(iLineCountMax + 3) = sLine.ToString

            '********************************************     Create Stub Column 4     ********************************************
            sLine = New System.Text.StringBuilder("TOTALS")
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("###0.00"), 11))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 10))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 12))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 22))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 11))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 11))
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 11))
            ' Three sample rows plus one puts TOTALS at index 7, the detail line at 8 and NET
            ' CHECK at 9.
            iLineCountMax += 4
            astrStub(iLineCountMax) = sLine.ToString

            sLine = New System.Text.StringBuilder("".PadRight(12, "X"c))
            sLine.Append(" Beg Bal")
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("###0.00"), 7))
            sLine.Append("   Earned")
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("###0.00"), 6))
            sLine.Append("     Taken")
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("###0.00"), 7))
            sLine.Append("    End Bal")
            sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("###0.00"), 7))
            iLineCountMax += 1
            astrStub(iLineCountMax) = sLine.ToString

            iLineCountMax += 1
            astrStub(iLineCountMax) = "".PadRight(104) & "NET CHECK: $" & 0.ToString("#,##0.00")

            '********************************************     Create Stub Column 5     ********************************************
            If iPrintDD <> 15703 Then
                ' Unlike real checks, the check type key is not tested, so the sample deposit line
                ' at index 10 depends only on the direct-deposit setting not being 15703.
                sLine = New System.Text.StringBuilder("DEPOSIT TO: ")
                sLine.Append(EVDEREL.EVDERELStrings.PadRight("".PadRight(30, "X"c), 31))
                ' Mirrors the real field choice. 15701 and 15702 both print 17 X's here, and any
                ' unlisted value appends nothing.
                Select Case iPrintDD
                    Case 15704
                        sLine.Append(" "c, 21)
                    Case 15701
                        sLine.Append(EVDEREL.EVDERELStrings.PadRight("".PadRight(17, "X"c), 21))
                    Case 15702
                        sLine.Append(EVDEREL.EVDERELStrings.PadRight("".PadRight(17, "X"c), 21))
                End Select
                sLine.Append(EVDEREL.EVDERELStrings.PadLeft(0.ToString("#,##0.00"), 10))
                iLineCountMax += 1
                astrStub(iLineCountMax) = sLine.ToString
            End If
            '********************************************     Print Stub Twice     *************************************************
            For i As Integer = 1 To 2
                ' Index 0 and indexes after the last filled slot are Nothing and write as blank
                ' lines, keeping the stub 28 lines tall.
                For iLineCountMax = 0 To 27
                    swReport.WriteLine(astrStub(iLineCountMax))
                Next iLineCountMax
            Next i
            '********************************************     Extra Blank Lines     *************************************************
            For i As Integer = 1 To 3
                swReport.WriteLine()
            Next i
            swReport.WriteLine("".PadRight(54) & System.DateTime.Today.ToString("MM-dd-yyyy"))
            '********************************************     Extra Blank Lines     *************************************************
            For i As Integer = 1 To 5
                swReport.WriteLine()
            Next i
            sLine = New System.Text.StringBuilder("".PadRight(6))
            ' The wording and $0.00 amount are fixed sample text, padded to the same 63 characters
            ' used for the real amount in words.
            sLine.Append("* Zero And 00/100 Dollars *".PadRight(63))
            sLine.Append("$0.00")
            swReport.WriteLine(sLine.ToString)
            '********************************************     Extra Blank Lines     *************************************************
            For i As Integer = 1 To 7
                swReport.WriteLine()
            Next i
            For i As Integer = 1 To 4
                ' Four full memo-width sample lines: 7 spaces and then X up to a total length of
                ' 62.
                swReport.WriteLine("".PadRight(7).PadRight(62, "X"c))
            Next i
            For i As Integer = 1 To 2
                swReport.WriteLine()
            Next i
            '*************************************************     Catch     *************************************************************
        Catch ex As Exception
            ' Rethrowing hands the error to CreateEmployeeCheckFile, whose handler turns it into
            ' the returned result.
            Throw
        End Try
    End Sub
#End Region

#End Region

#Region "Postings"
    ''' <summary>
    ''' Applies the "New"-prefixed values of every row in the view through the
    ''' PayrollContractPayments update procedure. Either all rows are saved or none are. Returns (0,
    ''' "") on success or the exception message on failure.
    ''' </summary>
    Public Function UpdateContractPayments(ContractPaymentsDataview As DataView) As NortaNix.UpdateResults
        ' *************************************** Variables ************************************************
        Dim cnUpdate As New SqlConnection(ConnectionString)
        Dim trUpdate As SqlTransaction = Nothing
        Dim Result As New NortaNix.UpdateResults(0, "")
        ' *************************************** Code *****************************************************
        Try
            Dim drDataRowView As DataRowView
            Dim adParams() As SqlParameter
            ' *************************************** Process ************************************************** 

            cnUpdate.Open()
            ' A single Serializable transaction covers every row. An empty view commits a
            ' transaction that changed nothing.
            trUpdate = cnUpdate.BeginTransaction(IsolationLevel.Serializable)
            For Each drDataRowView In ContractPaymentsDataview
                ' CheckKey identifies the row. The pay date, pay period key, pay class key and
                ' check date are read from the view's "New" columns, so the view must include
                ' those columns.
                adParams = New SqlParameter() {New SqlParameter("@" + SU.Fields.CheckKey.ToString, drDataRowView(SU.Fields.CheckKey.ToString)),
                                               New SqlParameter("@" + SU.Fields.CurrentPayDate.ToString, drDataRowView("New" + SU.Fields.CurrentPayDate.ToString)),
                                               New SqlParameter("@" + SU.Fields.PayPeriodLkupKey.ToString, drDataRowView("New" + SU.Fields.PayPeriodLkupKey.ToString)),
                                               New SqlParameter("@" + SU.Fields.PayClassLkupKey.ToString, drDataRowView("New" + SU.Fields.PayClassLkupKey.ToString)),
                                               New SqlParameter("@" + SU.Fields.CurrentCheckDate.ToString, drDataRowView("New" + SU.Fields.CurrentCheckDate.ToString)),
                                               New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                ' Each row runs on the same transaction. The first row that fails jumps to the
                ' Catch before the commit, so no earlier row is committed.
                SqlHelper.ExecuteNonQuery(trUpdate, CommandType.StoredProcedure, SU.Procedures.Update.PayrollContractPayments.ToString, adParams)

            Next
            ' The commit is reached only after every row has been processed without an exception.
            If trUpdate IsNot Nothing Then trUpdate.Commit()
        Catch ex As Exception
            Result = SystemExceptionMessage(ex)
            ' The rollback undoes every row processed so far. The error is returned in the result
            ' rather than thrown.
            If trUpdate IsNot Nothing Then trUpdate.Rollback()
        Finally
            ' The Finally block closes and disposes the connection on both success and failure, so
            ' the connection opened at the start is always released.
            If cnUpdate IsNot Nothing AndAlso cnUpdate.State <> ConnectionState.Closed Then cnUpdate.Close()
            cnUpdate.Dispose()
        End Try
        '*************************************************     Return     ************************************************************
        Return Result
    End Function
#End Region

End Class
