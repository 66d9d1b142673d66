' Routes clicks on the form's main toolbar to handler groups, choosing first by the tool's
' category and then by its key. The click handler drops clicks while the form is loading, busy,
' hidden or editing, and sends repeat-bar tools to RepeatBar. Otherwise it validates the active
' control, then dispatches. Any category or key no handler recognises falls to
' ModuleSpecificOptions, the hook that derived forms override. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case matches on tool names and the
' batch owner check.
Option Compare Text
Imports Infragistics.Win
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Partial Class frmMaint
	Inherits SasBaseForm

#Region "Vars"
	'Determines if we should raise events.  When a form is activated this should be true
	'Some functions are related to repeat bar
#End Region

#Region "Events"



	''' <summary>
	''' Entry point for every main toolbar click; the guards and the RepeatBar check run before any
	''' state is changed.
	''' </summary>
	Private Sub mainMenuBar_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles mainMenuBar.ToolClick
		'Don't allow toolclicks when we are loading and we are in design mode
		If DesignMode Or bolDoEvents = False Then Exit Sub

		' Clicks are dropped while the form is hidden or busy, while the data control is inside
		' its edit events, or before the form's data has loaded.
		If Visible = False Or FormIsBusy() = True Or dcMainDataControl.InDataEditEvents = True Or bolFormDataIsLoaded = False Then Exit Sub

		' Repeat-bar tools, and any tool keyed "Repeat", go to RepeatBar. They skip validation and
		' the in-toolclick flag.
		If e.Tool.Owner Is RepeatBar Or e.Tool.Key = "Repeat" Then
			RepeatBar.ToolClick(sender, e)
			Exit Sub
		End If

		Try
			' Marks that a toolbar action is running; the Finally block clears it even when a
			' handler throws.
			bolInToolClickEvents = True

			' Validates the active control before any handler acts, so handlers see its committed
			' value.
			ToolClickValidation()

			' Categories are matched by enum name as text. Rights and Search match but do nothing,
			' so they never reach ModuleSpecificOptions.
			Select Case e.Tool.SharedProps.Category
				Case Categories.BatchOptions.ToString
					BatchOptions(e)
				Case Categories.File.ToString
					FileOpts(e)
				Case Categories.Help.ToString
					HelpOpts(e.Tool.Key)
				Case Categories.Options.ToString
					Options(e)
				Case Categories.Process.ToString
					Process(e)
				Case Categories.Reports.ToString
					ReportOpts(e)
				Case Categories.Rights.ToString
				Case Categories.Navigation.ToString
					Navigation(e)
				Case Categories.PinTo.ToString
					PinTo(e)
				Case Categories.Record.ToString
					Record(e)
				Case Categories.RunReport.ToString
					RunReport(e)
				Case Categories.Search.ToString
				Case Categories.Move.ToString
					ToolClickMove(e)
				Case Else
					ModuleSpecificOptions(e)
			End Select
		Catch ex As Exception
			' Exceptions from any handler are logged and swallowed, so a failed action leaves the
			' form open.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		Finally
			bolInToolClickEvents = False
		End Try
	End Sub
#End Region

#Region "BeforeMenuClickFunctions"
	''' <summary>
	''' Same as calling the other overload with False.
	''' </summary>
	Protected Overloads Sub ToolClickValidation()
		ToolClickValidation(False)
	End Sub

	Protected Overloads Sub ToolClickValidation(ByVal TestDataChanged As Boolean)
		Try
			' InValidationEvents stays True only while the tooltip is hidden and the control is
			' validated; Finally resets it.
			dcMainDataControl.InValidationEvents = True
			lblSuToolTip.Text = ""
			lblSuToolTip.Visible = False
			If Not ttManager Is Nothing Then
				ttManager.HideToolTip()
			End If
			' Focus moves to the form before ValidateControl runs on ActiveChildControl.
			Focus()
			StatusMessage("")
			ValidateControl(ActiveChildControl, TestDataChanged)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		Finally
			dcMainDataControl.InValidationEvents = False
		End Try

	End Sub

	''' <summary>
	''' Unlike ToolClickValidation, this validates ActiveControl(), leaves InValidationEvents alone
	''' and ends with DoEvents. Navigation calls it only when asked to.
	''' </summary>
	Protected Sub BeforeMenuClickFunctions()
		' ************************************************
		' hides any open ToolTip
		' Resets the statusbar
		' set focus to the form
		' Validates the active control
		' ************************************************
		ToolTipHide()
		Focus()
		StatusMessage("")
		ValidateControl(ActiveControl(), False)
		' Lets queued window messages from the validation run before the caller continues.
		Application.DoEvents()
	End Sub

#End Region

#Region "HelpOpts"
	''' <summary>
	''' Handles About (modal, owned by this form) and the system log (modeless); other help keys go
	''' to the base class.
	''' </summary>
	Protected Overrides Sub HelpOpts(ByVal ToolKey As String)

		Try
			Select Case ToolKey
				Case Tools.About.ToString
					Dim form As New frmSuAbout
					form.ShowDialog(Me)
				Case Tools.View.ToString
					Dim viewLog As New frmSuSystemLog
					viewLog.Show()
				Case Else
					MyBase.HelpOpts(ToolKey)
			End Select
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		Finally

		End Try
	End Sub
#End Region

#Region "BatchOptions"
	Private Sub BatchOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		Try
			' Every batch action except delete first runs MaintSave; a Cancel from it stops the
			' action. Delete skips the save.
			If e.Tool.Key <> Tools.DeleteBatch.ToString Then
				If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
			End If
			Select Case e.Tool.Key
				Case Tools.ChangeBatchOptions.ToString
					BatchEdit()
				Case Tools.DeleteBatch.ToString
					DeleteBatch(True)
				Case Tools.PostEntries.ToString
					PostEntries()
				Case Else
					ModuleSpecificOptions(e)
			End Select
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		End Try
	End Sub

	''' <summary>
	''' Default shows a placeholder message; derived forms override it.
	''' </summary>
	Protected Overridable Sub BatchEdit()
		MessageBox.Show("Batch Edit clicked", SystemSettings.ApplicationTitle)
	End Sub

	''' <summary>
	''' Passes this form's permission and batch row to the batch form, shows it, then closes this
	''' form with FormClose(True).
	''' </summary>
	Protected Overridable Sub BatchEdit(ByVal frmBatch As frmMaint)
		Try
			frmBatch.FormPermission = FormPermission
			frmBatch.SearchDataRow = BatchDataRow
			frmBatch.Show()
			FormClose(True)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		End Try
	End Sub

	Protected Overridable Sub BatchSearch()
		' ************************************************
		' Searching for Batches
		' Shares common code with Process Find function
		' ************************************************
		Dim bolWasBusy As Boolean = FormIsBusy()

		Try
			_BatchSearching = True
			FormBusy(True, "Search loading...")
			Dim SearchResult As SearchSelection = dcMainDataControl.Search()
			Select Case SearchResult
				' Cancelling the search marks the form cancelled and closes it.
				Case SearchSelection.Cancel
					FormCanceled = True
					FormClose(False)
				Case SearchSelection.Find, SearchSelection.View
					' Check for multiple users
					If _MainAllowMultiples = True AndAlso Not dcMainDataControl.SearchDataRow.Table.Columns.IndexOf(SU.Fields.UserKey.ToString) < 0 Then
						' Get current LastUpdated of record and User Key
						Dim SelectedBatchKey As Integer = EVDERELNumbers.IntegerValue(dcMainDataControl.SearchDataRow, SU.Fields.BatchKey.ToString)
						Dim BatchHeadUserKey As String = EVDERELStrings.StringValue(dcMainDataControl.SearchDataRow, SU.Fields.UserKey.ToString)
						' An empty owner means nobody holds the batch. View then locks it and
						' closes this form; Find does nothing more here.
						If BatchHeadUserKey = "" Then
							If SearchResult = SearchSelection.View Then
								BatchLocked(SelectedBatchKey, True)
								FormClose(False)
							End If
						Else
							' Check to see if current User is BatchHeadUserKey
							If SystemSettings.CurrentUserID = BatchHeadUserKey Then
								' This Batch is already loaded, display it
								Dim frmIsLoaded As SasBaseForm = ShowLoadedForm(SelectedBatchKey)
								' The current user already holds the batch. If ShowLoadedForm
								' returns a form, this one is marked cancelled. The form closes
								' for View, or when that form exists.
								If Not frmIsLoaded Is Nothing Then FormCanceled = True
								If SearchResult = SearchSelection.View Or Not frmIsLoaded Is Nothing Then FormClose(False)
							Else
								MessageBox.Show("This batch is locked by user """ & BatchHeadUserKey & """.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
								' Another user holds it. After the message the search reopens
								' recursively, repeating until a free batch is chosen or the
								' search is cancelled.
								BatchSearch()
							End If
						End If
					ElseIf SearchResult = SearchSelection.View Then
						FormClose(False)
					End If
			End Select
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		Finally
			_BatchSearching = False
			' Clears the busy state only if the form was not busy on entry.
			If bolWasBusy = False Then FormBusy(False, "")
		End Try
	End Sub

	''' <summary>
	''' Asks first only when Ask is True; answering No leaves the batch untouched.
	''' </summary>
	Protected Overridable Sub DeleteBatch(ByVal Ask As Boolean)
		' ************************************************
		' Do not delete lines as the line data is 
		' dependent on the Batch master
		' ************************************************
		Dim myQuestion As String
		Dim derResult As DialogResult

		Try
			Dim bolDelete As Boolean = True
			If Ask = True Then
				myQuestion = "Do you want to delete this batch?"
				derResult = MessageBox.Show(myQuestion, SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, _
					MessageBoxIcon.Question)
				If derResult = DialogResult.No Then
					bolDelete = False
				End If
			End If
			If bolDelete = True Then
				' A nonzero ErrorNumber shows a message and leaves the form open.
				Dim Results As UpdateResults = dcMainDataControl.BatchDelete(BatchDataRow)
				If Not Results.ErrorNumber = 0 Then
					MessageBox.Show("Unable to delete batch.", SystemSettings.ApplicationTitle)
				Else
					' On success the changed flag and _AllowMultiples are cleared before
					' FormClose(False).
					dcMainDataControl.DataIsChanged = False
					_AllowMultiples = False
					FormClose(False)
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		End Try

	End Sub

	''' <summary>
	''' Empty by default; derived forms supply posting.
	''' </summary>
	Protected Overridable Sub PostEntries()

	End Sub

	''' <summary>
	''' Calls the lock stored procedure with the batch key, the Lock flag and the current user key.
	''' A failure is reported only when locking, and it then cancels and closes the form; a failed
	''' unlock passes silently.
	''' </summary>
	Private Sub BatchLocked(ByVal SelectedBatchKey As Integer, ByVal Lock As Boolean)
		Dim Results As UpdateResults
		Try
			Results = BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.BatchLocked.ToString, _
			  New SqlClient.SqlParameter() _
				{New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, SelectedBatchKey), _
				New SqlClient.SqlParameter("@Lock", Lock), _
				New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
			If Not Results.ErrorNumber = 0 And Lock = True Then
				' Database lock issue
				MessageBox.Show("This batch has been locked by another user.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
				FormCanceled = True
				FormClose(False)
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		End Try
	End Sub

#End Region

#Region "Process"
	''' <summary>
	''' Known process keys go to the string overload; any other key goes to ModuleSpecificOptions.
	''' </summary>
	Private Sub Process(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

		Select Case e.Tool.Key
			Case Tools.Display.ToString, Tools.Edit.ToString, Tools.Execute.ToString, Tools.ProcessCancel.ToString, _
			  Tools.ProcessFind.ToString
				Process(e.Tool.Key)
			Case Else
				ModuleSpecificOptions(e)
		End Select
	End Sub

	''' <summary>
	''' Maps a process key to its overridable action; unknown keys do nothing.
	''' </summary>
	Private Sub Process(ByVal ToolKey As String)

		Select Case ToolKey
			Case Tools.Display.ToString
				Display()
			Case Tools.Edit.ToString
				ProcessEdit()
			Case Tools.Execute.ToString
				Execute()
			Case Tools.ProcessCancel.ToString
				ProcessCancel()
			Case Tools.ProcessFind.ToString
				ProcessFind()
		End Select
	End Sub

	Protected Overridable Sub ProcessEdit()

	End Sub

	Protected Overridable Sub Display()
		' Should be overridden by the sub class
	End Sub

	''' <summary>
	''' Clears the changed flag, then marks the form cancelled, before it closes.
	''' </summary>
	Protected Overridable Sub ProcessCancel()
		' ********************************************************************************************
		' Undo any changes then close the form
		' *********************************************************************************************
		dcMainDataControl.DataIsChanged = False
		FormCanceled = True
		FormClose(False)
	End Sub

	''' <summary>
	''' Find reuses the record search.
	''' </summary>
	Protected Overridable Sub ProcessFind()
		RecordFind()
	End Sub

	Protected Overridable Sub Execute()
		'****************************************************************
		'Should be overridden by subclass
		'****************************************************************
	End Sub
#End Region

#Region "Options"
	''' <summary>
	''' Export keys go to the grid and spreadsheet exporters. Both import keys go to FileImport with
	''' the event args, so it can tell them apart.
	''' </summary>
	Protected Overridable Sub Options(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		Try
			Select Case e.Tool.Key
				Case Tools.ExportGrid.ToString
					ExportGrid()
				Case Tools.ExportSpreadsheet.ToString
					ExportSpreadsheet()
				Case Tools.Import.ToString, Tools.Import2.ToString
					FileImport(e)
				Case Else
					ModuleSpecificOptions(e)
			End Select
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		End Try
	End Sub

	''' <summary>
	''' Walks the control tree recursively. Each ISasControls gets the QuickTab and AssumeDecimal
	''' settings, and combos refresh their auto-complete mode. Buttons lose their tab stop when
	''' QuickTab is on, tab controls never keep one, and splitters are registered.
	''' </summary>
	Protected Overridable Sub UserSpecificSetting(ByVal QuickTabOn As Boolean, ByVal AssumeDecimalOn As Boolean, ByVal AutoComplete As Boolean, ByVal ParentControl As Control)
		For Each Ctrl As Control In ParentControl.Controls
			If TypeOf Ctrl Is ISasControls Then
				Dim SasCtrl As ISasControls = DirectCast(Ctrl, ISasControls)
				SasCtrl.QuickTab = QuickTabOn
				SasCtrl.AssumeDecimal = AssumeDecimalOn
				SasCtrl = Nothing
				If TypeOf Ctrl Is SuComboEntry Then
					CType(Ctrl, SuComboEntry).SetAutoCompleteMode()
				End If
			ElseIf TypeOf Ctrl Is Button Then
				Ctrl.TabStop = Not QuickTabOn
			ElseIf TypeOf Ctrl Is UltraWinTabControl.UltraTabControl Then
				Ctrl.TabStop = False
			ElseIf TypeOf Ctrl Is suSplitter Then
				AddSplitterToCollection(CType(Ctrl, suSplitter))
			End If
			' Descends into children, except into grids and SuControlParent containers.
			If Ctrl.HasChildren = True AndAlso Not TypeOf Ctrl Is SuGrid AndAlso Not TypeOf Ctrl Is SuControlParent Then
				UserSpecificSetting(QuickTabOn, AssumeDecimalOn, AutoComplete, Ctrl)
			End If
		Next
	End Sub
#End Region

#Region "ModuleSpecificOptions"
	''' <summary>
	''' Default fallback for every dispatcher here; it does nothing unless a derived form overrides
	''' it.
	''' </summary>
	Protected Overridable Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

	End Sub
#End Region

#Region "File"
	''' <summary>
	''' Close calls FormClose(True); other keys not listed go to ModuleSpecificOptions.
	''' </summary>
	Private Sub FileOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

		Try
			Select Case e.Tool.Key
				Case Tools.PrinterSetup.ToString
					PrinterSetup()
				Case Tools.PrintScreen.ToString
					PrintScreen()
				Case Tools.PrintGrid.ToString
					PrintGrid()
				Case Tools.Close.ToString
					FormClose(True)
				Case Else
					ModuleSpecificOptions(e)
			End Select
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		End Try
	End Sub

	Protected Overridable Sub PrintScreen()
		' Prints the active form
		MyBase.PrintForm()
	End Sub

	''' <summary>
	''' Prefers grdPrint over grdMain. If neither exists the array stays Nothing, and the overload
	''' returns without opening a dialog.
	''' </summary>
	Protected Overridable Sub PrintGrid()
		Dim GridToPrint() As SuGrid = Nothing
		If grdPrint IsNot Nothing Then
			Dim grds() As SuGrid = {grdPrint}
			GridToPrint = grds
		ElseIf grdMain IsNot Nothing Then
			Dim grds() As SuGrid = {grdMain}
			GridToPrint = grds
		End If
		PrintGrid(GridToPrint)
	End Sub

	Protected Sub PrintGrid(ByVal ParamArray GridsToPrint() As SuGrid)
		' A Nothing array ends here before the print dialog is created.
		If GridsToPrint Is Nothing Then Exit Sub
		Dim prntForm As New frmPrintGrid
		prntForm.GridsToPrint = GridsToPrint
		prntForm.ShowDialog(Me)
	End Sub
#End Region

	''' <summary>
	''' Passes False because the click handler has already run ToolClickValidation before
	''' dispatching here.
	''' </summary>
	Private Overloads Sub Navigation(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		Select Case e.Tool.Key
			Case Tools.First.ToString, Tools.Previous.ToString, Tools.Next.ToString, Tools.Last.ToString, _
			  Tools.[New].ToString, Tools.Filter.ToString
				Navigation(e.Tool.Key, False)
			Case Else
				ModuleSpecificOptions(e)
		End Select
	End Sub

	Protected Overridable Overloads Sub Navigation(ByVal ToolKey As String, ByVal DoBeforeMenuClickFunctions As Boolean)
		' ************************************************
		' Do before menu click functions
		' Then call base class to sort navigation tasks
		' ************************************************
		If DoBeforeMenuClickFunctions Then
			BeforeMenuClickFunctions()
		End If
		Dim cmbNavigation As Infragistics.Win.UltraWinGrid.UltraCombo = Nothing
		' For lookup data in a group other than the main one, the combo stays Nothing, so
		' navigation does not go through it.
		If dcMainDataControl.DataOption = DataOptions.Lookup And Not dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then
			' If this is lookup data and in a new grouping, don't use 
			' the combo as navigation may screw up if not in the same group
			' If at same level, user may want to make a choice from the combo for that group, 
			' transferring combobox navigation to the other control
		ElseIf dcMainDataControl.IdentityControl IsNot Nothing Then
			' The identity combo is used only when its search image is GridAndFind.
			If TypeOf dcMainDataControl.IdentityControl Is SuComboEntry Then
				With CType(dcMainDataControl.IdentityControl, SuComboEntry)
					If .SearchImage = SearchImages.GridAndFind Then
						' Only allow this with default Search Image
						cmbNavigation = .UltraCombo
					End If
				End With
			End If
		End If
		' The four-argument overload gets the main grid, the chosen combo (which may be Nothing)
		' and the data control.
		Navigation(ToolKey, grdMain, cmbNavigation, dcMainDataControl)
	End Sub

End Class
