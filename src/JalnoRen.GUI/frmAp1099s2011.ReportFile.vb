' Writes a fixed-width 1099 information-return file for the chosen vendors, and keeps the form's
' state-filing controls in step with the user's choices. CreateReportFile queries one data set by
' the given vendor keys and writes one transmitter line, one payer line, one payee line per row, a
' totals line, an extra state totals line when combined filing is checked, and an end line. Every
' line carries a running sequence number at position 500. DiskNameControl supplies each payee's
' four-character name control. Option Compare Text makes the "=" and Select Case string tests here
' case-insensitive, so "ne" matches "NE".
Option Compare Text
Option Strict On

Imports System.IO
Imports System.Reflection
Imports System.Text
Imports JalnoRen.GUI.frmAPBase
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix
Imports System.Text.RegularExpressions

Partial Public Class frmAp1099s2011
    Inherits frmApMaint

    Private Sub CreateReportFile(ByVal SelectedVendorKeys As String, ByVal FileName As String)
        Dim FileWrite As StreamWriter = Nothing
        Dim FileData As DataSet
        Dim ReportView As DataView
        Dim FileStream As IO.FileStream
        Try
            FormBusy(True, "Creating report file...")
            Dim Parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@Form1099Keys", SelectedVendorKeys)}
            Dim RecordNumber As Integer
            Dim RecordA, SendA, RecordC, RecordF, RecordT As StringBuilder
            Dim BoxFlags As String = ""
            Dim PayerRow As DataRow
            Dim Cell As DataRowView
            Dim RecordB As StringBuilder
            If chkFileCombined.Checked Then
                ' BoxFlags holds the state code looked up from the chosen state's province key. It
                ' stays empty when combined filing is off, and is only written in the combined
                ' branches below.
                PayerRow = BusLayer.GetDataRow(SU.Procedures.Select.ApStates.ToString, "@Key", txtFileStateProvinceCode.SearchDataRow.Item(SU.Fields.ProvinceKey.ToString))
                BoxFlags = EVDERELStrings.StringValue(PayerRow, SU.Fields.ProvinceCodeState.ToString)
            End If
            FileData = BusLayer.GetDataSet(SU.Procedures.Select.Ap1099sFileRecordFUsps2011.ToString, Parameters)
            ReportView = New DataView(FileData.Tables(0))
            SendA = New StringBuilder
            ' SendA collects a code for each amount column with a nonzero value in any row. Boxes
            ' 1 to 8 give their digit, then boxes 10, 13, 14, 15a and 15b give A to E. Example:
            ' rows with nonzero Box1, Box7 and Box14 give "17C".
            For TableRow As Integer = 1 To 8
                ReportView.RowFilter = "Box" & TableRow.ToString & "Amount <>0"
                If ReportView.Count > 0 Then
                    SendA.Append(TableRow.ToString)
                End If
            Next
            ReportView.RowFilter = "Box10Amount <>0"
            If ReportView.Count > 0 Then
                SendA.Append("A")
            End If
            ReportView.RowFilter = "Box13Amount <>0"
            If ReportView.Count > 0 Then
                SendA.Append("B")
            End If
            ReportView.RowFilter = "Box14Amount <>0"
            If ReportView.Count > 0 Then
                SendA.Append("C")
            End If
            ReportView.RowFilter = "Box15aAmount <>0"
            If ReportView.Count > 0 Then
                SendA.Append("D")
            End If
            ReportView.RowFilter = "Box15bAmount <>0"
            If ReportView.Count > 0 Then
                SendA.Append("E")
            End If
            ' The filter must be cleared here, because ReportView.Count below is read as the
            ' number of payees in the file.
            ReportView.RowFilter = ""
            ' File.Create makes or truncates the file, and closing it at once releases the handle
            ' before the StreamWriter opens the same path.
            FileStream = File.Create(FileName)
            FileStream.Close()
            FileWrite = New StreamWriter(FileName)
            ' The sequence runs T = 1, A = 2, then one per payee, then C, K when combined, and F.
            ' With five payees and no combined filing it runs T1, A2, B3 to B7, C8, F9.
            RecordNumber = 0
            ' BOF
            RecordT = New StringBuilder("T")
            ' Each call passes a start position and a field width. The year goes at position 2
            ' with width 4, right after the one-letter record type.
            StringBuilderAppend(RecordT, _ReportDate.Year.ToString, 2, 4)
            If chkFilePriorYear.Checked Then
                StringBuilderAppend(RecordT, "P", 6, 1)
            End If
            ' The EIN is written with its hyphens removed, so "12-3456789" fills the
            ' nine-character field as "123456789".
            StringBuilderAppend(RecordT, txtFileEIN.TextBoxText.Replace("-", ""), 7, 9)
            StringBuilderAppend(RecordT, txtFileControlCode.TextBoxText, 16, 5)
            If chkFilePriorYear.Checked Then
                StringBuilderAppend(RecordT, "T", 28, 1)
            End If
            StringBuilderAppend(RecordT, txtFileCompanyName.TextBoxText, 30, 40)
            StringBuilderAppend(RecordT, txtFileCompanyNameContinuation.TextBoxText, 70, 40)
            StringBuilderAppend(RecordT, txtFileCompanyName.TextBoxText, 110, 40)
            StringBuilderAppend(RecordT, txtFileCompanyNameContinuation.TextBoxText, 150, 40)
            StringBuilderAppend(RecordT, txtFileMailingAddress.TextBoxText, 190, 40)
            StringBuilderAppend(RecordT, txtFileCity.TextBoxText, 230, 40)
            StringBuilderAppend(RecordT, txtFileState.TextBoxText, 270, 2)
            StringBuilderAppend(RecordT, txtFileZipCode.TextBoxText.Replace("-", ""), 272, 9)
            ' This is the payee count over the unfiltered view, which is also the number of B
            ' lines written below.
            StringBuilderAppend(RecordT, ZeroFill(ReportView.Count, 8), 296, 8)
            StringBuilderAppend(RecordT, txtFileContactName.TextBoxText, 304, 40)
            StringBuilderAppend(RecordT, StringNumeric(txtFileContactPhone.TextBoxText), 344, 15)
            StringBuilderAppend(RecordT, txtFileEmailAddress.TextBoxText, 359, 50)
            RecordNumber += 1
            StringBuilderAppend(RecordT, ZeroFill(RecordNumber, 8), 500, 8)
            StringBuilderAppend(RecordT, "V", 518, 1)
            ' The transmitter's vendor name, address, contact and phone from here to the next
            ' write are fixed literals, not form values, so they are the same in every file.
            StringBuilderAppend(RecordT, "EXAMPLE DATA SERVICES INC.", 519, 40)
            StringBuilderAppend(RecordT, "100 MAIN STREET", 559, 40)
            StringBuilderAppend(RecordT, "ANYTOWN", 599, 40)
            StringBuilderAppend(RecordT, "ZZ", 639, 2)
            StringBuilderAppend(RecordT, "12345", 641, 9)
            StringBuilderAppend(RecordT, "JOHN SAMPLE", 650, 40)
            StringBuilderAppend(RecordT, "5555550100", 690, 15)
            ' PadRight(748) pads each line to at least 748 characters so every record has the same
            ' length. It does not shorten a longer line.
            FileWrite.WriteLine(RecordT.ToString.PadRight(748))
            'RecordA
            RecordA = New StringBuilder("A")
            StringBuilderAppend(RecordA, _ReportDate.Year.ToString, 2, 4)
            ' When combined filing is checked, a "1" goes at position 6 of the payer line. The B,
            ' C and K lines then also carry state amounts and BoxFlags.
            If chkFileCombined.Checked Then
                StringBuilderAppend(RecordA, "1", 6, 1)
            End If
            StringBuilderAppend(RecordA, txtFileEIN.TextBoxText.Replace("-", ""), 12, 9)
            StringBuilderAppend(RecordA, txtFileNameControl.TextBoxText, 21, 4)
            If chkFileLastFiling.Checked Then
                StringBuilderAppend(RecordA, "1", 25, 1)
            End If
            StringBuilderAppend(RecordA, "A", 26, 2)
            ' The amount codes found above go at position 28, in a field 16 wide.
            StringBuilderAppend(RecordA, SendA.ToString, 28, 16)
            StringBuilderAppend(RecordA, txtFileCompanyName.TextBoxText, 53, 40)
            StringBuilderAppend(RecordA, txtFileCompanyNameContinuation.TextBoxText, 93, 40)
            StringBuilderAppend(RecordA, "0", 133, 1)
            StringBuilderAppend(RecordA, txtFileMailingAddress.TextBoxText, 134, 40)
            StringBuilderAppend(RecordA, txtFileCity.TextBoxText, 174, 40)
            StringBuilderAppend(RecordA, txtFileState.TextBoxText, 214, 2)
            StringBuilderAppend(RecordA, txtFileZipCode.TextBoxText.Replace("-", ""), 216, 9)
            StringBuilderAppend(RecordA, StringNumeric(txtFileContactPhone.TextBoxText), 225, 15)
            ' The state employer ID is only written for combined filing to "NE". Trim and
            ' left-padding with zeros make "12345" become "000012345".
            If chkFileCombined.Checked AndAlso txtFileStateProvinceCode.TextBoxText = "NE" Then
                StringBuilderAppend(RecordA, txtFileStateEmployerID.TextBoxText.Trim.PadLeft(9, "0"c), 371, 9)
            End If
            RecordNumber += 1
            StringBuilderAppend(RecordA, ZeroFill(RecordNumber, 8), 500, 8)
            FileWrite.WriteLine(RecordA.ToString.PadRight(748))
            ReportView.RowFilter = ""
            ReportView.Sort = "VendorName"
            For Each Cell In ReportView
                Dim VendorName, PayeeAddress As String
                ' The regex drops every character except word characters, "&", space and hyphen,
                ' so "O'Brien, Inc." becomes "OBrien Inc". The DBA name is cleaned the same way
                ' and held in PayeeAddress.
                VendorName = Regex.Replace(StringValue(Cell.Row, "FilePayeeName"), "[^\w\&\ -]", "")
                PayeeAddress = Regex.Replace(StringValue(Cell.Row, "FileDBAName"), "[^\w\&\ -]", "")
                RecordB = New StringBuilder("B")
                StringBuilderAppend(RecordB, _ReportDate.Year.ToString, 2, 4)
                ' The name control is built from the cleaned payee and DBA names plus the row's
                ' last name.
                StringBuilderAppend(RecordB, DiskNameControl(VendorName, PayeeAddress, StringValue(Cell.Row, SU.Fields.LastName.ToString)), 7, 4)
                ' A blank TIN type leaves position 11 untouched. The exact text "Employer
                ' Identification Number" gives "1", and any other value gives "2".
                Select Case StringValue(Cell.Row, SU.Fields.FileTinType1099.ToString)
                    Case ""
                    Case "Employer Identification Number"
                        StringBuilderAppend(RecordB, "1", 11, 1)
                    Case Else
                        StringBuilderAppend(RecordB, "2", 11, 1)
                End Select
                StringBuilderAppend(RecordB, StringNumeric(Cell(SU.Fields.TaxpayerIdNo1099.ToString)), 12, 9)
                StringBuilderAppend(RecordB, StringValue(Cell.Row, SU.Fields.ContactName.ToString), 21, 20)
                ' The amount fields are each 12 wide and lie end to end from position 55.
                ' Positions 151 and 223 get zero-filled spacer fields instead of amounts.
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box1Amount1099.ToString, 12), 55, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box3Amount1099.ToString, 12), 67, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box4Amount1099.ToString, 12), 79, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box5Amount1099.ToString, 12), 91, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box9Amount1099.ToString, 12), 103, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box13Amount1099.ToString, 12), 115, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box14Amount1099.ToString, 12), 127, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box15AmountA1099.ToString, 12), 139, 12)
                StringBuilderAppend(RecordB, "".PadRight(12, "0"c), 151, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box6Amount1099.ToString, 12), 163, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box10Amount1099.ToString, 12), 175, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box11Amount1099.ToString, 12), 187, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box12Amount1099.ToString, 12), 199, 12)
                StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box16Amount1099.ToString, 12), 211, 12)
                StringBuilderAppend(RecordB, "".PadRight(24, "0"c), 223, 24)
                ' With a DBA name, the DBA name takes the first name field at 248 and the payee
                ' name moves to the second one at 288. Without it, the payee name alone fills the
                ' first.
                If PayeeAddress.Length > 0 Then
                    StringBuilderAppend(RecordB, PayeeAddress, 248, 40)
                    StringBuilderAppend(RecordB, VendorName, 288, 40)
                Else
                    StringBuilderAppend(RecordB, VendorName, 248, 40)
                End If
                StringBuilderAppend(RecordB, StringValue(Cell.Row, SU.Fields.Address.ToString), 368, 40)
                ' A blank or "US" country code writes the city, the two-letter state and a
                ' nine-digit postal code in separate fields. Any other code sets the "1" flag at
                ' 247 and joins city, province, postal code and country into one 51-wide field,
                ' for example "Toronto Ontario M5V2T6 CA".
                Select Case StringValue(Cell.Row, SU.Fields.CountryCode.ToString)
                    Case "US", ""
                        StringBuilderAppend(RecordB, StringValue(Cell.Row, SU.Fields.City.ToString), 448, 40)
                        StringBuilderAppend(RecordB, StringValue(Cell.Row, SU.Fields.StateProvinceCode.ToString), 488, 2)
                        StringBuilderAppend(RecordB, StringValue(Cell.Row, SU.Fields.PostalCode.ToString).Replace("-", ""), 490, 9)
                    Case Else
                        StringBuilderAppend(RecordB, "1", 247, 1)
                        StringBuilderAppend(RecordB, StringValue(Cell.Row, SU.Fields.City.ToString) & " " & _
                                                     StringValue(Cell.Row, SU.Fields.ProvinceName.ToString) & " " & _
                                                     StringValue(Cell.Row, SU.Fields.PostalCode.ToString).Replace("-", "") & " " & _
                                                     StringValue(Cell.Row, SU.Fields.CountryCode.ToString), 448, 51)
                End Select
                RecordNumber += 1
                StringBuilderAppend(RecordB, ZeroFill(RecordNumber, 8), 500, 8)
                ' A true OneFiledBy1099 flag puts "2" at 544, and a true CashPayment1099 flag puts
                ' "1" at 547. A false flag leaves its position blank.
                If BooleanValue(Cell.Row, SU.Fields.OneFiledBy1099.ToString) Then
                    StringBuilderAppend(RecordB, "2", 544, 1)
                End If
                If BooleanValue(Cell.Row, SU.Fields.CashPayment1099.ToString) Then
                    StringBuilderAppend(RecordB, "1", 547, 1)
                End If
                'if this vendor is being seperated into another company for state purposes
                'the total all the amounts must be entered and the amount to be reported to the state
                If (chkFileCombined.Checked And txtFileStateProvinceCode.TextBoxText = "NE") Then
                    ' For combined "NE" filing, the 13 box amounts are summed per payee. Example:
                    ' Box1 100.00 plus Box7-free Box3 50.00, all others zero, gives 150.00,
                    ' written 10 wide at 663, followed by the locality number and the state tax
                    ' withheld.
                    Dim Box2Amount As Decimal
                    Box2Amount = DecimalValue(Cell.Row, SU.Fields.Box1Amount1099.ToString) + DecimalValue(Cell.Row, SU.Fields.Box3Amount1099.ToString) + _
                                 DecimalValue(Cell.Row, SU.Fields.Box4Amount1099.ToString) + DecimalValue(Cell.Row, SU.Fields.Box5Amount1099.ToString) + _
                                 DecimalValue(Cell.Row, SU.Fields.Box9Amount1099.ToString) + DecimalValue(Cell.Row, SU.Fields.Box13Amount1099.ToString) + _
                                 DecimalValue(Cell.Row, SU.Fields.Box14Amount1099.ToString) + DecimalValue(Cell.Row, SU.Fields.Box15AmountA1099.ToString) + _
                                 DecimalValue(Cell.Row, SU.Fields.Box6Amount1099.ToString) + DecimalValue(Cell.Row, SU.Fields.Box10Amount1099.ToString) + _
                                 DecimalValue(Cell.Row, SU.Fields.Box11Amount1099.ToString) + DecimalValue(Cell.Row, SU.Fields.Box12Amount1099.ToString) + _
                                 DecimalValue(Cell.Row, SU.Fields.Box16Amount1099.ToString)
                    StringBuilderAppend(RecordB, ZeroFill(Box2Amount, 10), 663, 10)
                    StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box15LocalityNumber1099.ToString, 10), 673, 10)
                    StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box17StateTaxWithheld1099.ToString, 10), 683, 10)
                End If
                ' Combined filing writes the state tax withheld at 723, 12 zeros at 735 and the
                ' state code at 747, which ends exactly at column 748. Otherwise 24 zeros fill 723
                ' to 746.
                If chkFileCombined.Checked Then
                    StringBuilderAppend(RecordB, ZeroFill(Cell.Row, SU.Fields.Box17StateTaxWithheld1099.ToString, 12), 723, 12)
                    StringBuilderAppend(RecordB, "".PadRight(12, "0"c), 735, 12)
                    StringBuilderAppend(RecordB, BoxFlags, 747, 2)
                Else
                    StringBuilderAppend(RecordB, "".PadRight(24, "0"c), 723, 24)
                End If
                FileWrite.WriteLine(RecordB.ToString.PadRight(748))
            Next
            'RecordC
            RecordC = New StringBuilder("C")
            ' Totals are taken over ReportView.Table with an empty filter argument, so they cover
            ' the same rows written as B lines, since the view's filter was cleared.
            StringBuilderAppend(RecordC, ZeroFill(ReportView.Count, 8), 2, 8)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box1Amount1099.ToString), 18), 16, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box3Amount1099.ToString), 18), 34, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box4Amount1099.ToString), 18), 52, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box5Amount1099.ToString), 18), 70, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box9Amount1099.ToString), 18), 88, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box13Amount1099.ToString), 18), 106, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box14Amount1099.ToString), 18), 124, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box15AmountA1099.ToString), 18), 142, 18)
            StringBuilderAppend(RecordC, "".PadRight(18, "0"c), 160, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box6Amount1099.ToString), 18), 178, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box10Amount1099.ToString), 18), 196, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box11Amount1099.ToString), 18), 214, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box12Amount1099.ToString), 18), 232, 18)
            StringBuilderAppend(RecordC, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box16Amount1099.ToString), 18), 250, 18)
            StringBuilderAppend(RecordC, "".PadRight(36, "0"c), 268, 36)
            RecordNumber += 1
            StringBuilderAppend(RecordC, ZeroFill(RecordNumber, 8), 500, 8)
            FileWrite.WriteLine(RecordC.ToString.PadRight(748))
            If chkFileCombined.Checked Then
                Dim RecordK As StringBuilder
                ' RecordK refers to the same StringBuilder as RecordC, not a copy. It starts from
                ' the C line's content, and the C line was already written, so overwriting the
                ' type letter and sequence number is harmless.
                RecordK = RecordC
                StringBuilderAppend(RecordK, "K", 1, 1)
                RecordNumber += 1
                StringBuilderAppend(RecordK, ZeroFill(RecordNumber, 8), 500, 8)
                ' The K line adds the state tax withheld total at 707 and the same state code at
                ' 747 that each payee line received.
                StringBuilderAppend(RecordK, ZeroFill(EVDERELData.DataTableTotal(ReportView.Table, "", SU.Fields.Box17StateTaxWithheld1099.ToString), 18), 707, 18)
                StringBuilderAppend(RecordK, "".PadRight(18, "0"c), 725, 18)
                StringBuilderAppend(RecordK, BoxFlags, 747, 2)
                FileWrite.WriteLine(RecordK.ToString.PadRight(748))

            End If
            'RecordF (end of file)
            RecordF = New StringBuilder("F")
            ' The payer-line count is always 1, because exactly one A line is written. The payee
            ' count repeats at position 50.
            StringBuilderAppend(RecordF, ZeroFill(1, 8), 2, 8)
            StringBuilderAppend(RecordF, "".PadRight(21, "0"c), 10, 21)
            StringBuilderAppend(RecordF, ZeroFill(ReportView.Count, 8), 50, 8)
            RecordNumber += 1
            StringBuilderAppend(RecordF, ZeroFill(RecordNumber, 8), 500, 8)
            FileWrite.WriteLine(RecordF.ToString.PadRight(748))
            FormBusy(False, """" & FileName & """ file has been created.")
        Catch Ex As Exception
            LogError(Ex, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' FormIsBusy is still true here only when an exception skipped the success message, so
            ' the busy state is cleared on both paths. The writer is then closed whether or not
            ' writing finished.
            If FormIsBusy() Then
                FormBusy(False)
            End If
            If Not FileWrite Is Nothing Then
                FileWrite.Close()
                FileWrite.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Picks the DBA name if present. Otherwise it uses the last name when the payee name contains
    ''' it, and otherwise the payee name. The result is capped at four characters.
    ''' </summary>
    Private Function DiskNameControl(ByVal FilePayeeName As String, ByVal FileDBAName As String, ByVal LastName As String) As String
        Dim SuggestedDiskNameControl As String = FilePayeeName
        Try
            If FileDBAName.Length > 0 Then
                SuggestedDiskNameControl = FileDBAName
            ElseIf LastName.Length > 0 AndAlso FilePayeeName.Contains(LastName) Then
                SuggestedDiskNameControl = LastName
            End If
            ' String.StartsWith is case-sensitive and not governed by Option Compare Text, so only
            ' an uppercase "THE " prefix matches. It is removed only when another space follows
            ' later. "THE ACME CO" becomes "ACME CO", and so "ACME", while "THE ACME" has no later
            ' space, stays whole and ends as "THEA".
            If SuggestedDiskNameControl.StartsWith("THE ") AndAlso SuggestedDiskNameControl.Length > 4 AndAlso SuggestedDiskNameControl.IndexOf(" ", 4) > 4 Then
                SuggestedDiskNameControl = SuggestedDiskNameControl.Substring(4)
            End If
            ' Spaces and punctuation are removed before truncation, so the four characters come
            ' from letters, digits, underscores and hyphens only.
            SuggestedDiskNameControl = Regex.Replace(SuggestedDiskNameControl, "[^\w-]", "")
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        ' Truncation sits outside the Try, so whatever value was reached before a logged exception
        ' is still cut to four characters.
        If SuggestedDiskNameControl.Length > 4 Then
            SuggestedDiskNameControl = SuggestedDiskNameControl.Substring(0, 4)
        End If
        Return SuggestedDiskNameControl
    End Function

    ''' <summary>
    ''' Both this handler and the state-code handler call FileStateEnabled, so the two dependent
    ''' fields update whichever control changes.
    ''' </summary>
    Private Sub chkFileCombined_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkFileCombined.CheckStateChangedByUser
        FileStateEnabled()
    End Sub

    Private Sub txtFileStateProvinceCode_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtFileStateProvinceCode.TextBoxValidated
        FileStateEnabled()
    End Sub

    Private Sub FileStateEnabled()
        Try
            ' The state code field's edit state follows the combined-filing checkbox, with the
            ' third argument the inverse of the first two.
            ControlEditable(Me.txtFileStateProvinceCode, chkFileCombined.Checked, chkFileCombined.Checked, Not chkFileCombined.Checked)
            ' Under Option Compare Text this test is case-insensitive, matching the "NE" checks in
            ' CreateReportFile. That means the state employer ID is editable exactly when it would
            ' be written.
            Dim NebraskaEmployerID As Boolean = txtFileStateProvinceCode.TextBoxText = "NE"
            ControlEditable(Me.txtFileStateEmployerID, NebraskaEmployerID, NebraskaEmployerID, Not NebraskaEmployerID)
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtFileMinimum_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtFileMinimum.TextBoxValidated
        ' Only the vendor grid's view is filtered by the minimum amount. CreateReportFile runs its
        ' own query from the keys passed to it.
        grdFileVendors.DataView.RowFilter = MinimumAmountFilter(txtFileMinimum)
    End Sub

End Class
