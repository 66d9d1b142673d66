' Supplies the human-resources overrides for entry controls: the column filters a search window
' applies, extra properties for some fields, and field-specific validation. Each routine switches
' on the control's data field name and passes any field it does not list to the base class. Many
' branches expect the control's ValidationInformation to hold a partner control, a data row or a
' dictionary of controls, so the field decides which type that value must be. The single-argument
' ValidateAdditional forwards lookup fields to the data-row overload, which can fill, lock or
' reconfigure partner controls through SetControlProperties. Option Compare Text makes every
' string comparison here case-insensitive, including Select Case on form and table names.
Option Compare Text

Imports System.Collections.Generic
Imports NortaNix
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports ColumnFilter = NortaNix.ColumnFilter
Imports JalnoRen.Data.SQLData
Partial Public Class HumanResources
    Inherits SasBusiness

    ''' <summary>
    '''  Creates search column filters for search window 
    ''' </summary>
    ''' <param name="suEntry1">Value for <c>JalnoRen.SasControls.SuControlParent</c></param>
    ''' <param name="IgnoreSaved">Value for <c>System.Boolean</c></param>
    ''' <returns><c>NortaNix.ColumnFilter()</c></returns>
    ''' <remarks></remarks>
    Friend Overrides Function SearchColumnFilters(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal IgnoreSaved As Boolean) As NortaNix.ColumnFilter()
        ' Any exception is logged, and control then reaches the final Return Nothing, so the
        ' search runs unfiltered.
        Try
            ' Saved search settings take priority unless the caller asks to ignore them; they are
            ' then returned as they are, and no field-specific filter is built.
            If suEntry1.SearchSettingsSaved And Not IgnoreSaved Then
                Return suEntry1.SearchColumnFilters
            End If

            Select Case suEntry1.DataFieldName
                ' When the HR enforce-usage setting reads true, only the usage filter is applied.
                ' Otherwise inactive employees are also excluded. The Like pattern matches "PR"
                ' anywhere in EmployeeUsage.
                Case SU.Fields.EmployeeNumber
                    '-Ref 321
                    If EVDEREL.EVDERELMisc.ToBoolean(SystemDataRead(SU.SystemFields.HR.EnforceEmployeeUsage.ToString, SU.LookUpValues.Modules.ModHR)) Then
                        Return New ColumnFilter() {New ColumnFilter("EmployeeUsage", FilterComparisionOperator.Like, "*PR*")}
                    Else
                        Return New ColumnFilter() {New ColumnFilter("EmployeeUsage", FilterComparisionOperator.Like, "*PR*"), _
                                                    New ColumnFilter(SU.Fields.EmployeeActiveStatus.ToString, FilterComparisionOperator.Equals, "True")}
                    End If
                    '-End Ref 321
                Case SU.Fields.PositionReference
                    Return New ColumnFilter() {New ColumnFilter(SU.Fields.EmployeeActiveStatus.ToString, FilterComparisionOperator.Equals, "True")}
                Case SU.Fields.PositionLaneReference
                    ' Position lanes are limited to rows whose Status is "Open". Level references
                    ' below pass a Boolean True rather than the string "True".
                    Return New ColumnFilter() {New ColumnFilter("Status", FilterComparisionOperator.Equals, "Open")}
                Case SU.Fields.LevelReference
                    Return New ColumnFilter() {New ColumnFilter("Active", FilterComparisionOperator.Equals, True)}
                Case SU.Fields.LaneReference
                    ' A lane filter is built only when the partner control in
                    ' ValidationInformation has text, because Option Compare Text makes > "" true
                    ' for any non-empty string. Otherwise Nothing is returned and no filter
                    ' applies.
                    If suEntry1.ValidationInformation Is Nothing OrElse Not CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent).TextBoxText > "" Then
                        Return Nothing
                    Else
                        Dim laneFilters(0) As ColumnFilter
                        ' AssignmentReversedStatus must equal whatever the partner control
                        ' currently shows.
                        laneFilters(0).ColumnKey = SU.Fields.AssignmentReversedStatus.ToString
                        laneFilters(0).FilterComparison = FilterComparisionOperator.Equals
                        laneFilters(0).FilterValue = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent).TextBoxText
                        Return laneFilters
                    End If
                Case SU.Fields.ClaimNumber
                    ' For this field the partner is cast as an SUEntry rather than the
                    ' SuControlParent used by the other branches.
                    If suEntry1.ValidationInformation Is Nothing OrElse Not CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SUEntry).TextBoxText > "" Then
                        Return Nothing
                    Else
                        Dim claimFilters(0) As ColumnFilter
                        ' Uses NotEquals, so the row whose Description matches the partner entry's
                        ' text is left out of the search list.
                        claimFilters(0).ColumnKey = SU.Fields.Description.ToString
                        claimFilters(0).FilterComparison = FilterComparisionOperator.NotEquals
                        claimFilters(0).FilterValue = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SUEntry).TextBoxText
                        Return claimFilters
                    End If
                Case SU.Fields.ParticipantID
                    If suEntry1.ValidationInformation Is Nothing OrElse Not CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent).TextBoxText > "" Then
                        Return Nothing
                    Else
                        Dim participantFilters(0) As ColumnFilter
                        ' ActiveStatus is compared with the partner control's text, so what the
                        ' search list shows depends on the value typed in that partner.
                        participantFilters(0).ColumnKey = SU.Fields.ActiveStatus.ToString
                        participantFilters(0).FilterComparison = FilterComparisionOperator.Equals
                        participantFilters(0).FilterValue = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent).TextBoxText
                        Return participantFilters
                    End If
                Case Else
                    '---Ref 501
                    Return MyBase.SearchColumnFilters(suEntry1, IgnoreSaved)
                    '---End Ref 501
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets additional control parameters not set with the structure definition
    ''' </summary>
    ''' <param name="suEntry1">Value for <c>JalnoRen.SasControls.SuControlParent</c></param>
    ''' <remarks>
    ''' </remarks>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As JalnoRen.SasControls.SuControlParent)
        ' Errors are logged and not rethrown, so the control keeps whatever properties were
        ' already set.
        Try
            With suEntry1
                Select Case .DataFieldName
                    Case SU.Fields.PayPeriod
                        ' The default text is read from the payroll module's system data, not from
                        ' HR.
                        .DefaultText = CStr(SystemDataRead(SU.SystemFields.PR.PayPeriod.ToString, SU.LookUpValues.Modules.ModPR))
                    Case SU.Fields.Form
                        If TypeOf suEntry1 Is JalnoRen.SasControls.SuComboEntry Then
                            With DirectCast(suEntry1, JalnoRen.SasControls.SuComboEntry)
                                ' The combo both displays and stores the Code column, while
                                ' searches look up by FormName.
                                .DisplayMember = SU.Fields.Code.ToString
                                .ValueMember = SU.Fields.Code.ToString
                                .SearchRefFieldName = SU.Fields.FormName
                            End With
                        End If
                    Case Else
                        ' The base class handles every other field. Exit Sub then skips the combo
                        ' step below, so that step runs only for the fields handled here.
                        MyBase.SetControlProperties(suEntry1)
                        Exit Sub
                End Select
            End With

            If TypeOf suEntry1 Is JalnoRen.SasControls.SuComboEntry Then
                ' Combo entries handled above also pass through the two-argument overload with
                ' False. The data-row validation uses the same call to repair partner combos.
                SetControlProperties(DirectCast(suEntry1, JalnoRen.SasControls.SuComboEntry), False)
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Validation additional function
    ''' </summary>
    ''' <param name="suEntry1">entry to validate</param>
    ''' <returns>true is valid else false</returns>
    ''' <remarks>
    ''' </remarks>
    Friend Overrides Function ValidateAdditional(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent) As Boolean
        Try
            ' Branches that leave the Select without returning end up at the check below. If rtn
            ' is still True there, the entry is marked valid-corrected.
            Dim rtn As Boolean = True
            Select Case suEntry1.DataFieldName
                Case SU.Fields.ParticipantID, _
                   SU.Fields.PerformanceGoal, _
                   SU.Fields.ProjectReference, _
                   SU.Fields.ClaimNumber
                    ' These lookup fields are validated against the row the search selected. See
                    ' the data-row overload.
                    Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
                Case SU.Fields.EmployeeReference
                    ' An employee reference with no matching search row is rejected. When a row
                    ' exists, the code falls through and the entry is marked valid.
                    If suEntry1.SearchDataRow Is Nothing Then
                        suEntry1.ValidationChange("Invalid data", , ValidationCodes.ValueNotInList, True)
                        Return False
                    End If
                Case SU.Fields.IssueDate, _
                    SU.Fields.RenewalDate, _
                    SU.Fields.ExpirationDate
                    ' The three date controls are shared through a dictionary keyed by field.
                    ' Every result is written to the IssueDate control, whichever of the three is
                    ' being validated.
                    If TypeOf suEntry1.ValidationInformation Is Dictionary(Of SU.Fields, JalnoRen.SasControls.SuControlParent) Then
                        Dim validateInfo As Dictionary(Of SU.Fields, SuControlParent) = CType(suEntry1.ValidationInformation, Dictionary(Of NortaNix.SU.Fields, JalnoRen.SasControls.SuControlParent))
                        ' If the issue date is hidden or blank, nothing is compared and all three
                        ' dates count as valid.
                        If Not CType(validateInfo(SU.Fields.IssueDate), System.Windows.Forms.Control).Visible OrElse validateInfo(SU.Fields.IssueDate).TextBoxText = "" Then
                            validateInfo(SU.Fields.IssueDate).ValidationChange("", , ValidationCodes.ValidCorrected, True)
                            Return True
                        ElseIf CType(validateInfo(SU.Fields.RenewalDate), System.Windows.Forms.Control).Visible AndAlso validateInfo(SU.Fields.RenewalDate).TextBoxText <> "" AndAlso validateInfo(SU.Fields.IssueDate).DateValue > validateInfo(SU.Fields.RenewalDate).DateValue Then
                            validateInfo(SU.Fields.IssueDate).ValidationChange("Issue Date must be before Renewal Date.", , ValidationCodes.ValueNotInList, True)
                            Return False
                        ElseIf CType(validateInfo(SU.Fields.ExpirationDate), System.Windows.Forms.Control).Visible AndAlso validateInfo(SU.Fields.ExpirationDate).TextBoxText <> "" AndAlso validateInfo(SU.Fields.IssueDate).DateValue > validateInfo(SU.Fields.ExpirationDate).DateValue Then
                            validateInfo(SU.Fields.IssueDate).ValidationChange("Issue Date must be before Expiration Date.", , ValidationCodes.ValueNotInList, True)
                            Return False
                        Else
                            validateInfo(SU.Fields.IssueDate).ValidationChange("", , ValidationCodes.ValidCorrected, True)
                            Return True
                        End If
                    Else
                        Return MyBase.ValidateAdditional(suEntry1)
                    End If
                Case SU.Fields.UsageDate
                    If TypeOf suEntry1.ValidationInformation Is System.Data.DataRow Then
                        With CType(suEntry1.ValidationInformation, System.Data.DataRow)
                            ' A missing StartDate or EndDate in the sick-bank row falls back to
                            ' 1/1/1900 or 12/31/9999, so that side does not restrict the date.
                            ' Text that CDate cannot convert throws and is handled by the Catch.
                            If CDate(suEntry1.TextBoxText) < EVDEREL.EVDERELDates.DateValue(.Item(SU.Fields.StartDate.ToString), #1/1/1900#) Then
                                suEntry1.ValidationChange("Date cannot be less than sick bank starting date.", , ValidationCodes.ValueNotInList, True)
                                Return False
                            ElseIf CDate(suEntry1.TextBoxText) > EVDEREL.EVDERELDates.DateValue(.Item(SU.Fields.EndDate.ToString), #12/31/9999#) Then
                                suEntry1.ValidationChange("Date cannot be greater than sick bank ending date.", , ValidationCodes.ValueNotInList, True)
                                Return False
                            End If
                        End With
                    End If
                Case SU.Fields.StepLane
                    If TypeOf suEntry1.ValidationInformation Is JalnoRen.SasControls.SuControlParent Then
                        Dim wage As Decimal
                        ' The partner's value is formatted with no decimals before it is
                        ' converted, so 1234.56 becomes "1,235" and the wage is a whole number.
                        ' The entry's text is then replaced with the step-lane description built
                        ' from it.
                        wage = EVDEREL.EVDERELNumbers.DecimalValue(CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent).TextBoxValue.ToString("N0"))
                        suEntry1.TextBoxText = (EVDEREL.EVDERELMisc.SetStepLaneDescription(wage, suEntry1.TextBoxText))
                    End If
                Case SU.Fields.LaneReference, SU.Fields.SalaryStructure
                    ' Any entry for these fields that reaches this check is rejected.
                    suEntry1.ValidationChange("Invalid data", , ValidationCodes.ValueNotInList, True)
                    Return False
                Case SU.Fields.SickBankReference
                    If TypeOf suEntry1.ValidationInformation Is System.Data.DataRow Then
                        If CType(suEntry1.ValidationInformation, System.Data.DataRow) IsNot Nothing Then
                            With CType(suEntry1.ValidationInformation, System.Data.DataRow)
                                Dim max, min As Decimal
                                ' The parent form's name decides whether the deposit limits or the
                                ' withdrawal limits apply. Other forms skip the check, and the
                                ' entry is marked valid.
                                Select Case suEntry1.ParentForm.Name
                                    Case SU.Forms.frmSickLeaveBankD.ToString
                                        min = EVDEREL.EVDERELNumbers.DecimalValue(.Item(SU.Fields.DepositMinimum.ToString))
                                        max = EVDEREL.EVDERELNumbers.DecimalValue(.Item(SU.Fields.DepositMaximum.ToString))
                                        ' A limit of zero or less turns that side off. For
                                        ' example, with a minimum of 2 and a maximum of 0, a value
                                        ' of 10 is accepted.
                                        If suEntry1.TextBoxValue < min And min > 0 Then
                                            suEntry1.ValidationChange("Units cannot be less than sick bank deposit minimum of " & min.ToString & ".", , ValidationCodes.ValueNotInList, True)
                                            Return False
                                        ElseIf suEntry1.TextBoxValue > max And max > 0 Then
                                            suEntry1.ValidationChange("Units cannot be more than sick bank deposit maximum of " & max.ToString & ".", , ValidationCodes.ValueNotInList, True)
                                            Return False
                                        End If
                                    Case SU.Forms.frmSickLeaveBankW.ToString
                                        min = EVDEREL.EVDERELNumbers.DecimalValue(.Item(SU.Fields.WithdrawalMinimum.ToString))
                                        max = EVDEREL.EVDERELNumbers.DecimalValue(.Item(SU.Fields.WithdrawalMaximum.ToString))
                                        If suEntry1.TextBoxValue < min And min > 0 Then
                                            suEntry1.ValidationChange("Units cannot be less than sick bank withdrawal minimum of " & min.ToString & ".", , ValidationCodes.ValueNotInList, True)
                                            Return False
                                        ElseIf suEntry1.TextBoxValue > max And max > 0 Then
                                            suEntry1.ValidationChange("Units cannot be more than sick bank withdrawal maximum of " & max.ToString & ".", , ValidationCodes.ValueNotInList, True)
                                            Return False
                                        End If
                                End Select
                            End With
                        End If
                    End If
                Case SU.Fields.PositionType
                    Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
                Case SU.Fields.SalaryMinimum, SU.Fields.DepositMinimum, SU.Fields.WithdrawalMinimum
                    Dim ctrlSalaryMaximum As JalnoRen.SasControls.SuControlParent
                    ' ValidationInformation must hold the matching maximum control. A blank
                    ' minimum causes the maximum to be validated again, and a blank maximum leaves
                    ' the minimum unchecked.
                    ctrlSalaryMaximum = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                    If suEntry1.Text = "" Then
                        'TFS- 4490
                        ValidatePairedControl(ctrlSalaryMaximum)
                    ElseIf ctrlSalaryMaximum.Text = "" Then
                        'TFS- 4490
                    Else
                        ' Equal values are allowed. A minimum of 500 against a maximum of 400
                        ' flags this entry, and the maximum is set back to Valid unless it is
                        ' already marked ValueNotInList.
                        If EVDEREL.EVDERELNumbers.DecimalValue(suEntry1.Text) <= EVDEREL.EVDERELNumbers.DecimalValue(ctrlSalaryMaximum.Text) Then
                            'TFS- 4490
                            ValidatePairedControl(ctrlSalaryMaximum)
                        Else
                            If ctrlSalaryMaximum.ValidCode <> ValidationCodes.ValueNotInList Then
                                ctrlSalaryMaximum.ValidCode = ValidationCodes.Valid
                            End If
                            suEntry1.ValidationChange(suEntry1.LabelText & " cannot be greater than " & ctrlSalaryMaximum.LabelText, , ValidationCodes.ValueNotInList, True)
                            rtn = False
                        End If
                    End If
                Case SU.Fields.SalaryMaximum, SU.Fields.DepositMaximum, SU.Fields.WithdrawalMaximum
                    Dim ctrlSalaryMinimum As JalnoRen.SasControls.SuControlParent
                    ' This mirrors the minimum branch with the roles swapped: the partner is the
                    ' minimum control, and this entry is flagged when it is the smaller value.
                    ctrlSalaryMinimum = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                    If suEntry1.Text = "" Then
                        'TFS- 4490
                        ValidatePairedControl(ctrlSalaryMinimum)
                    ElseIf ctrlSalaryMinimum.Text = "" Then
                        'TFS- 4490
                    Else
                        If EVDEREL.EVDERELNumbers.DecimalValue(ctrlSalaryMinimum.Text) <= EVDEREL.EVDERELNumbers.DecimalValue(suEntry1.Text) Then
                            'TFS- 4490
                            ValidatePairedControl(ctrlSalaryMinimum)
                        Else
                            If ctrlSalaryMinimum.ValidCode <> ValidationCodes.ValueNotInList Then
                                ctrlSalaryMinimum.ValidCode = ValidationCodes.Valid
                            End If
                            suEntry1.ValidationChange(suEntry1.LabelText & " cannot be less than " & ctrlSalaryMinimum.LabelText, , ValidationCodes.ValueNotInList, True)
                            rtn = False
                        End If
                    End If
                Case Else
                    Return MyBase.ValidateAdditional(suEntry1)
            End Select
            ' Reached only by branches that did not return. If the method exits through the Catch,
            ' it ends without a Return, so the caller gets False.
            If rtn Then
                suEntry1.ValidationChange("", , ValidationCodes.ValidCorrected, True)
            End If
            Return rtn
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

     '''<summary>
     '''''Validation additional with datarow
     '''''</summary>
     '''<param name="suEntry1">entry to validate</param>
     '''<param name="dr">data row</param>
     '''<returns>True is valid else false</returns>
     '''<remarks>
     '''''</remarks>
    Friend Overrides Function ValidateAdditional(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal dr As System.Data.DataRow) As Boolean
        Dim dv, dv1 As System.Data.DataView
        Dim loValidateInformation, hidValidateInformation As JalnoRen.SasControls.SuControlParent
        Dim loDR As System.Data.DataRow
        Try
            ' The incoming row is replaced first, and every case below uses the replaced row.
            dr = ValidateAdditionalRow(suEntry1, dr)

            Select Case suEntry1.DataFieldName
                Case SU.Fields.ProjectReference, SU.Fields.ClaimNumber
                    ' A claim number equal to the partner entry's text is rejected before the row
                    ' is checked.
                    If suEntry1.DataFieldName = SU.Fields.ClaimNumber AndAlso suEntry1.TextBoxText > "" Then
                        If suEntry1.TextBoxText = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent).TextBoxText Then
                            suEntry1.ValidationChange("Invalid entry.", ValidationCodes.ValueNotInList)
                            Return False
                        End If
                    End If
                    If dr IsNot Nothing Then
                        ' The row's EmployeeID must match the primary key of the outer data
                        ' control that owns this entry's data control.
                        If EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.EmployeeID.ToString) <> suEntry1.SuDataControl.SuDataControl.PrimaryKey Then
                            suEntry1.ValidationChange("Claim Number is not for this employee.", ValidationCodes.ValueNotInList)
                            Return False
                        End If
                    End If
                    Return True
                Case SU.Fields.PerformanceGoal
                    loValidateInformation = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                    ' Clearing the goal unlocks the partner control. A non-empty goal with no row
                    ' leaves through Exit Try, and the function then returns False.
                    If dr Is Nothing Or suEntry1.TextBoxText = "" Then
                        loValidateInformation.Editable = True
                        If suEntry1.TextBoxText = "" Then
                            suEntry1.ValidationChange("", ValidationCodes.ValidCorrected)
                            Return True
                        Else
                            Exit Try
                        End If
                    End If
                    ' The partner control is filled from the row's columns, found by the partner's
                    ' own text, data and reference field names.
                    loValidateInformation.ChangeData(dr.Item(loValidateInformation.TextFieldName.ToString), _
                                                     dr.Item(loValidateInformation.DataFieldName.ToString), _
                                                     dr.Item(loValidateInformation.RefFieldName.ToString).ToString, _
                                                     ValidationCodes.ValidCorrected)
                    'Ref 17508
                    If loValidateInformation.PrimaryKeyValue Is DBNull.Value And TypeOf loValidateInformation Is JalnoRen.SasControls.SuComboEntry Then
                        SetControlProperties(DirectCast(loValidateInformation, JalnoRen.SasControls.SuComboEntry), False)
                        loValidateInformation.ChangeData(dr.Item(loValidateInformation.TextFieldName.ToString), _
                                                     dr.Item(loValidateInformation.DataFieldName.ToString), _
                                                     dr.Item(loValidateInformation.RefFieldName.ToString).ToString, _
                                                     ValidationCodes.ValidCorrected)
                    End If
                    'end ref 17508
                    loValidateInformation.Editable = False
                    suEntry1.ValidationChange("", ValidationCodes.ValidCorrected)
                    Return True
                Case SU.Fields.PositionType
                    ' Only existing records are checked; a new record is accepted at once. The
                    ' stored key decides the check: 278 is accepted as it is, 276 and 277 are
                    ' checked against usage rows, and any other key is rejected.
                    If Not suEntry1.SuDataControl.DataIsNew Then
                        Select Case EVDEREL.EVDERELNumbers.IntegerValue(suEntry1.PrimaryKeyValue)
                            Case 278
                                Return True
                            Case 276
                                'internal
                                dv = GetDataView(SU.Procedures.[Select].PositionTypeUsage.ToString, "@" & SU.Fields.PositionTypeID.ToString, suEntry1.SuDataControl.PrimaryKey)
                                ' The key the code marks internal is refused if any usage row for
                                ' this position type comes from Employment History.
                                dv.RowFilter = SU.Fields.TableName.ToString & " ='" & SU.Tables.EmploymentHistory.ToString & "'"
                                If dv.Count > 0 Then
                                    suEntry1.ValidationChange("This position type is used in Employment History and cannot be changed to internal.", , ValidationCodes.ValueNotInList, True)
                                    Return False
                                End If
                            Case 277
                                'external
                                dv1 = GetDataView(SU.Procedures.[Select].PositionTypeUsage.ToString, "@" & SU.Fields.PositionTypeID.ToString, suEntry1.SuDataControl.PrimaryKey)
                                ' The key the code marks external is refused if any usage row
                                ' comes from another table. The message follows the first such
                                ' row. For a table other than Positions or Negotiation Lanes, no
                                ' message is set, but False is still returned.
                                dv1.RowFilter = SU.Fields.TableName.ToString & " <> '" & SU.Tables.EmploymentHistory.ToString & "'"
                                If dv1.Count > 0 Then
                                    Dim usedIn As String = dv1(0)(SU.Fields.TableName.ToString).ToString
                                    Select Case usedIn
                                        Case SU.Tables.Positions.ToString
                                            suEntry1.ValidationChange("This position type is used in Positions and cannot be changed to external.", , ValidationCodes.ValueNotInList, True)
                                        Case SU.Tables.NegotiationLanes.ToString
                                            suEntry1.ValidationChange("This position type is used in Negotiation Lanes and cannot be changed to external.", , ValidationCodes.ValueNotInList, True)
                                    End Select
                                    Return False
                                End If
                            Case Else
                                suEntry1.ValidationChange("Invalid entry.", , ValidationCodes.ValueNotInList, True)
                                Return False
                        End Select
                    End If
                    suEntry1.ValidationChange("", ValidationCodes.ValidCorrected)
                    Return True
                Case SU.Fields.ParticipantID

                    ' Participant data feeds two chained partners: the control in
                    ' ValidationInformation, and the control held in that control's own
                    ' ValidationInformation.
                    loValidateInformation = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                    hidValidateInformation = CType(loValidateInformation.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                    If dr Is Nothing Or suEntry1.TextBoxText = "" Then
                        loValidateInformation.Editable = True
                        ' When the participant is cleared, the second partner is unlocked only if
                        ' the first partner is also blank.
                        hidValidateInformation.Editable = (loValidateInformation.TextBoxText = "")
                    Else
                        ' The participant is looked up again by the typed text instead of through
                        ' dr, and both partners are filled from that row and then locked.
                        loDR = GetDataRow(SU.Procedures.LookUp.Participant.ToString, "@ID", suEntry1.TextBoxText)
                        loValidateInformation.ChangeData(loDR.Item(loValidateInformation.TextFieldName.ToString), _
                                                         loDR.Item(loValidateInformation.DataFieldName.ToString), _
                                                         loDR.Item(loValidateInformation.RefFieldName.ToString).ToString, _
                                                         ValidationCodes.ValidCorrected)
                        'Ref 17508
                        If loValidateInformation.PrimaryKeyValue Is DBNull.Value And TypeOf loValidateInformation Is JalnoRen.SasControls.SuComboEntry Then
                            SetControlProperties(DirectCast(loValidateInformation, JalnoRen.SasControls.SuComboEntry), False)
                            loValidateInformation.ChangeData(loDR.Item(loValidateInformation.TextFieldName.ToString), _
                                                         loDR.Item(loValidateInformation.DataFieldName.ToString), _
                                                         loDR.Item(loValidateInformation.RefFieldName.ToString).ToString, _
                                                         ValidationCodes.ValidCorrected)
                        End If
                        'end ref 17508 
                        hidValidateInformation.ChangeData(loDR.Item(hidValidateInformation.TextFieldName.ToString), _
                                                         loDR.Item(hidValidateInformation.DataFieldName.ToString), _
                                                         loDR.Item(hidValidateInformation.RefFieldName.ToString).ToString, _
                                                         ValidationCodes.ValidCorrected)
                        If hidValidateInformation.PrimaryKeyValue Is DBNull.Value And TypeOf hidValidateInformation Is JalnoRen.SasControls.SuComboEntry Then
                            SetControlProperties(DirectCast(hidValidateInformation, JalnoRen.SasControls.SuComboEntry), False)
                            hidValidateInformation.ChangeData(loDR.Item(hidValidateInformation.TextFieldName.ToString), _
                                                         loDR.Item(hidValidateInformation.DataFieldName.ToString), _
                                                         loDR.Item(hidValidateInformation.RefFieldName.ToString).ToString, _
                                                         ValidationCodes.ValidCorrected)
                        End If

                        suEntry1.ValidationChange("", ValidationCodes.ValidCorrected)
                        loValidateInformation.Editable = False
                        hidValidateInformation.Editable = False


                    End If
                    Return True
                Case Else
                    Return MyBase.ValidateAdditional(suEntry1, dr)
            End Select
        Catch ex As Exception
            ' Any failure is logged and the entry counts as invalid.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Return False
        End Try
    End Function


#Region "Declarations"
#End Region

End Class
