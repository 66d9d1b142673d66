Option Compare Text
Imports JalnoRen.SasControls
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports NortaNix
''' <summary>
''' Change the account structure for G/L types.
''' </summary>
<System.CLSCompliant(False)> _
Partial Public Class frmGlChangeAccountStructure
    Inherits frmGLMaint
#Region "Main Routines"
    ''' <summary>
    ''' This starts True, so GridCellChange ignores cell changes until the first move has finished
    ''' and the Finally block clears it.
    ''' </summary>
    Private mbolMoving As Boolean = True
    Private _CurrentGrid As JalnoRen.SasControls.SuGrid

    Private Sub frmGlChangeAccountStructure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub
    ''' <summary>
    ''' Find appropriate records to view
    ''' </summary>
    ''' <remarks>The processing for opening is handled by the base class.
    ''' It calls DataEdit and DataSave which calls the code here.</remarks>
    Protected Overrides Sub DataEdit(ByVal GroupName As String)
        With grdPreview.DisplayLayout.Bands(0)
            .Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
            .Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
            .ColumnFilters.ClearAllFilters()
            Select Case tbsStructureType.ActiveTab.Key
                Case tbBalanceSheet.Tab.Key
                    ' The preview shows only the active tab's accounts: group code below 8 for
                    ' balance sheet, 8 for revenue, 9 for expenditure.
                    .ColumnFilters(SU.Fields.sGroupCode.ToString).FilterConditions.Add(FilterComparisionOperator.LessThan, "8")
                    _CurrentGrid = grdBalanceSheet
                Case tbRevenue.Tab.Key
                    .ColumnFilters(SU.Fields.sGroupCode.ToString).FilterConditions.Add(FilterComparisionOperator.Equals, "8")
                    _CurrentGrid = grdRevenue
                Case tbExpenditure.Tab.Key
                    .ColumnFilters(SU.Fields.sGroupCode.ToString).FilterConditions.Add(FilterComparisionOperator.Equals, "9")
                    _CurrentGrid = grdExpenditure
            End Select
        End With
        ' Changing the preview filter is not an edit. Clearing the flag keeps a tab switch from
        ' counting as unsaved data.
        dcMainDataControl.DataIsChanged = False
    End Sub
    ''' <summary>
    ''' Save information on the grid into the table
    ''' </summary>
    ''' <remarks>This is just a place where you have some code to process a
    ''' change on the detail grid when a records is selected or you are switching
    ''' to another module.  We are using the callback just to make the change
    ''' so put it here.</remarks>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        Try
            FormBusy(True, "Processing...")

            ' Only the grid of the active tab is saved.
            Dim sur As NortaNix.UpdateResults = mBusLayer.SaveDataset(_CurrentGrid, Nothing)
            ' The data is reloaded even when the save reports an error, so the grids show the
            ' order as stored.
            dcMainDataControl.DataFind()
            If sur.ErrorNumber <> 0 Then
                StatusMessage("Error in structure change.", True, sur.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Function

    ''' <summary>
    ''' Save the changes made on the current grid.
    ''' </summary>
    Protected Overrides Sub Display()
        DataSave(False)
    End Sub
    ''' <summary>
    ''' set up other objects for editing.
    ''' </summary>
    ''' <remarks>This is called by DataFindComplete methods
    ''' in the base class and we need to use this point
    ''' to set up other objects that need to get loaded
    ''' with data.  We passed a sorted data view to the
    ''' DataSet.  This is how we got it in the correct 
    ''' order.</remarks>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            FormBusy(True, "Processing...")
            'Cannot sort as it disallows sort the first time.
            SetSortPosition(grdBalanceSheet.DataView.Table)
            SetSortPosition(grdRevenue.DataView.Table)
            SetSortPosition(grdExpenditure.DataView.Table)
            grdBalanceSheet.DataView.Sort = SU.Fields.sSortPosition.ToString
            grdRevenue.DataView.Sort = SU.Fields.sSortPosition.ToString
            grdExpenditure.DataView.Sort = SU.Fields.sSortPosition.ToString
            ' After a reload, the preview filter is applied again and the current grid is reset to
            ' the active tab.
            DataEdit("")
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Sorting is set to not allowed after the first sort when we are getting the data.
    ''' </summary>
    ''' <remarks>We will set up the correct record position by 1 through the number of records</remarks>
    Private Sub SetSortPosition(ByVal tbl As DataTable)
        Try
            ' The rows are renumbered 1..n in their current order. Positions 10, 20, 35 become 1,
            ' 2, 3, giving the contiguous numbers the move buttons depend on.
            Dim tv As New DataView(tbl, "", SU.Fields.sSortPosition.ToString, DataViewRowState.CurrentRows)
            Dim iNr As Integer = 0
            For Each rv As DataRowView In tv
                iNr += 1
                rv.Item(SU.Fields.sSortPosition.ToString) = iNr
            Next
            ' The renumbering stays a change, so the next save stores every row's new position
            ' along with the moves, not the moved rows alone.
        Catch ex As Exception

        End Try
    End Sub
    '''<summary>
    ''' Handle the user asking that adjustment changes not be made.
    ''' </summary>
    ''' <remarks>Do the reverse of opening the grid/tree</remarks>
    Protected Overrides Sub ProcessCancel()
        'Reverse triggers and StatusMessage is taken care of by the basic class.
        Try
            ' Cancel runs the structure procedure again and reloads the data, discarding moves
            ' made in the grids.
            FormLoadedDataView(True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Remove work tables.
    ''' </summary>
    ''' <returns>False when nothing changed and form can close.
    ''' True when the data has been saved and the form cannot
    ''' close.  Processing is within the save area to handle
    ''' the problems of multi-grids and multiple tables.</returns>
    Public Overrides Function FormCancelClosing() As Boolean
        Try
            FormBusy(True, "Deleting work tables...")
            ' If this throws, the function still returns False, so closing is never blocked.
            mBusLayer.ExecuteStoredProcedure(SU.Procedures.Process.CancelChangeAccountStructure.ToString, Nothing)
            Return False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Function
    ''' <summary>
    ''' Form is ready when FormDataIsLoaded is true.
    ''' This routine handles field changes.
    ''' </summary>
    ''' <param name="FormDataIsLoaded">Form data is fully loaded when True-
    ''' enable form security to allow changes.  Disable when data in transistion or
    ''' grid has not loaded.  When False do not enable or disable controls.</param>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            FormBusy(True, "Loading...")
            mBusLayer.ExecuteStoredProcedure(SU.Procedures.Process.ChangeAccountStructure.ToString, Nothing)
            dcMainDataControl.DataFind()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
            ' This is set in Finally, so the flag is updated even when loading fails.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub
    ''' <summary>
    ''' Perform the main execute or process function for the form.
    ''' </summary>
    ''' <remarks>This performs the main function and may ask for 
    ''' parameters & additional code to change records.
    ''' This is not called when a Save Button Click or Save Menu click occurs.</remarks>
    Protected Overrides Sub Execute()
        Try
            ' Pending moves are saved first, so the duplicate check and the update see the current
            ' order.
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            'Make sure no duplicate records.
            Dim dve As New DataView(grdPreview.DataView.Table)
            ' Any preview row whose sRowCount is 1 stops the change before the user is asked to
            ' confirm.
            dve.RowFilter = SU.Fields.sRowCount.ToString & "=1"
            If dve.Count > 0 Then
                MessageBox.Show("Cannot continue with duplicate accounts.", SystemSettings.ApplicationTitle)
                Return
            End If
            If MessageBox.Show("Do you want to continue to change the account structure?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Dim FrmSuBackup As New frmSuBackup
            FrmSuBackup.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.ChangeAccountStructureAccess
            FrmSuBackup.BackupComment = "Change Account Structure"
            FrmSuBackup.ShowDialog(Me)
            ' The update runs only after the backup dialog reports success. Closing it without a
            ' backup stops here.
            If Not FrmSuBackup.BackupSucessfull Then
                MessageBox.Show("You must have a successful backup to continue.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            FormBusy(True, "Changing account structure...")
            Dim sur As NortaNix.UpdateResults = mBusLayer.ExecuteStoredProcedure(SU.Procedures.Process.ChangeAccountStructureUpdate.ToString, New SqlClient.SqlParameter() { _
                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
            ' On error the form stays open, so the user can see the message and retry.
            If sur.ErrorNumber <> 0 Then
                StatusMessage("Error changing account structure.", True, sur.ResultMessage)
                Exit Sub
            End If
            FormBusy(False, "Change Account Structure is complete.", True)
            ' The form closes only after the update returned no error.
            FormIsClosing = True
            Me.Close()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Move the item up on the grid.
    ''' </summary>
    ''' <param name="sender">Identifies menu move type</param>
    ''' <param name="e">Ignored</param>
    ''' <remarks>When Move buttons are selected.</remarks>
    Private Sub MoveUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnTop.Click, tsbtnUp.Click
        Try
            Dim grd As JalnoRen.SasControls.SuGrid = _CurrentGrid
            Dim ur As UltraGridRow = grd.ActiveRow
            ' Rows at index 0 and 1 never move up. Top places the row at position 2, so position 1
            ' stays pinned to the first row.
            If ur.Index <= 1 Then Exit Sub
            ' Commit pending edits on the active row before its sort position is read and
            ' renumbered.
            ur.Update()
            ' While this is set, cell changes raised by the renumbering below are ignored by
            ' GridCellChange.
            mbolMoving = True
            If grd.ActiveCell IsNot Nothing _
                AndAlso grd.ActiveCell.IsInEditMode Then
                ' Leave edit mode so an open editor cannot write a stale value back after the
                ' renumbering.
                grd.PerformAction(UltraGridAction.ExitEditMode, False, False)
            End If
            Dim iNumber As Integer = CInt(ur.Cells(SU.Fields.sSortPosition.ToString).Value)
            Dim myView As New DataView(grd.DataView.Table)
            myView.RowFilter = SU.Fields.sSortPosition.ToString & " = " & iNumber.ToString
            Dim drhold As DataRow = myView.Item(0).Row
            drhold.BeginEdit()
            ' 128 is a parking value, so the moved row cannot clash with the row whose position it
            ' takes. Real positions must stay below 128, or the "=128" filters below would match
            ' more than one row.
            drhold(SU.Fields.sSortPosition.ToString) = 128
            drhold.EndEdit()
            drhold = Nothing

            Select Case CType(sender, ToolStripButton).Name
                Case tsbtnTop.Name
                    ' Descending order lets each row move into a slot that has just been freed.
                    ' Moving 5 to the top: 5 is parked, then 4→5, 3→4, 2→3, and the parked row
                    ' becomes 2.
                    myView.Sort = SU.Fields.sSortPosition.ToString & " desc"
                    myView.RowFilter = SU.Fields.sSortPosition.ToString & " < " _
                        & iNumber.ToString & " And " & SU.Fields.sSortPosition.ToString & " > 1"
                    For Each drv As DataRowView In myView
                        drv.Row.BeginEdit()
                        drv.Item(SU.Fields.sSortPosition.ToString) = IntegerValue(drv.Row, SU.Fields.sSortPosition.ToString) + 1
                        drv.Row.EndEdit()
                    Next
                    'set the top position
                    myView.RowFilter = SU.Fields.sSortPosition.ToString & " =128"
                    Dim dr2 As DataRow = myView.Item(0).Row
                    dr2.BeginEdit()
                    dr2(SU.Fields.sSortPosition.ToString) = 2
                    dr2.EndEdit()
                    dr2 = Nothing
                Case tsbtnUp.Name
                    ' Up swaps with the previous row only: the row at iNumber-1 takes iNumber,
                    ' then the parked row takes iNumber-1.
                    myView.RowFilter = SU.Fields.sSortPosition.ToString & " = " _
                        & (iNumber - 1).ToString
                    Dim dr1 As DataRow = myView.Item(0).Row
                    dr1.BeginEdit()
                    dr1(SU.Fields.sSortPosition.ToString) = iNumber
                    dr1.EndEdit()
                    dr1 = Nothing
                    'set our position
                    myView.RowFilter = SU.Fields.sSortPosition.ToString & " =128"
                    Dim dr2 As DataRow = myView.Item(0).Row
                    dr2.BeginEdit()
                    dr2(SU.Fields.sSortPosition.ToString) = iNumber - 1
                    dr2.EndEdit()
                    dr2 = Nothing
            End Select
            grd.ColumnSortIndicator(SU.Fields.sSortPosition.ToString, SortIndicator.Ascending, 0)
            ' Mark the data as changed so the save path picks up the new order.
            dcMainDataControl.DataIsChanged = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            mbolMoving = False
        End Try
    End Sub
    ''' <summary>
    ''' Move the item down in the grid.
    ''' </summary>
    ''' <param name="sender">ToolButton that was selected.</param>
    ''' <param name="e">Ignored</param>
    ''' <remarks>This is the same as move up, in the other direction.
    ''' </remarks>
    Private Sub MoveDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnDown.Click, tsbtnBottom.Click
        Try
            Dim grd As JalnoRen.SasControls.SuGrid = _CurrentGrid
            Dim ur As UltraGridRow = grd.ActiveRow
            ' The last row cannot move down, and the first row stays pinned, matching MoveUp.
            If ur.Index = grd.Rows.Count - 1 Or ur.Index = 0 Then Exit Sub
            ur.Update()
            mbolMoving = True
            If grd.ActiveCell IsNot Nothing _
                AndAlso grd.ActiveCell.IsInEditMode Then
                grd.PerformAction(UltraGridAction.ExitEditMode, False, False)
            End If
            Dim iNumber As Integer = CInt(ur.Cells(SU.Fields.sSortPosition.ToString).Value)
            Dim myView As New DataView(grd.DataView.Table)
            myView.RowFilter = SU.Fields.sSortPosition.ToString & " = " & iNumber.ToString
            Dim drhold As DataRow = myView.Item(0).Row
            drhold.BeginEdit()
            drhold(SU.Fields.sSortPosition.ToString) = 128
            drhold.EndEdit()
            drhold = Nothing

            Select Case CType(sender, ToolStripButton).Name
                Case tsbtnDown.Name
                    ' Down swaps with the next row only: the row at iNumber+1 takes iNumber, then
                    ' the parked row takes iNumber+1.
                    myView.RowFilter = SU.Fields.sSortPosition.ToString & " = " _
                    & (iNumber + 1).ToString
                    Dim dr1 As DataRow = myView.Item(0).Row
                    dr1.BeginEdit()
                    dr1(SU.Fields.sSortPosition.ToString) = iNumber
                    dr1.EndEdit()
                    dr1 = Nothing
                    'set our position
                    myView.RowFilter = SU.Fields.sSortPosition.ToString & " =128"
                    Dim dr2 As DataRow = myView.Item(0).Row
                    dr2.BeginEdit()
                    dr2(SU.Fields.sSortPosition.ToString) = iNumber + 1
                    dr2.EndEdit()
                    dr2 = Nothing
                Case tsbtnBottom.Name
                    ' Ascending order lets each row step back into the slot just freed. Moving 3
                    ' to the bottom of 6 rows: 3 is parked, then 4→3, 5→4, 6→5, and the parked row
                    ' takes 6, the final value of iNumber.
                    myView.Sort = SU.Fields.sSortPosition.ToString
                    myView.RowFilter = SU.Fields.sSortPosition.ToString & " > " _
                        & iNumber.ToString & " And " & SU.Fields.sSortPosition.ToString & " < 128"
                    For Each drv As DataRowView In myView
                        drv.Row.BeginEdit()
                        drv.Item(SU.Fields.sSortPosition.ToString) = iNumber
                        drv.Row.EndEdit()
                        iNumber += 1
                    Next
                    myView.RowFilter = SU.Fields.sSortPosition.ToString & " =128"
                    Dim dr2 As DataRow = myView.Item(0).Row
                    dr2.BeginEdit()
                    dr2(SU.Fields.sSortPosition.ToString) = iNumber
                    dr2.EndEdit()
                    dr2 = Nothing
            End Select
            grd.ColumnSortIndicator(SU.Fields.sSortPosition.ToString, SortIndicator.Ascending, 0)
            dcMainDataControl.DataIsChanged = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            mbolMoving = False
        End Try
    End Sub
    ''' <summary>
    ''' Handle a cell change of a row
    ''' </summary>
    Private Sub GridCellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdExpenditure.CellChange, grdRevenue.CellChange, grdBalanceSheet.CellChange
        Try
            If mbolMoving Then Return
            If e.Cell.Row.Index <= 1 Then Exit Sub
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
End Class
