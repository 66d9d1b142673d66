' Validates grid data, binds and saves data sets, and handles the grid's edit, activation, sort
' and filter events. Validate walks every top-level row, and ValidateRows recurses into child
' bands, passing cells to mBusLayer.ValidateData and folding every failure into one shared result.
' Validate then checks that percents total 100 and that per-fund totals match a second SuGrid held
' in ValidationInformation. Row.Tag and Cell.Tag carry ValidationCodes states that the validation
' routines read and rewrite. The flags DoValidate, bolInValidationEvents and bolSuppressToolTip
' are shared with the event handlers, so cell updates made during validation are not treated as
' user edits. Option Compare Text makes every string comparison here case-insensitive, including
' column type names and cell text.
Option Compare Text

#Region "Imports statements"

Imports System.Data.SqlClient

Imports JalnoRen.Interfaces
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.SiteUser

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinToolbars


#End Region 'Imports statements

Partial Public Class SuGrid
  Inherits UltraGrid
  Implements ISasControls
  Implements ICloneable

#Region "Variables"

#Region "Events"

#End Region

#Region "Private"

  ' ReSharper disable NotAccessedField.Local
  ' ReSharper restore NotAccessedField.Local

  'this is the dialog box to add a row filter
#End Region

#End Region

#Region "Public Subs"

  '''<exclude />
  ''' <summary>
  ''' validates the data in the grid
  ''' </summary>
  ''' <returns>boolean</returns>
  ''' <remarks></remarks>
  Public Function Validate(Optional ByVal SearchSelection As SearchSelection = SearchSelection.Validate) As Boolean
    ' DoValidate also works as a re-entrancy guard. It is saved, cleared for the duration of the
    ' check and restored in Finally, so a nested call made while validating returns True at once.
    If Not DoValidate Then Return True
    Dim bolTemp As Boolean
    bolTemp = DoValidate
    DoValidate = False
    ' While this flag is set, SuGrid_AfterCellUpdate ignores the tag and value changes that
    ' validation makes.
    bolInValidationEvents = True
    Try
      Dim bolValid As Boolean
      bolValid = True
      bolSuppressToolTip = True
      HeaderMessage("", False)
      Dim RowActual As UltraGridRow
      If mBusLayer IsNot Nothing Then
        ' bolValid is passed by reference and is only ever set to False, so one bad cell anywhere
        ' in the hierarchy fails the whole grid.
        For Each RowActual In Rows
          ValidateRows(RowActual, SearchSelection, bolValid)
        Next
      End If
      Dim dclTotalAmount As Decimal
      dclTotalAmount = 0
      ' Uses And rather than AndAlso, so all three conditions are evaluated even when
      ' BalancePercents is off.
      If BalancePercents And Not TotalAmountColumnKeyFieldName = 0 And _
      Rows.Count > 0 Then
        dclTotalAmount = ColumnTotal(TotalAmountColumnKeyFieldName.ToString, -1)
        ' A zero total over all-null columns counts as an empty grid and passes. A total of 60
        ' fails, and so does 100.5.
        If Not (dclTotalAmount = 0 And ColumnsAllNull()) Then
          If Not dclTotalAmount = 100 Then
            bolValid = False
            HeaderMessage("Percents must add up to 100.", True)
            ' Exit Try skips the assignment of Validate further down, so the function returns its
            ' default of False.
            Exit Try
          End If
        End If
      End If
      ' CType throws if ValidationInformation is not a SuGrid. The general Catch then logs the
      ' error and returns False.
      If BalanceFunds = True AndAlso Not ValidationInformation Is Nothing Then
        Dim grdTemp As SuGrid
        Dim dclTotalSitePercent As Decimal
        Dim dclTotalSiteAmount As Decimal
        grdTemp = CType(ValidationInformation, SuGrid)
        dclTotalSitePercent = 0
        ' Without BalancePercents the other grid's total stays 0, so the percent checks below are
        ' all skipped.
        If BalancePercents Then
          dclTotalSitePercent = grdTemp.ColumnTotal(grdTemp.TotalAmountColumnKeyFieldName.ToString, -1)
        End If


        ' If the other grid holds a partial percent total, such as 60, this returns False without
        ' setting a message on this grid.
        If Not dclTotalSitePercent = 100 And Not dclTotalSitePercent = 0 _
        And BalancePercents Then Exit Try

        ' The message goes to whichever grid is empty. If this grid is 0 and the other is 100, it
        ' shows here; if this grid is 100 and the other is 0, it shows on the other grid.
        If dclTotalAmount = 0 And dclTotalSitePercent = 100 And BalancePercents Then
          bolValid = False
          HeaderMessage("Percents must add up to 100.", True)
          Exit Try
        ElseIf dclTotalSitePercent = 0 And dclTotalAmount = 100 And BalancePercents Then
          bolValid = False
          grdTemp.HeaderMessage("Percents must add up to 100.", True)
          Exit Try
        End If

        Dim FundActual As UltraGridRow
        ' For each row, this grid's amounts are summed over rows sharing that row's TotalBy value
        ' and compared with the other grid's sum for the same value. The other grid is looked up
        ' with this grid's TotalBy key name. For example, fund A at 40 here against 35 there
        ' fails.
        For Each FundActual In Rows
          ' Errors for a single row, such as a missing cell key, are swallowed and the loop moves
          ' on to the next row.
          Try
            dclTotalAmount = ColumnTotal(TotalAmountColumnKeyFieldName.ToString, TotalByColumnKeyFieldName.ToString, _
            FundActual.Cells(TotalByColumnKeyFieldName.ToString).Value, -1)
            dclTotalSiteAmount = grdTemp.ColumnTotal(grdTemp.TotalAmountColumnKeyFieldName.ToString, TotalByColumnKeyFieldName.ToString, _
            FundActual.Cells(TotalByColumnKeyFieldName.ToString).Value, -1)

            If Not dclTotalAmount = dclTotalSiteAmount Then
              bolValid = False
              HeaderMessage("Amounts must equal by fund.", True)
              ' Exit Function still runs Finally, so the flags are restored, and the result is
              ' False.
              Exit Function
            End If
            ' Only grids whose percents both total 100 reach this loop. A fund matching at 100
            ' therefore leaves every other fund at zero, and no further rows need comparing.
            If dclTotalAmount = 100 And BalancePercents Then Exit For
          Catch ex As Exception
          End Try
        Next
      End If

      ' The whole-grid overload of ValidateData runs after all the cell-level checks and can only
      ' lower the result.
      If bolValidationRequiresAdditional Then
        If mBusLayer.ValidateData(Me) = False Then
          bolValid = False
        End If
      End If
      Validate = bolValid
    Catch ex As ProcessCanceledError
      ' Cancellation is rethrown to the caller. Any other exception is logged and yields False.
      Throw
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
      Validate = False
    Finally
      DoValidate = bolTemp
      bolInValidationEvents = False
      bolSuppressToolTip = False
    End Try

  End Function
  ''' <summary>
  ''' Validates one row and all of its descendants. Cells are handled according to the row's and
  ''' each cell's ValidationCodes tags and the requested SearchSelection.
  ''' </summary>
  Private Sub ValidateRows(ByVal Row As UltraGridRow, ByVal SearchSelection As SearchSelection, _
    ByRef bolValid As Boolean)
    Try
      Dim bolOptionalField As Boolean
      bolOptionalField = False
      ' A row tagged NewData keeps that tag. Other rows being edited are retagged as Changed
      ' below.
      If TypeOf Row.Tag Is ValidationCodes Then
        If CType(Row.Tag, Byte) = ValidationCodes.NewData Then
          bolOptionalField = True
        End If
      End If

      ' This catches an edit that the active cell has not yet committed, so the row is marked
      ' Changed before it is examined.
      If Row.IsActiveRow AndAlso Not bolOptionalField AndAlso Not ActiveCell Is Nothing _
      AndAlso ActiveCell.IsInEditMode AndAlso ActiveCell.DataChanged Then
        Row.Tag = ValidationCodes.Changed
      End If
      ' Rows tagged with a CheckState are skipped entirely. Exit Try also bypasses the recursion
      ' into their child rows.
      If TypeOf Row.Tag Is CheckState Then
        Exit Try
      End If

      Dim bolValidField As Integer
      ' AndAlso binds tighter than Or, so this reads as "a ValidationCodes tag equal to Duplicate"
      ' or "a tag that converts to NewData".
      If TypeOf Row.Tag Is ValidationCodes AndAlso _
      CType(Row.Tag, Byte) = ValidationCodes.Duplicate Or _
      CType(Row.Tag, Byte) = ValidationCodes.NewData Then bolValidField = 1
      ' bolValidField is an Integer that Or combines bitwise with Booleans. Any nonzero result
      ' counts as true.
      If bolValidField Or SearchSelection = NortaNix.SearchSelection.All Or _
      SearchSelection = NortaNix.SearchSelection.ImportedData Then
        If CType(Row.Tag, Byte) = ValidationCodes.Duplicate Then
          Row.Tag = ValidationCodes.Changed
        End If
        Dim NewActualB As UltraGridCell
        ' For All and ImportedData, cell tags are reset before the checks run. In ImportedData
        ' mode, cells in imported columns become Imported unless they already carry an error code.
        ' All other cells become Changed unless they are Imported or ImportError.
        If SearchSelection = NortaNix.SearchSelection.All Or _
        SearchSelection = NortaNix.SearchSelection.ImportedData Then
          For Each NewActualB In Row.Cells
            If SearchSelection = NortaNix.SearchSelection.ImportedData _
            AndAlso Imported(NewActualB.Column.Key) Then
              Select Case ValidationCode(NewActualB)
                Case ValidationCodes.WarningError, ValidationCodes.InvalidData, _
                ValidationCodes.ImportError
                  'do nothing
                Case Else
                  NewActualB.Tag = ValidationCodes.Imported
              End Select
            Else
              If Not ValidationCode(NewActualB) = ValidationCodes.Imported And _
              Not ValidationCode(NewActualB) = ValidationCodes.ImportError Then NewActualB.Tag = ValidationCodes.Changed
            End If
          Next
        End If
        Dim NewActual As UltraGridCell
        ' In ImportedData mode, only Unknown, Changed and Imported cells reach the business layer.
        ' Cells in the listed error or unresolved states fail without a call, and any other code
        ' is ignored. In every other mode, each cell is sent to the business layer.
        For Each NewActual In Row.Cells
          If SearchSelection = NortaNix.SearchSelection.ImportedData Then
            Select Case ValidationCode(NewActual)
              Case ValidationCodes.Unknown, ValidationCodes.Changed, _
              ValidationCodes.Imported
                If Not mBusLayer.ValidateData(Me, NewActual) Then
                  bolValid = False
                End If
              Case ValidationCodes.ImportError, ValidationCodes.InvalidData, _
              ValidationCodes.InvalidFormat, ValidationCodes.Duplicate, _
              ValidationCodes.NewData, ValidationCodes.FromTable, ValidationCodes.FromSearch, _
              ValidationCodes.LookupRecord
                bolValid = False
            End Select
          Else
            If Not mBusLayer.ValidateData(Me, NewActual) Then bolValid = False
          End If
        Next
        ' The row is committed whether or not its cells passed.
        RowUpdate(Row)
      End If
      If Row.HasChild Then
        Dim bandChild As UltraGridChildBand
        Dim RowChild As UltraGridRow
        For Each bandChild In Row.ChildBands
          For Each RowChild In bandChild.Rows
            ' Child rows share the same selection and the same result flag, to any depth.
            ValidateRows(RowChild, SearchSelection, bolValid)
          Next
        Next
      End If
    Catch ex As ProcessCanceledError
      Throw
    Catch ex As Exception
      ' Unexpected errors fail the grid but are logged rather than rethrown, so the loop over the
      ' remaining rows continues.
      bolValid = False
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Public Sub SetDataSource(ByVal ds As DataSet)
    ' Initialized is cleared and is not set back in this method.
    Initialized = False
    Try
      Try
        ' Errors from unbinding are ignored. A Nothing data set leaves the grid unbound. If
        ' rebinding fails, the outer Catch clears the grid and tries once more, and a second
        ' failure propagates.
        DataSource = Nothing
      Catch ex As Exception
      End Try
      If ds IsNot Nothing Then
        DataSource = ds
      End If
    Catch ex As Exception
      DataSource = Nothing
      DataSource = ds
    End Try

  End Sub

  Public Sub DataAdd(ByVal ds As DataSet, ByVal TableName As String)
    Try
      Dim NewDataRow, ChangeRow As DataRow
      ' Only columns that also exist in the grid are copied, and any other column keeps the new
      ' row's default value. Rows added before an error stay in the table, and the error is only
      ' logged.
      For Each ChangeRow In ds.Tables(TableName).Rows
        NewDataRow = SearchDataView.Table.NewRow
        For Each Column As DataColumn In ds.Tables(TableName).Columns
          If ColumnExists(Column.ColumnName) Then
            NewDataRow.Item(Column.ColumnName) = ChangeRow.Item(Column.ColumnName)
          End If
        Next
        SearchDataView.Table.Rows.Add(NewDataRow)
      Next

    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Public Sub GridFill(ByVal dr As DataRow, ByVal BatchKeyName As String)
    If dcSuDataControl Is Nothing Then Exit Sub
    Try
      ' Or does not short-circuit, but dr.Item is only read in the Else branch. An empty key name,
      ' or no row, sets BatchKey to 0.
      If dr Is Nothing Or BatchKeyName = "" Then
        dcSuDataControl.BatchKey = 0
      Else
        ' A value that cannot convert to Integer is logged, and the view is not refreshed.
        dcSuDataControl.BatchKey = CType(dr.Item(BatchKeyName), Integer)
      End If
      dcSuDataControl.SearchDataViewRefresh()
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Public Function GridSave(ByVal BatchKey As Integer) As DialogResult
    Try
      If dcSuDataControl Is Nothing Then
        GridSave = DialogResult.No
        Exit Try
      End If
      ' The caller's key is used only when no batch key is set yet. An existing key is never
      ' replaced.
      If dcSuDataControl.BatchKey = 0 Then dcSuDataControl.BatchKey = BatchKey
      ' The result is No when there is no data control, and Cancel when the data control's
      ' validation fails. An exception leaves the default result, DialogResult.None.
      GridSave = GridSave()
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Function

  Public Function GridSave() As DialogResult
    Try
      If dcSuDataControl Is Nothing Then
        GridSave = DialogResult.No
        Exit Try
      End If
      If Not dcSuDataControl.DataValidate() Then
        GridSave = DialogResult.Cancel
        Exit Try
      End If
      GridSave = dcSuDataControl.DataSaveAll()

    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

  End Function

#End Region

#Region "Subs and Functions pertaining to events"
#Region "Activation events"
  Private Sub SuGrid_AfterCellActivate(ByVal sender As Object, _
  ByVal e As EventArgs) Handles Me.AfterCellActivate
    Try
      ' Cell activations fired while a data view is being set are ignored.
      If bolSettingDataView Then Exit Sub
      ' ReSharper disable once UseIsOperator.2
      If Me.Focused And Not ActiveCell Is Nothing Then
        RepeatSet(ActiveCell)
        ValidationCellChanged(ActiveCell, True)
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub SuGrid_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles Me.AfterCellUpdate
    Try
      ' Changes made during validation are not counted as user edits.
      If e.Cell.DataChanged AndAlso Not bolInValidationEvents Then
        DataIsChanged(True) = True
        ' PreviousValue holds the last text that passed validation. Because comparison is
        ' case-insensitive, changing "abc" to "ABC" triggers no revalidation.
        If Not PreviousValue(GridStyle, e.Cell.Row, e.Cell.Column.Key) = e.Cell.Text Then
          ValidationCellChanged(e.Cell, False)
          CellAfterEditResize(e.Cell)
        End If
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub
#End Region
#Region "Cell Exit Edit defaults"
  Private Sub SuGrid_AfterEnterEditMode(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AfterEnterEditMode
    Try
      If ActiveCell Is Nothing OrElse ActiveCell.ValueListResolved Is Nothing Then Exit Sub
      Dim xyzText As EditorWithText = TryCast(If(ActiveCell Is Nothing, Nothing, ActiveCell.EditorResolved), EditorWithText)
      If xyzText Is Nothing Then Exit Sub
      ' The handler is removed before it is added, so entering edit mode repeatedly on the same
      ' editor attaches only one handler.
      RemoveHandler xyzText.TextBox.MouseWheel, AddressOf DropdownMouseWheel
      AddHandler xyzText.TextBox.MouseWheel, AddressOf DropdownMouseWheel
    Catch ex As Exception
    End Try
  End Sub

  Private Sub SuGrid_AfterExitEditMode(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AfterExitEditMode
    Try
      If bolSettingDataView Then Exit Sub
      If Me.DataSource Is Nothing Then Exit Sub

      If Not ActiveCell Is Nothing Then
        ' The wheel handler added when edit mode began is detached here, but only after the cell
        ' has been validated.
        AfterExitEditModeValidation(ActiveCell)
        If ActiveCell IsNot Nothing AndAlso ActiveCell.ValueListResolved IsNot Nothing Then
          Dim xyzText As EditorWithText = TryCast(If(ActiveCell Is Nothing, Nothing, ActiveCell.EditorResolved), EditorWithText)
          If xyzText Is Nothing Then Exit Sub
          RemoveHandler xyzText.TextBox.MouseWheel, AddressOf DropdownMouseWheel
        End If
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub DropdownMouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
    Try
      ' When the scroll wheel is disabled in settings, turning the wheel over a closed
      ' suGridDropDown ends editing. Errors, such as a missing active cell, are swallowed.
      If Not SystemSettings.UseScrollWheel Then
        If ActiveCell.IsInEditMode Then
          If TypeOf ActiveCell.ValueListResolved Is suGridDropDown Then
            If Not CType(ActiveCell.ValueListResolved, suGridDropDown).IsDroppedDown Then
              PerformAction(UltraGridAction.ExitEditMode)
            End If
          End If
        End If
      End If
    Catch
    End Try
  End Sub

  '''<exclude />
  Friend Sub AfterExitEditModeValidation(ByVal Cell As UltraGridCell)
    Try
      If ActiveRow Is Nothing Then Exit Try
      Dim bolValueChanged As Boolean
      ' Validation happens only for rows tagged NewData or Duplicate, or for cells tagged
      ' InvalidFormat. And evaluates both tag conversions even when there is no business layer.
      If Not mBusLayer Is Nothing And _
      ((CType(Cell.Row.Tag, Byte) = ValidationCodes.NewData) Or _
      (CType(Cell.Row.Tag, Byte) = ValidationCodes.Duplicate) Or _
      (CType(Cell.Tag, Byte) = ValidationCodes.InvalidFormat)) Then

        ' Tag and value changes are made under this flag, so SuGrid_AfterCellUpdate does not react
        ' to them.
        bolInValidationEvents = True
        If Not CType(Cell.Tag, Byte) = ValidationCodes.ImportError Then
          Cell.Tag = ValidationCodes.Changed
        End If

        ' With AssumeDecimal set, a changed entry with no decimal point is read as cents: typing
        ' 1234 gives "12.34". bolDecimalEntered then blocks any further rescaling.
        If Cell.Column.DataType.Name = "Decimal" AndAlso AssumeDecimal = True AndAlso bolDecimalEntered = False Then
          If DecimalValue(objBeforeEnterEditModeValue) <> DecimalValue(Cell.Value) Then
            If CType(Cell.Value, String).IndexOf(".") < 0 Then
              Cell.Value = (DecimalValue(Cell.Text) / 100).ToString("N2")
            End If
            bolDecimalEntered = True
          End If
        End If

        ' With DoValidate off, the value is accepted without calling the business layer.
        If Not DoValidate OrElse mBusLayer.ValidateData(Me, Cell) Then
          bolValueChanged = True
        Else
          bolValueChanged = False
        End If

        bolInValidationEvents = False

        Dim e As New GridEventArgs(Cell.Row, Cell, _
          DataGroup, ButtonPressed.Validated)

        If bolValueChanged Then
          ' PreviousValue is updated only for accepted text, so invalid text is revalidated on the
          ' next cell update. CellValidated is raised either way.
          PreviousValue(GridStyle, Cell.Row, Cell.Column.Key) = Cell.Text
        End If
        bolDidAfterExitEditModeValidation = True
        RaiseEvent CellValidated(Me, e)
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      bolInValidationEvents = False
    End Try
  End Sub

#End Region

#Region "Row Activate, change, filters events"
  Private Sub SuGrid_AfterRowActivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AfterRowActivate
    If Me.DataSource Is Nothing Then Exit Sub
    ' ReSharper disable once ConditionIsAlwaysTrueOrFalse
    If DisplayLayout.Override.GroupByRowDescriptionMask Is Nothing And _
    DisplayLayout.Bands.Count = 1 Then
      ' ReSharper disable once UseIsOperator.2
      If Me.Focused AndAlso Not ActiveCell Is Nothing AndAlso Not ActiveCell.Column.Hidden Then
        If aUIElementHover IsNot Nothing Then
          ' No reactivation happens while the hovered UI element belongs to a cell.
          If TypeOf (aUIElementHover.GetContext(GetType(UltraGridCell))) Is UltraGridCell Then Exit Sub
        End If
        ActivateCell(ActiveRow.Index)
      End If
    End If
  End Sub

  Private Sub SuGrid_AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles Me.AfterSelectChange
    Try
      If ActiveCell IsNot Nothing Then RepeatSet(ActiveCell)
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub


  Private Sub SuGrid_AfterSortChange(ByVal sender As Object, ByVal e As BandEventArgs) Handles Me.AfterSortChange
    Try
      ' In grids without editing, sorting clears the active cell and scrolls to the bottom.
      If Editable = GridEditOptions.NoEdit Then
        ActiveCell = Nothing
        ActiveRowScrollRegion.Scroll(RowScrollAction.Bottom)
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub SuGrid_BeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs) Handles Me.BeforeCellUpdate
    Try
      ' objNewValue is reset on each update. For a DateTime column whose new value is not a date,
      ' a slash-formatted version that parses as a date is stored with its cell in
      ' cellBeforeCellUpdate. The update itself is not cancelled here.
      If ValidateColumnType = False Then Exit Sub
      objNewValue = Nothing
      Select Case e.Cell.Column.DataType.Name
        Case "DateTime"
          If Not IsDate(e.NewValue) Then
            ' Columns with the month/year format are reformatted with FiscalSlashes. All other
            ' date columns use DateSlashes.
            If e.Cell.Column.Format = "MM/yyyy" Then
              If IsDate(SharedFunctions.FiscalSlashes(e.NewValue.ToString)) Then
                cellBeforeCellUpdate = e.Cell
                objNewValue = SharedFunctions.FiscalSlashes(e.NewValue.ToString)
              End If
            Else
              If IsDate(SharedFunctions.DateSlashes(e.NewValue.ToString)) Then
                cellBeforeCellUpdate = e.Cell
                objNewValue = SharedFunctions.DateSlashes(e.NewValue.ToString)
              End If
            End If
          End If
        Case "Decimal"
      End Select
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub SuGrid_AfterRowFilterChanged(ByVal sender As Object, ByVal e As AfterRowFilterChangedEventArgs) Handles Me.AfterRowFilterChanged
    If CustomRowFiltersDialog Is Nothing Then
      ' With no custom dialog open, the change is reported at once.
      RaiseEvent RowFilterActuallyChanged(sender, e)
    Else
      ' While a custom filter dialog is open, changes are not reported. Once it has closed, the
      ' change is reported and the dialog reference is then cleared.
      If CustomRowFiltersDialog.DialogResult <> DialogResult.None Then
        RaiseEvent RowFilterActuallyChanged(sender, e)
        CustomRowFiltersDialog = Nothing
      End If
    End If
  End Sub

#Region "Custom filters"
  'this code was added to put our icon on the custom filter screen

  Private Sub SuGrid_BeforeCustomRowFilterDialog(ByVal sender As Object, ByVal e As BeforeCustomRowFilterDialogEventArgs) Handles Me.BeforeCustomRowFilterDialog
    ' The dialog is kept so that SuGrid_AfterRowFilterChanged can hold back reporting until it
    ' closes.
    CustomRowFiltersDialog = e.CustomRowFiltersDialog
    CustomRowFiltersDialog.Icon = New Drawing.Icon(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("JalnoRen.SasControls.evderel.ico"))
  End Sub

#End Region
#End Region

  Private Sub SuGrid_BeforePerformAction(ByVal sender As Object, ByVal e As BeforeUltraGridPerformActionEventArgs) Handles Me.BeforePerformAction
    Try
      Select Case e.UltraGridAction
        Case UltraGridAction.EnterEditMode
          If ActiveCell IsNot Nothing Then
            If ActiveCell.IsInEditMode() Then
              ' Entering edit mode on a cell that is already being edited performs NextItem when
              ' its list is open, and PrevItem otherwise.
              If Not ActiveCell.ValueListResolved Is Nothing AndAlso ActiveCell.ValueListResolved.IsDroppedDown Then
                PerformAction(UltraGridAction.NextItem, False, False)
              Else
                PerformAction(UltraGridAction.PrevItem, False, False)
              End If
              Exit Try
            End If
          End If
        Case UltraGridAction.FirstRowInGrid, UltraGridAction.LastRowInGrid, UltraGridAction.AboveCell, UltraGridAction.BelowCell
          ' The navigation action is performed directly and followed by PrevItem. The original
          ' action is cancelled so that it does not run twice.
          Me.PerformAction(e.UltraGridAction)
          Me.PerformAction(UltraGridAction.PrevItem)
          e.Cancel = True
          Exit Try
      End Select
    Catch
    Finally
      'in some machines, just checking the state of combos (even in single click) causes afterExitEditMode to run.
      ' this is a way to fix the problem.
      EventManager.SetEnabled(GridEventIds.AfterExitEditMode, True)
    End Try
  End Sub
#End Region

End Class
