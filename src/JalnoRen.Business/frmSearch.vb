' Shows search results in a grid and lets the user pick, add or edit a row, then hides itself so
' the caller can read the outcome back from SearchOptions. The caller fills the stSearchOptions
' field before loading. FormLoadedDataView either binds the DataView passed in or fetches a new
' one through RefreshData, then applies sorts and the launching control's grid settings. The grid
' and toolbar handlers write drSearch, Selection and SelectedCell back into the same field. At
' closing, mbolComboEntry and mbolSortFilterChanged decide whether the fetched view and the user's
' sorts and filters are handed back to the control that started the search.
Option Compare Text

Imports SasBaseClasses.frmMiscBase
Imports JalnoRen.SasControls
Imports NortaNix.SU


<CLSCompliant(False)> _
Partial Public Class frmSearch
	Inherits SasBaseClasses.frmMiscBase

	Public intRow As Short = 0
	''' <summary>
	''' Holds both the caller's input and the user's result. The handlers read and overwrite its
	''' members in place, so changes made here are what the SearchOptions getter returns afterwards.
	''' </summary>
	Private stSearchOptions As Search.SearchStructure
	''' <summary>
	''' Set only by the grid's sort and filter events, and cleared at the end of loading. It decides
	''' at closing whether settings are saved, and SaveDataView passes its inverse on to the combo.
	''' </summary>
	Private mbolSortFilterChanged As Boolean = False
	''' <summary>
	''' True when the search was launched from a SuComboEntry or suGridDropDown. Grid settings are
	''' then copied from that control on load and back to it on close, and the default column sort
	''' is skipped.
	''' </summary>
	Private mbolComboEntry As Boolean = False

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	''' <summary>
	''' Gets/sets the search options for the base class and the descendents.
	''' </summary>
	''' <value>
	''' 	<c>SearchOptions</c> gets the search options.
	''' </value>
	Public Property SearchOptions() As Search.SearchStructure
		Get
			Return stSearchOptions
		End Get

		Set(ByVal Value As Search.SearchStructure)
			stSearchOptions = Value
		End Set
	End Property

	''' <summary>
	''' Runs only on a real close, not on the Hide calls used by the selection paths. The refreshed
	''' view goes back to a combo entry whatever the user did. Settings go back only if the user
	''' sorted or filtered after loading.
	''' </summary>
	Private Sub frmSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		'=================================================================================
		'	Procedure:			frmSearch_FormClosing
		'=================================================================================
		If stSearchOptions.bolSearchDataViewRefreshed Then
			If stSearchOptions.SearchControl IsNot Nothing Then
				If TypeOf stSearchOptions.SearchControl Is SuComboEntry Then
					SaveDataView(CType(stSearchOptions.SearchControl, SuComboEntry))
				End If
			End If
		End If
		If mbolSortFilterChanged Then
			If mbolComboEntry Then
				' Combo and grid drop-down controls get their band settings back first.
				' SaveSettings then does its own check and only acts for a SuDataControl.
				SaveSearchGridSettings(stSearchOptions.SearchControl)
			End If
			SaveSettings()
		End If
	End Sub


	Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
		'=====================================================================================================
		' Procedure:   	FormLoadedDataView
		' Description:	The form was just loaded, so initialize the form.
		'=====================================================================================================

		Try
			FormBusy(True)
			' TopMost is raised only while loading a modal search and is always cleared again in
			' the Finally block.
			If Modal Then
				Me.TopMost = True
			End If
			Me.BringToFront()
			If stSearchOptions.OverrideHelpTopic <> "" Then
				'==================================================================================
				' Set the help topic
				'==================================================================================
				Me.OverrideHelpTopic = stSearchOptions.OverrideHelpTopic

			End If
			' With neither flag set, the whole bottom toolbar is hidden rather than its individual
			' buttons.
			If stSearchOptions.bolAdd = False And stSearchOptions.bolEdit = False Then
				barMenu.Toolbars(ToolBars.tlbrBottom.ToString).Visible = False

			Else
				'==================================================================================
				' Show the Add and Edit settings if present in the flags
				'==================================================================================

				barMenu.Tools(Tools.btnAdd.ToString).SharedProps.Visible = stSearchOptions.bolAdd

				barMenu.Tools(Tools.btnEdit.ToString).SharedProps.Visible = stSearchOptions.bolEdit
			End If

			'==================================================================================
			' Set the title of the window to the "stSearchOptions.strTitle"
			'==================================================================================
			Me.Text = stSearchOptions.strTitle

			'======================================================================================
			'Initialize the form and the grid based on how the parameters were passed from
			'the calling form.
			'======================================================================================
			If stSearchOptions.SearchControl IsNot Nothing Then
				If TypeOf stSearchOptions.SearchControl Is SuComboEntry Or TypeOf stSearchOptions.SearchControl Is suGridDropDown Then
					mbolComboEntry = True
				End If
			End If
			grdSearch.SortFields = stSearchOptions.strSortFields
			If stSearchOptions.BusinessLayer IsNot Nothing Then
				grdSearch.BusLayer = stSearchOptions.BusinessLayer
			End If

			grdSearch.PrimaryKeyFieldName = stSearchOptions.intSearchFieldName


			' Without a procedure name, the view passed in is bound as is. A nonempty sort already
			' on that view is adopted as strSortFields, which also stops the default column sort
			' below from replacing it.
			If stSearchOptions.strProcedureName = "" Then
				'==================================================================================
				'Procedure name to refresh data wasn't passed ...fill the grid with the given
				'dataview.
				'==================================================================================
				If Not stSearchOptions.dvSearch.Sort Is Nothing And stSearchOptions.strSortFields = "" Then
					stSearchOptions.strSortFields = stSearchOptions.dvSearch.Sort
				End If
				grdSearch.DataView(stSearchOptions.ColumnFilters) = stSearchOptions.dvSearch
			Else
				'==================================================================================
				' The stored procedure name to regenerate the search dataview and grid data was
				' provided, so go get the data and sort the records.
				'==================================================================================
				If Not RefreshData() Then
					Me.Close()
					Exit Sub
				End If

				If Not stSearchOptions.strSortFields = "" And stSearchOptions.ColumnSorts Is Nothing Then
					Try
						stSearchOptions.dvSearch.Sort = stSearchOptions.strSortFields
					Catch ex As Exception
						'==================================================================================
						'error sorting...punt
						'==================================================================================
					End Try

				End If
			End If

			Try
				' ColumnSorts passed by the caller take priority. The default sort on column 3 is
				' used only when neither ColumnSorts nor strSortFields was given. Any failure is
				' ignored and leaves the grid's current order.
				If Not mbolComboEntry Then
					' Only apply the sort if this search is not a dropdown from a combo box.
					If stSearchOptions.ColumnSorts IsNot Nothing Then
						grdSearch.ColumnSort(stSearchOptions.ColumnSorts)
					ElseIf stSearchOptions.strSortFields = "" Then
						grdSearch.ColumnSort(3)
					End If
				End If
			Catch ex As Exception
				'======================================================================================
				'Couldn't sort the column...punt
				'======================================================================================
			End Try

			' Done after the data is bound, so the launching control's filters, sorts, captions
			' and hidden columns overlay what was set above.
			If mbolComboEntry Then
				SetSearchGridSettings(stSearchOptions.SearchControl)
			End If
			DisplayRowCount()
			' Clears any change flag raised by the sorts and filters applied while loading. Only
			' later changes by the user count as changes at closing.
			mbolSortFilterChanged = False

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

		Finally
			' Assigned before grdSearch.Focus below, so the GotFocus handler that this may raise
			' already sees the loaded flag and runs its one-time setup.
			bolFormDataIsLoaded = FormDataIsLoaded

			FormBusy(False)
			Me.WindowState = Windows.Forms.FormWindowState.Normal

			'==================================================================================
			' Display the search window.
			'==================================================================================
			Me.BringToFront()

			' Give the grid the focus.  This has to be done since this screen
			' doesn't activate through the form_activated event
			grdSearch.Focus()

			Me.TopMost = False
		End Try

	End Sub
	''' <summary>
	''' Fetches the view through the business layer with the caller's parameters, then filters,
	''' sorts and binds it. It returns True only when the grid holds data to choose from. With no
	''' procedure name it returns True at once and leaves the current view alone.
	''' </summary>
	Private Function RefreshData() As Boolean
		If stSearchOptions.strProcedureName = "" Then
			Return True
		End If

		Try
			stSearchOptions.dvSearch = stSearchOptions.BusinessLayer.GetDataView(stSearchOptions.strProcedureName, stSearchOptions.commandParameters)

			If stSearchOptions.dvSearch Is Nothing Then
				Return False
			End If

			Try
				If Not stSearchOptions.DataViewFilter = "" Then
					' An invalid filter expression is ignored, so the view is shown unfiltered
					' rather than the search failing.
					stSearchOptions.dvSearch.RowFilter = stSearchOptions.DataViewFilter
				End If
			Catch ex As Exception
				'==================================================================
				' May be invalid, so ignore it.
				'==================================================================
			End Try

			' Set before the empty checks, so even a search that ends in Add still hands its new
			' view to a combo entry at closing.
			stSearchOptions.bolSearchDataViewRefreshed = True

			'==================================================================================
			' Is the row count 0 and AddIfEmpty was requested
			'==================================================================================
			If stSearchOptions.dvSearch.Table.Rows.Count = 0 AndAlso stSearchOptions.bolAddIfEmpty Then
				stSearchOptions.Selection = NortaNix.SearchSelection.Add
				Return False
			End If

			If Not stSearchOptions.strSortFields = "" And stSearchOptions.ColumnSorts Is Nothing Then
				Try
					stSearchOptions.dvSearch.Sort = stSearchOptions.strSortFields
				Catch ex As Exception
					'==================================================================================
					'error sorting...punt
					'==================================================================================
				End Try
			End If
			grdSearch.DataView(stSearchOptions.ColumnFilters) = stSearchOptions.dvSearch
			If stSearchOptions.ColumnSorts IsNot Nothing Then
				grdSearch.ColumnSort(stSearchOptions.ColumnSorts)
			ElseIf stSearchOptions.strSortFields = "" Then
				grdSearch.ColumnSort(3)
			End If
			' Clears any row chosen by an earlier use of this search, so a refresh never returns a
			' stale selection.
			stSearchOptions.drSearch = Nothing

			' Checked again after binding, because filters can hide every row. For example, 5
			' table rows that are all excluded by the RowFilter or the column filters give 0
			' visible rows, and the search switches to Add.
			If stSearchOptions.bolAddIfEmpty Then
				If grdSearch.Rows.VisibleRowCount = 0 Then
					stSearchOptions.Selection = NortaNix.SearchSelection.Add
					Return False
				End If
			End If
			Call DisplayRowCount()

			Return True
		Catch ex As Exception
			NortaNix.ExceptionHandling.LogException(ex, Reflection.MethodInfo.GetCurrentMethod().Name, "")
			' On any failure with bolAddIfEmpty set, the search falls back to adding a new record.
			If stSearchOptions.bolAddIfEmpty Then
				stSearchOptions.Selection = NortaNix.SearchSelection.Add
			End If
			Return False
		End Try

	End Function
	''' <summary>
	''' Counts only rows the grid shows after filtering. Where the culture groups digits with
	''' commas, 1234 visible rows show as "1,234 rows.".
	''' </summary>
	Private Sub DisplayRowCount()
		'=================================================================================
		'	Procedure:			DisplayRowCount
		'	Description:		Display the number of rows in status panel 2
		'=================================================================================
		sbStatus.Panels(2).Text = grdSearch.Rows.VisibleRowCount.ToString("#,##0") & " rows."
		sbStatus.Panels(2).Visible = True

	End Sub

	''' <summary>
	''' A Static local in an instance method lives per form instance, so the first-focus setup runs
	''' once per form. It waits until loading has set bolFormDataIsLoaded.
	''' </summary>
	Private Sub grdSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearch.GotFocus
		'=================================================================================
		'	Procedure:			grdSearch_GotFocus
		'=================================================================================
		Static bolShown As Boolean
		If Not bolShown And bolFormDataIsLoaded Then
			bolShown = True

			'==================================================================================
			' If the sorting option is set to sort on open, sort the default field first,
			' last name by default.
			'==================================================================================
			If NortaNix.SystemSettings.DefaultSearchScreenColumnFocus = NortaNix.SuSearchSort.SortOnOpen Then
				grdSearch.ColumnSort(3, 0, True)
			End If

			' Scrolls to the top and activates a cell, so keyboard use starts at the first row.
			grdSearch.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Top)
			grdSearch.ActivateCell(0)
		End If

	End Sub
	''' <summary>
	''' A filter change alters the visible rows, so the count is refreshed, and the change is marked
	''' for saving at closing.
	''' </summary>
	Private Sub grdSearch_RowFilterActuallyChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles grdSearch.RowFilterActuallyChanged
		'=================================================================================
		'	Procedure:			grdSearch_RowFilterActuallyChanged
		'=================================================================================
		DisplayRowCount()
		mbolSortFilterChanged = True

	End Sub

	Private Sub grdSearch_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles grdSearch.AfterSortChange
		'=================================================================================
		'	Procedure:			grdSearch_AfterSortChange
		'=================================================================================
		mbolSortFilterChanged = True
	End Sub
	''' <summary>
	''' The grid is bound to a DataView, so each row's ListObject is a DataRowView. Its underlying
	''' DataRow is handed back along with the clicked cell. Hiding rather than closing keeps the
	''' form and its SearchOptions readable.
	''' </summary>
	Private Sub grdSearch_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdSearch.SearchSelected
		'==================================================================================
		'an entry from the grid was selected
		'==================================================================================
		Try
			FormBusy(True)
			Dim drv As DataRowView
			drv = CType(e.Row.ListObject, DataRowView)

			stSearchOptions.drSearch = drv.Row
			stSearchOptions.Selection = NortaNix.SearchSelection.Select
			stSearchOptions.SelectedCell = e.Cell
			Me.Hide()
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
		End Try

	End Sub
	''' <summary>
	''' Copies column filters, sort order, captions and hidden state from the launching control's
	''' first band onto this grid. Columns the grid lacks are skipped. Any exception is swallowed
	''' and may leave the copy partly applied.
	''' </summary>
	Private Sub SetSearchGridSettings(ByVal ctl As Interfaces.ISasControls)
		'==================================================================================
		'	Procedure:			SetSearchGridSettings
		'==================================================================================
		Dim bnd As Infragistics.Win.UltraWinGrid.UltraGridBand
		Dim bolInventory As Boolean

		Try
			bnd = GetBand(ctl)
			If bnd Is Nothing Then
				Exit Sub
			End If
			If bnd.ColumnFilters.Count = 0 _
			AndAlso (ctl.SearchDataView Is Nothing OrElse ctl.SearchDataView.Table Is Nothing) _
			AndAlso stSearchOptions.ColumnFilters IsNot Nothing Then
				'==================================================================================
				' The combo or grid drop down was already loaded once and had no filters when first
				' loaded, but the new information had filters passed but the selected filters from
				' the initial load were never copied; only copy the passed filters if there were no
				' filters set originally ... subtle, but ...
				'==================================================================================
			Else
				grdSearch.DisplayLayout.Bands(0).ColumnFilters.CopyFrom(bnd.ColumnFilters)
			End If

			bolInventory = False
			' NameOf yields the last identifier, "Search". Only for that table are the visible
			' positions of non-hidden columns also copied.
			If grdSearch.DataView.Table.TableName = NameOf(Procedures.Search) Then
				bolInventory = True
			End If

			grdSearch.DisplayLayout.Bands(0).SortedColumns.CopyFrom(bnd.SortedColumns)

			For Each bndColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn In bnd.Columns
				If grdSearch.ColumnExists(bndColumn.Key) Then
					With grdSearch.DisplayLayout.Bands(0).Columns(bndColumn.Key)
						.Header.Caption = bndColumn.Header.Caption
						.Hidden = bndColumn.Hidden
						If bolInventory And (Not bndColumn.Hidden = True) Then
							.Header.VisiblePosition = bndColumn.Header.VisiblePosition
						End If
					End With
				End If
			Next
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Stores one sort per sorted column, in the grid's order, and one filter per condition. For
	''' example, a column with two filter conditions gives two ColumnFilter entries with the same
	''' key.
	''' </summary>
	Private Sub SaveSettings()
		' A data control that started the search keeps the user's sorts and filters for the next one.
		If Not TypeOf stSearchOptions.SearchControl Is SuDataControl Then Exit Sub
		Dim sorts As New List(Of NortaNix.ColumnSort)
		For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In grdSearch.DisplayLayout.Bands(0).SortedColumns
			sorts.Add(New NortaNix.ColumnSort(col.Key, col.SortIndicator))
		Next
		Dim filters As New List(Of NortaNix.ColumnFilter)
		For Each cf As Infragistics.Win.UltraWinGrid.ColumnFilter In grdSearch.DisplayLayout.Bands(0).ColumnFilters
			For Each fc As Infragistics.Win.UltraWinGrid.FilterCondition In cf.FilterConditions
				filters.Add(New NortaNix.ColumnFilter(cf.Column.Key, fc.ComparisionOperator, fc.CompareValue))
			Next
		Next
		CType(stSearchOptions.SearchControl, SuDataControl).SaveSearchSettings(filters.ToArray, sorts.ToArray)
		stSearchOptions.bolSavedSettings = True
	End Sub

	''' <summary>
	''' Does the reverse of SetSearchGridSettings by writing this grid's filters and sorts into the
	''' control's first band. A grid drop-down also gets SaveFilters called. The saved flag is set
	''' even when no band was found.
	''' </summary>
	Private Sub SaveSearchGridSettings(ByVal ctl As Interfaces.ISasControls)
		'======================================================================================
		' Procedure:	SaveSearchGridSettings
		' Description:	Set the filters for the grid
		'======================================================================================
		Dim bnd As Infragistics.Win.UltraWinGrid.UltraGridBand

		bnd = GetBand(ctl)
		If bnd IsNot Nothing Then
			bnd.ColumnFilters.CopyFrom(grdSearch.DisplayLayout.Bands(0).ColumnFilters)
			bnd.SortedColumns.CopyFrom(grdSearch.DisplayLayout.Bands(0).SortedColumns)
		End If
		If TypeOf ctl Is suGridDropDown Then
			Dim grd As suGridDropDown
			grd = CType(ctl, suGridDropDown)
			grd.SaveFilters()
			grd = Nothing
		End If

		stSearchOptions.bolSavedSettings = True
	End Sub

	''' <summary>
	''' Returns the first band of a combo entry, through its UltraCombo, or of a grid drop-down. Any
	''' other control, or an exception, yields Nothing, because the function ends without a return.
	''' </summary>
	Private Function GetBand(ByVal ctl As Interfaces.ISasControls) As Infragistics.Win.UltraWinGrid.UltraGridBand

		Try

			If TypeOf ctl Is SuComboEntry Then
				Return CType(ctl, SuComboEntry).UltraCombo.DisplayLayout.Bands(0)
			ElseIf TypeOf ctl Is suGridDropDown Then
				Return CType(ctl, suGridDropDown).DisplayLayout.Bands(0)
			Else
				Return Nothing
			End If
		Catch ex As Exception

		End Try

	End Function

	''' <summary>
	''' The second argument is True only when the user did not change sorts or filters after
	''' loading.
	''' </summary>
	Private Sub SaveDataView(ByVal SuComboEntry1 As SuComboEntry)
		'======================================================================================
		' Procedure:	SaveDataView
		'======================================================================================
		SuComboEntry1.SetSearchDataView(stSearchOptions.dvSearch, Not mbolSortFilterChanged, False)

	End Sub

	''' <summary>
	''' An empty key is rejected before the lookup. An exception is logged and treated as a missing
	''' column.
	''' </summary>
	Private Function ColumnExists(ByVal UltraCombo As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal ColumnKey As String) As Boolean
		'======================================================================================
		' Procedure:	ColumnExists
		' Description:	Does the column exist in the grid
		'======================================================================================
		If ColumnKey = "" Then Return False
		Try
			Return UltraCombo.DisplayLayout.Bands(0).Columns.IndexOf(ColumnKey) >= 0
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
			Return False
		End Try
	End Function

	Protected Overrides Sub Export()
		'================================================================================
		' Procedure:        Export
		' Description:      Save to XML, Text, or Excel
		'================================================================================
		Try
			' Suggests the window title without spaces as the file name, so "Customer Search"
			' becomes "CustomerSearch". The export itself happens in dlgSave_FileOk.
			dlgSave.FileName = Me.Text.Replace(" ", "")
			dlgSave.Filter = grdSearch.ExportFilter()
			dlgSave.ShowDialog()
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
		End Try
	End Sub

	Private Sub dlgSave_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgSave.FileOk
		'================================================================================
		' Procedure:        dlgSave_FileOk
		'================================================================================
		Try

			' Under Option Compare Text, any nonempty name compares greater than "".
			If dlgSave.FileName > "" Then
				FormBusy(True, "Exporting grid...")
				grdSearch.ExportGrid(dlgSave.FileName)
				StatusMessage("Export complete.")
			End If
		Catch ex1 As Security.SecurityException
			'You don't have drive or write rights in this path.
			MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
		Catch ex0 As UnauthorizedAccessException
			'You don't have drive or write rights in this path.
			MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
		Catch ex2 As System.IO.IOException
			' Permission failures get a fixed message and I/O failures show their own text; only
			' other exceptions are logged. The busy state is reset in the Finally block on every
			' path.
			MessageBox.Show(ex2.Message, NortaNix.SystemSettings.ApplicationTitle)
			'Error as I/O exception.. show analysis
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
		Finally
			FormBusy(False)
		End Try
	End Sub


	Protected Overrides Sub SearchOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		'================================================================================
		' Procedure:        SearchOpts
		'================================================================================
		Try
			Select Case e.Tool.Key
				' Add clears drSearch so the caller gets no row with the Add selection.
				Case Tools.btnAdd.ToString
					FormBusy(True)
					stSearchOptions.drSearch = Nothing
					stSearchOptions.Selection = NortaNix.SearchSelection.Add
					Me.Hide()

				Case Tools.btnEdit.ToString
					' Edit needs a selected row that the current filters still show. Otherwise
					' nothing happens and the form stays open.
					If grdSearch.SelectedRow Is Nothing Then Exit Select
					If Not grdSearch.SelectedRow.IsFilteredOut Then
						FormBusy(True)
						Dim drv As DataRowView
						drv = CType(grdSearch.SelectedRow.ListObject, DataRowView)

						stSearchOptions.drSearch = drv.Row
						stSearchOptions.Selection = NortaNix.SearchSelection.Edit
						Me.Hide()
					End If

			End Select

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
		End Try

	End Sub

	Protected Overrides Sub PrintGrid()
		'======================================================================================
		' Procedure:	PrintGrid
		' Description:	Prints the grid.
		'======================================================================================
		Dim frmPrint As New frmPrintGrid

		' Passes this form's single grid, and the print dialog opens modally with this form as
		' owner.
		frmPrint.GridsToPrint = New SuGrid() {grdSearch}
		frmPrint.ShowDialog(Me)
	End Sub

	Protected Overrides Sub FileClose()
		'======================================================================================
		' Procedure:	FileClose
		' Description:	Close the form
		'======================================================================================
		FormBusy(True)
		' Clears the returned row and hides the form without changing Selection.
		stSearchOptions.drSearch = Nothing
		Me.Hide()
	End Sub

End Class
