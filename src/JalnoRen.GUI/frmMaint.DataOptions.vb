' Option Compare Text makes string comparisons in this file, such as the `> ""` checks,
' case-insensitive. The code ties the form's main data control, main grid and entry-ID boxes
' together. Events from the data control and the controls are forwarded to overridable hooks that
' derived forms can replace, and default save, cancel, delete, export and selection behaviour is
' supplied here. Selecting a grid row first runs MaintSave's prompt, then loads the chosen record
' through DataFind. Completion handlers post status messages and end the busy state. Form-wide
' flags such as bolFormDataIsLoaded, FormCanceled, mlngLastSavedEntry and drSearchDataRow are
' shared across these handlers.
Option Compare Text

Imports FarPoint.Win.Spread
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports EVDEREL


Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports System.IO
Imports System.Reflection

Imports ExcelExport = Infragistics3.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win

Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices


Partial Public Class frmMaint
   Inherits SasBaseForm


#Region " Variables "


#End Region

#Region " Event Handlers "

' *************************************************************************************
'  Main Data Control

Private Sub dcMainDataControl_SaveCopy(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcMainDataControl.SaveCopy
   Me.SaveCopy(e)
End Sub


Private Sub dcMainDataControl_SaveAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcMainDataControl.SaveAdditional
   Me.SaveAdditional(e)
End Sub


Private Sub dcMainDataControl_SaveChildTables(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcMainDataControl.SaveChildTables
   Me.SaveChildTables(e)
End Sub

Private Sub dcMainDataControl_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcMainDataControl.SaveDone
   Try
      ' In a modal form the row handed back to the caller is the saved edit row, unless a child
      ' table is being selected, in which case SelectedChildRow chooses it. Both branches run
      ' before the SaveDone hook and the search bar update.
      If Me.Modal And Not SelectChildTable Then
         drSearchDataRow = dcMainDataControl.EditDataRow
      ElseIf Me.Modal And SelectChildTable Then
         SelectedChildRow()
      End If
      Me.SaveDone(e)
      SearchBarUpdate()
   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")
   End Try
End Sub


Private Sub dcMainDataControl_SearchCanceled(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcMainDataControl.SearchCanceled
   MainSearchCanceled()
End Sub

Private Sub dcMainDataControl_SearchSaved(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.SettingsEventArgs) Handles dcMainDataControl.SearchSaved
   ' bolDoEvents is held false while the filter tool and the filtered flag are updated, and is set
   ' back to true afterwards.
   Me.bolDoEvents = False

   ' The filter tool stays visible unless both filters and sorts are Nothing. For example, with no
   ' filters but one sort, the tool is shown while DataIsFiltered becomes False.
   mainMenuBar.Tools(Tools.Filter.ToString).SharedProps.Visible = (Not (e.ColumnFilters Is Nothing And e.ColumnSorts Is Nothing))
   dcMainDataControl.DataIsFiltered = Not (e.ColumnFilters Is Nothing)

   Me.bolDoEvents = True
End Sub

Private Sub dcMainDataControl_Validate(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcMainDataControl.Validate
   Me.DataValidateEvent(e)
End Sub


' *************************************************************************************


Protected Overridable Sub DataValidateEvent(ByVal e As JalnoRen.SasControls.DataEventArgs)

End Sub


Private Sub dcMainDataControl_ValidateDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcMainDataControl.ValidateDone
   Me.ValidateDone(e)
End Sub


Protected Overridable Sub ValidateDone(ByVal e As JalnoRen.SasControls.DataEventArgs)

End Sub


#End Region

#Region " Data Options "

Protected Overridable Function DataChanged() As Boolean
   Return dcMainDataControl.DataIsChanged
End Function


''' <summary>
''' Setter overload that returns the value it stored, so it can be used inside an expression.
''' </summary>
Protected Overridable Function DataChanged(ByVal Changed As Boolean) As Boolean
   dcMainDataControl.DataIsChanged = Changed
   Return Changed

End Function


Protected Overridable Sub DataEdit(ByVal GroupName As String)

   dcMainDataControl.DataEdit(GroupName)
End Sub


''' <summary>
''' The save path is chosen by DataOption. ParentChild always saves everything. Row saves only the
''' current row while the main group is being edited, and otherwise saves everything. Any other
''' option saves the row, and Clear is passed on only to DataSaveRow. If an exception is logged, the
''' function returns the default DialogResult, None.
''' </summary>
Protected Overridable Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
   ' The earlier busy state is captured so the Finally block ends only a busy state this call
   ' started.
   Dim bolWasBusy As Boolean = Me.FormIsBusy()

   Try
      Me.FormBusy(True, "Saving...")
      Select Case dcMainDataControl.DataOption
         Case DataOptions.ParentChild
            Return dcMainDataControl.DataSaveAll

         Case DataOptions.Row
            If dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then
               Return dcMainDataControl.DataSaveRow(Clear)

            ElseIf grdMain IsNot Nothing Then
               ' When the grid shows a group other than the main one, its view becomes the data
               ' control's search view before everything is saved.
               If grdMain.DataGroup <> dcMainDataControl.MainDataGroup Then dcMainDataControl.SearchDataView = grdMain.DataView

            End If
            Return dcMainDataControl.DataSaveAll

         Case Else
            Return dcMainDataControl.DataSaveRow(Clear)

      End Select
   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")
   Finally
      If Not bolWasBusy And Me.FormIsBusy Then
         Me.FormBusy(False, "")
      End If
   End Try
End Function


Protected Overridable Sub MainDataViewRefresh()

End Sub


Protected Overridable Sub BeforeEdit(ByVal e As DataEventArgs)
   Try
      ' Returns at once unless multiples are allowed, no batch search is running and the
      ' LockedByUser field of the search row is non-empty.
      If Not _MainAllowMultiples OrElse _BatchSearching OrElse Not EVDERELStrings.StringValue(dcMainDataControl.SearchDataRow, Fields.LockedByUser.ToString) > "" Then Exit Sub

      ' A locked batch cancels the edit, reports the lock owner, marks the form as canceled and
      ' closes it.
      e.Cancel = True
      MessageBox.Show("This batch is locked by user """ & EVDERELStrings.StringValue(dcMainDataControl.SearchDataRow, Fields.LockedByUser.ToString) & """.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

      FormCanceled = True
      FormClose(False)
   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")
   End Try
End Sub


Protected Overridable Sub EditAdditional(ByVal e As DataEventArgs)
   Try
      ' Freshly loaded data starts out unchanged.
      dcMainDataControl.DataIsChanged = False
      ' A modal form that closes after selection shuts down as soon as a new record is chosen,
      ' unless the batch type is NewBatch.
      If Me.Modal And CloseIfModal And BatchType <> BatchTypes.NewBatch And e.Selection = SearchSelection.NewRecord Then
         bolFormDataIsLoaded = True
         FormClose(False)

      ElseIf Not FormIsClosing AndAlso suEntryID IsNot Nothing AndAlso suEntryID.TextBoxText = "" AndAlso dcMainDataControl.PrimaryKey <> 0 AndAlso suEntryID.SearchDataView.RowFilter <> "" Then
         suEntryID.SearchDataView.RowFilter = ""
         suEntryID.DataEdit(dcMainDataControl.EditDataSet)
      End If


   Catch ex As Exception
   End Try
End Sub


Protected Overridable Sub AfterEdit(ByVal e As DataEventArgs)

End Sub


Protected Overridable Sub SaveAdditional(ByVal e As DataEventArgs)

End Sub


Protected Overridable Sub SaveChildTables(ByVal e As UpdateEventArgs)

End Sub


Protected Overridable Sub SaveCopy(ByVal e As DataEventArgs)
   ' Copying needs an existing dataset with at least one table; otherwise e is left untouched.
   If Not dcMainDataControl.EditDataSet Is Nothing AndAlso dcMainDataControl.EditDataSet.Tables.Count > 0 Then
      ' The edit dataset is replaced by an empty one holding a single new row, and both are handed
      ' back through e.
      dcMainDataControl.EditDataSet = dcMainDataControl.EmptyDataset
      dcMainDataControl.EditDataRow = dcMainDataControl.EditDataSet.Tables(0).NewRow()
      dcMainDataControl.EditDataSet.Tables(0).Rows.Add(dcMainDataControl.EditDataRow)
      e.EditDataSet = dcMainDataControl.EditDataSet
      e.SelectedDataRow = dcMainDataControl.EditDataRow
   End If
End Sub


Protected Overridable Sub SaveDone(ByVal results As UpdateResults)
   If results.ErrorNumber = 0 Then
      StatusMessage("Update successful.")
   Else
      StatusMessage("Error saving record.", True, results.ResultMessage)
   End If
End Sub


Protected Overridable Sub SaveDone(ByVal results As UpdateResults, ByVal SuccessMessage As String, ByVal ErrorMessage As String)
   If results.ErrorNumber = 0 Then
      StatusMessage(SuccessMessage)
   Else
      StatusMessage(ErrorMessage, True, results.ResultMessage)
   End If
End Sub


''' <summary>
''' The saved key is kept in mlngLastSavedEntry so that DeleteDone can clear it if that record is
''' later deleted.
''' </summary>
Protected Overridable Sub SaveDone(ByVal e As UpdateEventArgs)
   mlngLastSavedEntry = dcMainDataControl.PrimaryKey

   Me.SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
End Sub


''' <summary>
''' A non-zero error number flags the status message as an error; the busy state is always ended.
''' </summary>
Protected Overridable Sub SaveDone(ByVal errorNumber As Integer, ByVal message As String, ByVal errorDetail As String)
   StatusMessage(message, (errorNumber <> 0), errorDetail)
   FormBusy(False)
End Sub


''' <summary>
''' A new record goes back to the first tab and puts focus on the entry-ID box when it edits the
''' same group; otherwise the top control gets focus.
''' </summary>
Protected Overridable Sub AddNewAdditional(ByVal e As DataEventArgs)
   If tabMain IsNot Nothing Then
      intPrevTab = 0
      tabMain.SelectedTab = tabMain.Tabs(0)
   End If

   If suEntryID IsNot Nothing AndAlso suEntryID.DataGroup = dcMainDataControl.DataGroup Then
      suEntryID.FocusTextBox()
   ElseIf TopControl IsNot Nothing AndAlso TopControl.DataGroup = dcMainDataControl.DataGroup Then
      TopControl.ControlFocus()
   End If
End Sub


#End Region

#Region " Cancel Options "

Protected Overridable Function CancelQuestion() As Boolean

   ' No prompt is shown for read-only users or unchanged data, and cancelling is allowed.
   If ReadOnlyRights Or Not DataChanged() Then Return True

   Dim results As DialogResult = MessageBox.Show("Do you want to cancel your changes?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

   If results = Windows.Forms.DialogResult.Yes Then
      Return True
   Else
      Return False
   End If
End Function


#End Region

#Region " Delete Options "

Protected Overridable Function DeleteQuestion() As Boolean
   Return DeleteQuestion(dcMainDataControl)
End Function


''' <summary>
''' Read-only users are refused with a message. Otherwise the control's own delete prompt decides:
''' error number zero means go ahead. Any other result posts a status message when there is a result
''' text and returns the Boolean default, False.
''' </summary>
Protected Overridable Function DeleteQuestion(ByVal DataControl1 As SuDataControl) As Boolean

   If ReadOnlyRights Then
      MessageBox.Show("You don't have rights to delete.", SystemSettings.ApplicationTitle)
      Return False
   End If

   Dim results As UpdateResults

   results = DataControl1.DeleteQuestion()

   If results.ErrorNumber = 0 Then
      Return True
   ElseIf results.ResultMessage <> "" Then
      StatusMessage("Error deleting record.", True, results.ResultMessage)
   End If
End Function


''' <summary>Ends the busy state.</summary>
Public Overloads Sub FormBusy()
   FormBusy(False)
End Sub

Protected Overridable Sub DeleteDone(ByVal e As UpdateEventArgs)

   ' Example: if record 42 was saved last and is then deleted, mlngLastSavedEntry is reset to 0.
   If e.PrimaryKey = mlngLastSavedEntry Then mlngLastSavedEntry = 0

   StatusMessage(e.Message, (e.ErrorNumber <> 0), e.ErrorDetail)
   FormBusy()
End Sub


#End Region

#Region " Form Options "


Protected Overridable Sub MainSearchCanceled()
   ' And binds tighter than Or, so the test reads ((Modal And CloseIfModal) Or CloseOnSave) And
   ' not NewBatch. A non-modal form with CloseOnSave set therefore closes too.
   If (Me.Modal And CloseIfModal Or CloseOnSave) And BatchType <> BatchTypes.NewBatch Then
      bolFormDataIsLoaded = True
      FormCanceled = True
      FormClose(False)
   End If
End Sub


Private Sub grdChild_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdChild.AfterRowUpdate

   Try
      ' While a child row is being picked modally, each updated child row becomes the row returned
      ' to the caller.
      If Modal And SelectChildTable Then

         drSearchDataRow = CType(e.Row.ListObject, DataRowView).Row

      End If
   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")
   End Try
End Sub


#End Region

Private Sub grdMain_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdMain.SearchSelected
   If Me.DesignMode Then Exit Sub

   MainGridSearchSelected(e)
End Sub

''' <summary>
''' The key is read only when the grid has a key field; otherwise it stays 0.
''' </summary>
Protected Overridable Sub MainGridSearchSelected(ByVal e As GridEventArgs)
   Try
      Dim lngPrimaryKey As Long = 0
      If grdMain.PrimaryKeyFieldName <> Fields.NotSet Then lngPrimaryKey = EVDERELNumbers.LongValue(e.Row.Cells(grdMain.PrimaryKeyFieldName.ToString).Value)

      ' The changed flag is captured before MaintSave, because the No branch below depends on
      ' whether changes existed.
      Dim bolChanged As Boolean = dcMainDataControl.DataIsChanged
      Dim results As System.Windows.Forms.DialogResult = MaintSave(True, True, False)

      ' Cancel keeps the current record and puts focus back on the previous control of the main
      ' group.
      If results = DialogResult.Cancel Then
         If dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then dcMainDataControl.PreviousControl.ControlFocus()

         Exit Sub
      End If

      Dim rowNew As UltraGridRow = Nothing

      ' In an editable grid with a known key, the record is loaded directly by key. rowNew stays
      ' Nothing, so the activation block below is skipped.
      If lngPrimaryKey > 0 And (grdMain.Editable = GridEditOptions.EntireRow Or grdMain.Editable = GridEditOptions.MultiRows) Then
         dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
         dcMainDataControl.DataFind(lngPrimaryKey)
         grdMain.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(e.Row)

      ElseIf results = DialogResult.Yes Then
         dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

         ' After a save, the row is found again by its key rather than by using e.Row.
         If lngPrimaryKey > 0 Then rowNew = grdMain.SearchGrid(grdMain.PrimaryKeyFieldName.ToString, -1, lngPrimaryKey)

      ElseIf results = DialogResult.No And bolChanged And dcMainDataControl.DataGroup = grdMain.DataGroup Then
         dcMainDataControl.SearchDataViewRefresh()
         dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

         If lngPrimaryKey > 0 Then rowNew = grdMain.SearchGrid(grdMain.PrimaryKeyFieldName.ToString, -1, lngPrimaryKey)

      Else
         dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
         rowNew = e.Row

      End If

      ' A row found by any branch is activated, the top control is focused, and the record is
      ' loaded from that active row.
      If rowNew IsNot Nothing Then
         grdMain.ActiveRow = rowNew

         dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
         If TopControl IsNot Nothing Then TopControl.ControlFocus()
         dcMainDataControl.DataFind(grdMain.ActiveRow)
      End If
   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")
   End Try
End Sub


Protected Sub GridSelectAll(ByVal Row As UltraGridRow, ByVal Selected As Boolean)
   GridSelectAll(Row, Selected, Fields.IsSelected.ToString)
End Sub


''' <summary>
''' Walks the child bands of Row, recursing through group-by rows. Each visible data row whose
''' column value differs from Selected is set and passed to CellChangeSelected. Rows hidden by a
''' filter are left alone, and errors are swallowed.
''' </summary>
Protected Sub GridSelectAll(ByVal Row As UltraGridRow, ByVal Selected As Boolean, ByVal ColumnKey As String)
   Try
      For Each rowChildBand As UltraGridChildBand In Row.ChildBands
         For intRow As Integer = 0 To rowChildBand.Rows.Count - 1
            If rowChildBand.Rows(intRow).IsGroupByRow Then
               GridSelectAll(rowChildBand.Rows(intRow), Selected, ColumnKey)
            Else
               If Not rowChildBand.Rows(intRow).IsFilteredOut Then
                  If EVDERELMisc.ToBoolean(rowChildBand.Rows(intRow).Cells(ColumnKey).Value) <> Selected Then
                     rowChildBand.Rows(intRow).Cells(ColumnKey).Value = Selected
                     Me.CellChangeSelected(rowChildBand.Rows(intRow).Cells(ColumnKey))
                  End If
               End If
            End If
         Next
      Next
   Catch ex As Exception
   End Try
End Sub


Protected Overridable Sub CellChangeSelected(ByVal cell As UltraGridCell)
   ' By default each changed selection is committed to its row at once.
   cell.Row.Update()
End Sub


''' <summary>
''' Does nothing for keys of 0 or less. Otherwise it loads the record into DataControl, when one is
''' given, and then locates the grid row by key.
''' </summary>
Protected Sub FindInGrid(ByVal lngPk As Long, ByVal GridToSearch As SuGrid, ByVal DataControl As SuDataControl)
   Try
      If lngPk > 0 Then
         If Not DataControl Is Nothing Then DataControl.DataFind(lngPk)

         Dim rowSearch As Infragistics.Win.UltraWinGrid.UltraGridRow = GridToSearch.SearchGrid(GridToSearch.PrimaryKeyFieldName.ToString, -1, lngPk)

         If rowSearch IsNot Nothing Then
            ' A row hidden by a filter cannot be shown active, so all band-0 column filters are
            ' cleared first.
            If rowSearch.IsFilteredOut Then _
            GridToSearch.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
            GridToSearch.ActiveRow = rowSearch
         End If

         If Not DataControl Is Nothing Then SetFocusTopControl(DataControl.DataGroup, DataControl, Nothing)
      End If

   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")
   End Try
End Sub


Protected Overridable Sub ExportGrid()
   Try
      If grdExport IsNot Nothing Then
         ' The suggested file name keeps only ASCII letters and digits. For example, "Batch List
         ' #3" becomes "BatchList3".
         dlgSave.FileName = Regex.Replace(grdExport.Text, "[^A-Za-z0-9]", "")
         dlgSave.Filter = grdExport.ExportFilter
      End If

      ' The dialog is shown even without an export grid; the export itself runs from the FileOk
      ' handler.
      dlgSave.ShowDialog()

   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")

   End Try
End Sub


Protected Overridable Sub ExportGrid(ByVal FileName As String, ByVal GridToExport As SuGrid)
   Dim bolWasBusy As Boolean = Me.FormIsBusy()

   Try
      ' An empty file name skips the export without any message.
      If CStr(FileName) > "" Then
         Me.FormBusy(True, "Exporting grid...")

         If GridToExport IsNot Nothing Then GridToExport.ExportGrid(FileName)
         StatusMessage("Export complete.")
      End If

   Catch ex1 As System.Security.SecurityException
      MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

   Catch ex2 As UnauthorizedAccessException
      MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

   Catch ex3 As IOException
      MessageBox.Show(ex3.Message, SystemSettings.ApplicationTitle)

   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")

   Finally
      If Not bolWasBusy Then Me.FormBusy(False)
   End Try
End Sub


Private Sub dlgSave_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgSave.FileOk
   ' Confirming a file in the save dialog exports grdExport to that path.
   If CStr(dlgSave.FileName) > "" Then ExportGrid(dlgSave.FileName, grdExport)
End Sub


Protected Overridable Sub ExportSpreadsheet()

End Sub


Private Sub suEntryID_SearchDataViewRefresh(ByVal Sender As Object, ByVal e As System.EventArgs) Handles suEntryID.SearchDataViewRefresh
   Try
      ' Keeps the search twin of the entry box on the same data view as the entry box.
      If suEntryIDSearch IsNot Nothing Then suEntryIDSearch.SearchDataView = suEntryID.SearchDataView

   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")

   End Try
End Sub


Private Sub suEntryID_SearchSaved(ByVal Sender As Object, ByVal e As SasControls.SettingsEventArgs) Handles suEntryID.SearchSaved

   Try
      If suEntryIDSearch IsNot Nothing Then

         ' For combo entries, the column filters and sorts of the entry box's band 0 are copied
         ' into the search box before its settings are saved.
         If TypeOf suEntryIDSearch Is SuComboEntry Then
            With CType(suEntryIDSearch, SuComboEntry).UltraCombo.DisplayLayout.Bands(0)
               .ColumnFilters.CopyFrom(CType(suEntryID, SuComboEntry).UltraCombo.DisplayLayout.Bands(0).ColumnFilters)
               .SortedColumns.CopyFrom(CType(suEntryID, SuComboEntry).UltraCombo.DisplayLayout.Bands(0).SortedColumns)
            End With
         End If

         suEntryIDSearch.SaveSearchSettings(suEntryID.SearchColumnFilters, suEntryID.SearchColumnSorts)
      End If

      ' A saved search always counts as filtered, whatever its contents.
      mainMenuBar.Tools(Tools.Filter.ToString).SharedProps.Visible = True
      dcMainDataControl.DataIsFiltered = True

   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")
   End Try
End Sub


Private Sub suEntryID_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles suEntryID.TextBoxGotFocus, suEntryIDSearch.TextBoxGotFocus
   EntryIDTextBoxGotFocus(sender)
End Sub


Protected Overridable Function EntryIdTextBoxGotFocusSkip() As Boolean
   Return EntryIdTextBoxGotFocusSkip(dcMainDataControl, suEntryID)
End Function


''' <summary>
''' True means skip the save prompt. Outside design mode, that is the case during the control's or a
''' child's edit or save events, before the form data is loaded, while closing, during tool clicks
''' or after a cancel. A magnifying-glass box that is not a combo also skips. So does a new record
''' with an empty box, or any record with no changes.
''' </summary>
Protected Overridable Function EntryIdTextBoxGotFocusSkip(ByVal DataControl As SuDataControl, ByVal EntryID As SuControlParent) As Boolean
   If Not Me.DesignMode Then
      If DataControl.InDataEditEvents Then Return True
      If DataControl.InDataSaveEvents Then Return True
      If DataControl.ChildInDataEditEvents Then Return True
      If DataControl.ChildInDataSaveEvents Then Return True

      If Not bolFormDataIsLoaded Then Return True
      If FormIsClosing Then Return True
      If bolInToolClickEvents Then Return True
      If FormCanceled Then Return True
   End If

   If EntryID.SearchImage = SasControls.SearchImages.MagnifyingGlass And Not (TypeOf EntryID Is SasControls.SuComboEntry) Then Return True

   If (DataControl.DataIsNew And CStr(EntryID.TextBoxText) = "") Or Not DataControl.DataIsChanged Then Return True

   Return False
End Function


Protected Overridable Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
   ' The static flag makes a GotFocus raised while this handler is running return at once.
   Static bolInGotFocus As Boolean

   If bolInGotFocus Then Exit Sub
   Try
      bolInGotFocus = True

      If EntryIdTextBoxGotFocusSkip() Then Exit Sub

      ' The changed flag is read before MaintSave, so a No answer can set it back to True.
      Dim bolDataChanged As Boolean = DataChanged()
      If sender Is suEntryIDSearch Then suEntryIDSearch.Processing = True

      Select Case MaintSave(True, False, MessageBoxButtons.YesNo, False)
         Case Windows.Forms.DialogResult.No
            If bolDataChanged Then DataChanged(True)
         Case Windows.Forms.DialogResult.Yes
            ' After a Yes, the form closes when it is modal with CloseIfModal, or when CloseOnSave
            ' is set.
            If Me.Modal And CloseIfModal Or CloseOnSave Then FormClose(False)
      End Select

   Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod().Name, "")
   Finally
      ' The guard and the search box's Processing flag are reset even when an error is logged.
      bolInGotFocus = False
      If sender Is suEntryIDSearch Then suEntryIDSearch.Processing = False
   End Try
End Sub


Private Sub suEntryID_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles suEntryID.SearchClick, suEntryIDSearch.SearchClick
   If Me.DesignMode Then Exit Sub

   Try
      If Sender Is suEntryIDSearch Then suEntryIDSearch.Processing = True

      ' Only a box showing the magnifying glass opens record search.
      If CType(Sender, SuControlParent).SearchImage = SearchImages.MagnifyingGlass Then RecordFind()

   Finally
      If Sender Is suEntryIDSearch Then suEntryIDSearch.Processing = False
   End Try
End Sub


Private Sub suEntryID_TextBoxAfterRowFilterChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles suEntryID.TextBoxAfterRowFilterChanged, suEntryIDSearch.TextBoxAfterRowFilterChanged
   mainMenuBar.Tools(Tools.Filter.ToString).SharedProps.Visible = True

   ' Whichever boxes are combos have their filter settings stored in the data control, and the
   ' data is marked filtered.
   If TypeOf suEntryID Is SuComboEntry Then dcMainDataControl.SaveSearchSettings(CType(suEntryID, SuComboEntry))
   If TypeOf suEntryIDSearch Is SuComboEntry Then dcMainDataControl.SaveSearchSettings(CType(suEntryIDSearch, SuComboEntry))

   dcMainDataControl.DataIsFiltered = True
End Sub


Private Sub suEntryIDSearch_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles suEntryIDSearch.TextBoxValidated
   ' A valid value typed in the search box is pushed into the entry box as a primary-key change;
   ' the handler below mirrors this in the other direction.
   If suEntryIDSearch.IsValid AndAlso suEntryID IsNot Nothing Then suEntryID.NewData(suEntryIDSearch.TextBoxText, ValidationCodes.PrimaryKeyChange)
End Sub


Private Sub suEntryID_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles suEntryID.TextBoxValidated
   If suEntryID.IsValid AndAlso suEntryIDSearch IsNot Nothing Then suEntryIDSearch.NewData(suEntryID.TextBoxText, ValidationCodes.PrimaryKeyChange)
End Sub


End Class
