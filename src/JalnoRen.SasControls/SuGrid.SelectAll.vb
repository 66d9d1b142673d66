' Extends the grid with four features. First, cell tooltips that combine a drop-down's reference
' text with the cell's validation message. Second, select and unselect all over a check-box
' column, started from optional toolbar buttons that disable and re-enable the parent form around
' the work. Third, builders that return the checked rows either as a comma-separated key list or
' as a readable list capped at a length. Fourth, print setup applied when the grid raises
' InitializePrint, using values stored beforehand by FitWidthToPages,
' DefaultPageSettingsLandscape, PrintDlg and OverridePrintHeading. Option Compare Text makes every
' string comparison below case-insensitive, including the `> ""` tests and the DataType name test.
Option Compare Text

Imports System.ComponentModel
Imports Infragistics.Documents.Excel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinToolTip
Imports JalnoRen.Interfaces
Imports NortaNix

#Region "suGrid"
Partial Public Class SuGrid
    Inherits UltraGrid
    Implements ISasControls, ICloneable

#Region " Magic ToolTip code "

    ''' <summary>
    ''' Builds tooltip text for a cell. If the cell's resolved value list is a suGridDropDown whose
    ''' first ReferenceMember is non-empty, the text comes from the referenced values of the
    ''' matching drop-down row and is merged with the validation message. Otherwise the validation
    ''' message alone is shown. Any exception here is swallowed without logging.
    ''' </summary>
    Private Sub ToolTipShow(ByVal Cell As UltraGridCell)
        Dim CellText As String
        Dim strValidationMessage As String

        Try
            If Cell.ValueListResolved IsNot Nothing AndAlso TypeOf (Cell.ValueListResolved) Is suGridDropDown Then
                If CType(Cell.ValueListResolved, suGridDropDown).ReferenceMember(0) <> "" Then
                    Dim dr As DataRow = DropDownRow(Cell)
                    With CType(Cell.ValueListResolved, suGridDropDown)
                        strValidationMessage = ValidationMessage(Cell)
                        CellText = EVDEREL.EVDERELStrings.StringValue(dr, .ReferenceMember)
                        ' Example: CellText "Acme" with message "Required" gives "Acme
                        ' (Required)". A message equal to CellText after trimming gives just
                        ' "Acme". An empty CellText leaves the message unchanged.
                        If strValidationMessage <> "" And (CellText.Trim <> strValidationMessage.Trim) And CellText <> "" Then
                            strValidationMessage = CellText & " (" & strValidationMessage & ")"
                        ElseIf CellText <> "" Then
                            strValidationMessage = CellText
                        End If
                        ToolTipShow(strValidationMessage)
                    End With
                    ' Returning here keeps the fallback call below from replacing the drop-down
                    ' tooltip just shown.
                    Exit Sub
                End If
            End If
            ToolTipShow(ValidationMessage(Cell))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the trimmed message through the tooltip manager. Nothing is shown when there is no
    ''' manager or when bolSuppressToolTip is set. Errors are logged, not rethrown.
    ''' </summary>
    Private Sub ToolTipShow(ByVal strMessage As String)
        Try
            If ttManager Is Nothing Or bolSuppressToolTip Then Exit Sub
            Dim Tip As UltraToolTipInfo = ttManager.GetUltraToolTip(Me)
            Tip.ToolTipText = strMessage.Trim
            ttManager.ShowToolTip(Me)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub ToolTipHide()
        Try
            If Not ttManager Is Nothing Then
                ttManager.HideToolTip()
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "Select All menu & property"
    ''' <summary>
    ''' Stores the flag in bolSelectedCheckBox; the getter and setter do nothing else.
    ''' </summary>
    <Category("SelectAll"), _
     DefaultValue(False), _
     Description("Make the first column the SELECTED check box")> _
    Public Property SelectedCheckBox() As Boolean
        Get
            Return bolSelectedCheckBox
        End Get
        Set(ByVal Value As Boolean)
            bolSelectedCheckBox = Value
        End Set
    End Property

    ''' <summary>
    ''' btnSelectAll is named in a Handles clause, so it is a WithEvents field. Assigning a new
    ''' button therefore moves the Click handler to that button.
    ''' </summary>
    <Category("SelectAll"), _
    Description("ToolStripButton to trigger Select All"), _
    DefaultValue(GetType(ToolStripButton), Nothing)> _
    Public Property SelectAllButton() As ToolStripButton
        Get
            Return Me.btnSelectAll
        End Get
        Set(ByVal Value As ToolStripButton)
            Me.btnSelectAll = Value
        End Set
    End Property

    <Category("SelectAll"), _
    Description("ToolStripButton to trigger Unselect All"), _
    DefaultValue(GetType(ToolStripButton), Nothing)> _
    Public Property UnSelectAllButton() As ToolStripButton
        Get
            Return Me.btnUnSelectAll
        End Get
        Set(ByVal Value As ToolStripButton)
            Me.btnUnSelectAll = Value
        End Set
    End Property

    ''' <summary>
    ''' Clears the Selected column on every row that is not filtered out, then raises ButtonClicked
    ''' with UnselectAll. The form is re-enabled only if this call was the one that disabled it, so
    ''' an already disabled form stays disabled.
    ''' </summary>
    Private Sub btnUnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnSelectAll.Click
        Dim busy As Boolean = False
        Try
            busy = FormBusy(True)
            ' IgnoreFilteredOut True with validation off sends SelectUnselectAll down its
            ' row-walking branch, which skips filtered rows and group-by rows but descends into
            ' grouped data.
            SelectUnselectAll(SU.Fields.Selected.ToString, False, True, False, False)
            RaiseEvent ButtonClicked(Me, New GridEventArgs(Nothing, Nothing, Me.DataGroup, ButtonPressed.UnselectAll))
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            If busy Then FormBusy(False)
        End Try
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click
        Dim busy As Boolean = False
        Try
            busy = FormBusy(True)
            ' Same arguments as the unselect handler except Selected is True.
            SelectUnselectAll(SU.Fields.Selected.ToString, True, True, False, False)
            RaiseEvent ButtonClicked(Me, New GridEventArgs(Nothing, Nothing, Me.DataGroup, ButtonPressed.SelectAll))
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            If busy Then FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when it actually changed the form's state, and callers use that to decide
    ''' whether to undo it. Example: on an enabled form, FormBusy(True) sets the wait cursor,
    ''' disables the form and returns True. A second FormBusy(True) finds Enabled False, which is
    ''' not equal to True, so it changes nothing and returns False. With no parent form it returns
    ''' False.
    ''' </summary>
    Private Function FormBusy(ByVal Busy As Boolean) As Boolean
        Try
            If ParentForm Is Nothing Then
                Return False
            End If
            If ParentForm.Enabled = Busy Then
                If Busy Then
                    ParentForm.Cursor = Cursors.WaitCursor
                    ParentForm.Enabled = Not Busy
                Else
                    ParentForm.Cursor = Cursors.Default
                    ParentForm.Enabled = Not Busy
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Lists primary keys of rows whose Selected special column is True. Filtered rows are
    ''' included, not ignored. The SelectAll result is passed as a literal, so it is discarded.
    ''' </summary>
    Public Function SelectedList() As String
        Return SelectedList(SpecialColumnKeys.Selected.ToString, True, False, PrimaryKeyFieldName.ToString, False)
    End Function


    ''' <summary>
    ''' Retreives the list of keys for selected records
    ''' </summary>
    ''' <param name="SelectedColumnKey"></param>
    ''' <param name="Selected">True means find records where SelectedColumnKey = True</param>
    ''' <param name="IgnoreFilteredOut"></param>
    ''' <param name="KeyColumn"></param>
    ''' <param name="SelectAll"></param>
    ''' <returns>The message to display</returns>
    ''' <remarks>You may want to turn off select all so it don't give you the same message every time the user selects all records</remarks>
    Public Function SelectedList(ByVal SelectedColumnKey As String, ByVal Selected As Boolean, _
                                Optional ByVal IgnoreFilteredOut As Boolean = False, Optional ByVal KeyColumn As String = "", _
                                Optional ByRef SelectAll As Boolean = False) As String
        ' SelectAll starts True and is cleared as soon as any visited row is left out of the list,
        ' whether it is filtered out or does not match.
        Dim strReturn As String = ""
        SelectAll = True

        Try
            ' Data rows of the top band are walked, including those under group-by rows. Rows
            ' inside child bands are not visited.
            For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In Rows.GetAllNonGroupByRows()
                Try
                    ' Commits pending edits on the active row so a check box the user just toggled
                    ' is read with its new value. Commit failures are ignored so one bad row does
                    ' not stop the scan.
                    If Row.IsActiveRow Then Row.Update()
                Catch ex As Exception
                End Try
                If IgnoreFilteredOut AndAlso Row.IsFilteredOut Then
                    ' User selects all but one is filtered out, it is ok to be unselected
                    SelectAll = False
                ElseIf EVDEREL.EVDERELMisc.ToBoolean(Row.Cells(SelectedColumnKey).Value) = Selected Then
                    ' Keys are joined with "," and no space. Example: matching keys 5 and 9 yield
                    ' SelectString(5) & "," & SelectString(9).
                    If strReturn > "" Then
                        strReturn = strReturn & "," & EVDEREL.EVDERELStrings.SelectString((Row.Cells(KeyColumn).Value))
                    Else
                        strReturn &= EVDEREL.EVDERELStrings.SelectString((Row.Cells(KeyColumn).Value))
                    End If

                Else
                    SelectAll = False
                End If
            Next
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Assigning in Finally means that after a logged exception the caller still gets the
            ' keys gathered before the failure.
            SelectedList = strReturn
        End Try

    End Function

    ''' <summary>
    ''' Retreives the list of keys for selected records
    ''' </summary>
    ''' <param name="SelectedColumnKey"></param>
    ''' <param name="IgnoreFilteredOut"></param>
    ''' <param name="KeyColumn"></param>
    ''' <param name="SelectAll"></param>
    ''' <returns>The message to display</returns>
    ''' <remarks>You may want to turn off select all so it don't give you the same message every time the user selects all records</remarks>
    Public Function SelectedList(ByVal SelectedColumnKey() As String, _
                                 ByVal IgnoreFilteredOut As Boolean, ByVal KeyColumn As String, _
                                 ByRef SelectAll As Boolean) As String
        ' Here a row counts as selected when any of the listed columns holds a non-DBNull value,
        ' whatever that value is. A cell holding False still selects the row. With an empty key
        ' array no row matches, so the list is empty.
        Dim strReturn As String = ""
        SelectAll = True

        Try
            For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In Rows.GetAllNonGroupByRows()
                Try
                    If Row.IsActiveRow Then Row.Update()
                Catch ex As Exception
                End Try
                If IgnoreFilteredOut AndAlso Row.IsFilteredOut Then
                    SelectAll = False
                Else
                    Dim bolSelected As Boolean = False
                    For Each key As String In SelectedColumnKey
                        If Row.Cells(key).Value IsNot DBNull.Value Then
                            bolSelected = True
                            Exit For
                        End If
                    Next
                    If bolSelected Then
                        If strReturn > "" Then
                            strReturn = strReturn & "," & EVDEREL.EVDERELStrings.SelectString((Row.Cells(KeyColumn).Value))
                        Else
                            strReturn &= EVDEREL.EVDERELStrings.SelectString((Row.Cells(KeyColumn).Value))
                        End If

                    Else
                        SelectAll = False
                    End If
                End If
            Next
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            SelectedList = strReturn
        End Try

    End Function

    ''' <summary>
    ''' Retreives the list of keys for selected records
    ''' </summary>
    ''' <returns>The message to display</returns>
    ''' <remarks>You may want to turn off select all so it don't give you the same message every time the user selects all records</remarks>
    Public Function SelectedFormattedList() As String
        ' Uses the Selected column, skips filtered rows and lists primary keys. RowsToResize is
        ' passed as the MaxLength cap.
        Return SelectedFormattedList(SpecialColumnKeys.Selected.ToString, True, True, PrimaryKeyFieldName.ToString, False, RowsToResize)
    End Function

    ''' <summary>
    ''' Retreives the list of keys for selected records
    ''' </summary>
    ''' <param name="SelectedColumnKey"></param>
    ''' <param name="Selected">True means find records where Column for Selected = True</param>
    ''' <param name="IgnoreFilteredOut"></param>
    ''' <param name="KeyColumn"></param>
    ''' <param name="SelectAll"></param>
    ''' <returns>The message to display</returns>
    ''' <remarks>You may want to turn off select all so it don't give you the same message every time the user selects all records</remarks>
    Public Function SelectedFormattedList(ByVal SelectedColumnKey As String, ByVal Selected As Boolean, _
                                ByVal IgnoreFilteredOut As Boolean, ByVal KeyColumn As String, _
                                ByRef SelectAll As Boolean, ByVal MaxLength As Integer) As String
        ' Unlike SelectedList, the active row is not committed first. Entries are joined with ", "
        ' and come from SelectFormattedString rather than SelectString.
        Dim strReturn As String = ""
        Dim intFormattedLength As Integer = 0
        Dim bolDone As Boolean = False
        SelectAll = True

        Try
            For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In Rows.GetAllNonGroupByRows()
                If Row.IsFilteredOut And IgnoreFilteredOut Then
                    SelectAll = False
                    '' User selects all but one is filtered out, it is ok to be unselected
                ElseIf EVDEREL.EVDERELMisc.ToBoolean(Row.Cells(SelectedColumnKey).Value) = Selected Then
                    ' Counts every matching row, including those after the text stops growing. The
                    ' count is what the summary reports.
                    intFormattedLength = intFormattedLength + 1
                    If Not bolDone Then
                        If strReturn > "" Then
                            strReturn = strReturn & ", "
                        End If
                        strReturn = strReturn & SelectFormattedString(Row.Cells(KeyColumn))
                    End If
                    ' The cap is tested after appending and only from the second match on, so a
                    ' single long entry is never collapsed. Example: MaxLength 20, "Alpha Company"
                    ' (13 characters), then ", Beta Industries" reaches 30. Appending stops, and
                    ' with three more matches the result becomes "5 Records Selected". A MaxLength
                    ' of zero or less disables the cap.
                    If intFormattedLength > 1 AndAlso MaxLength > 0 AndAlso strReturn.Length > MaxLength Then
                        bolDone = True
                    End If
                Else
                    SelectAll = False
                End If
            Next
            ' When the cap was hit, the partial list is discarded and only the count is returned.
            If bolDone Then
                strReturn = intFormattedLength.ToString & " Records Selected"
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            SelectedFormattedList = strReturn
        End Try
    End Function

    ''' <summary>
    ''' Retreives the list of keys for selected records
    ''' </summary>
    ''' <param name="SelectedColumnKey"></param>
    ''' <param name="IgnoreFilteredOut"></param>
    ''' <param name="KeyColumn"></param>
    ''' <param name="SelectAll"></param>
    ''' <returns>The message to display</returns>
    ''' <remarks>You may want to turn off select all so it don't give you the same message every time the user selects all records</remarks>
    Public Function SelectedFormattedList(ByVal SelectedColumnKey() As String, _
                                ByVal IgnoreFilteredOut As Boolean, ByVal KeyColumn As String, _
                                ByRef SelectAll As Boolean, ByVal MaxLength As Integer) As String
        ' Same capped listing as the single-column overload, but a row matches when any listed
        ' column is non-DBNull.
        Dim strReturn As String = ""
        Dim intFormattedLength As Integer = 0
        Dim bolDone As Boolean = False
        SelectAll = True

        Try
            For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In Rows.GetAllNonGroupByRows()
                If Row.IsFilteredOut And IgnoreFilteredOut Then
                    SelectAll = False
                    '' User selects all but one is filtered out, it is ok to be unselected
                Else
                    Dim bolSelected As Boolean = False
                    For Each key As String In SelectedColumnKey
                        If Row.Cells(key).Value IsNot DBNull.Value Then
                            bolSelected = True
                            Exit For
                        End If
                    Next
                    If bolSelected Then
                        intFormattedLength = intFormattedLength + 1
                        If Not bolDone Then
                            If strReturn > "" Then
                                strReturn = strReturn & ", "
                            End If
                            strReturn = strReturn & SelectFormattedString(Row.Cells(KeyColumn))
                        End If
                        If intFormattedLength > 1 AndAlso MaxLength > 0 AndAlso strReturn.Length > MaxLength Then
                            bolDone = True
                        End If
                    Else
                        SelectAll = False
                    End If
                End If
            Next
            If bolDone Then
                strReturn = intFormattedLength.ToString & " Records Selected"
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            SelectedFormattedList = strReturn
        End Try
    End Function

    ''' <summary>
    ''' Supplies each entry of SelectFormattedString. Boolean columns are meant to give the words
    ''' "True" or "False" from the converted value. Other columns give the cell's displayed Text,
    ''' not its raw value.
    ''' </summary>
    Private Function SelectFormattedString(ByVal cell As UltraGridCell) As String
        If cell.Column.DataType.ToString = "Boolean" Then
            If EVDEREL.EVDERELMisc.ToBoolean(cell.Value) Then
                Return "True"
            Else
                Return "False"
            End If
        Else
            Return cell.Text
        End If
    End Function
    ''' <summary>
    ''' Sets the given Boolean column to Selected across the grid. The Finally block scrolls all
    ''' rows into view even when the method exits early because the column does not exist.
    ''' </summary>
    Public Sub SelectUnselectAll(ByVal SelectedColumnKey As String, _
                                 ByVal Selected As Boolean, _
                                 ByVal IgnoreFilteredOut As Boolean, _
                                 ByVal TestCanceled As Boolean, _
                                 ByVal ValidateSelectUnselectAll As Boolean)
        Try
            If Not ColumnExists(SelectedColumnKey) Then Exit Sub

            ' An edit in progress with changed data is tagged Changed and committed first, so it
            ' is saved before the bulk change touches the rows.
            If ActiveCell Is Nothing Then
            ElseIf ActiveCell.IsInEditMode And ActiveCell.DataChanged Then
                ActiveRow.Tag = ValidationCodes.Changed
                RowUpdate()
            End If
            ' The validating branch visits every non-group-by data row, skipping filtered rows
            ' only when IgnoreFilteredOut is set, and commits each changed row through RowUpdate.
            If ValidateSelectUnselectAll Then
                Dim bolOK As Boolean = True
                For Each Row As UltraGridRow In Rows.GetAllNonGroupByRows()
                    If (Not Row.IsFilteredOut Or Not IgnoreFilteredOut) Then
                        ' When TestCanceled is set and a business layer exists, a row is left
                        ' unchanged if CancelEdit returns True for its cell. Without TestCanceled,
                        ' bolOK stays True.
                        If TestCanceled And mBusLayer IsNot Nothing Then
                            bolOK = Not mBusLayer.CancelEdit(Me, Row.Cells(SelectedColumnKey))
                        End If
                        If Not CType(Row.Cells(SelectedColumnKey).Value, Boolean) = Selected And bolOK Then
                            Row.Cells(SelectedColumnKey).Value = Selected
                            RowUpdate(Row)
                        End If
                    End If
                Next
            Else
                ' Walks only the top-level rows. Group-by rows are handed to the private overload,
                ' which descends through their child bands.
                If IgnoreFilteredOut Then
                    For Each Row As UltraGridRow In Rows
                        If Row.IsGroupByRow Then
                            SelectUnselectAll(SelectedColumnKey, Selected, Row)
                        ElseIf Not Row.IsFilteredOut Then
                            If CBool(Row.Cells(SelectedColumnKey).Value) <> Selected Then
                                Row.Cells(SelectedColumnKey).Value = Selected
                                RowUpdate(Row)
                            End If
                        End If
                    Next
                Else
                    ' Writes straight to every DataRow of the SearchDataView's table, including
                    ' rows hidden by the view or the grid filter, without calling RowUpdate per
                    ' row.
                    For Each tableRow As DataRow In SearchDataView.Table.Rows
                        tableRow(SelectedColumnKey) = Selected
                    Next
                End If
            End If

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ActiveRowScrollRegion.Scroll(RowScrollAction.AllRowsIntoView)
        End Try
    End Sub
    ''' <summary>
    ''' Recursive helper for group-by rows. Nested group-by rows recurse again. Data rows that are
    ''' not filtered out and differ from Selected are set and committed with RowUpdate. Filtered
    ''' rows are always skipped here, with no flag to include them.
    ''' </summary>
    Private Sub SelectUnselectAll(ByVal SelectedColumnKey As String, _
                                  ByVal Selected As Boolean, _
                                  ByVal parentRow As UltraGridRow)
        Dim childBand As UltraGridChildBand
        For Each childBand In parentRow.ChildBands
            Dim i As Integer
            For i = 0 To childBand.Rows.Count - 1
                If childBand.Rows(i).IsGroupByRow Then
                    SelectUnselectAll(SelectedColumnKey, Selected, childBand.Rows(i))
                ElseIf Not childBand.Rows(i).IsFilteredOut Then
                    If CBool(childBand.Rows(i).Cells(SelectedColumnKey).Value) <> Selected Then
                        childBand.Rows(i).Cells(SelectedColumnKey).Value = Selected
                        RowUpdate(childBand.Rows(i))
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Only the children of Row are changed, always in the Selected field, and they are
    ''' committed with Row.Update instead of RowUpdate. Errors are logged and swallowed.
    ''' </summary>
    Public Sub SelectUnselectAll(ByVal Row As UltraGridRow, ByVal Selected As Boolean)
        Try

            Dim childBand As UltraGridChildBand
            For Each childBand In Row.ChildBands
                Dim i As Integer
                For i = 0 To childBand.Rows.Count - 1
                    If childBand.Rows(i).IsGroupByRow Then
                        ' Recursion re-enters this public method, so each nested call runs its own
                        ' Finally and scrolls again.
                        SelectUnselectAll(childBand.Rows(i), Selected)
                    ElseIf Not childBand.Rows(i).IsFilteredOut Then
                        If EVDEREL.EVDERELMisc.ToBoolean(childBand.Rows(i).Cells(SU.Fields.Selected.ToString).Value) <> Selected Then
                            childBand.Rows(i).Cells(SU.Fields.Selected.ToString).Value = Selected
                            childBand.Rows(i).Update()
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ActiveRowScrollRegion.Scroll(RowScrollAction.AllRowsIntoView)
        End Try
    End Sub
#End Region

#Region "PrintDialog"
    ''' <summary>
    ''' Hidden from the property browser. When non-empty it takes precedence over the grid and form
    ''' titles as the printed page header.
    ''' </summary>
    Private _OverridePrintHeading As String
    <DefaultValue("")> _
    <Browsable(False)> _
    Public Property OverridePrintHeading() As String
        Get
            Return _OverridePrintHeading
        End Get
        Set(ByVal Value As String)
            _OverridePrintHeading = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the value; it takes effect the next time the grid raises InitializePrint.
    ''' </summary>
    Public Sub FitWidthToPages(ByVal value As Integer)
        Me.intFitWidthToPages = value
    End Sub

    Public Sub DefaultPageSettingsLandscape(ByVal value As Boolean)
        Me.bolDefaultPageSettingsLandscape = value
    End Sub

    ''' <summary>
    ''' Keeps the dialog so its printer settings are applied at print time. The ByRef parameter is
    ''' only read.
    ''' </summary>
    Public Sub PrintDlg(ByRef value As PrintDialog)
        _PrintDlg = value
    End Sub

    ''' <summary>
    ''' Configures each print job. The header is taken from OverridePrintHeading, then the grid's
    ''' Text, then the parent form's Text. If none applies, the header is left as it was. Errors are
    ''' logged and printing continues with whatever was set.
    ''' </summary>
    Private Sub SuGrid_InitializePrint(ByVal sender As Object, ByVal e As CancelablePrintEventArgs) Handles Me.InitializePrint
        Try
            If Not _PrintDlg Is Nothing Then
                ' The dialog's printer settings are applied before orientation is set below, so
                ' the stored landscape flag wins over the dialog's choice.
                e.PrintDocument.PrinterSettings = _PrintDlg.PrinterSettings
            End If

            e.DefaultLogicalPageLayoutInfo.FitWidthToPages = Me.intFitWidthToPages

            If OverridePrintHeading <> "" Then
                e.DefaultLogicalPageLayoutInfo.PageHeader = OverridePrintHeading
            ElseIf Me.Text <> "" Then
                e.DefaultLogicalPageLayoutInfo.PageHeader = Me.Text
            ElseIf Not ParentForm Is Nothing Then
                e.DefaultLogicalPageLayoutInfo.PageHeader = ParentForm.Text
            End If
            e.DefaultLogicalPageLayoutInfo.PageHeaderHeight = 25
            e.DefaultLogicalPageLayoutInfo.PageHeaderAppearance.FontData.SizeInPoints = 12
            e.DefaultLogicalPageLayoutInfo.PageHeaderAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

            e.DefaultLogicalPageLayoutInfo.PageHeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Center

            e.DefaultLogicalPageLayoutInfo.PageHeaderBorderStyle = UIElementBorderStyle.None

            ' "<#>" is the grid's page-number placeholder in header and footer text.
            e.DefaultLogicalPageLayoutInfo.PageFooter = "Page <#>."
            e.DefaultLogicalPageLayoutInfo.PageFooterHeight = 20
            e.DefaultLogicalPageLayoutInfo.PageFooterAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            e.DefaultLogicalPageLayoutInfo.PageFooterAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            e.DefaultLogicalPageLayoutInfo.PageFooterBorderStyle = UIElementBorderStyle.None
            ' Landscape is set both on the printer's default page settings and on the document's
            ' own defaults, so both agree.
            e.PrintDocument.PrinterSettings.DefaultPageSettings.Landscape = Me.bolDefaultPageSettingsLandscape
            e.PrintDocument.DefaultPageSettings.Landscape = Me.bolDefaultPageSettingsLandscape
            ' The document name follows the same title order as the header but without the
            ' override heading.
            If Me.Text <> "" Then
                e.PrintDocument.DocumentName = Me.Text
            ElseIf Not ParentForm Is Nothing Then
                e.PrintDocument.DocumentName = ParentForm.Text
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Six description|pattern pairs in the FileDialog.Filter format. Their order sets the 1-based
    ''' FilterIndex of each type, starting with spreadsheet at 1.
    ''' </summary>
    Public Function ExportFilter() As String
        Return "spreadsheet|*.xls|comma separated values|*.csv|pdf file|*.pdf|tab delimited|*.tab|ASCII Text|*.txt|xml file|*.xml"
    End Function

End Class
#End Region
