' Maintains tax records on a form with a general tab, a tax table tab and a payables tab. The
' general tab is bound to the main data control, while the payables and tax table tabs have their
' own data controls. The new, cancel, delete and save actions check the active data group and
' route to the matching control, or to the base form for anything else. SetTaxTypes reads field
' layouts for the selected tax type to decide which fields are shown, editable or required and
' which lookups they search. It also caches _TaxTypeLkupKey, _StateProvinceKey and
' mdvTaxGridLayout, which TaxRateRequired and SetTaxGrid read afterwards. Option Compare Text
' makes string comparisons here, including tab keys and empty-text checks, ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU

Partial Public Class frmPrTaxes
	Inherits frmPrMaint

#Region " Load Event "

	''' <summary>
	''' Fills the cross-reference grid's extra dataset from one select procedure and builds the
	''' state and city views from two of its tables. Three key boxes share one validation
	''' dictionary, and the year and tax table key boxes share another, so each control's validation
	''' can see its partners. Any exception is swallowed so the form can still open in the designer.
	''' </summary>
	Private Sub frmPrTaxes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If Me.DesignMode Then Return
		Try ' Put this in a Try/Catch to handle the use of the designer.
			grdXref.ExtraDataSet = MyBase.BusLayer.GetDataSet(SU.Procedures.Select.TaxXref.ToString)
			mdvStates = New DataView(grdXref.ExtraDataSet.Tables(SU.Tables.dtstate_State.ToString))
			mdvCities = New DataView(grdXref.ExtraDataSet.Tables(SU.Fields.CityKey.ToString))
			' Set up the data control.
			' The general tab is set up through the designer. Set it up to handle details.
			MyBase.SetBusinessLayer(Me.tpGeneral, Me.tpGeneral.Tab.Key)
			' The creation filter draws check boxes on group-by rows, and clicks on them come back
			' through chkSelectedGroupBy_GroupByCheckBoxClicked.
			grdXref.CreationFilter = chkSelectedGroupBy
			' Group-by rows themselves cannot be selected, so their check box is the only way to
			' select a whole group.
			grdXref.DisplayLayout.Override.SelectTypeGroupByRow = SelectType.None
			grdXref.GroupByInitialize("[value]", True, True)
			Dim dictValidationFilter As New Dictionary(Of SU.Fields, SuControlParent)
			dictValidationFilter.Add(SU.Fields.TaxKey, txtTaxKey)
			dictValidationFilter.Add(SU.Fields.CheckingAccountKey, txtCheckingAccountKey)
			dictValidationFilter.Add(SU.Fields.FundKey, txtFundKey)
			txtTaxKey.ValidationInformation = dictValidationFilter
			txtCheckingAccountKey.ValidationInformation = dictValidationFilter
			txtFundKey.ValidationInformation = dictValidationFilter
			' A new dictionary is needed here, otherwise the year and table key would be added to
			' the first group and validated together with the tax, checking account and fund keys.
			dictValidationFilter = New Dictionary(Of SU.Fields, SuControlParent)
			dictValidationFilter.Add(SU.Fields.TaxYear, txtTaxYear)
			dictValidationFilter.Add(SU.Fields.TaxTableLkUpKey, txtTaxTableLkUpKey)
			txtTaxYear.ValidationInformation = dictValidationFilter
			txtTaxTableLkUpKey.ValidationInformation = dictValidationFilter
		Catch ex As System.Exception
			' Swallow anything that happens in this piece of code.
		End Try
	End Sub

	''' <summary>
	''' Runs once the data is loaded. It applies the general tab rights and then enables Save,
	''' SaveAndClear and Delete exactly when each is visible, so a hidden tool also stays disabled.
	''' The Options menu is shown only without read-only rights. The Finally block makes sure the
	''' base handler runs even if this setup throws.
	''' </summary>
	Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
		If Me.DesignMode Then Return
		Try ' Put this in a Try/Catch to handle the use of the designer.
			Me.TabRights(Me.tpGeneral.Tab)
			Me.barMenu.Tools.Item(Tools.Save.ToString).SharedProps.Enabled = Me.barMenu.Tools.Item(Tools.Save.ToString).SharedProps.Visible
			Me.barMenu.Tools.Item(Tools.SaveAndClear.ToString).SharedProps.Enabled = Me.barMenu.Tools.Item(Tools.SaveAndClear.ToString).SharedProps.Visible
			Me.barMenu.Tools.Item(Tools.Delete.ToString).SharedProps.Enabled = Me.barMenu.Tools.Item(Tools.Delete.ToString).SharedProps.Visible
			If Me.ReadOnlyRights = False Then
				Me.mainMenuBar.Tools.Item(Tools.Options.ToString).SharedProps.Visible = True
			End If
			' Fix the scroll bar bug.
			Me.splGeneral.SetWidthToControls(Me.panInner)
		Catch ex As System.Exception
			' Not sure if I want to log this. It may be continually happening.
		Finally
			MyBase.FormLoadedDataView(FormDataIsLoaded)
		End Try
	End Sub

	''' <summary>
	''' For a new general record, Active defaults to checked and the tax type, state and city boxes
	''' are unlocked; EditAdditional locks them again once the record exists. SetTaxTypes then
	''' reloads the field layout. The tax table and payables cases add nothing, but the base handler
	''' runs for every group.
	''' </summary>
	Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
		Select Case e.DataGroup
			Case Me.tpGeneral.Tab.Key
				Me.chkActive.NewData(True, ValidationCodes.NewDataValid)
				Me.txtTaxTypeLkUpKey.Editable = True
				Me.txtStateProvinceKey.Editable = True
				Me.txtCity.Editable = True
				Me.SetTaxTypes()

			Case Me.tpTaxTable.Tab.Key
			Case Me.tpPayables.Tab.Key
		End Select
		MyBase.AddNewAdditional(e)
	End Sub

	''' <summary>
	''' For an existing general record, the fields that identify the tax are locked, and the W-4
	''' print option is editable only while Hide on checks is unchecked. Entering the tax table tab
	''' starts a blank entry through DataNew, which raises dcTaxTable.AddNewAdditional. The payables
	''' grid is filtered to rows whose TaxID equals this tax's ID.
	''' </summary>
	Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
		Try
			Select Case e.DataGroup
				Case Me.tpGeneral.Tab.Key
					Me.txtTaxTypeLkUpKey.Editable = False
					Me.txtStateProvinceKey.Editable = False
					Me.txtCity.Editable = False
					Me.ControlEditable(Me.chkPrintEmployeeW4InformationOnCheck, Not Me.chkHideOnChecks.Checked, False, Me.chkHideOnChecks.Checked)
					Me.SetTaxTypes()
				Case Me.tpTaxTable.Tab.Key
					Me.dcTaxTable.DataNew()
				Case Me.tpPayables.Tab.Key
					Me.grdPayables.ColumnFilterAdd(SU.Fields.TaxID.ToString, 0, FilterComparisionOperator.Equals, Me.txtTaxID.TextBoxText, True)
					Me.txtTaxKey.Focus()
				Case Else
			End Select
		Catch ex As Exception
			Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		Finally
			MyBase.EditAdditional(e)
		End Try
	End Sub
#End Region

#Region " Module Specific Routines "

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' PURPOSE: Determine the effect of undoing changes based on the current screen
	'   in context.
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Protected Overrides Sub RecordCancel()
		' Undo applies only to the control of the active group, so pending edits on another tab
		' are left alone.
		Select Case Me.dcMainDataControl.DataGroup
			Case Me.tpPayables.Tab.Key
				Me.dcPayables.DataCancelChanges()
			Case Me.tpTaxTable.Tab.Key
				Me.dcTaxTable.DataCancelChanges()
			Case Else
				MyBase.RecordCancel()
		End Select
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' PURPOSE: Determine the effect of deleting a record based on the current 
	'   screen in context.
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Protected Overrides Sub RecordDelete()
		Try
			' Like RecordCancel, the delete goes to the payables or tax table control first, and
			' only the general group deletes the main record through the base form.
			Select Case Me.dcMainDataControl.DataGroup
				Case Me.tpPayables.Tab.Key
					Me.dcPayables.DataDelete(False)
				Case Me.tpTaxTable.Tab.Key
					Me.dcTaxTable.DataDelete(False)
				Case Else
					MyBase.RecordDelete()
			End Select
		Catch ex As Exception
			Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' PURPOSE: Create a new record based on the current screen id.
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Protected Overrides Sub RecordNew(ByVal ToolKey As String)
		' A new payable or tax table row is started on its own control, and the main tax record
		' stays loaded.
		Select Case Me.dcMainDataControl.DataGroup
			Case Me.tpPayables.Tab.Key
				Me.dcPayables.DataNew()
			Case Me.tpTaxTable.Tab.Key
				Me.dcTaxTable.DataNew()
			Case Else
				MyBase.RecordNew(ToolKey)
		End Select
	End Sub

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' PURPOSE: implement the menu option to restore the defaults.
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)
		' If the main record has not been saved yet, it is saved instead and the method returns,
		' so restoring defaults only ever runs against a record that already has a primary key.
		' After the restore procedure runs, the tax year search list is reloaded because the set
		' of stored years may have changed, and a blank tax table entry is started.
		Try
			Dim updResults As NortaNix.UpdateResults
			Me.BeforeMenuClickFunctions()
			If Me.dcMainDataControl.DataIsNew Then
				If Me.MaintSave(True, True, False) = DialogResult.Yes Then
					Me.StatusMessage("Defaults have been restored.")
				End If
				Return ' We have already saved and don't want to go any further.
			End If
			Select Case e.Tool.Key
				Case Tools.RestoreDefaults.ToString
					updResults = Me.BusLayer.ExecuteStoredProcedure( _
						Procedures.Process.TaxRestoreDefaults.ToString, New SqlParameter() _
							{New SqlParameter("@TaxKey", dcMainDataControl.PrimaryKey), _
							 New SqlParameter("@DeleteOldRecords", 1), _
							 New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)})
					SaveDone(updResults, "Defaults have been restored.", "Error restoring defaults")
					Me.txtTaxYear.SearchDataView = _
					Me.BusLayer.GetDataView(Procedures.Search.TaxTableYears.ToString, "@TaxKey", Me.dcMainDataControl.PrimaryKey)
					Me.dcTaxTable.DataNew()
			End Select
		Catch ex As Exception
			' Log the error.
			Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try

	End Sub

	''' <summary>
	''' The payables and tax table groups save only the current row of their own control, and only
	''' the remaining groups return the base form's result.
	''' </summary>
	Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
		Try
			Select Case Me.dcMainDataControl.DataGroup
				Case Me.tpPayables.Tab.Key
					Me.dcPayables.DataSaveRow()
				Case Me.tpTaxTable.Tab.Key
					Me.dcTaxTable.DataSaveRow()
				Case Else
					Return MyBase.DataSave(Clear)
			End Select
		Catch ex As Exception
			Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Function

	''' <summary>
	''' For a local tax, the city's key is written into the StateProvinceKey column, so local taxes
	''' store the city where other taxes store a state. ChangeAllQuestion receives the description
	''' and the edit Tax table before FormBusy shows the saving message.
	''' </summary>
	Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
		Select Case e.DataGroup
			Case Me.tpGeneral.Tab.Key
				If EVDEREL.EVDERELNumbers.IntegerValue(Me.txtTaxTypeLkUpKey.PrimaryKeyValue) = LookUpValues.TaxTypes.LocalTax Then
					e.SelectedDataRow(Fields.StateProvinceKey.ToString) = Me.txtCity.PrimaryKeyValue
				End If
				' Set up to change all records if the description contains certain fields.
				Me.ChangeAllQuestion(Me.txtTaxDescription.TextBoxText, e.EditDataSet.Tables(Tables.Tax.ToString))
			Case Me.tpTaxTable.Tab.Key
		End Select
		Me.FormBusy(True, "Saving...")
		MyBase.SaveAdditional(e)
	End Sub

#End Region

#Region " Xref Grid Events "

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' My SaveChangesOrDoSomethingElse subroutine gets fired with multiple events and when
	' checking the Active Only check box, it updates the ValueChanges, completing the 
	' data cycle. So, as a short solution we want the checked checkbox handled
	' independently of other events.
	' <param name="sender"></param>
	' <param name="e"></param>
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Private Sub chkSelectedGroupBy_GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As GroupByCheckBoxEventArgs) Handles chkSelectedGroupBy.GroupByCheckBoxClicked
		' Checking or unchecking a group-by row selects or deselects every row in that group.
		Me.GridSelectAll(e.GroupByRow, e.CheckState = CheckState.Checked)
	End Sub

	''' <summary>
	''' The allocation flag cell can be edited only for federal or state tax types whose row has a
	''' non-null ExemptFromAllowableInd. For example, a local tax is cancelled, and so is a state
	''' tax whose indicator is null.
	''' </summary>
	Private Sub grdXref_BeforeEnterEditMode(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdXref.BeforeEnterEditMode
		If Me.grdXref.ActiveCell.Column.Key = SU.Fields.AllowAllocationFlag.ToString Then
			Select Case EVDEREL.EVDERELNumbers.IntegerValue(Me.txtTaxTypeLkUpKey.PrimaryKeyValue)
				Case SU.LookUpValues.TaxTypes.FederalTax, SU.LookUpValues.TaxTypes.StateTax
					If Me.grdXref.ActiveRow.Cells(Fields.ExemptFromAllowableInd.ToString).Value IsNot DBNull.Value Then Return
			End Select
			e.Cancel = True
		End If
	End Sub

#End Region

#Region " Tax Information "

	''' <summary>
	''' Toggling the employer share recalculates whether a tax rate is required and resets the rate
	''' box's validation state.
	''' </summary>
	Private Sub chkCalculateEmployerShare_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkCalculateEmployerShare.CheckStateChangedByUser
		Me.TaxRateRequired(True)
	End Sub

	Private Sub chkHideOnChecks_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHideOnChecks.CheckStateChangedByUser
		Me.ControlEditable(Me.chkPrintEmployeeW4InformationOnCheck, Not Me.chkHideOnChecks.Checked, False, Me.chkHideOnChecks.Checked)
	End Sub

	''' <summary>
	''' When the grid's Save button is pressed, the Tax2TableLkUpKey cell of each row is validated
	''' in turn, and any exception is ignored.
	''' </summary>
	Private Sub grdTaxTable_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdTaxTable.ButtonClicked
		Try
			Select Case e.Operation
				Case ButtonPressed.Save
					' There is likely a better way to do this but this works.
					For L_lngCounter As Integer = 0 To grdTaxTable.Rows.Count - 1
						BusLayer.ValidateData(Me.grdTaxTable, Me.grdTaxTable.Rows(L_lngCounter).Cells(Fields.Tax2TableLkUpKey.ToString))
					Next
			End Select
		Catch ex As Exception
			' Do nothing
		End Try
	End Sub

	' Set while TaxTableKeysGotFocus runs.
	Private mbolInSubroutine As Boolean
	''' <summary>
	''' When the year or table key box gets focus, the user is asked (Yes/No) to save the pending
	''' tax table entry. The prompt is skipped while the guard flag is set or the control is inside
	''' its edit events. It is also skipped when the entry is new and both boxes are blank, with a
	''' hidden key counting as blank, or when EntryIdTextBoxGotFocusSkip says so.
	''' </summary>
	Private Sub TaxTableKeysGotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTaxTableLkUpKey.TextBoxGotFocus, txtTaxYear.TextBoxGotFocus
		If mbolInSubroutine OrElse Me.dcTaxTable.InDataEditEvents Then Return
		Try
			mbolInSubroutine = True
			Dim L_blnNotInNewRow As Boolean = Me.dcTaxTable.DataIsNew
			' The Integer is combined with a Boolean below: True converts to -1, and -1 And 1
			' gives 1, which If treats as True. So the early return happens only when DataIsNew is
			' True and the value is 1.
			Dim L_blnValuesEmpty As Integer = If(Me.txtTaxYear.TextBoxText = "" AndAlso (Me.txtTaxTableLkUpKey.TextBoxText = "" OrElse Not Me.txtTaxTableLkUpKey.Visible), 1, 0)
			If L_blnNotInNewRow And L_blnValuesEmpty Then Return
			If Me.EntryIdTextBoxGotFocusSkip(Me.dcTaxTable, CType(sender, SuControlParent)) Then Return
			Me.MaintSave(True, False, MessageBoxButtons.YesNo, False)
		Catch ex As System.Exception
			' Swallow the error for now.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		Finally
			' Clearing the flag in Finally makes sure a failed save cannot leave the handler
			' disabled for good.
			mbolInSubroutine = False
		End Try
	End Sub

	''' <summary>
	''' Choosing a different tax type reloads the field layout, and any error is ignored.
	''' </summary>
	Private Sub txtTaxTypeLkUpKey_TextBoxRowSelected(ByVal sender As Object, ByVal e As RowSelectedEventArgs) Handles txtTaxTypeLkUpKey.TextBoxRowSelected
		Try
			Me.SetTaxTypes()
		Catch ex As System.Exception
		End Try
	End Sub

	''' <summary>
	''' A WrongData result on the table key starts a fresh tax table entry that keeps the typed key
	''' and marks the form changed.
	''' </summary>
	Private Sub txtTaxTableLkUpKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtTaxTableLkUpKey.TextBoxValidated
		If e.ValidateCode = ValidationCodes.WrongData Then
			NewTaxTable(True)
		End If
	End Sub

	''' <summary>
	''' The key is read before DataNew, because DataNew resets the entry's boxes. It is then put
	''' back together with the last year recorded in mintTaxYear, and both are marked valid. Setting
	''' DataIsChanged on the main control controls whether the form counts as having unsaved work.
	''' </summary>
	Private Sub NewTaxTable(ByVal DataIsChanged As Boolean)
		Dim objTaxTypeKey As Object = txtTaxTableLkUpKey.PrimaryKeyValue
		dcTaxTable.DataNew()
		txtTaxTableLkUpKey.NewData("", objTaxTypeKey, ValidationCodes.NewDataValid)
		txtTaxYear.NewData(mintTaxYear, ValidationCodes.NewDataValid)
		dcMainDataControl.DataIsChanged = DataIsChanged
	End Sub

	''' <summary>
	''' Each validated year is stored in mintTaxYear so that NewTaxTable can restore it. A WrongData
	''' year with a valid table key also starts a new entry. Convert.ToInt32 throws if the value is
	''' not numeric.
	''' </summary>
	Private Sub txtTaxYear_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtTaxYear.TextBoxValidated
		Select Case e.ValidateCode
			Case ValidationCodes.NewDataValid
				mintTaxYear = Convert.ToInt32(txtTaxYear.TextBoxValue)
			Case ValidationCodes.WrongData
				mintTaxYear = Convert.ToInt32(txtTaxYear.TextBoxValue)
				If txtTaxTableLkUpKey.IsValid Then NewTaxTable(True)
		End Select
	End Sub

	''' <summary>
	''' Reads mdvTaxGridLayout as filled by SetTaxTypes on the tax table tab. If no layout rows with
	''' Visible above zero remain, the grid's panel is collapsed; otherwise the layout is applied to
	''' the grid columns and the panel is shown.
	''' </summary>
	Private Sub SetTaxGrid()
		Try
			If mdvTaxGridLayout.Count = 0 Then
				Me.splTaxTable.Panel2Collapsed = True
				Return
			End If
			SetDisplayOptions(mdvTaxGridLayout, grdTaxTable, JalnoRen.SasControls.SuGrid.SpecialColumnKeys.ColumnCheckName.ToString, Fields.FieldName.ToString)
			Me.splTaxTable.Panel2Collapsed = False
		Catch ex As System.Exception
			' We can continue with the rest of initialization if the error is not critical.
		End Try
	End Sub

	''' <summary>
	''' The work depends on the active tab of tcTaxes rather than the data group. It returns True
	''' unless an exception is caught, in which case the default False makes the tax table handlers
	''' skip SetTaxGrid. A tab not listed still returns True.
	''' </summary>
	Private Function SetTaxTypes() As Boolean
		Dim dvTaxTypeLayout As DataView
		Dim dvTaxTableLayout As DataView
		Dim dvTaxTable As DataView
		Dim sqlParams As SqlParameter()
		Try
			Try
				Select Case Me.tcTaxes.ActiveTab.Key
					Case Me.tpGeneral.Tab.Key
						dvTaxTypeLayout = Me.BusLayer.GetDataView(Procedures.Search.FieldLayout.ToString, New SqlParameter() {New SqlParameter("@TaxTypeLkUpKey", Me.txtTaxTypeLkUpKey.PrimaryKeyValue), New SqlParameter("@ParentName", Tables.TaxType.ToString)})
						Me.SetFieldEditable(dvTaxTypeLayout, Me.grpGeneral)
						Select Case EVDEREL.EVDERELNumbers.IntegerValue(Me.txtTaxTypeLkUpKey.PrimaryKeyValue)
							Case LookUpValues.TaxTypes.LocalTax
								Me.txtStateProvinceKey.Editable = False
						End Select
					Case Me.tpTaxTable.Tab.Key
						' The keys need to be saved in local variables so the grids will not be screwed up.
						_StateProvinceKey = Me.dcMainDataControl.EditDataRow(Fields.StateProvinceKey.ToString)
						_TaxTypeLkupKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.EditDataRow, Fields.TaxTypeLkUpKey.ToString)
						sqlParams = New SqlParameter() {New SqlParameter("@TaxKey", Me.dcMainDataControl.PrimaryKey), New SqlParameter("@ParentName", Tables.TaxTableHeader.ToString)}
						dvTaxTableLayout = Me.BusLayer.GetDataView(Procedures.Search.FieldLayout.ToString, sqlParams)
						' Set this for fields that are only visible when this object type is selected.
						' This may not be 100% accurate.
						Me.SetDisplayOptions(dvTaxTableLayout, Me.panTaxTable, Me.txtTaxYear.Top + Me.txtTaxYear.Height, Me.txtTaxYear.TabIndex + 1, True, Fields.FieldName.ToString)
						Me.TaxRateRequired(False)

						' Set up the grid information.
						sqlParams(1).Value = Tables.TaxTable.ToString
						mdvTaxGridLayout = Me.BusLayer.GetDataView(Procedures.Search.FieldLayout.ToString, sqlParams)
						mdvTaxGridLayout.RowFilter = Fields.Visible.ToString & ">0"

						sqlParams = New SqlParameter() {New SqlParameter("@TaxTypeLkUpKey", _TaxTypeLkupKey), New SqlParameter("@StateProvinceKey", _StateProvinceKey)}
						dvTaxTable = Me.BusLayer.GetDataView(Procedures.Search.TaxTableLkUp.ToString, sqlParams)
						' If the state-specific search returns no tables while a state key is
						' cached, the search is repeated with the state parameter set to database
						' null.
						If dvTaxTable.Count = 0 And _StateProvinceKey IsNot Nothing Then
							sqlParams(1).Value = DBNull.Value
							dvTaxTable = Me.BusLayer.GetDataView(Procedures.Search.TaxTableLkUp.ToString, sqlParams)
						End If
						dvTaxTable.Sort = Fields.TaxTableDescription.ToString
						Me.txtTaxTableLkUpKey.SearchDataView = dvTaxTable
						Me.txtTaxYear.SearchDataView = Me.BusLayer.GetDataView(Procedures.Search.TaxTableYears.ToString, "@TaxKey", Me.dcMainDataControl.PrimaryKey)
				End Select
				Return True
			Catch ex As System.Exception
				Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
			End Try
		Catch ex As System.Exception
		End Try
	End Function

	''' <summary>
	''' The rate is required only when the employer share box and the rate box are both visible and
	''' enabled and the cached type is not CapGainInc. In that case it follows the check box; in
	''' every other case it is not required. Passing True also resets the rate box's validation
	''' display.
	''' </summary>
	Private Sub TaxRateRequired(ByVal ValidationChange As Boolean)
		If Me.chkCalculateEmployerShare.Visible AndAlso Me.chkCalculateEmployerShare.Enabled AndAlso Me.txtTaxRate.Visible AndAlso Me.txtTaxRate.Enabled AndAlso _TaxTypeLkupKey <> LookUpValues.TaxTypes.CapGainInc Then
			Me.txtTaxRate.Required = Me.chkCalculateEmployerShare.Checked
			If ValidationChange Then Me.txtTaxRate.ValidationChange("", ValidationCodes.None)
		Else
			Me.txtTaxRate.Required = False
			If ValidationChange Then Me.txtTaxRate.ValidationChange("", ValidationCodes.None)
		End If
	End Sub

	''' <summary>
	''' The grid is refreshed only if SetTaxTypes succeeded, and the fiscal year limit default
	''' depends on the cached tax type. Both change flags are then cleared so the setup does not
	''' count as an unsaved edit.
	''' </summary>
	Private Sub dcTaxTable_AddNewAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcTaxTable.AddNewAdditional
		If Me.SetTaxTypes Then Me.SetTaxGrid()
		If _TaxTypeLkupKey = LookUpValues.TaxTypes.CapGainInc Then
			Me.txtFiscalYearLimit.DefaultText = "Fiscal Year"
		Else
			Me.txtFiscalYearLimit.DefaultText = "Calendar Year"
		End If
		dcTaxTable.DataIsChanged = False
		dcMainDataControl.DataIsChanged = False
	End Sub

	Private Sub dcTaxTable_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcTaxTable.EditAdditional
		If Me.SetTaxTypes Then Me.SetTaxGrid()
		dcTaxTable.DataIsChanged = False
		dcMainDataControl.DataIsChanged = False
	End Sub

	''' <summary>
	''' A tax table row saved without a table key gets the Standard table key.
	''' </summary>
	Private Sub dcTaxTable_SaveAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcTaxTable.SaveAdditional
		If e.SelectedDataRow(Fields.TaxTableLkUpKey.ToString) Is DBNull.Value Then _
			e.SelectedDataRow(Fields.TaxTableLkUpKey.ToString) = LookUpValues.TaxTables.Standard
	End Sub

	''' <summary>
	''' Runs after both saves and deletes. It reloads the year list, reports the result, and then
	''' clears the main change flag so the form is not left marked as dirty.
	''' </summary>
	Private Sub dcTaxTable_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcTaxTable.DeleteDone, dcTaxTable.SaveDone
		Me.txtTaxYear.SearchDataView = Me.BusLayer.GetDataView(Procedures.Search.TaxTableYears.ToString, "@TaxKey", Me.dcMainDataControl.PrimaryKey)
		Me.SaveDone(e)
		dcMainDataControl.DataIsChanged = False
	End Sub

#End Region

End Class
