' Runs the Benefits and Certificates tabs of the employee maintenance form. On the Benefits side,
' dcBenefits edits a benefits grid whose active row filters two child grids: general payments by
' EmployeeKey and COBRA payments by CobraKey. The two cached keys, mintBenefitEmployeeKey and
' mintBenefitCobraKey, are shared by the filtering, new-row and validation handlers. Unsaved
' benefit rows get temporary negative keys, and their child rows inherit those keys. On the
' Certificates side, picking a state loads display options that lay out the certificate panel and
' education-history grid. Endorsements are edited in a modal child form only after the certificate
' has been saved.
Option Compare Text
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business.SasData
Imports JalnoRen.SasControls
Imports SasBaseClasses.GUI
Imports SU = NortaNix.SU
Partial Public Class frmPrEmployees
	Inherits frmPrMaint

#Region " Class Level variables "
#End Region

#Region " Controls "
#End Region

#Region " Benefits "
	''' <summary>
	''' On entering edit, the detail panel is hidden and the cached keys are cleared. When the edit
	''' data set has no relations yet, Tables(0) is tied to its two payment tables, and each payment
	''' grid is bound to its table's default view. The payment tables are named by the health
	''' insurance payments table name plus the key field they link on.
	''' </summary>
	Private Sub dcBenefits_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcBenefits.EditAdditional
		Try
			splBenefits.Panel2Collapsed = True
			mintBenefitCobraKey = 0
			mintBenefitEmployeeKey = 0
			With dcBenefits.EditDataSet
				If .Relations.Count = 0 Then
					.Relations.Add(.Tables(0).Columns(SU.Fields.EmployeeKey.ToString), .Tables(SU.Tables.prEmployeeHealthInsurancePayments.ToString & SU.Fields.EmployeeKey.ToString).Columns(SU.Fields.EmployeeKey.ToString))
					.Relations.Add(.Tables(0).Columns(SU.Fields.CobraKey.ToString), .Tables(SU.Tables.prEmployeeHealthInsurancePayments.ToString & SU.Fields.CobraKey.ToString).Columns(SU.Fields.CobraKey.ToString))
					grdBenefitPayments.Initialized = False
					grdCobraPayments.Initialized = False
					grdBenefitPayments.DataView = .Tables(SU.Tables.prEmployeeHealthInsurancePayments.ToString & SU.Fields.EmployeeKey.ToString).DefaultView
					grdCobraPayments.DataView = .Tables(SU.Tables.prEmployeeHealthInsurancePayments.ToString & SU.Fields.CobraKey.ToString).DefaultView
				End If
			End With
			' Runs after the binding step, so the child grids are filtered for whichever benefits
			' row is active.
			BenefitsFilterChildren()
			grdBenefits.ControlFocus()
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Once the shared save handling has run, the activation handler is called directly to refilter
	''' the child grids against the saved row's keys. Its arguments are not used.
	''' </summary>
	Private Sub dcBenefits_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcBenefits.SaveDone
		Try
			SaveDone(e)
			dcMainDataControl.DataIsChanged = False
			grdBenefits_AfterRowActivate(grdBenefits, Nothing)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' RowUpdate commits the cell being edited first, so the COBRA check sees the values the user
	''' just typed rather than the last committed ones.
	''' </summary>
	Private Sub dcBenefits_Validate(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcBenefits.Validate
		Try
			If grdBenefits.ActiveRow Is Nothing = False Then
				Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = grdBenefits.ActiveRow
				grdBenefits.RowUpdate(row)
				If CobraFieldsValidate(row) = False Then dcBenefits.DataValid = False
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' When validation fails, the first invalid row is looked for in this order: benefits grid,
	''' payment grid, COBRA payment grid. If the invalid row is a child row hidden by the current
	''' filter, its parent benefits row is activated by key. That activation refilters the children
	''' so the bad row comes into view.
	''' </summary>
	Private Sub dcBenefits_ValidateDone(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcBenefits.ValidateDone
		Try
			If dcBenefits.DataValid = False Then
				Dim row As UltraGridRow = grdBenefits.InvalidRow()
				If row Is Nothing Then
					row = grdBenefitPayments.InvalidRow()
					If row Is Nothing Then
						row = grdCobraPayments.InvalidRow()
						' A visible invalid COBRA row needs no parent change.
						If row Is Nothing = False AndAlso row.IsFilteredOut Then
							mintBenefitCobraKey = EVDEREL.EVDERELNumbers.IntegerValue(row.Cells(SU.Fields.CobraKey.ToString).Value)
							grdBenefits.ActiveRow = grdBenefits.SearchGrid(SU.Fields.CobraKey.ToString, -1, mintBenefitCobraKey)
						End If
					ElseIf row.IsFilteredOut Then
						mintBenefitEmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(row.Cells(SU.Fields.EmployeeKey.ToString).Value)
						grdBenefits.ActiveRow = grdBenefits.SearchGrid(SU.Fields.EmployeeKey.ToString, -1, mintBenefitEmployeeKey)
					End If
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub grdBenefits_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBenefits.AfterRowActivate
		BenefitsFilterChildren()
	End Sub

	''' <summary>
	''' Shows the payments that belong to the active benefits row. With no active row the whole
	''' detail side is collapsed.
	''' </summary>
	Private Sub BenefitsFilterChildren()
		Try
			If grdBenefits.ActiveRow Is Nothing Then
				splBenefits.Panel2Collapsed = True
				Exit Sub
			End If
			mintBenefitEmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(grdBenefits.ActiveRow.Cells(SU.Fields.EmployeeKey.ToString).Value)

			'Payments
			grdBenefitPayments.ColumnFilterAdd(SU.Fields.EmployeeKey.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, mintBenefitEmployeeKey, True)
			' Scrolls to the last row so the most recent payment is shown.
			grdBenefitPayments.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.LastRow)
			' A negative key comes from grdBenefits_SetGridRow. For example, a new row keyed -1
			' keeps its payment panel hidden until it is saved. A key of 0 still shows the panel.
			If mintBenefitEmployeeKey < 0 Then
				'this is to handle adding new record
				splBenefits.Panel2Collapsed = True
			Else
				splBenefits.Panel2Collapsed = False
			End If

			'Cobra Payments
			mintBenefitCobraKey = EVDEREL.EVDERELNumbers.IntegerValue(grdBenefits.ActiveRow.Cells(SU.Fields.CobraKey.ToString).Value)
			' A CobraKey of zero or below covers rows without COBRA data as well as unsaved rows.
			' In that case the COBRA filter is left as it was and only the panel is hidden.
			If mintBenefitCobraKey <= 0 Then
				splBenefitsPayments.Panel2Collapsed = True
			Else
				grdCobraPayments.ColumnFilterAdd(SU.Fields.CobraKey.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, mintBenefitCobraKey, True)
				grdCobraPayments.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.LastRow)
				splBenefitsPayments.Panel2Collapsed = False
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' This only flags dcBenefits as invalid. The row update itself is not cancelled, and the flag
	''' is acted on later in ValidateDone.
	''' </summary>
	Private Sub grdBenefits_BeforeRowUpdate(ByVal sender As Object, ByVal e As CancelableRowEventArgs) Handles grdBenefits.BeforeRowUpdate
		If CobraFieldsValidate(e.Row) = False Then dcBenefits.DataValid = False
	End Sub

	''' <summary>
	''' Handles the grid's delete button. An add row has no backing DataRow, so DeleteQuestion
	''' receives Nothing for it.
	''' </summary>
	Private Sub grdBenefits_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdBenefits.ButtonClicked
		Try
			If e.Operation = SasControls.ButtonPressed.Delete Then
				Dim Dr As DataRow = Nothing
				If e.Cell.Row.IsAddRow = False Then
					Dr = CType(e.Row.ListObject, System.Data.DataRowView).Row
				End If
				Dim ur As NortaNix.UpdateResults = BusLayer.DeleteQuestion(Me, dcBenefits, Dr)
				' An ErrorNumber of 0 means the delete goes ahead. An uncommitted add row is
				' discarded with CancelUpdate. An existing row is deleted without the grid's own
				' prompt and the data is marked changed so the save picks it up.
				If ur.ErrorNumber = 0 Then
					If e.Cell.Row.IsAddRow Then
						e.Cell.Row.CancelUpdate()
					Else
						e.Cell.Row.Delete(False)
						grdBenefits.SuDataControl.DataIsChanged = True
					End If
					' The cached keys are reset so the refilter reads fresh keys from whichever
					' row becomes active.
					mintBenefitEmployeeKey = 0
					mintBenefitCobraKey = 0
					BenefitsFilterChildren()
				Else
					' An empty result message only clears the status line; otherwise an error
					' status is shown with the message as detail.
					If ur.ResultMessage = "" Then
						StatusMessage("")
					Else
						StatusMessage("Error deleting record.", True, ur.ResultMessage)
					End If
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Gives a new benefits row temporary keys. NewRowKey is decremented once and that same value
	''' fills whichever of the two keys is DBNull. For example, NewRowKey 0 becomes -1, so
	''' EmployeeKey and CobraKey are both -1, and the next new row gets -2. The cached fields are
	''' updated so payment rows added right away inherit the keys.
	''' </summary>
	Private Sub grdBenefits_SetGridRow(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdBenefits.SetGridRow
		Try
			If e.Row.Cells(SU.Fields.EmployeeKey.ToString).Value Is DBNull.Value OrElse e.Row.Cells(SU.Fields.CobraKey.ToString).Value Is DBNull.Value Then
				grdBenefits.NewRowKey -= 1
				If e.Row.Cells(SU.Fields.EmployeeKey.ToString).Value Is DBNull.Value Then
					e.Row.Cells(SU.Fields.EmployeeKey.ToString).Value = grdBenefits.NewRowKey
					grdBenefits.RowUpdate(e.Row)
					mintBenefitEmployeeKey = grdBenefits.NewRowKey
				End If
				If e.Row.Cells(SU.Fields.CobraKey.ToString).Value Is DBNull.Value Then
					e.Row.Cells(SU.Fields.CobraKey.ToString).Value = grdBenefits.NewRowKey
					grdBenefits.RowUpdate(e.Row)
					mintBenefitCobraKey = grdBenefits.NewRowKey
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Stamps new payment rows with the parent's EmployeeKey so they stay under the current filter
	''' and relation. A cached key of 0 is first refreshed from the active benefits row. Rows are
	''' left unchanged while the key is still 0 or the row is filtered out.
	''' </summary>
	Private Sub grdBenefitPayments_SetGridRow(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdBenefitPayments.SetGridRow
		Try
			If mintBenefitEmployeeKey = 0 And grdBenefits.ActiveRow Is Nothing = False Then mintBenefitEmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(grdBenefits.ActiveRow.Cells(SU.Fields.EmployeeKey.ToString).Value)
			If e.Row.Cells(SU.Fields.EmployeeKey.ToString).Value Is DBNull.Value And mintBenefitEmployeeKey <> 0 And e.Row.IsFilteredOut = False Then
				e.Row.Cells(SU.Fields.EmployeeKey.ToString).Value = mintBenefitEmployeeKey
				grdBenefitPayments.RowUpdate(e.Row)
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Same stamping for COBRA payment rows using CobraKey, but without the filtered-out check.
	''' </summary>
	Private Sub grdCobraPayments_SetGridRow(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdCobraPayments.SetGridRow
		Try
			If mintBenefitCobraKey = 0 And grdBenefits.ActiveRow Is Nothing = False Then mintBenefitCobraKey = EVDEREL.EVDERELNumbers.IntegerValue(grdBenefits.ActiveRow.Cells(SU.Fields.CobraKey.ToString).Value)
			If e.Row.Cells(SU.Fields.CobraKey.ToString).Value Is DBNull.Value And mintBenefitCobraKey <> 0 Then
				e.Row.Cells(SU.Fields.CobraKey.ToString).Value = mintBenefitCobraKey
				grdCobraPayments.RowUpdate(e.Row)
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Applies an all-or-nothing rule to COBRA data. The row is valid when it has a non-zero
	''' qualifying event key and an eligibility start date. It is also valid when the event key,
	''' start date, premium paid and premium due date are all empty and no COBRA payment row carries
	''' its CobraKey. Example: only a premium due date entered makes the row invalid, and the event
	''' and start date cells are flagged. Before the payment grid is initialized, or for a null row,
	''' the check passes. If an exception is logged, the function returns its default of False.
	''' </summary>
	Private Function CobraFieldsValidate(ByVal GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As Boolean
		Try
			If grdBenefitPayments.Initialized = False Or GridRow Is Nothing Then Return True
			With GridRow
				If EVDEREL.EVDERELNumbers.IntegerValue(.Cells(SU.Fields.CobraQualifyingEventLkupKey.ToString).Value) <> 0 And .Cells(SU.Fields.CobraEligibilityStartDate.ToString).Value Is DBNull.Value = False Then
					'this means that we're good to go... clear out any error conditions
					CobraFieldsSetValid(GridRow)
					Return True
				Else
					If EVDEREL.EVDERELNumbers.IntegerValue(.Cells(SU.Fields.CobraQualifyingEventLkupKey.ToString).Value) = 0 And .Cells(SU.Fields.CobraEligibilityStartDate.ToString).Value Is DBNull.Value And .Cells(SU.Fields.CobraPremiumPaidByEmployee.ToString).Value Is DBNull.Value And .Cells(SU.Fields.CobraPremiumDueDate.ToString).Value Is DBNull.Value Then
						'this means that none of the required fields are populated, so we're good to go ==> clear out any error conditions
						Dim MyCobraKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(.Cells(SU.Fields.CobraKey.ToString).Value)
						' A fresh view over the whole COBRA payment table is used, so the count
						' ignores the grid's current filter. Existing payments forbid blanking the
						' COBRA fields.
						Dim dv As New DataView
						dv.Table = dcBenefits.EditDataSet.Tables(SU.Tables.prEmployeeHealthInsurancePayments.ToString & SU.Fields.CobraKey.ToString)
						dv.RowFilter = SU.Fields.CobraKey.ToString & " = " & MyCobraKey.ToString
						If dv.Count = 0 Then
							CobraFieldsSetValid(GridRow)
							Return True
						Else
							CobraFieldsSetInValid(GridRow)
							Return False
						End If
					Else
						CobraFieldsSetInValid(GridRow)
						Return False
					End If
				End If
			End With
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Function

	''' <summary>
	''' Flags only whichever of the two required cells is empty; the premium cells are not flagged
	''' here.
	''' </summary>
	Private Sub CobraFieldsSetInValid(ByVal GridRow As UltraGridRow)
		With GridRow
			If EVDEREL.EVDERELNumbers.IntegerValue(.Cells(SU.Fields.CobraQualifyingEventLkupKey.ToString).Value) = 0 Then grdBenefits.ValidationChange(.Cells(SU.Fields.CobraQualifyingEventLkupKey.ToString), "", ValidationCodes.CustomFailure)
			If .Cells(SU.Fields.CobraEligibilityStartDate.ToString).Value Is DBNull.Value Then grdBenefits.ValidationChange(.Cells(SU.Fields.CobraEligibilityStartDate.ToString), "", ValidationCodes.CustomFailure)
		End With
	End Sub

	''' <summary>
	''' Clears the validation state of all four COBRA cells, including the two premium cells that
	''' the invalid path never flags.
	''' </summary>
	Private Sub CobraFieldsSetValid(ByVal GridRow As UltraGridRow)
		With GridRow
			grdBenefits.ValidationChange(.Cells(SU.Fields.CobraQualifyingEventLkupKey.ToString), "", ValidationCodes.Valid)
			grdBenefits.ValidationChange(.Cells(SU.Fields.CobraEligibilityStartDate.ToString), "", ValidationCodes.Valid)
			grdBenefits.ValidationChange(.Cells(SU.Fields.CobraPremiumPaidByEmployee.ToString), "", ValidationCodes.Valid)
			grdBenefits.ValidationChange(.Cells(SU.Fields.CobraPremiumDueDate.ToString), "", ValidationCodes.Valid)
		End With
	End Sub

#End Region

#Region " Certificates "
	''' <summary>
	''' The selected row's primary key is read first. If the user cancels the save prompt the
	''' selection is dropped; otherwise FindInGrid moves to that certificate.
	''' </summary>
	Private Sub grdCertificates_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdCertificates.SearchSelected
		Try
			If MyBase.DesignMode = True Then Exit Sub
			Dim PkValue As Long = CType(e.Row.Cells(grdCertificates.PrimaryKeyFieldName.ToString).Value, Long)
			If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
			FindInGrid(PkValue, grdCertificates, dcCertificates)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Skipped while dcCertificates is raising its edit events, since those handlers rebuild the
	''' layout themselves. After a state is chosen and the panel is rebuilt, focus returns to the
	''' state box and a Tab keystroke moves the user on to the next field.
	''' </summary>
	Private Sub txtCertState_TextBoxValidated(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtCertState.TextBoxValidated
		If dcCertificates.InDataEditEvents Then Exit Sub
		If txtCertState.PrimaryKeyValue Is DBNull.Value = False Then
			splCertificates.Panel2Collapsed = False
			CertificateStateSpecific(txtCertState.PrimaryKeyValue)
			txtCertState.Focus()
			Windows.Forms.SendKeys.Send(Chr(9))
		Else
			panCertificates.Visible = False
			splCertificates.Panel2Collapsed = True
			splCertificateHeader.Panel2Collapsed = True
		End If
	End Sub

	''' <summary>
	''' Builds the certificate layout for a state. When the state has no certificate type options,
	''' the general set loaded with a null state is used instead. One view is filtered twice: first
	''' to the Certificates rows for the panel, then to CertificatesEducationHistory rows with
	''' ColumnOrder above 0 for the history grid.
	''' </summary>
	Private Sub CertificateStateSpecific(ByVal StateKey As Object)
		Try
			Dim ds As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.hrCertificateTypesDisplayOptions.ToString, "@StateProvinceKey", StateKey)
			'this means that we don't have any certificate types for this state, so we select all of the general ones
			If ds.Tables(0).Rows.Count = 0 Then ds = BusLayer.GetDataSet(SU.Procedures.Select.hrCertificateTypesDisplayOptions.ToString, "@StateProvinceKey", DBNull.Value)
			Dim dv As New DataView
			dv.Table = ds.Tables(0)
			dv.RowFilter = SU.Fields.SasTableName.ToString & "='Certificates'"
			SetDisplayOptions(dv, panCertificates, 0, 0, False, SU.Fields.ExcludeLabel.ToString)
			dv.RowFilter = SU.Fields.SasTableName.ToString & "='CertificatesEducationHistory' And " & SU.Fields.ColumnOrder.ToString & " >0"
			panCertificates.Visible = True

			' A new certificate detaches the detail grid so the previous record's endorsements are
			' not left showing.
			If dcCertificates.DataIsNew Then grdCertificateDetails.DataSource = Nothing
			' With no history columns configured, the header's second panel stays collapsed and
			' the grid setup is skipped.
			If dv.Count = 0 Then
				splCertificateHeader.Panel2Collapsed = True
				Exit Sub
			Else
				splCertificateHeader.Panel2Collapsed = False
			End If
			splCertificateHeader.SetHeightToControls(panCertificates)
			'Merge data views for array fields.
			BusLayer.MergedDataView(grdCertificatesEducationHistory)

			SetDisplayOptions(dv, grdCertificatesEducationHistory, SU.Fields.GridColumnOrder.ToString, SU.Fields.ExcludeLabel.ToString)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' The details grid is reset and reconfigured when adding, and when editing while the
	''' certificates grid is empty.
	''' </summary>
	Private Sub dcCertificateEndorsements_AddNewAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcCertificateEndorsements.AddNewAdditional
		grdCertificateDetails.Initialized = False
		BusLayer.SetControlProperties(grdCertificateDetails)
	End Sub

	Private Sub dcCertificateEndorsements_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcCertificateEndorsements.EditAdditional
		If grdCertificates.Rows.Count = 0 Then
			grdCertificateDetails.Initialized = False
			BusLayer.SetControlProperties(grdCertificateDetails)
		End If
	End Sub

	''' <summary>
	''' Hides the panels before rebuilding. CertificateStateSpecific makes panCertificates visible
	''' again, but the lower split stays collapsed until a state is validated.
	''' </summary>
	Private Sub dcCertificates_AddNewAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcCertificates.AddNewAdditional
		txtCertState.Focus()
		panCertificates.Visible = False
		splCertificates.Panel2Collapsed = True
		splCertificateHeader.Panel2Collapsed = True
		CertificateStateSpecific(txtCertState.PrimaryKeyValue)
	End Sub

	Private Sub dcCertificates_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcCertificates.EditAdditional
		CertificateStateSpecific(txtCertState.PrimaryKeyValue)
		splCertificates.Panel2Collapsed = False
	End Sub

	''' <summary>
	''' The new parent row takes dcCertificates.BatchKey only when its batch key column is still
	''' empty.
	''' </summary>
	Private Sub dcCertificates_SaveAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcCertificates.SaveAdditional
		Try
			'sets the batch key on parent (if it is new)
			If e.SelectedDataRow(dcCertificates.BatchKeyName.ToString) Is DBNull.Value Then e.SelectedDataRow(dcCertificates.BatchKeyName.ToString) = dcCertificates.BatchKey
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Runs after both save and delete. The certificates grid is marked uninitialized and its
	''' search view refreshed so the list reflects the change, then the state layout is rebuilt.
	''' </summary>
	Private Sub dcCertificates_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcCertificates.DeleteDone, dcCertificates.SaveDone
		SaveDone(e)
		dcMainDataControl.DataIsChanged = False
		grdCertificates.Initialized = False
		dcCertificates.SearchDataViewRefresh()
		CertificateStateSpecific(txtCertState.PrimaryKeyValue)
		txtCertState.Focus()
	End Sub

	''' <summary>
	''' Nothing tells the endorsements form to start a new entry.
	''' </summary>
	Private Sub tsbAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAddNew.Click
		CertificateEndorsements(Nothing)
	End Sub

	''' <summary>
	''' Edits the active endorsement row or, without one, the first row. With an empty grid the form
	''' opens as for a new entry.
	''' </summary>
	Private Sub tsbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
		Dim grdRow As UltraGridRow = Nothing
		Dim Dr As DataRow = Nothing
		If Not grdCertificateDetails.ActiveRow Is Nothing Then
			grdRow = grdCertificateDetails.ActiveRow
		ElseIf grdCertificateDetails.Rows.Count <> 0 Then
			grdRow = grdCertificateDetails.Rows(0)
		End If
		If grdRow Is Nothing = False Then Dr = CType(grdRow.ListObject, System.Data.DataRowView).Row
		CertificateEndorsements(Dr)
	End Sub

	''' <summary>
	''' Opens the endorsements form for the current certificate. The tooltip is hidden, the active
	''' control is validated and DoEvents runs pending UI events before the save prompt. The
	''' certificate key becomes the child's BatchKey, which is why an unsaved certificate stops
	''' here. After the modal form closes, the endorsements are reloaded by the certificate key. The
	''' Finally block disposes the child and ends the busy state on every exit path, including the
	''' early return when the form is already loaded.
	''' </summary>
	Private Sub CertificateEndorsements(ByVal dr As DataRow)
		Dim frmChild As frmHrCertificateTypesEndorsements
		Try
			Me.lblSuToolTip.Text = ""
			Me.lblSuToolTip.Visible = False
			Me.Focus()
			StatusMessage("")
			ValidateControl(ActiveChildControl, False)
			Application.DoEvents()
			If MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then
				dcCertificates.PreviousControl.ControlFocus()
				Exit Sub
			End If
			'If they heated up the cancel to prior... don't go anywhere...
			If dcCertificates.DataIsNew Then Exit Sub
			FormBusy(True, "")
			If frmMaint.ShowLoadedForm(SU.Forms.frmHrCertificateTypesEndorsements.ToString) = True Then Exit Sub
			frmChild = New frmHrCertificateTypesEndorsements
			frmChild.SearchDataRow = dr
			frmChild.BatchKey = CType(dcCertificates.PrimaryKey, Integer)
			frmChild.StateLkupKey = EVDEREL.EVDERELNumbers.IntegerValue(txtCertState.PrimaryKeyValue)
			frmChild.ShowDialog(Me)
			dcCertificateEndorsements.DataFind(dcCertificates.PrimaryKey)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		Finally
			If frmChild Is Nothing = False Then frmChild.Dispose()
			FormBusy(False, "")
		End Try
	End Sub

	''' <summary>
	''' The expiration date is recomputed only when it is shown but not editable. It equals the
	''' issue date plus the whole years valid, keeping the same month and day, written as
	''' MM/dd/yyyy; for example, 5 years adds 5 to the issue year. A failed or required-field
	''' validation clears it, as does a bad issue date or years valid of 0 or less. Only changes to
	''' the years-valid box trigger this.
	''' </summary>
	Private Sub CertificateDateValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtYearsValid.TextBoxValidated
		If txtExpirationDate.Visible = True And txtExpirationDate.Editable = False Then
			Select Case e.ValidateCode
				Case ValidationCodes.CustomFailure, ValidationCodes.Required
					txtExpirationDate.TextBoxText = ""
				Case ValidationCodes.Valid
					If EVDEREL.EVDERELDates.IsDate(txtIssueDate.TextBoxText) = True And EVDEREL.EVDERELNumbers.IntegerValue(txtYearsValid.TextBoxText) > 0 Then
						txtExpirationDate.TextBoxText = EVDEREL.EVDERELDates.DateValue(txtIssueDate.TextBoxText).AddYears(EVDEREL.EVDERELNumbers.IntegerValue(txtYearsValid.TextBoxText)).ToString("MM/dd/yyyy")
					Else
						txtExpirationDate.TextBoxText = ""
					End If
			End Select
		End If
	End Sub
#End Region

End Class
