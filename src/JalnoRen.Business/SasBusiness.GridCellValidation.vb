' Decides whether one edited grid cell is accepted, returning True to accept and False to reject,
' and records the outcome on the grid through CellIsValidated or ValidationChange with a
' ValidationCodes value. Checks run in a fixed order: hidden columns, a cancelled edit, a code
' already held in the cell's Tag, a date-year floor, then a Select Case on the column key. In that
' Select Case the first matching case wins, and keys with no case of their own get generic checks
' by edit type, style and data type. Many branches also rewrite the cell or sibling cells in the
' same row. Option Compare Text makes every string =, <, > and Select Case match below
' case-insensitive.
Option Compare Text
Option Strict On
Option Explicit On

#Region "Imported Namespaces"

Imports Infragistics.Win.UltraWinGrid

Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports NortaNix

#End Region ' Imported Namespaces

Partial Public Class SasBusiness
	Implements IBusiness
	Implements IDisposable

#Region "Methods"

#Region "Business"

#Region "Control Validations"

	''' <summary>
	''' Branches that finish without a Return drop to the shared ending, which marks the cell
	''' validated and accepts it. Branches that record a warning return straight away, so the
	''' ending's CellIsValidated is never called after the warning.
	''' </summary>
	Friend Overridable Function ValidateControl( _
		ByVal suGrid1 As SuGrid, _
		ByVal suGridCell As UltraGridCell) _
		As Boolean

		' Any exception thrown inside, such as CDate on text that is not a date, is caught below,
		' logged, and shown on the cell as invalid data.
		Try
			' Hidden columns are always accepted without checks. The only work done here is
			' copying the grid's batch key into the batch key column, and only when that key is
			' positive.
			If suGridCell.Column.Hidden Then
				Select Case suGridCell.Column.Key
					Case suGrid1.BatchKeyFieldName.ToString
						If suGrid1.BatchKey > 0 Then
							suGridCell.Value = suGrid1.BatchKey
						End If
				End Select
				Return True
			End If

			' Computed once here and read by several branches further down. The DefaultValue
			' branch replaces it with its own rule.
			Dim isOptional As Boolean = OptionalField(suGrid1, suGridCell)

			' When CancelEdit reports true, the edit is accepted as is and every check below is
			' skipped.
			If CancelEdit(suGrid1, suGridCell) Then
				Return True
			End If

			' The Tag holds a code left by earlier processing. Delete, activation and exit codes
			' accept at once, and cancel, invalid-data and invalid-format codes reject at once,
			' with no re-check. Any other code falls through to a full validation.
			Select Case CType(suGridCell.Tag, ValidationCodes)
				Case ValidationCodes.suDelete, ValidationCodes.suActivation
					Return True
				Case ValidationCodes.suCancel, ValidationCodes.suInvalidData, ValidationCodes.suInvalidFormat
					Return False
				Case ValidationCodes.suExit
					Return True

			End Select

			'0. Set the stage
			Dim alphaValue As String = suGridCell.Text.Trim
			' Saved before any branch can change the cell. The ID column branch passes it to
			' SearchGrid.
			Dim columnIndex As Integer = suGridCell.Column.Index

			' Applies to every date column before the per-column checks run. For example, a stored
			' year of 1899 is rejected here, whatever the column's own rules would say.
			If suGridCell.Column.DataType Is GetType(Date) Then
				If suGridCell.Value IsNot Nothing AndAlso _
				  suGridCell.Value IsNot DBNull.Value Then
					If EVDERELDates.IsDate(suGridCell.Value) Then
						If EVDERELDates.Year(suGridCell.Value) < 1900 Then
							suGrid1.ValidationChange(suGridCell, "Invalid date.", ValidationCodes.suInvalidData)
							Return False
						End If
					End If
				End If
			End If

			' Case expressions are evaluated in order, and some of them are grid properties read
			' at run time. If such a property names a key that has an earlier fixed case, the
			' earlier case handles that key.
			Select Case suGridCell.Column.Key

				' On the client rights table, clearing AddRights while all three rights are off
				' re-marks the three rights cells with the activation code. Setting AddRights
				' opens all three for editing. Either way the cell is accepted without
				' CellIsValidated.
				Case "AddRights" 'note: for client rights screens
					If suGrid1.DataTableName = SU.Tables.tblClientRights Then
						If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.ViewOrPrint.ToString).Value) Then
							If EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.ChangeOrDelete.ToString).Value) Then
								'do nothing
							Else

								If EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.XtraFieldRights.ToString).Value) Then
									'do nothing
								Else

									If EVDERELMisc.ToBoolean(suGridCell.Value) Then
										'do nothing
									Else

										suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ViewOrPrint.ToString), "", ValidationCodes.suActivation)
										suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ChangeOrDelete.ToString), "", ValidationCodes.suActivation)
										suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.XtraFieldRights.ToString), "", ValidationCodes.suActivation)
									End If
								End If
							End If
						End If

						If EVDERELMisc.ToBoolean(suGridCell.Value) Then

							suGrid1.CellActivation(suGridCell.Row, SU.Fields.ViewOrPrint.ToString, Activation.AllowEdit)
							suGrid1.CellActivation(suGridCell.Row, SU.Fields.ChangeOrDelete.ToString, Activation.AllowEdit)
							suGrid1.CellActivation(suGridCell.Row, SU.Fields.XtraFieldRights.ToString, Activation.AllowEdit)

						End If
					End If
					Return True
				' Checking RemoveRights forces all three rights to False, disables them, and marks
				' them with the activation code. Unchecking it leaves the rights cells as they
				' are.
				Case "RemoveRights" 'note: for client rights screens

					If suGrid1.DataTableName = SU.Tables.tblClientRights Then
						If EVDERELMisc.ToBoolean(suGridCell.Value) Then
							suGrid1.CellSetValue(suGridCell.Row.Cells(SU.Fields.ViewOrPrint.ToString), False)
							suGrid1.CellSetValue(suGridCell.Row.Cells(SU.Fields.ChangeOrDelete.ToString), False)
							suGrid1.CellSetValue(suGridCell.Row.Cells(SU.Fields.XtraFieldRights.ToString), False)

							suGrid1.CellActivation(suGridCell.Row, SU.Fields.ViewOrPrint.ToString, Activation.Disabled)
							suGrid1.CellActivation(suGridCell.Row, SU.Fields.ChangeOrDelete.ToString, Activation.Disabled)
							suGrid1.CellActivation(suGridCell.Row, SU.Fields.XtraFieldRights.ToString, Activation.Disabled)
							suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ViewOrPrint.ToString), "", ValidationCodes.suActivation)
							suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ChangeOrDelete.ToString), "", ValidationCodes.suActivation)
							suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.XtraFieldRights.ToString), "", ValidationCodes.suActivation)

						End If
					End If
					Return True
				' Checking any one of the three rights re-marks all three cells with the
				' activation code. Unchecking one changes nothing.
				Case SU.Fields.ViewOrPrint.ToString, SU.Fields.ChangeOrDelete.ToString, SU.Fields.XtraFieldRights.ToString

					If EVDERELMisc.ToBoolean(suGridCell.Value) Then

						suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ViewOrPrint.ToString), "", ValidationCodes.suActivation)
						suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ChangeOrDelete.ToString), "", ValidationCodes.suActivation)
						suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.XtraFieldRights.ToString), "", ValidationCodes.suActivation)
					Else
						'do nothing
					End If
					Return True

				' Stores the trimmed text in upper case. For example, " ab " becomes "AB".
				Case SU.Fields.Abbreviation.ToString
					suGrid1.CellIsValidated(suGridCell)
					suGridCell.Value = alphaValue.ToUpper
					Return True

				Case SU.Fields.Alignment.ToString
					' This is a text comparison, not a numeric one. For example, "" and "0" sort
					' before "1" and are rejected, while "4" and "7" pass.
					If alphaValue < "1" Or alphaValue > "7" Then
						suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.suInvalidData)
						Return False
					Else
						suGrid1.CellIsValidated(suGridCell)
						Return True
					End If

				' Recomputes the row's Age cell from the entered text, and only when the grid has
				' an Age column. The cell itself then falls through to the shared ending.
				Case SU.Fields.BirthDate.ToString
					Dim ageColumnIndex As Integer = suGrid1.ColumnIndex("Age")
					If ageColumnIndex >= 0 Then
						suGridCell.Row.Cells(ageColumnIndex).Value = EVDERELDates.AgeInYears(alphaValue)
					End If

				' A string range: it matches the EditType key itself, that key followed by 1
				' through 5, and any other key that sorts between those bounds.
				Case SU.Fields.EditType.ToString To SU.Fields.EditType.ToString & "5"

					' A null value is accepted here only when OptionalField judged the cell
					' optional.
					If suGridCell.Value Is DBNull.Value And isOptional Then
						suGrid1.CellIsValidated(suGridCell)
						Return True
					End If

					' A blank entry is allowed when the row's LookupType is "%".
					If suGrid1.ColumnExists(SU.Fields.LookupType.ToString) Then
						If suGridCell.Row.Cells(SU.Fields.LookupType.ToString).Text = "%" AndAlso _
						  suGridCell.Text.Trim = "" Then
							suGrid1.CellIsValidated(suGridCell)
							Return True
						End If
					End If

					' A blank entry is also allowed when the row's PerformLookup flag is off.
					If suGrid1.ColumnExists(SU.Fields.PerformLookup.ToString) Then
						If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.PerformLookup.ToString).Value) Then
							If suGridCell.Text.Trim = "" Then
								suGrid1.CellIsValidated(suGridCell)
								Return True
							End If
						End If
					End If

					' A value whose string form is identical to the displayed text is treated as
					' unresolved. The value is cleared, and the cell is rejected.
					If EVDERELStrings.ToString(suGridCell.Value) = suGridCell.Text Then
						suGridCell.SetValue(DBNull.Value, True)
						suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.suInvalidData)
						Return False
					Else
						suGrid1.CellIsValidated(suGridCell)
						' Otherwise the cell is marked validated first, and the final answer comes
						' from ValidateAdditional, which receives the drop-down row chosen for the
						' cell.
						Return ValidateAdditional(suGrid1, suGridCell, suGrid1.DropDownRow(suGridCell))
					End If

				' The text is parsed as a date. Blank text, or a date outside SystemSettings'
				' minimum and maximum, is rejected. A date more than 365 days from today only
				' draws a warning. For example, a date 400 days ago still returns True, and the
				' warning is kept.
				Case SU.Fields.CompanyNumber.ToString
					If alphaValue = "" Then
						suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.suInvalidData)
						Return False

					ElseIf CDate(alphaValue) < SystemSettings.MinimumDate Or _
					  CDate(alphaValue) > SystemSettings.MaximumDate Then
						suGrid1.ValidationChange(suGridCell, "Invalid date.", ValidationCodes.suInvalidData)
						Return False

					ElseIf Math.Abs(EVDERELDates.DateDiff(DateInterval.Day, CDate(alphaValue), Date.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) > 365 Then
						suGrid1.ValidationChange(suGridCell, "Date is more than a year off.", ValidationCodes.suValueInformation)

					Else
						suGrid1.CellIsValidated(suGridCell)
					End If
					Return True

				Case SU.Fields.Category.ToString
					If alphaValue = "" Then
						suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.suInvalidData)
						Return False
					Else
						suGrid1.CellIsValidated(suGridCell)
						Return True
					End If

				Case SU.Fields.DefaultValue.ToString
					' Here "optional" means AutoPopulate is off, and in that case the checks below
					' are skipped. The optional flag computed at the top is ignored for this
					' column.
					isOptional = Not CBool(suGridCell.Row.Cells(SU.Fields.AutoPopulate.ToString).Value)
					If Not isOptional Then 'when optional, no validation
						If suGridCell.Text.Trim > "" Then
							' The row's EditType text chooses the format check. Date and fiscal
							' types must parse as dates, and the numeric type must be numeric. Any
							' other type in an edit-button cell is handed to
							' ValidateControlLookup.
							Select Case suGridCell.Row.Cells("EditType").Text
								Case "DateType", "FiscalType"
									If EVDERELDates.IsDate(suGridCell.Text) Then
										'do nothing
									Else
										suGrid1.ValidationChange(suGridCell, "Invalid date.", ValidationCodes.suInvalidData)
										Return False
									End If
								Case "NumericType"
									If EVDERELStrings.IsNumeric(suGridCell.Text) Then
										'do nothing
									Else
										suGrid1.ValidationChange(suGridCell, "Invalid number.", ValidationCodes.suInvalidData)
										Return False
									End If
								Case Else
									If suGridCell.Style = ColumnStyle.EditButton Then
										Return ValidateControlLookup(suGrid1, suGridCell, isOptional)
									End If
							End Select
						Else
							' A blank default is accepted only when the row has a nonzero
							' Position. The Position branch enforces the matching rule from the
							' other side.
							If EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.Position.ToString).Value) = 0 Then
								suGrid1.ValidationChange(suGridCell, "Must enter Position or a Default Value", ValidationCodes.suInvalidData)
								Return False
							End If
						End If
					End If

					suGrid1.CellIsValidated(suGridCell)
					Return True

				Case SU.Fields.DefaultValueType.ToString, SU.Fields.DefaultValue2.ToString
					' On the FinanceItemPrinting form, a non-blank value found by SearchGrid in
					' another row of the same column is rejected as a duplicate. On other forms,
					' only a required null with empty text is rejected.
					If suGrid1.ParentForm.Name = SU.Forms.FinanceItemPrinting.ToString Then
						If Not alphaValue = "" Then
							Dim rowResult As UltraGridRow = suGrid1.SearchGrid(suGridCell.Column.Index, _
							   suGridCell.Row.Index, _
							   alphaValue)
							If rowResult IsNot Nothing Then
								suGrid1.ValidationChange(suGridCell, "Duplicate Entry", ValidationCodes.suDuplicateEntry)
								Return False
							End If
						End If
					ElseIf suGridCell.Value Is DBNull.Value And Not isOptional Then

						If String.IsNullOrEmpty(suGridCell.Text) Then
							suGrid1.ValidationChange(suGridCell, "", ValidationCodes.suInvalidData)
							Return False
						End If
					End If

					suGrid1.CellIsValidated(suGridCell)
					Return True

				Case SU.Fields.Email.ToString, SU.Fields.EmailInvoices.ToString, SU.Fields.EmailStatements.ToString, SU.Fields.EmailReports.ToString
					' All four email columns validate the row's Email text, and any error is shown
					' on the Email cell. For example, ticking EmailInvoices while Email is blank
					' flags Email, not the tick box.
					alphaValue = suGridCell.Row.Cells(SU.Fields.Email.ToString).Text
					' On the client table, a blank address is fine when no email flag is set. Exit
					' Select then leads to the shared ending.
					If alphaValue = "" And suGrid1.DataTableName = SU.Tables.tblClient Then
						If _
						  EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.EmailInvoices.ToString).Value) Or _
						  EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.EmailStatements.ToString).Value) Or _
						  EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.EmailReports.ToString).Value) Then

							suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.Email.ToString), _
							 "Invalid Format", _
							 ValidationCodes.suInvalidFormat)

							Return False

						Else
							' Clears any earlier error on the Email cell by giving it the
							' activation code.
							suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.Email.ToString), "", _
							 ValidationCodes.suActivation)
							Exit Select
						End If
					End If

					' Reached with a blank address on other tables as well, and blank text does
					' not match this pattern. A matching address falls through to the shared
					' ending.
					If System.Text.RegularExpressions.Regex.IsMatch(alphaValue, _
					  "^((\w+)|(\w+[!#$%&\'*+\-,./=?^_`{|}~\w]*[!#$%&\'*+\-,/=?^_`{|}~\w]))@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,10}|[0-9]{1,3})(\]?)$") Then
						'ok
					Else
						suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.Email.ToString), _
						 "Invalid Format", _
						 ValidationCodes.suInvalidFormat)
						Return False
					End If

				Case SU.Fields.EndDay.ToString
					' Values above 32767 are rejected. Other values fall through to the shared
					' ending.
					If EVDERELNumbers.IntegerValue(suGridCell.Value) > 32767 Then
						suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.suInvalidData)
						Return False
					End If

				Case SU.Fields.EndAmount.ToString, SU.Fields.EndAmt.ToString
					' Difference holds the sum of EndAmount and EndAmt. It is recomputed whenever
					' either column is edited, and blanks count as zero through DecimalValue. For
					' example, 40 and 2.5 give 42.5.
					suGridCell.Row.Cells(SU.Fields.Difference.ToString).Value = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.EndAmount.ToString).Value) +
					  EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.EndAmt.ToString).Value)

				Case SU.Fields.ExpirationDate.ToString
					If suGridCell.Value Is DBNull.Value Then
						suGrid1.ValidationChange(suGridCell, "Field cannot be blank.", ValidationCodes.suInvalidFormat)
						Return False
					End If

				Case SU.Fields.EstimatedClaims.ToString, SU.Fields.SCClaims.ToString
					' Same pattern: OldEstimatedClaims is recomputed as SCClaims plus
					' EstimatedClaims when either one is edited.
					suGridCell.Row.Cells(SU.Fields.OldEstimatedClaims.ToString).Value = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.SCClaims.ToString).Value) +
					  EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.EstimatedClaims.ToString).Value)

				Case SU.Fields.EstimatedClosure.ToString, SU.Fields.SCCloseUps.ToString
					' ClosureRate is recomputed as EstimatedClosure plus SCCloseUps when either
					' one is edited.
					suGridCell.Row.Cells(SU.Fields.ClosureRate.ToString).Value = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.EstimatedClosure.ToString).Value) +
					  EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.SCCloseUps.ToString).Value)

				Case SU.Fields.EstimatedCommission.ToString, SU.Fields.SCSales.ToString
					' OldEstimatedCommission is recomputed as EstimatedCommission plus SCSales
					' when either one is edited.
					suGridCell.Row.Cells(SU.Fields.OldEstimatedCommission.ToString).Value = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.EstimatedCommission.ToString).Value) +
					  EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.SCSales.ToString).Value)


				Case SU.Fields.EffectiveDate.ToString, SU.Fields.InverseDate.ToString
					' A blank entry becomes the current date and time. The text is then read back
					' so the checks below see the grid's own formatting.
					If alphaValue = "" Then
						suGridCell.Value = Date.Now
						alphaValue = suGridCell.Text
					End If

					If EVDERELDates.IsDate(alphaValue) Then
						suGrid1.CellIsValidated(suGridCell)
						' When the grid's ValidationInformation is a DataRow, the date must fall
						' in the same month and year as its PayrollPeriod. A mismatch is only a
						' warning, recorded after CellIsValidated, and the value is still
						' accepted.
						If TypeOf suGrid1.ValidationInformation Is DataRow Then
							Dim foundRow As DataRow = CType(suGrid1.ValidationInformation, DataRow)
							If EVDERELDates.Month(CDate(foundRow(SU.Fields.PayrollPeriod.ToString))) <> EVDERELDates.Month(CDate(alphaValue)) Or _
							  EVDERELDates.Year(CDate(foundRow(SU.Fields.PayrollPeriod.ToString))) <> EVDERELDates.Year(CDate(alphaValue)) Then
								suGrid1.ValidationChange(suGridCell, _
								"Date not within current processing month.", _
								ValidationCodes.suValueInformation)
							End If
						End If
						Return True
					Else
						suGrid1.ValidationChange(suGridCell, "Invalid date.", ValidationCodes.suInvalidData)
						Return False
					End If

				Case SU.Fields.EIN.ToString 'business or person (depending on buiness or person id type)
					' Decided by length. Lengths 0 and 11 are kept as typed. "--" clears the
					' value. Nine characters are reformatted by FederalID. For example, a
					' 5-character entry is rejected.
					Select Case alphaValue.Length
						Case 0, 11
							'do nothing

						Case 2
							If alphaValue = "--" Then
								suGridCell.Value = DBNull.Value
							Else
								suGrid1.ValidationChange(suGridCell, "Invalid entry.", ValidationCodes.suInvalidData)
								Return False
							End If

						Case 9 '888886666
							suGridCell.Value = EVDERELMisc.FederalID(alphaValue, "SSN", False) '####

						Case Else
							suGrid1.ValidationChange(suGridCell, "Invalid entry.", ValidationCodes.suInvalidData)
							Return False
					End Select

					' On the FinanceTPAEmployer form, the entry goes through ValidateControlLookup
					' only when the row has no BranchType and no BranchNumber value. Otherwise
					' Exit Select leads to the shared ending.
					If suGrid1.ParentForm.Name = SU.Forms.FinanceTPAEmployer.ToString Then
						If suGridCell.Column.Hidden Then
							Exit Select
						End If

						If suGrid1.ColumnExists(SU.Fields.BranchType.ToString) Then
							If suGridCell.Row.Cells(SU.Fields.BranchType.ToString).Value IsNot DBNull.Value Then
								Exit Select
							End If
						End If

						If suGrid1.ColumnExists(SU.Fields.BranchNumber.ToString) Then
							If suGridCell.Row.Cells(SU.Fields.BranchNumber.ToString).Value IsNot DBNull.Value Then
								Exit Select
							End If
						End If

						Return ValidateControlLookup(suGrid1, suGridCell, isOptional)
					End If

				Case SU.Fields.EstimatedClaimsYearEnd.ToString, SU.Fields.PlanYearPeriod.ToString
					' On the FinanceTPAEmployer form, the listed tables run a lookup when the
					' row's BranchType is null. On other forms, a blank value in a required column
					' is rejected.
					If suGrid1.ParentForm.Name = SU.Forms.FinanceTPAEmployer.ToString Then

						Select Case suGrid1.DataTableName
							Case SU.Tables.tblTPAEmployer, SU.Tables.tblTPAEmployerBranch, SU.Tables.tblTPAEmployerPlan, SU.Tables.tblTPAEmployerContact
								If suGridCell.Row.Cells(SU.Fields.BranchType.ToString).Value Is DBNull.Value Then
									Return ValidateControlLookup(suGrid1, suGridCell, isOptional)
								End If
						End Select

					ElseIf alphaValue = "" And RequiredField(suGrid1, suGridCell.Column.Key) Then
						suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.suInvalidData)
						Return False
					End If

				' Handles the grid's ID column. It normalizes the text, checks it against the
				' database and other rows for duplicates, and warns when an existing ID is being
				' changed.
				Case suGrid1.IDColumnKeyFieldName.ToString
					Select Case suGridCell.Column.Key
						' Policy, reference and license numbers keep their characters and are cut
						' to 15. Any other ID loses every non-alphanumeric character and is
						' upper-cased before being cut to COMMON_TASK_LIMIT. For example, "ab-12
						' c" becomes "AB12C".
						Case SU.Fields.PolicyNumber.ToString, SU.Fields.ReferenceNumber.ToString, SU.Fields.LicenseNumber.ToString
							If alphaValue.Length > 15 Then
								alphaValue = alphaValue.Substring(0, 15)
							End If
						Case Else
							alphaValue = System.Text.RegularExpressions.Regex.Replace(alphaValue, "[^A-Za-z0-9]", "").ToUpper
							If alphaValue.Length > COMMON_TASK_LIMIT Then
								alphaValue = alphaValue.Substring(0, COMMON_TASK_LIMIT)
							End If
					End Select

					If alphaValue.Length > 0 Then
						suGridCell.Value = alphaValue
					Else
						suGridCell.Value = DBNull.Value
					End If

					Dim isTpaEmployer As Boolean = suGrid1.SasForm IsNot Nothing AndAlso _
					  suGrid1.SasForm.Name = SU.Forms.FinanceTPAEmployer.ToString

					' The database check runs on the TPA employer form, or when the row has no
					' primary key value yet. LookupIDColumn returning true means the ID is already
					' taken. A blank ID is accepted at this point without it.
					If isTpaEmployer OrElse _
					  (suGrid1.PrimaryKeyFieldName <> SU.Fields.None AndAlso _
					  suGridCell.Row.Cells(suGrid1.PrimaryKeyFieldName.ToString).Value Is DBNull.Value) Then
						If alphaValue = "" Then
							suGrid1.CellIsValidated(suGridCell)
							Return True
						End If
						If LookupIDColumn(suGrid1, suGridCell) Then
							suGrid1.ValidationChange(suGridCell, "This ID is already in use.", ValidationCodes.suInvalidData)
							Return False
						End If
					End If

					If alphaValue = "" Then
						Exit Select
					End If

					' Looks for the same ID in another row of this grid, using the column index
					' saved before any branch ran.
					Dim rowResult As UltraGridRow = suGrid1.SearchGrid(columnIndex, suGridCell.Row.Index, alphaValue)
					If rowResult Is Nothing Then
						' And and AndAlso share one precedence level and bind left to right. So
						' LookupIDColumn runs here only when every earlier condition is true: not
						' the TPA form, a batch key field set, a nonzero batch key, and a null
						' batch key cell in the row.
						If Not isTpaEmployer And suGrid1.BatchKeyFieldName <> SU.Fields.None And suGrid1.BatchKey <> 0 AndAlso _
						  suGridCell.Row.Cells(suGrid1.BatchKeyFieldName.ToString).Value Is DBNull.Value AndAlso _
						  LookupIDColumn(suGrid1, suGridCell) Then
							suGrid1.ValidationChange(suGridCell, "Duplicate ID", ValidationCodes.suDuplicateEntry)
							Return False
						End If
						suGrid1.CellIsValidated(suGridCell)
						If Not isTpaEmployer Then
							' Rows with a companion "OriginalValue" column get a warning when the
							' normalized ID differs from the value stored there. The ID is still
							' accepted.
							If suGridCell.Row.Cells(suGridCell.Column.Key & "OriginalValue").Value Is DBNull.Value Then
								'None
							ElseIf suGridCell.Row.Cells(suGridCell.Column.Key & "OriginalValue").Value Is Nothing Then
								'None
							ElseIf Not suGridCell.Row.Cells(suGridCell.Column.Key & "OriginalValue").Value.ToString = alphaValue Then
								suGrid1.ValidationChange(suGridCell, _
								  "This ID will be changed on save.", ValidationCodes.suValueInformation)
							End If
						End If
						Return True
					End If

					If Not isTpaEmployer Then
						' When another row in the grid has the same ID, the cell reverts to its
						' original value, except on the TPA form. ValidateDuplicateColumn then
						' decides whether the duplicate is allowed.
						suGridCell.Value = suGridCell.OriginalValue
					End If
					If Not ValidateDuplicateColumn(suGrid1, suGridCell) Then
						suGrid1.ValidationChange(suGridCell, "Duplicate ID", ValidationCodes.suDuplicateEntry)
						Return False
					End If

				Case SU.Fields.LastUser.ToString, SU.Fields.ModifiedUser.ToString, SU.Fields.User.ToString
					' The upper-cased "C" entry is replaced by the EditTypeCode of the row chosen
					' in the EditType drop-down. When EditType has no such drop-down, the row's
					' EditTypeCode cell value is used instead. The result must not be blank.
					If alphaValue.ToUpper = "C" Then
						If suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved IsNot Nothing AndAlso _
						  TypeOf (suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved) Is suGridDropDown Then
							suGrid1.CellSetValue(suGridCell, EVDERELStrings.StringValue(CType(suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved, _
							 suGridDropDown).SelectedDataRow(suGridCell.Row.Cells(SU.Fields.EditType.ToString).Value), SU.Fields.EditTypeCode.ToString))
						Else
							If suGridCell.Row.Cells(SU.Fields.EditTypeCode.ToString).Value IsNot Nothing Then
								suGrid1.CellSetValue(suGridCell, suGridCell.Row.Cells(SU.Fields.EditTypeCode.ToString).Value)
							End If
						End If
					End If
					If suGridCell.Text.Trim = "" Then
						suGrid1.ValidationChange(suGridCell, "This is a required value.", ValidationCodes.suInvalidData)
						Return False
					Else
						suGrid1.CellIsValidated(suGridCell)
						Return True
					End If

				Case SU.Fields.DateLastModified.ToString
					' For the "AsciiText" and "FixedLength" kinds, a zero value is rejected
					' whenever the row's Position is above zero.
					Select Case suGrid1.ValidationInformation.ToString
						Case "AsciiText", "FixedLength"
							If EVDERELNumbers.IntegerValue(suGridCell.Value) = 0 AndAlso _
							  EVDERELNumbers.IntegerValue(suGridCell.Row.Cells("Position").Value) > 0 Then
								suGrid1.ValidationChange(suGridCell, "This is a required value.", ValidationCodes.suInvalidData)
								Return False
							End If
					End Select
					suGrid1.CellIsValidated(suGridCell)
					Return True

				Case SU.Fields.EndMonth.ToString, SU.Fields.EndYear.ToString
					' EndTotal is recomputed as EndMonth plus EndYear when either one is edited.
					suGridCell.Row.Cells(SU.Fields.EndTotal.ToString).Value = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.EndMonth.ToString).Value) +
					  EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.EndYear.ToString).Value)

				Case SU.Fields.EndDate.ToString
					' The entry must be a date no later than SystemSettings.MaximumDate, strictly
					' after the row's BeginDate, and on the last day of its month. For example,
					' the 30th of a 31-day month is rejected.
					If alphaValue = "" Or Not EVDERELDates.IsDate(alphaValue) Then
						suGrid1.ValidationChange(suGridCell, "Invalid date.", ValidationCodes.suInvalidData)
						Return False
					End If
					If CDate(alphaValue) > SystemSettings.MaximumDate Then
						suGrid1.ValidationChange(suGridCell, "Date is out of range.", ValidationCodes.suInvalidData)
						Return False
					Else
						If CDate(suGridCell.Row.Cells(SU.Fields.BeginDate.ToString).Value) >= CDate(alphaValue) Then
							suGrid1.ValidationChange(suGridCell, "End date must be greater than begin date.", ValidationCodes.suInvalidData)
							Return False
						Else
							'End of Month validation
							If Date.DaysInMonth(CDate(alphaValue).Year, CDate(alphaValue).Month) = CDate(alphaValue).Day Then
								suGrid1.CellIsValidated(suGridCell)
								Return True
							Else
								suGrid1.ValidationChange(suGridCell, "Date must be end of month.", ValidationCodes.suInvalidData)
								Return False
							End If
						End If
					End If

				Case SU.Fields.FundingPercent.ToString
					' Val reads only the leading number. For example, "50%" gives 50 and passes,
					' "0" fails, "100" passes, and "abc" gives 0 and fails.
					If Val(alphaValue) <= 0 Or Val(alphaValue) > 100 Then
						suGrid1.ValidationChange(suGridCell, "Percent must be between 0 and 100", ValidationCodes.suInvalidData)
						Return False
					Else
						suGrid1.CellIsValidated(suGridCell)
						Return True
					End If

				Case SU.Fields.Position.ToString
					' Only on the client absence type table, with AutoPopulate on: a zero Position
					' together with a blank DefaultValue is rejected.
					If suGrid1.DataTableName = SU.Tables.tblClientAbsenceType AndAlso _
					 CBool(suGridCell.Row.Cells(SU.Fields.AutoPopulate.ToString).Value) AndAlso _
					  EVDERELNumbers.IntegerValue(suGridCell.Value) = 0 AndAlso _
					  suGridCell.Row.Cells(SU.Fields.DefaultValue.ToString).Text = "" Then
						suGrid1.ValidationChange(suGridCell, "Must enter Position or a Default Value", ValidationCodes.suInvalidData)
						Return False
					Else
						suGrid1.CellIsValidated(suGridCell)
						Return True
					End If

				Case SU.Fields.Initials.ToString
					' A blank entry is filled with the Pending status value and then accepted at
					' the shared ending.
					If suGridCell.Text.Trim = "" Then
						suGridCell.Value = SU.LookUpValues.ReceivedInFullStatuss.Pending
					End If

				Case SU.Fields.Region.ToString
					' The chosen drop-down row fills the row's description, address, city, member
					' and client number cells, and the cell is marked with the activation code. If
					' the column is the grid's non-duplicable field, its value is also checked
					' numerically against the other rows.
					If TypeOf suGridCell.ValueListResolved Is suGridDropDown Then
						Dim row As DataRow = _
						  CType(suGridCell.ValueListResolved, _
						  suGridDropDown).SelectedDataRow(suGridCell.Value)
						' When the value matches no drop-down row, the cell is rejected. A Region
						' cell without a drop-down list skips this branch and is accepted at the
						' shared ending.
						If row Is Nothing Then
							suGrid1.ValidationChange(suGridCell, ValidationCodes.suInvalidData)
							Return False
						Else
							suGrid1.CellIsValidated(suGridCell)
							suGrid1.CellSetValue(suGridCell.Row, SU.Fields.RegionDescription.ToString, _
							  EVDERELStrings.StringValue(row, SU.Fields.RegionDescription.ToString))
							suGrid1.CellSetValue(suGridCell.Row, SU.Fields.Address.ToString, _
							  EVDERELStrings.StringValue(row, SU.Fields.Address.ToString))
							suGrid1.CellSetValue(suGridCell.Row, SU.Fields.City.ToString, _
							  EVDERELStrings.StringValue(row, SU.Fields.City.ToString))
							suGrid1.CellSetValue(suGridCell.Row, SU.Fields.MemberNumber.ToString, _
								EVDERELStrings.StringValue(row, SU.Fields.MemberNumber.ToString))
							suGrid1.CellSetValue(suGridCell.Row, SU.Fields.ClientNumber.ToString, _
								EVDERELStrings.StringValue(row, SU.Fields.ClientNumber.ToString))
							suGrid1.ValidationChange(suGridCell, ValidationCodes.suActivation)

							If suGridCell.Column.Key = suGrid1.NonDuplicableFieldName.ToString Then
								Dim rowResult As UltraGridRow = suGrid1.SearchGrid(suGridCell.Column.Index, _
							   suGridCell.Row.Index, _
							   CLng(EVDERELNumbers.IntegerValue(suGridCell.Value)))
								If rowResult IsNot Nothing Then
									suGrid1.ValidationChange(suGridCell, "Duplicate ID", ValidationCodes.suDuplicateEntry)
									Return False
								End If
							End If
							Return True
						End If
					End If

				Case SU.Fields.SearchPattern.ToString
					' A pattern containing % or _ disables and clears SearchValue. A pattern
					' without them is copied into SearchValue, which is then made editable.
					If suGridCell.Text.LastIndexOfAny(New Char() {"%"c, "_"c}) >= 0 Then
						suGridCell.Row.Cells(SU.Fields.SearchValue.ToString).Activation = Activation.Disabled
						suGridCell.Row.Cells(SU.Fields.SearchValue.ToString).Value = DBNull.Value
						suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.SearchValue.ToString), "", ValidationCodes.suActivation)
					Else
						suGridCell.Row.Cells(SU.Fields.SearchValue.ToString).Activation = Activation.AllowEdit
						suGridCell.Row.Cells(SU.Fields.SearchValue.ToString).Value = suGridCell.Value
						suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.SearchValue.ToString), "", ValidationCodes.suActivation)
					End If
					' Any non-empty pattern clears the SearchFrom and SearchTo range cells.
					If suGridCell.Text > "" Then
						suGridCell.Row.Cells(SU.Fields.SearchTo.ToString).Value = DBNull.Value
						suGridCell.Row.Cells(SU.Fields.SearchFrom.ToString).Value = DBNull.Value
					End If
					suGrid1.CellIsValidated(suGridCell)
					Return True

				Case SU.Fields.SearchValue.ToString
					' A search value may not contain % or _ characters; those belong in the
					' pattern column.
					If suGridCell.Text.LastIndexOfAny(New Char() {"%"c, "_"c}) >= 0 Then
						suGrid1.ValidationChange(suGridCell, "", ValidationCodes.suInvalidData)
						Return False
					End If
					If suGridCell.Text > "" Then
						suGridCell.Row.Cells(SU.Fields.SearchTo.ToString).Value = DBNull.Value
						suGridCell.Row.Cells(SU.Fields.SearchFrom.ToString).Value = DBNull.Value
					End If
					suGrid1.CellIsValidated(suGridCell)
					Return True

				Case SU.Fields.LookupType.ToString
					suGrid1.CellIsValidated(suGridCell)
					If suGrid1.ColumnExists(SU.Fields.EditType.ToString) Then
						' A "%" lookup type marks EditType as validated. When EditType is blank,
						' it is flagged as required unless its drop-down says it is not required;
						' with no drop-down, it counts as required.
						If suGridCell.Text = "%" Then
							suGrid1.CellIsValidated(suGridCell.Row.Cells(SU.Fields.EditType.ToString))
						ElseIf suGridCell.Row.Cells(SU.Fields.EditType.ToString).Text = "" Then
							Dim isRequired As Boolean = True
							If suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved IsNot Nothing AndAlso _
							  TypeOf (suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved) Is suGridDropDown Then
								isRequired = CType(suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved, suGridDropDown).Required
							End If
							If isRequired Then
								suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EditType.ToString), "This is a required value.", ValidationCodes.suInvalidData)
								Return False
							End If
						End If
					End If
					Return True

				Case SU.Fields.ShortCode.ToString
					' The entry "C" is replaced by the EditTypeCode of the row's EditType choice.
					' The entry "R" on the FinanceBranchCodes form is replaced by the RegionCode
					' of the row's BranchNumber choice. A blank entry takes the grid's default.
					If alphaValue = "C" Then
						If suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved IsNot Nothing AndAlso _
						  TypeOf (suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved) Is suGridDropDown Then
							suGridCell.Value = EVDERELStrings.StringValue(CType(suGridCell.Row.Cells(SU.Fields.EditType.ToString).ValueListResolved, _
							 suGridDropDown).SelectedDataRow(suGridCell.Row.Cells(SU.Fields.EditType.ToString).Value), SU.Fields.EditTypeCode.ToString)
						ElseIf suGridCell.Row.Cells(SU.Fields.EditTypeCode.ToString).Value IsNot Nothing Then
							suGridCell.Value = suGridCell.Row.Cells(SU.Fields.EditTypeCode.ToString).Value
						End If
						suGrid1.CellAfterEditResize(suGridCell)
					ElseIf alphaValue = "R" And suGrid1.ParentForm.Name = SU.Forms.FinanceBranchCodes.ToString Then
						If suGrid1.ColumnExists(SU.Fields.BranchNumber.ToString) AndAlso _
						  suGridCell.Row.Cells(SU.Fields.BranchNumber.ToString).ValueListResolved IsNot Nothing AndAlso _
						  TypeOf (suGridCell.Row.Cells(SU.Fields.BranchNumber.ToString).ValueListResolved) Is suGridDropDown Then
							suGridCell.Value = EVDERELStrings.StringValue(CType(suGridCell.Row.Cells(SU.Fields.BranchNumber.ToString).ValueListResolved, _
							 suGridDropDown).SelectedDataRow(suGridCell.Row.Cells(SU.Fields.BranchNumber.ToString).Value), SU.Fields.RegionCode.ToString)
						ElseIf suGrid1.ColumnExists(SU.Fields.RegionCode.ToString) AndAlso _
						  suGridCell.Row.Cells(SU.Fields.RegionCode.ToString).Value IsNot Nothing Then
							suGridCell.Value = suGridCell.Row.Cells(SU.Fields.RegionCode.ToString).Value
						End If
						suGrid1.CellAfterEditResize(suGridCell)
					ElseIf alphaValue = "" AndAlso _
					  suGrid1.DefaultValue(suGridCell.Column.Key) IsNot Nothing AndAlso _
					  suGrid1.DefaultValue(suGridCell.Column.Key) IsNot DBNull.Value Then
						suGridCell.Value = suGrid1.DefaultValue(suGridCell.Column.Key)
					End If
					' Whatever was filled in, the result may be blank only when the cell is
					' optional.
					If Not isOptional AndAlso suGridCell.Text = "" Then
						suGrid1.ValidationChange(suGridCell, "", ValidationCodes.suInvalidData)
						Return False
					End If
					suGrid1.CellIsValidated(suGridCell)
					Return True

				Case SU.Fields.SequenceNumber.ToString
					' A lone "+" or "-" steps from the previous value, falling back to the row
					' above. "+X" or "-X" steps from X. For example, "-12" becomes Increment("12",
					' -1, MaxLength, False).
					If alphaValue.StartsWith("+") Or alphaValue.StartsWith("-") Then
						Dim increment As Decimal
						If alphaValue.StartsWith("+") Then
							increment = 1D
						Else
							increment = -1D
						End If
						If alphaValue.Length = 1 Then
							alphaValue = suGrid1.PreviousValue(suGrid1.GridStyle, suGridCell.Row, suGridCell.Column.Key)
							If alphaValue = "" AndAlso suGridCell.Row.Index > 0 Then
								alphaValue = suGrid1.Rows(suGridCell.Row.Index - 1).Cells(suGridCell.Column.Key).Text
							End If
						Else
							alphaValue = alphaValue.Substring(1)
						End If
						suGridCell.Value = EVDERELStrings.Increment(alphaValue, increment, suGridCell.Column.MaxLength, False)
					End If
					suGrid1.CellIsValidated(suGridCell)
					Return True

				Case Else
					' Phone columns with all-digit text are reformatted by length. For example, 7
					' digits "1234567" become "123-4567", 10 digits "1234567890" become
					' "123-456-7890", and 8 or 9 digits end with "x" plus the rest.
					If suGrid1.ColumnEditTypeGet(suGridCell.Column.Key) = EditTypes.PhoneType Then
						If EVDERELStrings.IsNumeric(alphaValue) Then
							Select Case alphaValue.Length
								Case 7
									suGridCell.Value = alphaValue.Substring(0, 3) & "-" & alphaValue.Substring(3)
								Case 8, 9
									suGridCell.Value = alphaValue.Substring(0, 3) & "-" & alphaValue.Substring(3, 4) & "x" & alphaValue.Substring(7)
								Case 10
									suGridCell.Value = alphaValue.Substring(0, 3) & "-" & alphaValue.Substring(3, 3) & "-" & alphaValue.Substring(6)
								Case Is > 10
									' More than 10 digits get an extension after the 10th digit.
									' The result is stored only if it is at most 30 characters
									' long.
									Dim formattedPhone As String = alphaValue.Substring(0, 3) & "-" & alphaValue.Substring(3, 3) & "-" & _
									  alphaValue.Substring(6, 4) & "x" & alphaValue.Substring(10)
									If formattedPhone.Length <= 30 Then
										suGridCell.Value = formattedPhone
									End If
							End Select
						End If
					ElseIf suGridCell.StyleResolved = ColumnStyle.DropDown Or suGridCell.StyleResolved = ColumnStyle.DropDownValidate Then
						If suGridCell.Column.Key = suGrid1.NonDuplicableFieldName.ToString Then
							Dim rowResult As UltraGridRow = suGrid1.SearchGrid(suGridCell.Column.Index, _
							   suGridCell.Row.Index, _
							   alphaValue)
							If rowResult IsNot Nothing Then
								suGrid1.ValidationChange(suGridCell, "Duplicate Entry", ValidationCodes.suDuplicateEntry)
								Return False
							End If
						End If
						' A null value passes only when the cell is optional. A non-null value
						' must match a drop-down row. After SearchScreen runs, the answer is True
						' only if it left the activation code in the Tag.
						Dim dropDownRow As DataRow = suGrid1.DropDownRow(suGridCell)
						If suGridCell.Value Is DBNull.Value Then
							If isOptional Then
								Exit Select
							End If
							suGrid1.ValidationChange(suGridCell, "", ValidationCodes.suInvalidData)
							Return False
						End If
						If dropDownRow Is Nothing Then
							suGrid1.ValidationChange(suGridCell, "", ValidationCodes.suInvalidData)
							Return False
						End If
						SearchScreen(suGrid1, suGridCell, dropDownRow)
						If CType(suGridCell.Tag, ValidationCodes) = ValidationCodes.suActivation Then
							Return True
						End If
						Return False
					ElseIf suGridCell.StyleResolved = ColumnStyle.DropDownList Then
						' A required drop-down list cell fails only when its value is null and its
						' text is empty.
						If suGridCell.Value Is DBNull.Value And Not isOptional Then
							If String.IsNullOrEmpty(suGridCell.Text) Then
								suGrid1.ValidationChange(suGridCell, "", ValidationCodes.suInvalidData)
								Return False
							End If
						End If
					ElseIf suGridCell.Column.DataType Is GetType(Boolean) Then
						If alphaValue = "" AndAlso Not isOptional Then
							suGrid1.ValidationChange(suGridCell, "", ValidationCodes.suInvalidData)
							Return False
						End If
					ElseIf suGridCell.Column.DataType.Name = "DateTime" Then
						' A required date column must parse as a date. Start, termination and
						' cancel dates are then checked in pairs through ValidatePairedDates.
						If Not EVDERELDates.IsDate(alphaValue) And RequiredField(suGrid1, suGridCell.Column.Key) Then
							suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.suInvalidData)
							Return False
						End If
						Select Case suGridCell.Column.Key
							Case SU.Fields.EffectiveStartDate.ToString
								' And rather than AndAlso makes both paired checks run, so each
								' one records its own result even when the first fails.
								Return ValidatePairedDates(suGrid1, suGridCell, SU.Fields.EffectiveStartDate.ToString, SU.Fields.CancelDate.ToString) And _
								  ValidatePairedDates(suGrid1, suGridCell, SU.Fields.EffectiveStartDate.ToString, SU.Fields.TerminationDate.ToString)
							Case SU.Fields.TerminationDate.ToString
								Return ValidatePairedDates(suGrid1, suGridCell, SU.Fields.EffectiveStartDate.ToString, SU.Fields.TerminationDate.ToString)
							Case SU.Fields.CancelDate.ToString
								Return ValidatePairedDates(suGrid1, suGridCell, SU.Fields.EffectiveStartDate.ToString, SU.Fields.CancelDate.ToString)
						End Select
					ElseIf suGridCell.StyleResolved <> ColumnStyle.EditButton Then
						' For any other style except an edit button, the value must not repeat
						' another row when the column is the grid's non-duplicable field. A blank
						' entry takes the grid's default, or is rejected when the column is
						' required.
						If suGridCell.Column.Key = suGrid1.NonDuplicableFieldName.ToString Then
							Dim rowResult As UltraGridRow = suGrid1.SearchGrid(suGridCell.Column.Index, _
							   suGridCell.Row.Index, _
							   alphaValue)
							If rowResult IsNot Nothing Then
								suGrid1.ValidationChange(suGridCell, "Duplicate Entry", ValidationCodes.suDuplicateEntry)
								Return False
							End If
						End If
						If alphaValue = "" Then
							If suGrid1.DefaultValue(suGridCell.Column.Key) IsNot Nothing AndAlso _
							  suGrid1.DefaultValue(suGridCell.Column.Key) IsNot DBNull.Value Then
								suGridCell.Value = suGrid1.DefaultValue(suGridCell.Column.Key)
							ElseIf RequiredField(suGrid1, suGridCell.Column.Key) Then
								suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.suInvalidData)
								Return False
							End If
						End If
					Else
						' Edit-button cells are decided entirely by ValidateControlLookup.
						Return ValidateControlLookup(suGrid1, suGridCell, isOptional)
					End If

			End Select

			' Shared ending for every branch that finishes without its own Return, Exit Select
			' included: the cell is marked validated and accepted.
			suGrid1.CellIsValidated(suGridCell)
			Return True

		Catch ex As System.Exception
			' The exception message becomes the cell's error text, and the cell is rejected.
			LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

			suGrid1.ValidationChange(suGridCell, ex.Message, ValidationCodes.suInvalidData)
			Return False

		End Try
	End Function

#End Region ' Control Validations

#End Region ' Business

#End Region ' Methods

#Region "Functions"

#End Region ' Functions

End Class 'SasBusiness
