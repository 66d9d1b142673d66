' Payroll-specific validation and grid lookup hooks for the Payroll business class, layered over
' SasBusiness. The one-argument ValidateAdditional switches on the control's DataFieldName. It
' handles cross-field checks itself, such as paired dates, a two-part pay item code, record keys
' and masks, and routes lookup-style and amount-style fields to the overload that takes a DataRow;
' unmatched fields go to the base class. Both overloads report results by calling ValidationChange
' on the control and often on sibling controls carried in ValidationInformation, so one call can
' change the state of several controls. LookupProcedure picks a stored procedure name and fills
' its parameters for grid cell lookups, deferring to the base otherwise. Option Compare Text makes
' the = and <> string comparisons below case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Imports JalnoRen.Data
Imports JalnoRen.SasControls

Imports NortaNix
Imports NortaNix.SU

Imports EVDEREL

Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree

Imports System.Windows.Forms
Imports System.Text.RegularExpressions

Imports System.Runtime.Remoting.Messaging
Imports JalnoRen.Interfaces

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Validated"
    ''' <summary>
    ''' Returns True when the entry is acceptable. Cases that leave the Select without returning,
    ''' for example when ValidationInformation is not the expected type, make the function return
    ''' False, the Boolean default.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent) As Boolean
        Select Case suEntry1.DataFieldName
            Case Fields.PayrollItem
                ' ValidationInformation holds the two halves of the pay item code under keys 0 and
                ' 1; the lookup uses their concatenation, and both halves always get the same
                ' result.
                If TypeOf suEntry1.ValidationInformation Is Dictionary(Of Integer, SasControls.SuControlParent) Then
                    With DirectCast(suEntry1.ValidationInformation, Dictionary(Of Integer, SasControls.SuControlParent))
                        ' The combined code "MU" is accepted without a database lookup. Because of
                        ' Option Compare Text, "mu" also matches.
                        If (.Item(0).TextBoxText & .Item(1).TextBoxText) = "MU" Then
                            .Item(0).ValidationChange("", "", ValidationCodes.Valid)
                            .Item(1).ValidationChange("", "", ValidationCodes.Valid)
                            Return True
                        ' If either half is still empty, the entry is rejected without marking
                        ' either half, so a partly typed code shows no error yet.
                        ElseIf .Item(0).TextBoxText = "" Or .Item(1).TextBoxText = "" Then
                            Return False
                        Else
                            Dim drGrid2 As DataRow
                            ' The country key comes from the control's Tag; no returned row means
                            ' the combined code is unknown for that country.
                            drGrid2 = GetDataRow(Procedures.LookUp.PayrollItem.ToString, New SqlClient.SqlParameter("@ID", .Item(0).TextBoxText & .Item(1).TextBoxText), _
                               New SqlClient.SqlParameter("@CountryCodeLkUpKey", suEntry1.Tag))
                            If drGrid2 Is Nothing Then
                                .Item(0).ValidationChange("Invalid entry.", "", ValidationCodes.Invalid)
                                .Item(1).ValidationChange("Invalid entry.", "", ValidationCodes.Invalid)
                                Return False
                            Else
                                .Item(0).ValidationChange("", "", ValidationCodes.Valid)
                                .Item(1).ValidationChange("", "", ValidationCodes.Valid)
                                Return True
                            End If
                        End If
                    End With
                End If
            ' On the project setup forms a short key is repaired rather than rejected. On the
            ' listed entry forms it must already fill MaxLength. Other forms, or a control with no
            ' SasForm, are accepted as typed.
            Case Fields.RcdKy
                If suEntry1.SasForm IsNot Nothing Then
                    Select Case suEntry1.SasForm.Name
                        Case Forms.ProjectPartSetup.ToString, Forms.ProjectActivity.ToString, Forms.ProjectType.ToString
                            If suEntry1.TextBoxText.Length <> suEntry1.MaxLength Then
                                ' The key is padded on the left with '0' up to MaxLength, so with
                                ' MaxLength 5 an entry of "42" becomes "00042".
                                suEntry1.TextBoxText = EVDERELStrings.PadLeft(suEntry1.TextBoxText, suEntry1.MaxLength, "0"c)
                            End If
                        Case Forms.JournalEntries.ToString, Forms.ClaimMaint.ToString, _
                         Forms.ClaimSetup.ToString, Forms.IndividualEntry.ToString, _
                         Forms.TaskMaint.ToString, Forms.EmployeeBenefitCode.ToString
                            ' Trim means padding spaces do not count toward the length here,
                            ' unlike the padding branch, which compares the untrimmed text.
                            If suEntry1.TextBoxText.Trim.Length <> suEntry1.MaxLength Then
                                suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Invalid)
                                Return False
                            End If
                    End Select
                End If
                suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                Return True
            Case Fields.StartDate, Fields.EndDate
                ' The dictionary maps StartDate and EndDate to their controls; whichever one is
                ' being validated, the other becomes the comparison partner.
                If TypeOf suEntry1.ValidationInformation Is Dictionary(Of Fields, SasControls.SuControlParent) Then
                    Dim suEntryCompare1 As SasControls.SuControlParent
                    With DirectCast(suEntry1.ValidationInformation, Dictionary(Of Fields, SasControls.SuControlParent))
                        If suEntry1.DataFieldName = Fields.StartDate Then
                            suEntryCompare1 = .Item(Fields.EndDate)
                        Else
                            suEntryCompare1 = .Item(Fields.StartDate)
                        End If
                        ' An empty optional date is valid. The partner's error is cleared only
                        ' when it is exactly the date-order message, so any other error on the
                        ' partner stays.
                        If suEntry1.Required = False And suEntry1.TextBoxText = "" Then
                            suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                            If suEntryCompare1.ValidationMessageError = "End Date must be later than Start Date." Then
                                suEntryCompare1.ValidationChange("", "", ValidationCodes.None, True)
                            End If
                            Return True
                        ElseIf EVDERELDates.IsDate(suEntry1.TextBoxText) = False Then
                            suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Invalid)
                            Return False
                        Else
                            ' With the partner not holding a valid date, there is nothing to
                            ' compare, so this date stands on its own.
                            If EVDERELDates.IsDate(suEntryCompare1.TextBoxText) = False Then
                                suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                                Return True
                            Else
                                ' A result below 1 is taken as the dates being in order; both
                                ' controls are then marked valid together, which also clears an
                                ' order error left on the partner.
                                If EVDERELDates.DateCompare(.Item(Fields.StartDate).TextBoxText, .Item(Fields.EndDate).TextBoxText, False) < 1 Then
                                    .Item(Fields.StartDate).ValidationChange("", "", ValidationCodes.Valid)
                                    .Item(Fields.EndDate).ValidationChange("", "", ValidationCodes.Valid)
                                    Select Case suEntry1.ParentForm.Name
                                        Case Forms.Employee.ToString, Forms.PayrollEntry.ToString
                                            ' On the employee and payroll entry forms, a range
                                            ' longer than 60 days only raises a warning and still
                                            ' returns True. For example, 1 Jan to 3 Mar in a
                                            ' non-leap year is 61 days and warns; 1 Jan to 2 Mar
                                            ' is 60 and does not.
                                            If EVDERELDates.DateDiff(DateInterval.Day, .Item(Fields.StartDate).TextBoxText, .Item(Fields.EndDate).TextBoxText, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) > 60 Then
                                                suEntry1.ValidationChange("", .Item(Fields.EndDate).LabelText & " is more than 60 days after " & .Item(Fields.StartDate).LabelText,
                                                 JalnoRen.SasControls.ValidationCodes.WaringValidation, True)
                                            End If
                                    End Select
                                    Return True
                                Else
                                    ' When the dates are out of order and End Date cannot be
                                    ' edited, End Date is cleared to DBNull instead of showing an
                                    ' error the user could not correct.
                                    If .Item(Fields.EndDate).Editable = False Then
                                        .Item(Fields.StartDate).ValidationChange("", "", ValidationCodes.Valid)
                                        .Item(Fields.EndDate).NewData(DBNull.Value, ValidationCodes.None)
                                        Return True
                                    Else
                                        ' Start Date is set to None rather than Invalid, so only
                                        ' End Date carries the order message that the empty-date
                                        ' branch later looks for.
                                        .Item(Fields.StartDate).ValidationChange("", "", ValidationCodes.None)
                                        .Item(Fields.EndDate).ValidationChange("End Date must be later than Start Date.", "", ValidationCodes.Invalid)
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    End With
                End If
            Case Fields.EmployeeKey, Fields.LkUpKey, Fields.LkUpKey2, Fields.PayCode
                ' Lookup-key fields are checked against the row the control already found in its
                ' search.
                Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
            Case Fields.CheckSearchFieldValue
                If suEntry1.Enabled _
                 AndAlso suEntry1.TextBoxText <> "" _
                 AndAlso suEntry1.TextBoxText.StartsWith("XX") = False Then
                    ' A non-empty mask must start with "XX" while the control is enabled; a
                    ' disabled or empty control passes.
                    suEntry1.ValidationChange("Payables mask must start with XX.", JalnoRen.SasControls.ValidationCodes.Invalid)
                    Return False
                End If
                suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                Return True
            Case Fields.Amount, Fields.Rate, Fields.CheckNumber, Fields.PayDate, _
                 Fields.RegularHours, Fields.RemainingHours, Fields.RemainingVacationHours, _
                 Fields.RemainingSickHours, Fields.WeeklyDates
                Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
            Case Fields.DedLkUpKey, Fields.DedLkUpKey2, Fields.BenLkUpKey, _
                 Fields.BenLkUpKey2, Fields.VltLkUpKey, Fields.VltMatchLkUpKey, _
                 Fields.PayLookupKey, Fields.PayLookupKey2, Fields.GlobalLookupKey, _
                 Fields.CheckLkUpKey1, Fields.CheckLkUpKey2, Fields.DedBenCheckLkUpKey
                Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
            Case Fields.CurrentMaximum
                If suEntry1.Enabled _
                 AndAlso EVDERELNumbers.IntegerValue(suEntry1.PrimaryKeyValue) = 1046 Then
                    suEntry1.ValidationChange("Invalid for this deduction type.", JalnoRen.SasControls.ValidationCodes.Invalid)
                    Return False
                End If
                suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                Return True
            Case Fields.FiscalYear
                ' A fiscal year differing from the control's non-empty DefaultText gives only a
                ' warning and returns True without running the base check.
                If suEntry1.DefaultText <> "" _
                 AndAlso suEntry1.TextBoxText <> suEntry1.DefaultText Then
                    suEntry1.ValidationChange("", "Date does not match System File.", JalnoRen.SasControls.ValidationCodes.WaringValidation)
                    Return True
                End If
                Return MyBase.ValidateAdditional(suEntry1)
            Case Else
                Return MyBase.ValidateAdditional(suEntry1)
        End Select
    End Function

    ''' <summary>
    ''' Row-based checks for the fields routed from the one-argument overload. Any case that neither
    ''' returns nor throws, and any caught exception, ends in the base overload with the possibly
    ''' replaced row.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal dr As System.Data.DataRow) As Boolean
        Try
            ' The row may be replaced here, and it is the replacement that the checks below and
            ' the final base call use.
            dr = ValidateAdditionalRow(suEntry1, dr)
            Select Case suEntry1.DataFieldName
                Case Fields.EmployeeKey
                    ' For an employee key, the ActiveEmployee column of the row decides; a False
                    ' value rejects the employee.
                    If EVDERELMisc.BooleanValue(dr, Fields.ActiveEmployee.ToString) = False Then
                        suEntry1.ValidationChange("Employee is not active.", "", JalnoRen.SasControls.ValidationCodes.Invalid)
                        Return False
                    Else
                        suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                        Return True
                    End If
                Case Fields.PayCode
                    If TypeOf suEntry1.ValidationInformation Is SasControls.SuControlParent Then
                        ' The pay code row is judged by the same ActiveEmployee column used for
                        ' employees.
                        If EVDERELMisc.BooleanValue(dr, Fields.ActiveEmployee.ToString) = False Then
                            suEntry1.ValidationChange("Inactive pay code", "", JalnoRen.SasControls.ValidationCodes.Invalid)
                            Return False
                        End If
                        ' ValidationInformation here is the companion control, probably the
                        ' employee; its integer key must be above 0 before a copy is attempted.
                        Dim intRcdKy As Integer = EVDERELNumbers.IntegerValue(DirectCast(suEntry1.ValidationInformation, SasControls.SuControlParent).PrimaryKeyValue)
                        ' When the search row shows the pay code is not already the employee's,
                        ' CopyPayCodeFiscalYear is asked for it using both keys and texts and the
                        ' batch's fiscal year.
                        If EVDERELMisc.BooleanValue(suEntry1.SearchDataRow, "EmployeePayCode") = False And intRcdKy > 0 Then
                            Dim dvModipay As DataView = CopyPayCodeFiscalYear(intRcdKy, DirectCast(suEntry1.ValidationInformation, SasControls.SuControlParent).TextBoxText,
                              EVDERELNumbers.IntegerValue(suEntry1.PrimaryKeyValue), suEntry1.TextBoxText, EVDERELNumbers.IntegerValue(suEntry1.SasForm.BatchDataRow, Fields.FiscalYear.ToString),
                              False, MessageBoxButtons.YesNo, False)
                            ' Nothing returned is an error only for an expense batch; otherwise
                            ' the code falls through to Valid. A returned view replaces the
                            ' control's search data.
                            If dvModipay Is Nothing Then
                                If EVDERELMisc.BooleanValue(suEntry1.SasForm.BatchDataRow, Fields.Expense.ToString) Then
                                    suEntry1.ValidationChange("Employee must have this pay code for expense payroll.", "", _
                                      JalnoRen.SasControls.ValidationCodes.Invalid)
                                    Return False
                                End If
                            Else
                                suEntry1.SearchDataView = dvModipay
                            End If

                        End If
                    End If
                    suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                    Return True
                Case Fields.LkUpKey, Fields.LkUpKey2
                    ' The entry is rejected when a row was found and its key equals the PrimaryKey
                    ' of the control's own data control, so a record cannot point at itself.
                    If suEntry1.SuDataControl.PrimaryKey = EVDERELNumbers.IntegerValue(suEntry1.PrimaryKeyValue) And dr Is Nothing = False Then
                        suEntry1.ValidationChange("Invalid data.", "", JalnoRen.SasControls.ValidationCodes.Invalid)
                        Return False
                    End If
                    suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                    Return True
                Case Fields.Amount, Fields.Rate, Fields.CheckNumber, Fields.PayDate, Fields.RegularHours, Fields.RemainingHours,
                    Fields.RemainingVacationHours, Fields.RemainingSickHours, Fields.WeeklyDates
                    ' Paired-field rule: it fails only when both controls are empty. For example,
                    ' Amount "" with Rate "12.5" marks both valid, and both blank marks both
                    ' required.
                    If TypeOf suEntry1.ValidationInformation Is SasControls.SuControlParent Then
                        Dim suEntry2 As SuControlParent
                        suEntry2 = DirectCast(suEntry1.ValidationInformation, SuControlParent)
                        If suEntry1.TextBoxText = "" _
                         AndAlso suEntry2.TextBoxText = "" Then
                            suEntry1.ValidationChange("This is a required field.", "", JalnoRen.SasControls.ValidationCodes.Invalid)
                            suEntry2.ValidationChange("This is a required field.", "", JalnoRen.SasControls.ValidationCodes.Invalid)
                            Return False
                        Else
                            suEntry1.ValidationChange("", "", ValidationCodes.Valid)
                            suEntry2.ValidationChange("", "", ValidationCodes.Valid)
                            Return True
                        End If
                    End If
                    ' Keys 0 and 1 are the amount and rate controls and key 2 is a check box; a
                    ' checked box or text in either control satisfies the rule for both.
                    If TypeOf suEntry1.ValidationInformation Is Dictionary(Of Integer, ISasControls) Then
                        Dim suffixAmount As SuControlParent
                        Dim suffixRate As SuControlParent
                        With DirectCast(suEntry1.ValidationInformation, Dictionary(Of Integer, ISasControls))
                            suffixAmount = DirectCast(.Item(0), SuControlParent)
                            suffixRate = DirectCast(.Item(1), SuControlParent)
                            If DirectCast(.Item(2), JalnoRen.SasControls.SuCheckBox).Checked = True _
                              OrElse (suffixAmount.TextBoxText <> "" _
                              OrElse suffixRate.TextBoxText <> "") Then
                                suffixAmount.ValidationChange("", "", ValidationCodes.Valid)
                                suffixRate.ValidationChange("", "", ValidationCodes.Valid)
                                Return True
                            Else
                                suffixAmount.ValidationChange("This is a required field.", "", JalnoRen.SasControls.ValidationCodes.Invalid)
                                suffixRate.ValidationChange("This is a required field.", "", JalnoRen.SasControls.ValidationCodes.Invalid)
                                Return False
                            End If
                        End With
                    End If
                Case Fields.DedLkUpKey, Fields.DedLkUpKey2, Fields.BenLkUpKey,
                    Fields.BenLkUpKey2, Fields.VltLkUpKey, Fields.VltMatchLkUpKey, _
                     Fields.PayLookupKey, Fields.PayLookupKey2, Fields.GlobalLookupKey,
                    Fields.CheckLkUpKey1, Fields.CheckLkUpKey2, Fields.DedBenCheckLkUpKey
                    If TypeOf suEntry1.ValidationInformation Is Dictionary(Of Fields, SasControls.SuControlParent) Then
                        With DirectCast(suEntry1.ValidationInformation, Dictionary(Of Fields, SasControls.SuControlParent))
                            ' _Rcdkey1 is the lookup being edited. With no key chosen, the linked
                            ' CheckLkUpKey is cleared, and the empty lookup is allowed only while
                            ' both CheckAmount and CheckMatchAmount are 0.
                            If .Item(Fields._Rcdkey1).PrimaryKeyValue Is DBNull.Value Then
                                If .ContainsKey(Fields.CheckLkUpKey) Then
                                    .Item(Fields.CheckLkUpKey).NewData()
                                End If
                                If .Item(Fields.CheckAmount).TextBoxValue = 0 AndAlso .Item(Fields.CheckMatchAmount).TextBoxValue = 0 Then
                                    .Item(Fields._Rcdkey1).ValidationChange("", ValidationCodes.Valid)
                                    ' A Duplicate state on BenLkUpKey2 is cleared once the clash
                                    ' is gone, but other error states on it are left untouched.
                                    If .Item(Fields.BenLkUpKey2).ValidCode = ValidationCodes.Duplicate Then
                                        .Item(Fields.BenLkUpKey2).ValidationChange("", ValidationCodes.Valid)
                                    End If
                                    Return True
                                Else
                                    .Item(Fields._Rcdkey1).ValidationChange("This is a required field.", JalnoRen.SasControls.ValidationCodes.Invalid)
                                    Return False
                                End If
                            Else
                                If .ContainsKey(Fields.CheckLkUpKey) Then
                                    ' With a key chosen, CheckLkUpKey is filled from that lookup's
                                    ' search row, keeping the two controls in step.
                                    .Item(Fields.CheckLkUpKey).NewData(.Item(Fields._Rcdkey1).SearchDataRowField(Fields.CheckLkUpKey.ToString, False), ValidationCodes.Valid)
                                End If
                                ' Keys are compared as integers, so the same record chosen in both
                                ' _Rcdkey1 and BenLkUpKey2 flags both as Duplicate and fails.
                                If EVDERELNumbers.IntegerValue(.Item(Fields._Rcdkey1).PrimaryKeyValue) = EVDERELNumbers.IntegerValue(.Item(Fields.BenLkUpKey2).PrimaryKeyValue) Then
                                    .Item(Fields._Rcdkey1).ValidationChange("Duplicate entry.", ValidationCodes.Duplicate)
                                    .Item(Fields.BenLkUpKey2).ValidationChange("Duplicate entry.", ValidationCodes.Duplicate)
                                    Return False
                                Else
                                    .Item(Fields._Rcdkey1).ValidationChange("", ValidationCodes.Valid)
                                    If .Item(Fields.BenLkUpKey2).ValidCode = ValidationCodes.Duplicate Then
                                        .Item(Fields.BenLkUpKey2).ValidationChange("", ValidationCodes.Valid)
                                    End If
                                    Return True
                                End If
                            End If
                        End With
                    End If
            End Select
        Catch ex As Exception
            ' Failures are logged instead of raised, and validation continues with the base
            ' overload below.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MyBase.ValidateAdditional(suEntry1, dr)
    End Function

#End Region
#Region "Look Up"
    ''' <summary>
    ''' Returns the name of the stored procedure for a grid cell lookup and sets Parameters ByRef to
    ''' match. Exit Select, an unmatched column or form, or an exception all lead to the base
    ''' implementation, which gets the same Parameters.
    ''' </summary>
    Friend Overrides Function LookupProcedure(ByVal suGrid1 As JalnoRen.SasControls.SuGrid,
      ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef Parameters() As SqlClient.SqlParameter,
      ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) As String
        Dim stLookUpKey As String
        Dim stCellText As String
        Try
            stCellText = suGridCell.Text
            stLookUpKey = CellColumnKey(suGridCell)
            ' Called before the column switch; stCellText and stLookUpKey are passed in from the
            ' cell values read just above.
            LookupProcedureKeys(suGridCell, e, stCellText, stLookUpKey)
            Select Case suGridCell.Column.Key
                Case Fields.Employee.ToString
                    ' Employee lookups are batch-specific only on the payroll entry form;
                    ' elsewhere the base decides.
                    If suGrid1.ParentForm.Name <> Forms.PayrollEntry.ToString Then Exit Select
                    Parameters = {New SqlClient.SqlParameter("@ID", suGridCell.Text),
                      New SqlClient.SqlParameter("@BatchKey", suGrid1.SasForm.BatchKey)}
                    Return Procedures.[Select].BatchEmployee.ToString
                Case Fields.FederalID.ToString, Fields.SSNo.ToString
                    Select Case suGrid1.ParentForm.Name
                        Case Forms.Attorney.ToString, Forms.IndividualEntry.ToString
                            ' Hyphens and spaces are stripped before the search, so "12-34 5" is
                            ' sent as "12345".
                            Parameters = {New SqlClient.SqlParameter("@FederalID", stCellText.Replace("-", "").Replace(" ", ""))}
                            Return Procedures.LookUp.Individual.ToString
                    End Select
                Case Fields.LastName.ToString, Fields.FirstName.ToString
                    Select Case suGrid1.ParentForm.Name
                        Case Forms.Attorney.ToString, Forms.IndividualEntry.ToString
                            ' Both name cells are read from the row whichever one was edited, so
                            ' the lookup always uses the full name pair.
                            Dim stLastName As String = suGridCell.Row.Cells.Item(Fields.LastName.ToString).Text
                            Dim stFirstName As String = suGridCell.Row.Cells.Item(Fields.FirstName.ToString).Text
                            Parameters = {New SqlClient.SqlParameter("@LastName", stLastName),
                              New SqlClient.SqlParameter("@FirstName", stFirstName)}

                            Return Procedures.LookUp.Individual.ToString
                    End Select
                Case Fields.ViolationTypeKey.ToString
                    ' This check uses the grid's OwnerName, not the parent form name used by the
                    ' other cases.
                    If suGrid1.OwnerName <> Forms.AutoVoucherPayroll.ToString Then Exit Select
                    Parameters = {New SqlClient.SqlParameter("@ID", stCellText)}
                    Return Procedures.LookUp.ViolationType.ToString
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MyBase.LookupProcedure(suGrid1, suGridCell, Parameters, e)
    End Function
#End Region

End Class
