' Exports the grid to Excel, PDF, XML, fixed-width text or delimited text, chosen by the file
' extension, and binds grid columns to value lists or suGridDropDown lists. The text and XML
' writers start from the top-level Rows and recurse through each row's child bands, using each
' row's own band columns, so nested data comes out in depth-first order. The drop-down methods
' share per-column state in colColumns and the stored column data views, filling them from
' BusLayer when nothing is stored yet. Option Compare Text makes the string comparisons here
' case-insensitive, including the Select Case on type names and the DisplayOnlyColumnKey match.
Option Compare Text
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.DocumentExport
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports System.Xml
Imports JalnoRen.Interfaces

Partial Public Class SuGrid
    Inherits Infragistics.Win.UltraWinGrid.UltraGrid
    Implements ISasControls, System.ICloneable

#Region " Declare Variables "
#End Region

#Region " Export Methods "
    ''' <summary>
    ''' The extension check lowercases the name first, so ".XLS" and ".xls" are treated alike. Any
    ''' extension other than xls, pdf, xml or txt falls through to delimited output.
    ''' </summary>
    Public Sub ExportGrid(ByVal FileName As String)
        Try
            Dim grdExcelExporter As UltraGridExcelExporter
            Dim grdDocumentExporter As UltraGridDocumentExporter

            If FileName.ToLower.EndsWith(".xls") Then
                grdExcelExporter = New UltraGridExcelExporter
                grdExcelExporter.Export(Me, FileName)
            ElseIf FileName.ToLower.EndsWith(".pdf") Then
                grdDocumentExporter = New UltraGridDocumentExporter
                grdDocumentExporter.Export(Me, FileName, GridExportFileFormat.PDF)
            ElseIf FileName.ToLower.EndsWith(".xml") Then
                ' The XML element prefix comes from the file name. For "C:\out\Sales-2.xml" the
                ' last path part is "Sales-2.xml", dropping the four-character extension gives
                ' "Sales-2", and stripping non-alphanumerics gives "Sales2". The root becomes
                ' "Sales2Table" and each top-level row becomes "Sales2Element".
                Dim sFileName() As String = FileName.Split("\"c)
                Dim strTable As String = sFileName(sFileName.GetUpperBound(0))
                strTable = System.Text.RegularExpressions.Regex.Replace(strTable.Substring(0, strTable.Length - 4), "[^A-Za-z0-9]", "")
                Using xWriter As New XmlTextWriter(FileName, Nothing)
                xWriter.WriteStartDocument(True)
                xWriter.WriteStartElement(strTable & "Table")
                For Each row As UltraGridRow In Rows
                    WriteXmlDataFields(xWriter, strTable, "Element", row)
                Next
                xWriter.WriteEndElement()
                xWriter.WriteEndDocument()
                xWriter.Close()
                End Using
            ElseIf FileName.ToLower.EndsWith(".txt") Then
                ' The file is created, or an existing one truncated, and closed again before the
                ' StreamWriter opens the same path.
                Dim fs As System.IO.FileStream = System.IO.File.Create(FileName)
                fs.Close()

                Using sw As New System.IO.StreamWriter(FileName)
                    Dim sb As New System.Text.StringBuilder()
                    ' The header line uses only band 0 columns that are visible and have a
                    ' caption. Child rows are written with their own band's columns, so their
                    ' widths may not line up with this header.
                    For Each column As UltraGridColumn In DisplayLayout.Bands(0).Columns
                        If column.Hidden = False And column.Header.Caption <> "" Then
                            ' A negative MaxLength makes the width come from the column's pixel
                            ' width divided by the font size. For example, width 240 with font
                            ' size 8 gives 30, and the caption is padded to 32. CInt rounds the
                            ' division, so 250 / 8.25 = 30.3 also gives 30.
                            Dim len As Integer = column.MaxLength
                            If len < 0 Then
                                len = CInt(column.Width / Me.Font.Size)
                            End If
                            sb.Append(EVDEREL.EVDERELStrings.PadRight(column.Header.Caption, len + 2))
                        End If
                    Next
                    sw.WriteLine(sb.ToString())
                    For Each row As UltraGridRow In Rows
                        WriteGridRowText(row, sw)
                    Next
                    sw.Close()
                End Using
            Else
                ' ".csv" uses a comma. Every other extension reaching this branch uses the value
                ' EVDERELStrings.Keys returns for Keys.Tab.
                Dim strDelimiter As String = ","
                If FileName.ToLower.EndsWith(".csv") Then
                    strDelimiter = ","
                Else
                    strDelimiter = EVDEREL.EVDERELStrings.Keys(Keys.Tab)
                End If
                Dim fs As System.IO.FileStream = System.IO.File.Create(FileName)
                fs.Close()

                Using sw As New System.IO.StreamWriter(FileName)
                    ' The flag keeps the delimiter out of the front of the line, so it only
                    ' appears between captions.
                    Dim boolFirstColumn As Boolean = True
                    For Each column As UltraGridColumn In DisplayLayout.Bands(0).Columns
                        If column.Hidden = False And column.Header.Caption <> "" Then
                            If boolFirstColumn = False Then
                                sw.Write(strDelimiter)
                            Else
                                boolFirstColumn = False
                            End If
                            sw.Write(column.Header.Caption)
                        End If
                    Next
                    sw.WriteLine("")
                    For Each row As UltraGridRow In Rows
                        WriteGridRowDelimited(row, sw, strDelimiter)
                    Next
                    sw.Close()
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' The vbTab parameter carries whatever delimiter ExportGrid chose, not necessarily a tab. A
    ''' filtered-out row is skipped together with all its child rows. Cell Text is written as shown
    ''' in the grid, not as the underlying Value.
    ''' </summary>
    Private Sub WriteGridRowDelimited(ByVal row As UltraGridRow, ByRef sw As System.IO.StreamWriter, ByVal vbTab As String)
        If row.IsFilteredOut = False Then
            Dim boolFirstColumn As Boolean = True
            For Each column As UltraGridColumn In DisplayLayout.Bands(row.Band.Index).Columns
                If column.Hidden = False And column.Header.Caption <> "" Then
                    If boolFirstColumn = False Then
                        sw.Write(vbTab)
                    Else
                        boolFirstColumn = False
                    End If
                    sw.Write(row.Cells(column.Index).Text)
                End If
            Next
            sw.WriteLine("")

            ' Child rows are written straight after their parent, one line each, so the output is
            ' the grid flattened depth-first.
            If row.HasChild Then
                For Each band As Infragistics.Win.UltraWinGrid.UltraGridChildBand In row.ChildBands
                    For Each col_row As UltraGridRow In band.Rows
                        WriteGridRowDelimited(col_row, sw, vbTab)
                    Next
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same width rule as the header in ExportGrid: MaxLength, or width divided by font
    ''' size when MaxLength is negative, plus 2. A filtered-out row and its children are not
    ''' written.
    ''' </summary>
    Private Sub WriteGridRowText(ByVal row As UltraGridRow, ByRef sw As System.IO.StreamWriter)
        If row.IsFilteredOut = False Then
            Dim sb As New System.Text.StringBuilder()
            For Each column As UltraGridColumn In DisplayLayout.Bands(row.Band.Index).Columns
                If column.Hidden = False And column.Header.Caption <> "" Then
                    Dim len As Integer = column.MaxLength
                    If len < 0 Then
                        len = CInt(column.Width / Me.Font.Size)
                    End If
                    sb.Append(EVDEREL.EVDERELStrings.PadRight(row.Cells(column.Index).Text, len + 2))
                End If
            Next
            sw.WriteLine(sb.ToString())

            If row.HasChild Then
                For Each band As Infragistics.Win.UltraWinGrid.UltraGridChildBand In row.ChildBands
                    For Each col_row As UltraGridRow In band.Rows
                        WriteGridRowText(col_row, sw)
                    Next
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' The row element is closed before its child rows are written, so child rows become siblings
    ''' under the root rather than being nested. Unlike the text writers, the HasChild check sits
    ''' outside the IsFilteredOut test, so children of a filtered-out row are still written.
    ''' </summary>
    Private Sub WriteXmlDataFields(ByVal textWriter As XmlTextWriter, ByVal TableName As String, ByVal ElementName As String, ByVal row As UltraGridRow)
        If row.IsFilteredOut = False Then
            textWriter.WriteStartElement(TableName & ElementName)
            For Each Column As UltraGridColumn In DisplayLayout.Bands(row.Band.Index).Columns
                If Column.Hidden = False And Column.Header.Caption <> "" Then
                    ' Column type names pick the value format. "Date" and "DateTime" get ISO
                    ' dates, "Decimal" and "Integer" get numeric output, and everything else is
                    ' written as text.
                    Select Case Column.DataType.Name
                        Case "Date", "DateTime"
                            WriteXmlDateElement(textWriter, Column.Header.Caption, row.Cells(Column.Index).Value)
                        Case "Decimal", "Integer"
                            WriteXmlNumericElement(textWriter, Column.Header.Caption, row.Cells(Column.Index).Value)
                        Case Else
                            WriteXmlTextElement(textWriter, Column.Header.Caption, row.Cells(Column.Index).Value)
                    End Select
                End If
            Next
            textWriter.WriteEndElement()
        End If
        If row.HasChild Then
            For Each band As Infragistics.Win.UltraWinGrid.UltraGridChildBand In row.ChildBands
                For Each col_row As UltraGridRow In band.Rows
                    ' Child element names combine the parent band index with the child band index
                    ' plus one. A row in band 0 with its first child band (index 0) gives
                    ' "Sales2SubElement01".
                    WriteXmlDataFields(textWriter, TableName, "SubElement" & row.Band.Index.ToString & (band.Index + 1).ToString, col_row)
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Nothing, DBNull and values whose ToString is empty produce no element at all, so empty cells
    ''' leave no tag in the XML.
    ''' </summary>
    Private Sub WriteXmlTextElement(ByVal textWriter As XmlTextWriter, ByVal ElementName As String, ByVal obj As Object)
        ElementName = System.Text.RegularExpressions.Regex.Replace(ElementName, "[^A-Za-z0-9]", "")
        If obj IsNot Nothing Then
            If TypeOf (obj) Is DBNull Then
            ElseIf String.IsNullOrEmpty(obj.ToString) Then
            Else
                textWriter.WriteElementString(ElementName, obj.ToString)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Decimal and Double values go through CDec and the "#####0.00" format, so 1234.5 becomes
    ''' "1234.50". Other values are written as-is only if EVDERELNumbers.IsNumeric accepts them.
    ''' Anything else, including DBNull, writes nothing.
    ''' </summary>
    Private Sub WriteXmlNumericElement(ByVal textWriter As XmlTextWriter, ByVal ElementName As String, ByVal obj As Object)
        ElementName = System.Text.RegularExpressions.Regex.Replace(ElementName, "[^A-Za-z0-9]", "")
        If TypeOf (obj) Is Decimal Or TypeOf (obj) Is Double Then
            textWriter.WriteElementString(ElementName, CDec(obj).ToString("#####0.00"))
        ElseIf (EVDEREL.EVDERELNumbers.IsNumeric(obj)) Then
            textWriter.WriteElementString(ElementName, obj.ToString)
        End If
    End Sub
    ''' <summary>
    ''' Only real DateTime values are written, as yyyy-MM-dd. DBNull or strings leave the element
    ''' out.
    ''' </summary>
    Private Sub WriteXmlDateElement(ByVal textWriter As XmlTextWriter, ByVal ElementName As String, ByVal obj As Object)
        ElementName = System.Text.RegularExpressions.Regex.Replace(ElementName, "[^A-Za-z0-9]", "")
        If TypeOf (obj) Is System.DateTime Then
            textWriter.WriteElementString(ElementName, CDate(obj).ToString("yyyy-MM-dd"))
        End If
    End Sub
#End Region

#Region " Value List Methods "
    ''' <summary>
    ''' The value list is attached only when the column exists in the given band. The data view is
    ''' stored and auto-complete is applied even when it does not. Exceptions are logged rather than
    ''' rethrown.
    ''' </summary>
    Public Sub ValueListAdd(ByVal ColumnKey As String, ByVal BandIndex As Integer, ByVal HeaderCaption As String, ByVal ListName As String, ByVal dv As DataView, ByVal KeyColumnName As String, ByVal DescriptionColumnName As String, ByVal BlankLine As Boolean)
        Try
            If ColumnExists(ColumnKey, BandIndex) Then
                With DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                    .Hidden = False
                    ColumnHeader(ColumnKey, HeaderCaption, BandIndex)
                    .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
                    .ValueList = ValueListAdd(ListName, dv, KeyColumnName, DescriptionColumnName, BlankLine)
                End With
            End If
            ColumnDataViewSet(ColumnKey, dv)
            ColumnAutoCompleteMode(BandIndex, ColumnKey)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' An existing list with the same name is returned unchanged, so dv and BlankLine are ignored
    ''' on later calls. Use ValueListUpdate to refill it.
    ''' </summary>
    Private Function ValueListAdd(ByVal ListName As String, ByVal dv As DataView, ByVal KeyColumnName As String, ByVal DescriptionColumnName As String, ByVal BlankLine As Boolean) As ValueList
        If DisplayLayout.ValueLists.Exists(ListName) Then Return DisplayLayout.ValueLists(ListName)
        ValueListAdd = DisplayLayout.ValueLists.Add(ListName)
        ' BlankLine is kept in Tag here, and a blank entry leads the items when it is set.
        ValueListAdd.Tag = BlankLine
        ValueListAddItems(ValueListAdd, dv, KeyColumnName, DescriptionColumnName, BlankLine)
    End Function
    ''' <summary>
    ''' An existing list is emptied and refilled. A newly created list here does not get the
    ''' BlankLine Tag that ValueListAdd sets.
    ''' </summary>
    Public Function ValueListUpdate(ByVal ListName As String, ByVal dv As DataView, ByVal KeyColumnName As String, ByVal DescriptionColumnName As String, ByVal BlankLine As Boolean) As ValueList
        If DisplayLayout.ValueLists.Exists(ListName) Then
            ValueListUpdate = DisplayLayout.ValueLists(ListName)
            ValueListUpdate.ValueListItems.Clear()
            ValueListAddItems(ValueListUpdate, dv, KeyColumnName, DescriptionColumnName, BlankLine)
        Else
            ValueListUpdate = DisplayLayout.ValueLists.Add(ListName)
            ValueListAddItems(ValueListUpdate, dv, KeyColumnName, DescriptionColumnName, BlankLine)
        End If
    End Function
    ''' <summary>
    ''' With BlankLine set, a DBNull key with empty text comes first so the cell can be cleared. A
    ''' Nothing view leaves only that optional blank item. Each view row adds its key column value
    ''' with the description column's text.
    ''' </summary>
    Private Sub ValueListAddItems(ByRef valueList As ValueList, ByVal dv As DataView, ByVal KeyColumnName As String, ByVal DescriptionColumnName As String, ByVal BlankLine As Boolean)
        If BlankLine Then valueList.ValueListItems.Add(DBNull.Value, "")
        If dv Is Nothing = False Then
            For x As Integer = 0 To dv.Count - 1
                valueList.ValueListItems.Add(dv.Item(x)(KeyColumnName), dv.Item(x)(DescriptionColumnName).ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only columns bound to an suGridDropDown get the new activation. Columns with a plain
    ''' ValueList keep theirs.
    ''' </summary>
    Public Sub DropDownListActivation(ByVal BandIndex As Integer, ByVal ColumnCellActivation As Activation)
        For Each column As Infragistics.Win.UltraWinGrid.UltraGridColumn In Me.DisplayLayout.Bands(BandIndex).Columns
            If column.ValueList IsNot Nothing Then
                If TypeOf (column.ValueList) Is suGridDropDown Then column.CellActivation = ColumnCellActivation
            End If
        Next
    End Sub
#End Region

#Region " DropDown List Methods "
    ''' <summary>
    ''' The shortest overload uses ValueMemberKey as the grid column key and DisplayMemberKey as the
    ''' column to hide. The caption comes from EVDERELStrings.FriendlyName, with no cell-error
    ''' validation and an empty reference key.
    ''' </summary>
    Public Function DropDownList(ByVal BandIndex As Integer, ByVal ValueMemberKey As String, ByVal DisplayMemberKey As String, ByVal EditType As EditTypes, ByVal MinWidth As Integer, ByVal Required As Boolean) As suGridDropDown
        Return DropDownList(BandIndex, ValueMemberKey, ValueMemberKey, DisplayMemberKey, DisplayMemberKey, EVDEREL.EVDERELStrings.FriendlyName(DisplayMemberKey), EditType, MinWidth, Required, False, "")
    End Function
    Public Function DropDownList(ByVal BandIndex As Integer, ByVal ColumnKey As String, ByVal ValueMemberKey As String, ByVal DisplayMemberKey As String, ByVal HideColumnKey As String, ByVal HeaderCaption As String, ByVal EditType As EditTypes, ByVal MinWidth As Integer, ByVal Required As Boolean, ByVal ValidateCellErrors As Boolean, ByVal ReferenceMemberKey As String) As suGridDropDown
        ' Wraps the single reference key in an array and turns FullSearch off.
        Return DropDownList(BandIndex, ColumnKey, ValueMemberKey, DisplayMemberKey, HideColumnKey, HeaderCaption, EditType, MinWidth, Required, ValidateCellErrors, New String() {ReferenceMemberKey}, False)
    End Function
    ''' <summary>
    ''' Reuses the data view already stored for the column. Only when none is stored, or it has no
    ''' table, does it ask BusLayer for one and store the result. The display-only column key is
    ''' passed as "".
    ''' </summary>
    Public Function DropDownList(ByVal BandIndex As Integer, ByVal ColumnKey As String, ByVal ValueMemberKey As String, ByVal DisplayMemberKey As String, ByVal HideColumnKey As String, ByVal HeaderCaption As String, ByVal EditType As EditTypes, ByVal MinWidth As Integer, ByVal Required As Boolean, ByVal ValidateCellErrors As Boolean, ByVal ReferenceMemberKey As String(), ByVal FullSearch As Boolean) As suGridDropDown
        Try
            ' A missing column returns Nothing without touching anything. Errors are logged and
            ' also return Nothing.
            DropDownList = Nothing
            If ColumnExists(ColumnKey, BandIndex) = False Then Return DropDownList

            Dim dv As DataView = Nothing
            dv = ColumnDataViewGet(ColumnKey)
            If dv Is Nothing OrElse dv.Table Is Nothing Then
                If BusLayer IsNot Nothing Then
                    dv = BusLayer.SearchDataView(Me, DisplayMemberKey, ColumnKey, FullSearch)
                    ColumnDataViewSet(ColumnKey, dv)
                End If
            End If
            DropDownList = DropDownList(BandIndex, ColumnKey, ValueMemberKey, DisplayMemberKey, HideColumnKey, "", HeaderCaption, EditType, MinWidth, Required, dv, ValidateCellErrors, ReferenceMemberKey)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return Nothing
        End Try
    End Function
    Public Function DropDownList(ByVal BandIndex As Integer, ByVal ColumnKey As String, ByVal ValueMemberKey As String, ByVal DisplayMemberKey As String, ByVal HideColumnKey As String, ByVal DisplayOnlyColumnKey As String, ByVal HeaderCaption As String, ByVal EditType As EditTypes, ByVal MinWidth As Integer, ByVal Required As Boolean, ByVal dv As DataView, ByVal ValidateCellErrors As Boolean) As suGridDropDown
        ' Passes a one-element array holding "" as the reference keys.
        Return DropDownList(BandIndex, ColumnKey, ValueMemberKey, DisplayMemberKey, HideColumnKey, DisplayOnlyColumnKey, HeaderCaption, EditType, MinWidth, Required, dv, ValidateCellErrors, New String() {""})
    End Function
    Public Function DropDownList(ByVal BandIndex As Integer, ByVal ColumnKey As String, ByVal ValueMemberKey As String, ByVal DisplayMemberKey As String, ByVal HideColumnKey As String, ByVal DisplayOnlyColumnKey As String, ByVal HeaderCaption As String, ByVal EditType As EditTypes, ByVal MinWidth As Integer, ByVal Required As Boolean, ByVal dv As DataView, ByVal ValidateCellErrors As Boolean, ByVal ReferenceMemberKey As String) As suGridDropDown
        Return DropDownList(BandIndex, ColumnKey, ValueMemberKey, DisplayMemberKey, HideColumnKey, DisplayOnlyColumnKey, HeaderCaption, EditType, MinWidth, Required, dv, ValidateCellErrors, New String() {ReferenceMemberKey})
    End Function
    ''' <summary>
    ''' This is where the other overloads end up. The column's suGridDropDown is kept in colColumns
    ''' and reused on later calls, and only a newly created one is stored back. Errors are logged,
    ''' and whatever ud holds at that point is returned.
    ''' </summary>
    Public Function DropDownList(ByVal BandIndex As Integer, ByVal ColumnKey As String, ByVal ValueMemberKey As String, ByVal DisplayMemberKey As String, ByVal HideColumnKey As String, ByVal DisplayOnlyColumnKey As String, ByVal HeaderCaption As String, ByVal EditType As EditTypes, ByVal MinWidth As Integer, ByVal Required As Boolean, ByVal dv As DataView, ByVal ValidateCellErrors As Boolean, ByVal ReferenceMemberKey As String()) As suGridDropDown
        Dim ud As suGridDropDown = Nothing
        Try
            DropDownList = ud
            If ColumnExists(ColumnKey, BandIndex) = False Then Return DropDownList

            Dim FilterFlag As Boolean = False
            ColumnEditTypeSet(ColumnKey, EditType)
            colColumns.Item(ColumnKey).ValidateCellErrors = ValidateCellErrors

            ud = colColumns.Item(ColumnKey).DropDown
            ' MinWidth is in font-size units. For example, 20 with font size 8.25 gives 165, which
            ' Sub DropDownList uses as the smallest column width.
            Dim FontSizeWidth As Integer = CInt(MinWidth * Me.Font.Size)
            If ud Is Nothing Then
                'Create new copy
                ud = DropDownControl(Nothing, BandIndex, ValueMemberKey, DisplayMemberKey, FontSizeWidth, dv, ColumnKey, Required, ReferenceMemberKey)
                colColumns.Item(ColumnKey).DropDown = ud
            Else
                ud = DropDownControl(ud, BandIndex, ValueMemberKey, DisplayMemberKey, FontSizeWidth, dv, ColumnKey, Required, ReferenceMemberKey)
                ' A reused drop-down is refiltered later with its existing filters. A new one gets
                ' the column filters from BusLayer.SearchColumnFilters.
                FilterFlag = True
            End If

            DropDownList(ud, BandIndex, ColumnKey, HeaderCaption, FontSizeWidth, Required)

            ColumnHide(HideColumnKey, True, BandIndex)

            ' Any non-empty key compares greater than "". The drop-down then shows only that
            ' column, with the header caption, and hides all others.
            If DisplayOnlyColumnKey > "" Then
                For Each Column As UltraGridColumn In ud.DisplayLayout.Bands(0).Columns
                    If Column.Key = DisplayOnlyColumnKey Then
                        ColumnHeader(Column, HeaderCaption)
                    Else
                        Column.Hidden = True
                    End If
                Next
            End If

            If BusLayer IsNot Nothing Then
                If FilterFlag Then
                    ud.FilterGrid()
                Else
                    ud.FilterGrid(BusLayer.SearchColumnFilters(Me, Nothing, ColumnKey))
                End If
            End If

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return ud
    End Function
    ''' <summary>
    ''' Validation is switched off while the column is rebound and restored in Finally only if it
    ''' was on before. Binding the list and changing style therefore cannot trigger validation
    ''' part-way through.
    ''' </summary>
    Public Sub DropDownList(ByVal ud As suGridDropDown, ByVal BandIndex As Integer, ByVal ColumnKey As String, ByVal HeaderCaption As String, ByVal Width As Integer, Optional ByVal Required As Boolean = False)
        Dim intDoValidate As Boolean = DoValidate
        DoValidate = False
        Try
            ud.Required = Required
            With DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
                .ValueList = ud
                .Hidden = False
                .CellAppearance.TextHAlign = HAlign.Left
                If HeaderCaption <> "" Then
                    ColumnHeader(ColumnKey, HeaderCaption, BandIndex)
                    .Header.Caption = HeaderCaption
                End If
                ' Width only grows, so a column the user widened keeps its width.
                If .Width < Width Then .Width = Width
                ' In a non-editable grid the drop-down column is disabled even though it is shown.
                If Editable = GridEditOptions.NoEdit Then .CellActivation = Activation.Disabled
            End With
            ColumnAutoCompleteMode(BandIndex, ColumnKey)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            If intDoValidate Then DoValidate = True
        End Try
    End Sub
    ''' <summary>
    ''' Only cells whose resolved value list is an suGridDropDown are changed. A Nothing view leaves
    ''' the current search view in place.
    ''' </summary>
    Public Sub DropDownDataViewRefresh(ByVal cell As UltraGridCell, ByVal dv As DataView)
        Try
            If cell.ValueListResolved Is Nothing OrElse TypeOf (cell.ValueListResolved) Is suGridDropDown = False Then Exit Try
            If dv IsNot Nothing Then CType(cell.ValueListResolved, suGridDropDown).SearchDataView = dv
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Asks mBusLayer for a cell-specific view, so each cell can get a list filtered by its row.
    ''' The view is also stored in colColumns for the column, and ColumnFormat is re-run after the
    ''' view changes.
    ''' </summary>
    Private Sub DropDownDataViewRefresh(ByVal cell As UltraGridCell)
        Try
            If cell.ValueListResolved Is Nothing OrElse TypeOf (cell.ValueListResolved) Is suGridDropDown = False Then Exit Try
            If mBusLayer IsNot Nothing Then
                With CType(cell.ValueListResolved, suGridDropDown)
                    Dim dv As DataView = mBusLayer.SearchDataView(Me, cell, .DisplayMember, True)
                    .SearchDataView = dv
                    .ColumnFormat()
                    If colColumns.ContainsKey(cell.Column.Key) Then colColumns(cell.Column.Key).SearchDataView = dv
                End With
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The view is stored for the column key before the band check, so it is kept even when the
    ''' column is missing from that band. The live drop-down is updated only when one is bound.
    ''' </summary>
    Public Sub DropDownDataViewRefresh(ByVal ColumnKey As String, ByVal BandIndex As Integer, ByVal dv As DataView)
        Try
            If dv IsNot Nothing Then
                ColumnDataViewSet(ColumnKey, dv)
                If ColumnExists(ColumnKey, BandIndex) Then
                    With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                        If .ValueList IsNot Nothing AndAlso TypeOf (.ValueList) Is suGridDropDown Then
                            With CType(.ValueList, suGridDropDown)
                                .SearchDataView = dv
                            End With
                        End If
                    End With
                End If
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when the column has no stored suGridDropDown. Filters always go on band 0 of
    ''' the drop-down.
    ''' </summary>
    Public Sub DropDownColumnFilterAdd(ByVal DropDownColumnKey As String, ByVal FilterColumnKey As String, ByVal FilterComparisionOperator As Infragistics.Win.UltraWinGrid.FilterComparisionOperator, ByVal CompareValue As Object, ByVal ClearPreviousFilter As Boolean)
        Try
            If colColumns.ContainsKey(DropDownColumnKey) = False Then Exit Sub
            Dim ud As suGridDropDown = colColumns.Item(DropDownColumnKey).DropDown
            If ud Is Nothing Then Exit Sub
            ud.ColumnFilterAdd(FilterColumnKey, 0, FilterComparisionOperator, CompareValue, ClearPreviousFilter)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

End Class
