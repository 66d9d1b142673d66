' Shared helpers for the controls in this assembly: they style Infragistics UltraGrid layouts and
' columns, turn loosely typed date and fiscal-period text into slashed forms, find dataset tables
' by names built from two enums, sort validation codes into valid and invalid groups, build help
' topic file names, and edit arrays of search column filters. All members are Shared and the class
' keeps no fields, so calls share no state. The band-level ColumnFormat calls the column-level
' ColumnFormat, then ColumnSizeToHeader, which may call ColumnWidthExpand. The Object overloads of
' DateSlashes and FiscalSlashes return "" for Nothing or DBNull and otherwise pass the text to the
' String overloads. Most routines catch exceptions, pass them to LogSystemException, which
' forwards them to NortaNix.ExceptionHandling.LogException, and then return a fallback value.
Option Explicit On
Option Strict On
Imports System.Data
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports JalnoRen.Interfaces
Imports JalnoRen.SasGlobal

<System.CLSCompliant(False)> Public Class SharedFunctions

    ''' <summary>
    ''' Applies cell border style and row selector style to the first band only. ShowHeaders
    ''' switches between a gradient caption with a group-by box and row selectors, and a bare grid
    ''' with the caption, group-by box, row selectors and column selection turned off. An exception
    ''' is logged and swallowed, so the grid keeps whatever settings were applied before it.
    ''' </summary>
    Friend Overloads Shared Sub SuGridBorderStyle(ByVal BorderStyleValue As Infragistics.Win.UIElementBorderStyle, ByVal ShowHeaders As Boolean, ByVal BorderSelectValue As Boolean, ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Try


            Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = grid.DisplayLayout.Bands(0)
            With band.Override
                .BorderStyleCell = BorderStyleValue
                .RowSelectorStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
                If ShowHeaders Then
                    grid.DisplayLayout.CaptionVisible = DefaultableBoolean.True

                    ' An empty caption is replaced with two spaces, so the caption bar that has
                    ' just been made visible carries non-empty text.
                    If grid.DisplayLayout.Caption = "" Then
                        grid.DisplayLayout.Caption = "  "
                    End If
                    grid.DisplayLayout.CaptionAppearance.BackColor = Color.Gray
                    grid.DisplayLayout.CaptionAppearance.BackColor2 = Color.White
                    grid.DisplayLayout.CaptionAppearance.BackGradientStyle = GradientStyle.Vertical
                    grid.DisplayLayout.CaptionAppearance.BorderColor = Color.FromArgb(0, 0, 5)
                    grid.DisplayLayout.CaptionAppearance.ForeColor = Color.Black
                    grid.DisplayLayout.CaptionAppearance.TextHAlign = HAlign.Center
                    grid.DisplayLayout.CaptionAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

                    grid.DisplayLayout.GroupByBox.Hidden = False
                    grid.DisplayLayout.GroupByBox.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                    grid.DisplayLayout.GroupByBox.Appearance.BackColor = Color.White
                    grid.DisplayLayout.GroupByBox.Appearance.BackColor2 = Color.Gray
                    grid.DisplayLayout.GroupByBox.Appearance.BackGradientStyle = GradientStyle.Vertical

                    grid.DisplayLayout.RowSelectors = DefaultableBoolean.True
                    grid.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Default
                    grid.DisplayLayout.RowConnectorColor = Color.Black

                    grid.DisplayLayout.Bands(0).ColHeaderLines = 1
                    grid.DisplayLayout.Bands(0).Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFixed

                    band.Header.Fixed = False
                    band.Header.FixedResizeEnabled = False
                    grid.DisplayLayout.UseFixedHeaders = False
                    grid.DisplayLayout.Bands(0).Header.VisiblePosition = 1
                    grid.DisplayLayout.Bands(0).Header.VisiblePosition = 0

                Else
                    grid.DisplayLayout.CaptionVisible = DefaultableBoolean.False
                    grid.DisplayLayout.CaptionAppearance.BackColor = grid.BackColor
                    grid.DisplayLayout.CaptionAppearance.BorderColor = grid.BackColor

                    grid.DisplayLayout.GroupByBox.Hidden = True
                    grid.DisplayLayout.RowSelectors = DefaultableBoolean.False
                    grid.DisplayLayout.Override.SelectTypeCol = SelectType.None

                    grid.DisplayLayout.Bands(0).ColHeaderLines = 0
                    grid.DisplayLayout.Bands(0).Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFixed

                    ' In the headerless branch the band header is fixed and header clicks sort on
                    ' several columns at once.
                    band.Header.Fixed = True
                    band.Layout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
                End If
                ' Only the true case changes the active cell appearance. False leaves any
                ' appearance set by an earlier call in place.
                If BorderSelectValue Then
                    Dim appCell As New Infragistics.Win.Appearance()

                    With appCell
                        .BackColor = Color.Yellow
                    End With
                    grid.DisplayLayout.Override.ActiveCellAppearance = appCell
                End If
            End With
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    ''' <summary>
    ''' For each column in the band, this applies NoEdit formatting and optionally turns off the
    ''' sort indicator. For visible columns with a caption, it also makes the caption friendly,
    ''' auto-sizes the width from the rows, caps it at the width of fifty "o" characters in
    ''' controlFont, and can then widen it to fit the header.
    ''' </summary>
    Friend Overloads Shared Sub ColumnFormat(ByVal band As Infragistics.Win.UltraWinGrid.UltraGridBand, ByVal AllowUserSort As Boolean, ByVal Rows As Integer, ByVal controlFont As Font, ByVal IncludeHeader As Boolean, ByVal AdditionalBufferCharacters As Integer)
        Dim I As Integer
        Dim sz As System.Drawing.SizeF
        Try
            For I = 0 To band.Columns.Count - 1
                With band.Columns(I)
                    ' Formatting runs first, so columns that are hidden by key name are hidden
                    ' before the visible-column check below and are not resized.
                    ColumnFormat(band.Columns(I), GridEditOptions.NoEdit)
                    If AllowUserSort = False Then
                        .SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Disabled
                    End If
                    If .Hidden = False And .Header.Caption > "" Then
                        .Header.Caption = EVDEREL.EVDERELStrings.FriendlyName(.Header.Caption)
                        ' Below 50 rows the size comes from the visible rows; otherwise the column
                        ' is auto-sized from 50 rows.
                        If Rows < 50 Then
                            .PerformAutoResize(PerformAutoSizeType.VisibleRows, False)
                        Else
                            .PerformAutoResize(50)
                        End If
                        ' The cap is the measured width of "oooo…" (fifty o's). A column that
                        ' auto-sized to 600 pixels, where that string measures 350, is cut to 350.
                        sz = EVDEREL.EVDERELMisc.MeasureString("".PadRight(50, "o"c), controlFont)
                        If .Width > sz.Width Then
                            .Width = EVDEREL.EVDERELNumbers.IntegerValue(sz.Width)
                        End If
                        ' Header sizing runs after the cap, so a long caption can still widen the
                        ' column past fifty characters.
                        If IncludeHeader Then
                            ColumnSizeToHeader(band.Columns(I), controlFont, False, AdditionalBufferCharacters)
                        End If
                    End If
                End With
            Next

        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The branches are tested in order and the first match wins: name-based hiding comes first,
    ''' then the data type. For example, a DateTime column whose key contains "Key" is only hidden
    ''' and never gets a date format. Editable only affects DateTime columns.
    ''' </summary>
    Friend Overloads Shared Sub ColumnFormat(ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn, ByVal Editable As GridEditOptions)
        Try
            With col
                ' Columns that have a value list keep their visibility even with these names. The
                ' others are shown only when GodMode is on.
                If .Key.IndexOf("Key") >= 0 Or .Key.IndexOf("GUID") >= 0 Or .Key.EndsWith("Validation") Then
                    If .ValueList Is Nothing Then
                        .Hidden = Not NortaNix.SystemSettings.GodMode
                    End If
                ElseIf .Key.IndexOf("Password") >= 0 Then
                    .Hidden = Not NortaNix.SystemSettings.GodMode
                ElseIf .Key = "CreatedDate" Or .Key = "ChangedDate" Or
                        .Key = "CreatedByUserID" Or .Key = "ChangedByUserID" Then
                    .Hidden = Not NortaNix.SystemSettings.GodMode
                ElseIf .DataType.Name = "DateTime" Then
                    ' "Month" is tested before "Time", so a key that contains both gets the
                    ' month/year format.
                    If .Key.IndexOf("Month") >= 0 Then
                        .Format = "MM/yyyy"
                        .MaskInput = "mm/yyyy"
                    ElseIf .Key.IndexOf("Time") >= 0 Then
                        .Format = "MM/dd/yyyy hh:mm tt"
                        .MaskInput = "MM/dd/yyyy hh:mm tt"
                    Else
                        .Format = "MM/dd/yyyy"
                        .MaskInput = "mm/dd/yyyy"
                    End If
                    ' Read-only and select-only grids get a date style without a drop-down; other
                    ' edit options get the drop-down date style.
                    If Editable = GridEditOptions.NoEdit Or Editable = GridEditOptions.SelectOnly Then
                        .Style = ColumnStyle.DateWithoutDropDown
                    Else
                        .Style = ColumnStyle.[Date]
                    End If
                ElseIf .DataType.Name = "Byte" Then
                    .Format = "#0"
                    .CellAppearance.TextHAlign = HAlign.Right
                    .MaxLength = 2
                ElseIf .DataType.Name = "Decimal" Then
                    .Format = "###,###.00"
                    .CellAppearance.TextHAlign = HAlign.Right
                    ' Percent columns are limited to 12 characters; other decimals are limited to
                    ' 14.
                    If .Key.IndexOf("Percent") >= 0 Then
                        .MaxLength = 12
                    Else
                        .MaxLength = 14
                    End If
                ElseIf .DataType.Name = "Int16" Then
                    ' Int16 keys containing "Year" keep their default format and alignment but
                    ' still get the four-character limit.
                    If Not .Key.Contains("Year") Then
                        .Format = "#,##0"
                        .CellAppearance.TextHAlign = HAlign.Right
                    End If
                    .MaxLength = 4
                ElseIf .DataType.Name = "Int32" Then
                    ' Check numbers and years are left unformatted and keep their existing
                    ' MaxLength.
                    If Not .Key.Contains("CheckNumber") And Not .Key.Contains("Year") Then
                        .Format = "###,##0"
                        .CellAppearance.TextHAlign = HAlign.Right
                        .MaxLength = 9

                    End If
                ' Only strings that have no positive length yet get one. Keys that match none of
                ' the names below keep their current value.
                ElseIf .DataType.Name = "String" And .MaxLength <= 0 Then
                    If .Key = "Comments" Then
                        .MaxLength = 1000
                    ElseIf .Key.EndsWith("ID") Or .Key.EndsWith("Key") Then
                        .MaxLength = 10
                    ElseIf .Key.EndsWith("Description") Then
                        .MaxLength = 40
                    End If

                End If
            End With
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Measures the caption plus AdditionalBufferCharacters "o" characters. A column that is
    ''' already that wide, or has a blank caption, is left alone. Single-word captions, or any
    ''' caption when FullSize is set, take the measured width exactly. Multi-word captions instead
    ''' grow to the width that EVDERELMisc.HeaderWidth returns, and never shrink. Exceptions are
    ''' swallowed without logging.
    ''' </summary>
    Public Overloads Shared Sub ColumnSizeToHeader(ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn, ByVal controlFont As Font, ByVal FullSize As Boolean, ByVal AdditionalBufferCharacters As Integer)
        Dim sz As System.Drawing.SizeF
        Try
            With col
                sz = EVDEREL.EVDERELMisc.MeasureString(.Header.Caption & "".PadRight(AdditionalBufferCharacters, "o"c), controlFont)
                If .Width >= sz.Width Or .Header.Caption.Trim.Length = 0 Then
                    Exit Sub
                End If
                If FullSize Or .Header.Caption.Contains(" ") = False Then
                    .Width = CInt(sz.Width)
                Else
                    ColumnWidthExpand(col, EVDEREL.EVDERELMisc.HeaderWidth(.Header.Caption, AdditionalBufferCharacters, controlFont))
                End If
            End With

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only widens: a column 120 wide with intWidth 90 stays at 120, and with intWidth 150 it
    ''' becomes 150.
    ''' </summary>
    Public Overloads Shared Sub ColumnWidthExpand(ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn, ByVal intWidth As Integer)
        If col.Width < intWidth Then col.Width = intWidth
    End Sub

    Public Overloads Shared Function DateSlashes(ByVal strDate As Object) As String
        Try
            If strDate Is DBNull.Value OrElse strDate Is Nothing Then Return ""
            Return DateSlashes(strDate.ToString)
        Catch ex As System.Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Dashes become slashes, and bare digit strings get slashes inserted by length. The result is
    ''' returned as MM/dd/yyyy when it parses as a date; otherwise the slashed text, or the input
    ''' itself, is returned. Text that already parses as a date, or is empty, is returned unchanged
    ''' and is not reformatted.
    ''' </summary>
    Public Overloads Shared Function DateSlashes(ByVal strDate As String) As String
        Dim strTempDate As String
        If strDate Is DBNull.Value Then Return ""
        If IsDate(strDate) Or strDate = "" Then
            Return strDate
        End If
        Try
            strDate = Replace(strDate, "-", "/")
            If InStr(strDate, "/") = 0 Then
                ' Digit strings longer than eight characters are cut to their first eight before
                ' slashes are inserted.
                If strDate.Length > 8 Then strDate = strDate.Substring(0, 8)
                ' Six or eight digits are read as a two-digit month, a two-digit day and the rest
                ' as the year. For example, "12252023" becomes "12/25/2023", and "122523" becomes
                ' "12/25/23", which then parses and is returned as "12/25/2023".
                If strDate.Length = 6 Or strDate.Length = 8 Then
                    strDate = strDate.Substring(0, 2) & "/" & strDate.Substring(2, 2) & "/" & strDate.Substring(4)
                ElseIf strDate.Length = 5 Or strDate.Length = 7 Then
                    strTempDate = strDate.Substring(0, 1) & "/" & strDate.Substring(1, 2) & "/" & strDate.Substring(3)
                    If IsDate(strTempDate) Then
                        strDate = strTempDate
                    Else
                        strTempDate = strDate.Substring(0, 2) & "/" & strDate.Substring(2, 1) & "/" & strDate.Substring(3)
                        If IsDate(strTempDate) Then
                            strDate = strTempDate
                        End If
                    End If
                End If
            End If
            ' Parsing and output both go through the current culture, so a month-first culture is
            ' needed for these examples to hold.
            If IsDate(strDate) Then
                Return CDate(strDate).ToString("MM/dd/yyyy")
            Else
                Return strDate
            End If
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return strDate
        End Try

    End Function

    Public Overloads Shared Function FiscalSlashes(ByVal strDate As Object) As String
        Try
            If strDate Is DBNull.Value OrElse strDate Is Nothing Then Return ""
            Return FiscalSlashes(strDate.ToString)
        Catch ex As System.Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Turns a month and year, with or without a separator, into month/four-digit-year text. Dashes
    ''' become slashes, and bare digits are split by length. A year of one or two digits is then
    ''' widened to four digits. Text that is already longer than five characters after the split
    ''' keeps its year as given.
    ''' </summary>
    Public Overloads Shared Function FiscalSlashes(ByVal strDate As String) As String
        Dim intSlash As Integer

        Try
            If strDate Is Nothing OrElse strDate Is DBNull.Value OrElse strDate = "" Then
                Return ""
            End If
            strDate = Replace(strDate, "-", "/")
            intSlash = InStr(strDate, "/")
            If intSlash = 0 Then
                ' Odd lengths take a one-digit month, which is padded with a zero; even lengths
                ' take two digits. For example, "595" becomes "05/95", "0595" becomes "05/95", and
                ' "052023" becomes "05/2023".
                Select Case strDate.Length
                    Case 3, 5
                        strDate = "0" & strDate.Substring(0, 1) & "/" & strDate.Substring(1)
                    Case 4, 6
                        strDate = strDate.Substring(0, 2) & "/" & strDate.Substring(2)
                End Select
                intSlash = InStr(strDate, "/")
            End If
            If strDate.Length <= 5 Then
                ' The culture's two-digit-year rule, the same one CDate uses, picks the 1900s
                ' or the 2000s. For example, "12/95" becomes "12/1995", "12/20" becomes
                ' "12/2020" and "12/21" becomes "12/2021".
                If System.Globalization.CultureInfo.CurrentCulture.Calendar.ToFourDigitYear(CInt(strDate.Substring(intSlash))) < 2000 Then
                    strDate = strDate.Substring(0, intSlash) & "19" & strDate.Substring(intSlash, 2)
                Else
                    ' With a single year digit after the slash, "200" is prefixed, so "5/3"
                    ' becomes "5/2003". With two digits, "20" is prefixed, so "5/23" becomes
                    ' "5/2023".
                    If intSlash = strDate.Length - 1 Then
                        strDate = strDate.Substring(0, intSlash) & "200" & strDate.Substring(intSlash, 1)
                    Else
                        strDate = strDate.Substring(0, intSlash) & "20" & strDate.Substring(intSlash, 2)
                    End If
                End If
            End If
            Return strDate
        Catch ex As System.Exception
            ' A non-numeric year makes CInt throw, and the text is then returned as far as it was
            ' converted, for example "ab/cd" unchanged.
            Return strDate
        End Try

    End Function

    ''' <summary>
    ''' The control as its ISasControls interface, or Nothing when it has none.
    ''' </summary>
    Public Shared Function ISasControlsInterface(ByVal Control As Object) As ISasControls
        Return TryCast(Control, ISasControls)
    End Function

    Public Overloads Shared Sub LogSystemException(ByVal ex As System.Exception, ByVal ErrorSubroutine As String, ByVal AdditionalNotes As String)
        NortaNix.ExceptionHandling.LogException(ex, ErrorSubroutine, AdditionalNotes)
    End Sub
    ''' <summary>
    ''' Logging is skipped while the control's form is closing. Control must not be Nothing, because
    ''' SasForm is read from it before anything else.
    ''' </summary>
    Public Overloads Shared Sub LogSystemException(ByVal Control As ISasControls, ByVal ex As System.Exception, ByVal ErrorSubroutine As String, Optional ByVal AdditionalNotes As String = "")
        If Control.SasForm IsNot Nothing AndAlso Control.SasForm.FormIsClosing Then Exit Sub
        NortaNix.ExceptionHandling.LogException(ex, ErrorSubroutine, AdditionalNotes)
    End Sub

    ''' <summary>
    ''' Builds the dataset table name from the enum member names. ifNone gives "" whatever the table
    ''' is. ifOnlyAdditional gives only the table name. tblNone gives only the additional-info name.
    ''' Any other pair gives the table name followed by the additional-info name.
    ''' </summary>
    Public Shared Function DatasetTableName(ByVal AdditionalSelectInfo As NortaNix.SU.AdditionalSelectInfo, ByVal DataTableName As NortaNix.SU.Tables) As String
        If AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ifNone Then
            Return ""
        ElseIf AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ifOnlyAdditional Then
            Return CType(DataTableName, NortaNix.SU.Tables).ToString
        ElseIf DataTableName = NortaNix.SU.Tables.tblNone Then
            Return CType(AdditionalSelectInfo, NortaNix.SU.AdditionalSelectInfo).ToString
        Else
            Return CType(DataTableName, NortaNix.SU.Tables).ToString & CType(AdditionalSelectInfo, NortaNix.SU.AdditionalSelectInfo).ToString
        End If
    End Function

    Public Shared Function GetDataSetTableRow(ByVal ds As DataSet, ByVal AdditionalSelectInfo As NortaNix.SU.AdditionalSelectInfo, ByVal DataTableName As NortaNix.SU.Tables, ByVal AddRow As Boolean) As DataRow
        Dim drw As DataRow
        Try
            ' Datasets with fewer than two tables, or a tblNone table, give Nothing before any
            ' lookup.
            If ds Is Nothing OrElse ds.Tables.Count <= 1 OrElse DataTableName = NortaNix.SU.Tables.tblNone Then Return Nothing
            ' If no table has the built name, the lookup yields Nothing and reading Rows throws.
            ' The exception is logged and Nothing is returned.
            If ds.Tables(DatasetTableName(AdditionalSelectInfo, DataTableName)).Rows.Count = 0 Then
                ' An empty table gets a new blank row only when AddRow is set. That row is added
                ' to the table and returned, so later calls find it as the first row.
                If AddRow Then
                    drw = ds.Tables(DatasetTableName(AdditionalSelectInfo, DataTableName)).NewRow
                    ds.Tables(DatasetTableName(AdditionalSelectInfo, DataTableName)).Rows.Add(drw)
                    Return drw
                Else
                    Return Nothing
                End If
            End If
            Return ds.Tables(DatasetTableName(AdditionalSelectInfo, DataTableName)).Rows(0)
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Codes in this list count as valid. A code that is in neither this list nor IsInvalid's list
    ''' makes both functions return False.
    ''' </summary>
    Public Shared Function IsValid(ByVal ValidCode As ValidationCodes) As Boolean
        Select Case ValidCode
            Case ValidationCodes.Changed, ValidationCodes.NewData, ValidationCodes.FromTable, ValidationCodes.FromSearch,
                    ValidationCodes.LookupRecord, ValidationCodes.Reverted, ValidationCodes.Validated, ValidationCodes.WarningError
                Return True
            Case Else
                Return False
        End Select
    End Function
    Public Shared Function IsInvalid(ByVal ValidCode As ValidationCodes) As Boolean
        Select Case ValidCode
            Case ValidationCodes.Duplicate, ValidationCodes.ImportError, ValidationCodes.InvalidData, ValidationCodes.InvalidFormat
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Non-permitted characters in TextString become underscores, and the form text and prefix are
    ''' added in front unchanged. For example, form "Orders", prefix "" and text "Total %" give
    ''' "CSH-Orders_Total__.htm".
    ''' </summary>
    Friend Shared Function ContextSensitiveHelpTopic(ByVal CallingFormText As String, ByVal Prefix As String, ByVal TextString As String) As String
        Dim strTopicPortion As String
        strTopicPortion = System.Text.RegularExpressions.Regex.Replace(TextString, "[^A-Za-z0-9\&\@\$\(\)\+\=\-\^\!]", "_")
        If CallingFormText <> "" Then
            strTopicPortion = CallingFormText & "_" & strTopicPortion
        End If

        If Prefix <> "" Then
            strTopicPortion = Prefix & "_" & strTopicPortion
        End If
        Return "CSH-" & strTopicPortion & ".htm"
    End Function

    Public Shared Sub ToolTipProperties(ByVal lblSuToolTip As Infragistics.Win.Misc.UltraLabel)
        Try
            lblSuToolTip.AutoSize = True
            lblSuToolTip.BackColor = System.Drawing.SystemColors.Info
            lblSuToolTip.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Solid
            lblSuToolTip.ForeColor = System.Drawing.SystemColors.InfoText
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Nothing, and any value that cannot convert to Boolean (DBNull, for example), gives Default.
    ''' Values that convert give True or False, so "True" gives True and 0 gives False.
    ''' </summary>
    Public Shared Function InfragisticsBoolean(ByVal obj As Object) As Infragistics.Win.DefaultableBoolean
        Try
            If obj Is Nothing Then Return Infragistics.Win.DefaultableBoolean.Default
            If CType(obj, Boolean) Then
                Return Infragistics.Win.DefaultableBoolean.True
            Else
                Return Infragistics.Win.DefaultableBoolean.False
            End If
        Catch ex As System.Exception
            Return Infragistics.Win.DefaultableBoolean.Default
        End Try
    End Function

    ''' <summary>
    ''' Removes only the first filter whose ColumnKey matches. With three filters and a match at
    ''' index 1, the result is a new two-element array holding the filters from indexes 0 and 2. If
    ''' there is no match or the input is Nothing, the same array comes back.
    ''' </summary>
    Public Shared Function SearchColumnFiltersRemove(ByVal SearchColumnFilter() As NortaNix.ColumnFilter, ByVal ColumnKey As String) As NortaNix.ColumnFilter()
        Dim intFoundColumnFilter As Integer = -1
        Dim intUpperBound, intCount, intFilter As Integer
        Dim NewColumnFilter() As NortaNix.ColumnFilter

        Try
            If SearchColumnFilter Is Nothing Then Return SearchColumnFilter
            intUpperBound = SearchColumnFilter.GetUpperBound(0)
            For intCount = 0 To intUpperBound
                If SearchColumnFilter(intCount).ColumnKey = ColumnKey Then
                    intFoundColumnFilter = intCount
                    Exit For
                End If
            Next
            If intFoundColumnFilter < 0 Then
                Return SearchColumnFilter
            End If
            ' Removing the only filter returns Nothing rather than an empty array.
            If intUpperBound = 0 Then
                Return Nothing
            End If

            ReDim NewColumnFilter(intUpperBound - 1)
            intFilter = 0
            For intCount = 0 To intUpperBound
                If intCount <> intFoundColumnFilter Then
                    NewColumnFilter(intFilter) = SearchColumnFilter(intCount)
                    intFilter += 1
                End If
            Next
            Return NewColumnFilter
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return SearchColumnFilter
    End Function

    ''' <summary>
    ''' Adds a filter on ColumnKey; with ClearPreviousFilter the column's earlier filters go first.
    ''' </summary>
    Public Shared Function SearchColumnFiltersAdd(ByVal SearchColumnFilter() As NortaNix.ColumnFilter, ByVal ColumnKey As String, _
            ByVal Comparision As FilterComparisionOperator, ByVal Value As Object, ByVal ClearPreviousFilter As Boolean) As NortaNix.ColumnFilter()
        Dim lstFilters As New System.Collections.Generic.List(Of NortaNix.ColumnFilter)
        If SearchColumnFilter IsNot Nothing Then lstFilters.AddRange(SearchColumnFilter)
        ' The new filter is always appended last, and the result is never Nothing, even for a
        ' Nothing input.
        If ClearPreviousFilter Then lstFilters.RemoveAll(Function(f As NortaNix.ColumnFilter) f.ColumnKey = ColumnKey)
        lstFilters.Add(New NortaNix.ColumnFilter(ColumnKey, Comparision, Value))
        Return lstFilters.ToArray
    End Function

End Class
