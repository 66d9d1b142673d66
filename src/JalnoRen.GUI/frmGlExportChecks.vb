' Builds a preview of disbursement checks and writes it to a file in one of several layouts. The
' layout is driven by an export specification held in grdFields. Display saves the specification,
' fetches checks in a check-number range and fills grdDisplay from it. For Flat and Positional
' types it builds one padded text line per check. For the other types it builds one typed column
' per field position. Execute then writes what grdDisplay shows to the chosen file, so Display
' must run first. Option Compare Text makes every string comparison here case-insensitive,
' including the file-type checks and the Select Case tests on field names.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports JalnoRen.SasBase
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win
Imports EVDEREL

''' -----------------------------------------------------------------------------
Partial Public Class frmGlExportChecks
    Inherits frmSuFileImport

#Region " Private Declarations "
    ''' <summary>
    ''' Grid font captured at load, before Display can switch grdDisplay to Courier New; Display
    ''' restores it for the column-based file types.
    ''' </summary>
    Private fonDefault As Font
#End Region

#Region " Private Enums"
    ''' <summary>
    ''' Member names are used as strings. They serve as result column names and as marker values in
    ''' a spec row's DoNotImportTextValue, which the export code compares against.
    ''' </summary>
    Private Enum XtraFields
        ''' <summary>
        ''' Marks a constant field whose VerifyValue is written only for checks flagged IsVoid.
        ''' </summary>
        VoidIndicator
        ''' <summary>
        ''' Marks a constant field whose VerifyValue is written only for checks not flagged IsVoid.
        ''' </summary>
        NotVoidIndicator
        BankNumber
        ''' <summary>
        ''' Name of the single string column holding a whole fixed-width line in the Flat and
        ''' Positional layouts.
        ''' </summary>
        LineToExport
        ''' <summary>
        ''' Compared against column captions with spaces removed, so Execute leaves the LineNumber
        ''' column out of delimited output.
        ''' </summary>
        LineNumber
    End Enum

#End Region

#Region " Control Events "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the form load event
    ''' </summary>
    ''' <param name="sender">The event sender</param>
    ''' <param name="e">The event arguments</param>
    ''' -----------------------------------------------------------------------------
    Private Sub frmGlExportChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'Set the panel size
            splImport.SetHeightToControls((panInner))

            'Set the group displayed text
            grdFields.Text = "Export Fields"

            'Now fix the position of the occurance added rows before synchronizing the horizontal scroll bars.
            grdFields.FixPosition()

            grdDisplay.DoValidate = False

            'Hide the header lines text box
            txtHeaderLines.Visible = False

            'Get the Default Font
            fonDefault = grdDisplay.Font

            'From the Master or Detail ImportSpec row, setup Dataview for the 2nd New datarow for field mapping
            Dim linRow As dsImport.ImportSpecificationsRow = CType(mdsImportSpecs.ImportSpecifications.Rows(0), dsImport.ImportSpecificationsRow)
            ' These parameters carry the same FormKey, Import = False and TableName that
            ' SaveAdditional stamps on saved rows, so the specification saved for exports is the
            ' one selected again. Rows(0) needs at least one import specification row; if there is
            ' none, the exception is logged by the Catch.
            SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@FormKey", linRow.FormKey), _
                                                             New SqlClient.SqlParameter("@Import", False), _
                                                             New SqlClient.SqlParameter("@TableName", linRow.TableName)}
            linRow = Nothing
        Catch linException As Exception
            LogError(linException, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Protected Methods "
    ''' <summary>
    '''	Show/Hide text fields depending on the file type.
    ''' </summary>
    ''' <param name="strFileType">	Name of the selected file type.
    ''' </param>
    Protected Overrides Sub ShowTextFields(ByVal strFileType As String)

        'First call the base form..
        MyBase.ShowTextFields(strFileType)

        ' Runs after the base call so that the base settings for the worksheet-number box are
        ' overridden for every file type.
        ControlEditable(txtWorksheetNumber, False, False, True)

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Calls the Save FileName dialog
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub FileNameSearchClick()
        ' Pre-fills the save dialog with the current file name, accepts any file and adds no
        ' default extension.
        Try
            Me.dlgSave.FileName = txtFileName.TextBoxText
            Me.dlgSave.Filter = "all files|*.*"
            Me.dlgSave.DefaultExt = ""
            Me.dlgSave.ShowDialog()
        Catch linException As Exception
            LogError(linException, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Only records the file name in the text box; the actual file writing happens in Execute,
    ''' which reads txtFileName.
    ''' </summary>
    Protected Overrides Sub ExportGrid(ByVal FileName As String, ByVal GridToExport As SuGrid)
        txtFileName.TextBoxText = FileName
    End Sub
    ''' <summary>
    ''' Stamps the row being saved with the key values Load uses in SelectParameters, with Import
    ''' fixed to False so export specs are kept apart from import specs.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Dim linRow As dsImport.ImportSpecificationsRow = CType(mdsImportSpecs.ImportSpecifications.Rows(0), dsImport.ImportSpecificationsRow)

        e.SelectedDataRow(SU.Fields.FormKey.ToString) = linRow.FormKey
        e.SelectedDataRow(SU.Fields.Import.ToString) = False
        e.SelectedDataRow(SU.Fields.TableName.ToString) = linRow.TableName

        ' Stores 1 only when the header box is both checked and editable, so a checked but locked
        ' box is saved as 0.
        If chkExportHeader.Checked And chkExportHeader.Editable Then
            e.SelectedDataRow(SU.Fields.ExportHeaderLine.ToString) = 1
        Else
            e.SelectedDataRow(SU.Fields.ExportHeaderLine.ToString) = 0
        End If

        linRow = Nothing
    End Sub
    ''' <summary>
    ''' Inverse of SaveAdditional: any stored ExportHeaderLine above zero checks the box before the
    ''' base edit logic runs.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        chkExportHeader.Checked = (IntegerValue(e.SelectedDataRow, SU.Fields.ExportHeaderLine.ToString) > 0)
        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' Builds the preview grid that Execute later writes out. Every early Exit Sub still passes
    ''' through the Finally, which clears the busy state. Exits after grdDisplay is cleared leave it
    ''' hidden and unbound.
    ''' </summary>
    Protected Overrides Sub Display()

        Try
            Dim lstrFileType As String = txtFileType.TextBoxText

            ' Hands the file type to the field grid's validation before the spec row is validated
            ' and saved.
            grdFields.ValidationInformation = lstrFileType

            ' Number of fields and length are only required while their boxes are editable, which
            ' depends on the file type.
            txtNumberOfFields.Required = txtNumberOfFields.Editable
            txtLength.Required = txtLength.Editable

            ' The specification is saved before anything is built, so the grid rows read below
            ' match what is stored.
            If dcMainDataControl.DataValidate(SearchSelection.Current) Then
                dcMainDataControl.DataSaveRow()
            Else
                StatusMessage("There is not enough information to begin.", True)
                Exit Sub
            End If

            'Local varables
            Dim lstrFileName As String = txtFileName.TextBoxText
            ' These values feed both layouts. Length is the Flat line width; number of fields is
            ' the column count for the other types.
            Dim llngFileLength As Integer = Convert.ToInt32(txtLength.TextBoxValue)
            Dim llngNumberOfFields As Integer = Convert.ToInt32(txtNumberOfFields.TextBoxValue)
            ' Upper bound is llngNumberOfFields, so indexes 1 to N are usable for field titles and
            ' index 0 is unused.
            Dim larrayTitles(llngNumberOfFields) As String
            Dim lstrLineViewTitle As String = ""

            'Check for required fields.
            If lstrFileName = "" Or lstrFileType = "" Then
                StatusMessage("There is not enough information to begin.", True)
                Exit Sub
            End If
            ' Only Flat needs a user length; Positional derives its length from the field specs
            ' further down.
            If llngFileLength <= 0 And lstrFileType = LookUpValues.FileTypes.Flat.ToString Then
                StatusMessage("There is not enough information to begin.", True)
                Exit Sub
            End If

            ' From here the preview is cleared, so a failed run never leaves stale rows from a
            ' previous run visible.
            FormBusy(True, "Processing...")
            grdDisplay.Visible = False
            grdDisplay.Initialized = False
            grdDisplay.DataView = Nothing

            ' Four parameters (upper bound 3) select disbursement checks for one checking account
            ' between the starting and ending check numbers.
            Dim lParam(3) As SqlClient.SqlParameter
            lParam(0) = New SqlClient.SqlParameter("@CheckTypeLkUpKey", LookUpValues.CheckTypes.Disbursment)
            lParam(1) = New SqlClient.SqlParameter("@CheckingAccountKey", txtCheckingAccountKey.PrimaryKeyValue)
            lParam(2) = New SqlClient.SqlParameter("@StartingCheckNumber", EVDERELNumbers.IntegerValue(txtStartingCheckNumber.TextBoxValue))
            lParam(3) = New SqlClient.SqlParameter("@EndingCheckNumber", EVDERELNumbers.IntegerValue(txtEndingCheckNumber.TextBoxValue))

            Dim dvChecks As DataView = BusLayer.GetDataView("spglChecksExportSelect", lParam)
            ' Sorting by check number fixes the order in which LineNumber is assigned. The final
            ' view, sorted by LineNumber, keeps that order.
            dvChecks.Sort = SU.Fields.CheckNumber.ToString

            ' A separate view over the field grid's table, so the filters and sorts below do not
            ' disturb grdFields' own view.
            Dim dvSpecs As New DataView
            dvSpecs.Table = grdFields.DataView.Table

            'New datatable for final results
            Dim dtResults As New DataTable("ExportChecks")

            Select Case lstrFileType
                ' Fixed-width layouts: each field is placed by start position and length inside
                ' one padded string per check.
                Case LookUpValues.FileTypes.Flat.ToString, LookUpValues.FileTypes.Positional.ToString

                    ' Only fields with a positive start position and a positive length take part
                    ' in the fixed-width line.
                    dvSpecs.RowFilter = SU.Fields.StartPosition.ToString & " Is not Null And " _
                                            & SU.Fields.StartPosition.ToString & " > 0 And " _
                                            & SU.Fields.FieldLength.ToString & " Is not Null And " _
                                            & SU.Fields.FieldLength.ToString & " > 0 "

                    ' No placeable field means nothing to build; busy is cleared here before
                    ' leaving.
                    If dvSpecs.Count = 0 Then
                        FormBusy(False, "")
                        StatusMessage("There is not enough information to begin.", True)
                        Exit Sub
                    End If

                    ' Sorted by start position descending, so row 0 holds the field that starts
                    ' last; the line end is the furthest field end, start plus length minus one,
                    ' e.g. start 40, length 10 gives 49.
                    dvSpecs.Sort = SU.Fields.StartPosition.ToString & " Desc"

                    Dim llngMaxPosition As Integer = IntegerValue(dvSpecs(0).Row, SU.Fields.StartPosition.ToString) + _
                                                    IntegerValue(dvSpecs(0).Row, SU.Fields.FieldLength.ToString) - 1
                    ' Scans every field, because a field starting earlier can end later. For
                    ' example, start 10 with length 50 ends at 59, beyond the 49 taken from row 0.
                    For Each linSpecRow As DataRowView In dvSpecs
                        llngMaxPosition = Math.Max(llngMaxPosition, IntegerValue(linSpecRow.Row, SU.Fields.StartPosition.ToString) + _
                                                    IntegerValue(linSpecRow.Row, SU.Fields.FieldLength.ToString) - 1)
                    Next
                    ' Positional lines are exactly as long as the furthest field end. Flat lines
                    ' keep the user length, which must reach at least that end. For example, a
                    ' length of 45 fails against an end of 49.
                    If lstrFileType = LookUpValues.FileTypes.Positional.ToString Then
                        llngFileLength = llngMaxPosition
                    Else
                        If llngFileLength < llngMaxPosition Then
                            txtLength.ValidationChange("Length is less than position plus length.", "",
                                                        ValidationCodes.vcFieldError, True)
                            StatusMessage("Data failed validation.", True)
                            Exit Sub
                        End If
                    End If

                    dtResults.Columns.Add(New DataColumn("LineNumber", GetType(System.Int32)))
                    dtResults.Columns.Add(New DataColumn(XtraFields.LineToExport.ToString, GetType(System.String)))

                    ' Builds a header string the same width as the data lines, with each field's
                    ' description, or its field name when the description is empty, placed at the
                    ' field's position. It becomes the caption of the line column.
                    If chkExportHeader.Checked Then
                        lstrLineViewTitle = "".PadRight(llngFileLength)

                        For Each linRow As DataRowView In dvSpecs
                            Dim lstrDescription As String = StringValue(linRow.Row, SU.Fields.Description.ToString)

                            If lstrDescription = "" Then
                                lstrDescription = StringValue(linRow.Row, SU.Fields.DoNotImportTextValue.ToString)
                            End If

                            lstrLineViewTitle = SubstringInsert(lstrLineViewTitle, _
                                                                        IntegerValue(linRow.Row, SU.Fields.StartPosition.ToString), _
                                                                        IntegerValue(linRow.Row, SU.Fields.FieldLength.ToString), _
                                                                        lstrDescription)
                        Next
                    End If

                    Dim llngDataRow As Integer = 0

                    ' One result row per check, numbered from 1 in check-number order, starting
                    ' from a blank line of the full width.
                    For Each linSpecial As DataRowView In dvChecks
                        Dim lstrLineToInsert As String = "".PadRight(llngFileLength)

                        Dim linResultSetRow As DataRow = dtResults.NewRow
                        llngDataRow += 1
                        linResultSetRow("LineNumber") = llngDataRow

                        For Each linRow As DataRowView In dvSpecs
                            Dim lintPosition As Integer = IntegerValue(linRow.Row, SU.Fields.StartPosition.ToString)
                            Dim lintLength As Integer = IntegerValue(linRow.Row, SU.Fields.FieldLength.ToString)
                            ' A field is placed only if it ends within the line, that is start +
                            ' length - 1 <= length. With length 80, start 75 and length 6 fits
                            ' (ends at 80), while start 76 is skipped.
                            If lintPosition > 0 And lintLength > 0 And (lintPosition + lintLength <= (llngFileLength + 1)) Then
                                ' A non-empty VerifyValue makes the field a constant. Void and
                                ' NotVoid indicator fields are written only when the check's
                                ' IsVoid flag matches, and are otherwise left blank.
                                If StringValue(linRow.Row, SU.Fields.VerifyValue.ToString) > "" Then
                                    If (linRow.Item(SU.Fields.DoNotImportTextValue.ToString).ToString = XtraFields.VoidIndicator.ToString And _
                                                                Not BooleanValue(linSpecial.Row, SU.Fields.IsVoid.ToString)) Or _
                                                                (linRow.Item(SU.Fields.DoNotImportTextValue.ToString).ToString = XtraFields.NotVoidIndicator.ToString And _
                                                                BooleanValue(linSpecial.Row, SU.Fields.IsVoid.ToString)) Then
                                        Continue For
                                    End If
                                    lstrLineToInsert = SubstringInsert(lstrLineToInsert, lintPosition, lintLength, StringValue(linRow.Row, SU.Fields.VerifyValue.ToString))
                                Else
                                    ' The field's DoNotImportTextValue names the check column to
                                    ' output; any other name leaves its positions blank.
                                    Select Case linRow.Item(SU.Fields.DoNotImportTextValue.ToString).ToString
                                        Case SU.Fields.CheckNumber.ToString
                                            Dim lintValue As Integer = IntegerValue(linSpecial.Row, (SU.Fields.CheckNumber.ToString))
                                            ' Zero-padded to the field length with a custom
                                            ' format, so check 123 in a 6-wide field gives
                                            ' "000123".
                                            lstrLineToInsert = SubstringInsert(lstrLineToInsert, lintPosition, lintLength, lintValue.ToString("".PadRight(lintLength, "0"c)))
                                        Case SU.Fields.CheckDate.ToString
                                            Dim ldteDate As Date = EVDERELDates.DateValue(linSpecial.Row, SU.Fields.CheckDate.ToString, True, False)
                                            ' A 6-wide field gets yyMMdd and 8 or more gets
                                            ' yyyyMMdd. Any other width leaves the field blank.
                                            If lintLength = 6 Then
                                                lstrLineToInsert = SubstringInsert(lstrLineToInsert, lintPosition, lintLength, ldteDate.ToString("yyMMdd"))
                                            ElseIf lintLength >= 8 Then
                                                lstrLineToInsert = SubstringInsert(lstrLineToInsert, lintPosition, lintLength, ldteDate.ToString("yyyyMMdd"))
                                            End If
                                        Case SU.Fields.Amount.ToString
                                            Dim ldecAmount As Decimal = DecimalValue(linSpecial.Row, SU.Fields.Amount.ToString)
                                            ' Assumed decimal writes cents with no point: 12.34 in
                                            ' an 8-wide field becomes "00001234". Otherwise the
                                            ' format ".00" padded left with zeros to the field
                                            ' length is used, giving "00012.34".
                                            If chkAssumedDecimal.Checked Then
                                                lstrLineToInsert = SubstringInsert(lstrLineToInsert, lintPosition, lintLength, (ldecAmount * 100).ToString("".PadRight(lintLength, "0"c)))
                                            Else
                                                lstrLineToInsert = SubstringInsert(lstrLineToInsert, lintPosition, lintLength, ldecAmount.ToString(".00".PadLeft(lintLength, "0"c)))
                                            End If
                                        Case SU.Fields.AccountKey.ToString
                                            ' Uses PayeeName when present. Otherwise it joins
                                            ' Payee and FirstName with ", " only when both are
                                            ' non-empty, so "X" and "Y" give "X, Y" and a lone "X"
                                            ' stays "X".
                                            Dim lstrValue As String = StringValue(linSpecial.Row, SU.Fields.PayeeName.ToString)
                                            If lstrValue = "" Then
                                                lstrValue = StringValue(linSpecial.Row, SU.Fields.Payee.ToString)
                                                If Not lstrValue = "" And Not StringValue(linSpecial.Row, SU.Fields.FirstName.ToString) = "" Then
                                                    lstrValue += ", "
                                                End If
                                                lstrValue += StringValue(linSpecial.Row, SU.Fields.FirstName.ToString)
                                            End If
                                            lstrLineToInsert = SubstringInsert(lstrLineToInsert, lintPosition, lintLength, lstrValue)
                                    End Select
                                End If
                            End If
                        Next
                        linResultSetRow(XtraFields.LineToExport.ToString) = lstrLineToInsert
                        dtResults.Rows.Add(linResultSetRow)
                    Next

                    ' A fixed-pitch font lets the padded lines and the header caption line up
                    ' character for character in the preview.
                    Dim lontDefault As New Font("Courier New", grdDisplay.Font.SizeInPoints, FontStyle.Regular, GraphicsUnit.Point, 0)
                    grdDisplay.Font = (lontDefault)
                ' Column layouts (every other file type): StartPosition acts as a 1-based column
                ' number and FieldLength is ignored.
                Case Else
                    dvSpecs.RowFilter = SU.Fields.StartPosition.ToString & " Is not Null And " _
                                    & SU.Fields.StartPosition.ToString & " > 0  "

                    dvSpecs.Sort = SU.Fields.StartPosition.ToString

                    dtResults.Columns.Add(New DataColumn("LineNumber", GetType(System.Int32)))
                    Dim llngNext As Integer = 0
                    Dim llngDataColumn As Integer = 0
                    ' Columns are created in ascending position. LineNumber is column 0, so a
                    ' field at position P lands at table column P.
                    For Each linMainSpec As DataRowView In dvSpecs
                        Dim llngDifference As Integer = IntegerValue(linMainSpec.Row, SU.Fields.StartPosition.ToString) - 1

                        'Fill the gap before this position with unnamed columns
                        For llngNext = llngDataColumn + 1 To llngDifference
                            dtResults.Columns.Add(New DataColumn("Column" & llngNext, GetType(System.String)))
                            llngDataColumn += 1
                        Next

                        Dim lstrColumnName As String = StringValue(linMainSpec.Row, SU.Fields.DoNotImportTextValue.ToString)
                        ' Column type follows the field. Dates are DateTime only for Access and
                        ' yyyyMMdd text otherwise, and Amount is Int64 cents under assumed
                        ' decimal.
                        Select Case lstrColumnName
                            Case SU.Fields.CheckDate.ToString
                                If lstrFileType = LookUpValues.FileTypes.Access.ToString Then
                                    dtResults.Columns.Add(New DataColumn(lstrColumnName, GetType(System.DateTime)))
                                Else
                                    dtResults.Columns.Add(New DataColumn(lstrColumnName, GetType(System.String)))
                                End If
                            Case SU.Fields.CheckNumber.ToString
                                dtResults.Columns.Add(New DataColumn(lstrColumnName, GetType(System.Int32)))
                            Case SU.Fields.Amount.ToString
                                If chkAssumedDecimal.Checked Then
                                    dtResults.Columns.Add(New DataColumn(lstrColumnName, GetType(System.Int64)))
                                Else
                                    dtResults.Columns.Add(New DataColumn(lstrColumnName, GetType(System.Decimal)))
                                End If
                            Case Else
                                ' Column names come from DoNotImportTextValue; DataTable column
                                ' names must be unique, so a repeated name makes Columns.Add
                                ' throw, which the outer Catch logs.
                                dtResults.Columns.Add(New DataColumn(lstrColumnName, GetType(System.String)))
                        End Select

                        ' Titles are stored only while the column count is within the array bound.
                        ' Going past N is reported just below.
                        llngDataColumn += 1
                        If llngDataColumn <= llngNumberOfFields Then
                            'Gets the field positions to populate the header row.
                            If StringValue(linMainSpec.Row, SU.Fields.Description.ToString) <> "" Then larrayTitles(llngDataColumn) = StringValue(linMainSpec.Row, SU.Fields.Description.ToString)
                        End If
                    Next

                    ' More positions than the declared number of fields fails validation. For
                    ' example, a field at position 7 fails when the number of fields is 6.
                    If llngDataColumn > llngNumberOfFields Then
                        txtNumberOfFields.ValidationChange("Number of fields is less than maximum position number.", "",
                                                                ValidationCodes.vcFieldError, True)
                        StatusMessage("Data failed validation.", True)
                        Exit Sub
                    End If

                    ' Pads the table out to the declared count. Six fields with the last at
                    ' position 4 adds Column5 and Column6.
                    llngNext = llngDataColumn + 1
                    For llngAdditionalColumn As Integer = llngNext To llngNumberOfFields
                        dtResults.Columns.Add(New DataColumn("Column" & llngAdditionalColumn, GetType(System.String)))
                    Next

                    Dim lintDataRow As Integer = 0
                    ' Fills the typed columns for each check. Void and NotVoid indicator constants
                    ' follow the same IsVoid rule as in the fixed-width branch.
                    For Each linSpecial As DataRowView In dvChecks
                        Dim linResultSetRow As DataRow = dtResults.NewRow
                        lintDataRow += 1
                        linResultSetRow("LineNumber") = lintDataRow

                        For Each linMainSpec As DataRowView In dvSpecs
                            Dim lstrColumnName As String = linMainSpec(SU.Fields.DoNotImportTextValue.ToString).ToString()
                            If StringValue(linMainSpec.Row, SU.Fields.VerifyValue.ToString) > "" Then
                                If (lstrColumnName = XtraFields.VoidIndicator.ToString And _
                                            Not BooleanValue(linSpecial.Row, SU.Fields.IsVoid.ToString)) Or _
                                            (lstrColumnName = XtraFields.NotVoidIndicator.ToString And _
                                            BooleanValue(linSpecial.Row, SU.Fields.IsVoid.ToString)) Then
                                    Continue For
                                End If

                                linResultSetRow(lstrColumnName) = StringValue(linMainSpec.Row, SU.Fields.VerifyValue.ToString)
                            Else
                                Select Case lstrColumnName
                                    Case SU.Fields.CheckNumber.ToString
                                        linResultSetRow(lstrColumnName) = IntegerValue(linSpecial.Row, SU.Fields.CheckNumber.ToString)
                                    Case SU.Fields.CheckDate.ToString
                                        Dim ldteDate As Date = EVDERELDates.DateValue(linSpecial.Row, SU.Fields.CheckDate.ToString, True, False)
                                        If lstrFileType = LookUpValues.FileTypes.Access.ToString Then
                                            linResultSetRow(lstrColumnName) = ldteDate
                                        Else
                                            linResultSetRow(lstrColumnName) = ldteDate.ToString("yyyyMMdd")
                                        End If
                                    Case SU.Fields.Amount.ToString
                                        Dim ldecAmount As Decimal = DecimalValue(linSpecial.Row, SU.Fields.Amount.ToString)
                                        If chkAssumedDecimal.Checked Then
                                            ' Stores whole cents, so 12.34 becomes 1234.
                                            linResultSetRow(lstrColumnName) = Convert.ToInt64(ldecAmount * 100)
                                        Else
                                            linResultSetRow(lstrColumnName) = ldecAmount
                                        End If
                                    Case SU.Fields.AccountKey.ToString
                                        Dim lstrValue As String = StringValue(linSpecial.Row, SU.Fields.PayeeName.ToString)
                                        If lstrValue = "" Then
                                            lstrValue = StringValue(linSpecial.Row, SU.Fields.Payee.ToString)
                                            If Not lstrValue = "" And Not StringValue(linSpecial.Row, SU.Fields.FirstName.ToString) = "" Then
                                                lstrValue += ", "
                                            End If
                                            lstrValue += StringValue(linSpecial.Row, SU.Fields.FirstName.ToString)
                                        End If
                                        linResultSetRow(lstrColumnName) = lstrValue
                                End Select
                            End If
                        Next
                        dtResults.Rows.Add(linResultSetRow)
                    Next

                    ' Restores the font captured at load in case an earlier fixed-width preview
                    ' switched to Courier New.
                    grdDisplay.Font = fonDefault
            End Select

            ' Binding through a view sorted by LineNumber keeps the rows in check-number order.
            Dim dvDisplay As New DataView
            dvDisplay.Table = dtResults
            dvDisplay.Sort = "LineNumber"
            grdDisplay.DataView = dvDisplay

            Select Case lstrFileType
                Case LookUpValues.FileTypes.Flat.ToString, LookUpValues.FileTypes.Positional.ToString
                    If chkExportHeader.Checked Then
                        ' The padded header string becomes the line column's caption, which
                        ' Execute writes as the file's header line.
                        grdDisplay.ColumnHeader(XtraFields.LineToExport.ToString, lstrLineViewTitle)
                    End If
                Case Else
                    ' Applies stored titles by the same index used when building the table.
                    ' Columns without a description keep their own name as the caption.
                    For lintIndex As Integer = 1 To llngNumberOfFields
                        If larrayTitles(lintIndex) <> "" Then
                            grdDisplay.DisplayLayout.Bands(0).Columns(lintIndex).Header.Caption = larrayTitles(lintIndex)
                        End If
                    Next
                    ' Numeric columns are right-aligned only when the spec actually produced them.
                    If grdDisplay.DisplayLayout.Bands(0).Columns.Exists(SU.Fields.CheckNumber.ToString) Then
                        grdDisplay.DisplayLayout.Bands(0).Columns(SU.Fields.CheckNumber.ToString).CellAppearance.TextHAlign = HAlign.Right
                    End If
                    If grdDisplay.DisplayLayout.Bands(0).Columns.Exists(SU.Fields.Amount.ToString) Then
                        grdDisplay.DisplayLayout.Bands(0).Columns(SU.Fields.Amount.ToString).CellAppearance.TextHAlign = HAlign.Right
                    End If
            End Select


            grdDisplay.Visible = True

            'Enable menu or toolbar eXecute
            mainMenuBar.Tools.Item(frmMaint.Tools.Execute.ToString()).SharedProps.Enabled = True

            ' Toggling TopMost brings the form to the front after the long build without leaving
            ' it permanently on top.
            Me.TopMost = True
            Me.Focus()
            Me.TopMost = False
        Catch linException As Exception
            LogError(linException, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False, "")
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Exports the displayed grid to the selected file
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub Execute()

        Try
            ' Execute writes only what Display put in grdDisplay, so an empty preview stops here.
            If grdDisplay.Rows.Count = 0 Then
                MessageBox.Show("Not enough information to export.", SystemSettings.ApplicationTitle,
                                              MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If
            FormBusy(True, "Processing")


            ' Re-saves the specification if it validates, but the export continues either way.
            If dcMainDataControl.DataValidate(SearchSelection.Current) Then
                dcMainDataControl.DataSaveRow()
            End If

            Dim lstrFileName As String = txtFileName.TextBoxText
            ' Leaving here still runs the Finally, which clears the busy state.
            If lstrFileName = "" Then Exit Sub

            Select Case txtFileType.TextBoxText
                Case LookUpValues.FileTypes.Positional.ToString
                    ' Creates or truncates the target, closing the stream at once so the
                    ' StreamWriter can open the same path.
                    Dim lostrmFile As FileStream = System.IO.File.Create(lstrFileName)
                    lostrmFile.Close()

                    ' Positional output writes the header caption and then each precomputed line,
                    ' each ending with a line break.
                    Using lostrmWriter As New StreamWriter(lstrFileName)
                        'Write a line of column header
                        If chkExportHeader.Checked Then
                            lostrmWriter.WriteLine(grdDisplay.DisplayLayout.Bands(0).Columns(XtraFields.LineToExport.ToString).Header.Caption)
                        End If

                        'Loop thru each row to export the data
                        For Each lultrGridRow As UltraGridRow In grdDisplay.Rows
                            lostrmWriter.WriteLine(lultrGridRow.Cells(XtraFields.LineToExport.ToString).Text)
                        Next
                        lostrmWriter.Close()
                    End Using
                Case LookUpValues.FileTypes.Delimited.ToString, LookUpValues.FileTypes.Excel.ToString
                    Dim lstrDelimiter As String
                    If txtFileType.TextBoxText = LookUpValues.FileTypes.Delimited.ToString Then
                        ' Delimited uses commas; Excel uses the value EVDERELStrings.Keys returns
                        ' for the Tab key.
                        lstrDelimiter = ","
                    Else
                        lstrDelimiter = EVDERELStrings.Keys(Windows.Forms.Keys.Tab)
                    End If

                    Dim lostrmFile As FileStream = System.IO.File.Create(lstrFileName)
                    lostrmFile.Close()

                    Using lostrmWriter As New StreamWriter(lstrFileName)
                        Dim lblnFirstField As Boolean = True

                        'Write a line of column header
                        If chkExportHeader.Checked Then
                            For Each ultrGridColumn As UltraGridColumn In grdDisplay.DisplayLayout.Bands(0).Columns
                                ' A column is written only if it is visible, has a caption and is
                                ' not the LineNumber column; header and data rows use the same
                                ' test, so their fields line up.
                                If Not ultrGridColumn.Hidden And Not ultrGridColumn.Header.Caption = "" _
                                            And Not ultrGridColumn.Header.Caption.Replace(" ", "") = XtraFields.LineNumber.ToString Then
                                    If Not lblnFirstField Then
                                        lostrmWriter.Write(lstrDelimiter)
                                    Else
                                        lblnFirstField = False
                                    End If
                                    lostrmWriter.Write(ultrGridColumn.Header.Caption)
                                End If
                            Next
                            lostrmWriter.WriteLine("")
                        End If

                        'Loop thru each row to export the data
                        For Each lultrGridRow As UltraGridRow In grdDisplay.Rows
                            ' Reset per row so the delimiter goes between fields but never before
                            ' the first one.
                            lblnFirstField = True

                            For Each ultrGridColumn As UltraGridColumn In grdDisplay.DisplayLayout.Bands(lultrGridRow.Band.Index).Columns
                                If Not ultrGridColumn.Hidden And Not ultrGridColumn.Header.Caption = "" _
                                            And Not ultrGridColumn.Header.Caption.Replace(" ", "") = XtraFields.LineNumber.ToString Then
                                    If Not lblnFirstField Then
                                        lostrmWriter.Write(lstrDelimiter)
                                    Else
                                        lblnFirstField = False
                                    End If

                                    Select Case ultrGridColumn.DataType.Name
                                        Case "String"
                                            ' Delimited text is wrapped in quotes after removing
                                            ' any embedded quotes, so A "B" is written as "A B".
                                            ' Excel text is written unquoted.
                                            If txtFileType.TextBoxText = LookUpValues.FileTypes.Delimited.ToString Then
                                                lostrmWriter.Write("""" & lultrGridRow.Cells(ultrGridColumn.Index).Text.Replace("""", "") & """")
                                            Else
                                                lostrmWriter.Write(lultrGridRow.Cells(ultrGridColumn.Index).Text)
                                            End If
                                        Case Else
                                            ' Non-string columns use Value.ToString, so numbers
                                            ' and dates follow the current culture's formatting.
                                            lostrmWriter.Write(lultrGridRow.Cells(ultrGridColumn.Index).Value.ToString)
                                    End Select
                                End If
                            Next
                            lostrmWriter.WriteLine("")
                        Next

                        lostrmWriter.Close()
                    End Using
                Case LookUpValues.FileTypes.Flat.ToString
                    Dim lostrmFile As FileStream = System.IO.File.Create(lstrFileName)
                    lostrmFile.Close()

                    ' Flat output uses Write, not WriteLine, so the header and every record run
                    ' together with no line separators.
                    Using lostrmWriter As New StreamWriter(lstrFileName)
                        'Write a line of column header
                        If chkExportHeader.Checked Then
                            lostrmWriter.Write(grdDisplay.DisplayLayout.Bands(0).Columns(XtraFields.LineToExport.ToString).Header.Caption)
                        End If

                        'Loop thru each row to export the data
                        For Each lultrGridRow As UltraGridRow In grdDisplay.Rows
                            lostrmWriter.Write(lultrGridRow.Cells(XtraFields.LineToExport.ToString).Text)
                        Next

                        lostrmWriter.Close()
                    End Using
                Case LookUpValues.FileTypes.Access.ToString
                    ' For Access the grid is exported with the Excel exporter. The Check and
                    ' LineNumber columns are hidden and column headers follow the checkbox during
                    ' the export.
                    grdDisplay.ColumnHide(SuGrid.SpecialColumnKeys.Check.ToString, True)
                    grdDisplay.ColumnHide(XtraFields.LineNumber.ToString, True)

                    grdDisplay.DisplayLayout.Bands(0).ColHeadersVisible = chkExportHeader.Checked
                    Dim lexcelExporter As New UltraGridExcelExporter()

                    Try
                        lexcelExporter.Export(grdDisplay, lstrFileName)
                    Finally
                        grdDisplay.DisplayLayout.Bands(0).ColHeadersVisible = True

                        grdDisplay.ColumnHide(SuGrid.SpecialColumnKeys.Check.ToString, False)
                        grdDisplay.ColumnHide(XtraFields.LineNumber.ToString, False)
                    End Try

                Case Else
                    MessageBox.Show("Not enough information to export.", SystemSettings.ApplicationTitle,
                                                  MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
            End Select
            ' Shows the created file name; the Finally then calls FormBusy(False) as well.
            FormBusy(False, lstrFileName & " has been created.", True)
        Catch ioexce As IOException
            ' File errors are shown to the user directly; any other exception is only logged.
            MessageBox.Show(ioexce.Message, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Catch linException As Exception
            LogError(linException, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try

    End Sub
    ''' <summary>
    ''' Overridden as a no-op, so the base form's grid formatting is not applied; Display sets
    ''' fonts, captions and alignment itself.
    ''' </summary>
    Protected Overrides Sub FormatDisplayGrid(ByVal Hide As Boolean)
        '.. Intentionally Empty
    End Sub
#End Region

End Class
