' Validates entry controls field by field and writes each outcome back onto the control.
' ValidateControl is the entry point: it checks the format, returns early when the control's
' ValidCode already holds a verdict, and otherwise applies a rule chosen by DataFieldName. Cases
' with no rule of their own go to ValidateControlFallthrough, which picks a lookup, additional
' validation or plain acceptance. ValidateAdditional runs record-level checks against a DataRow
' that ValidateAdditionalRow may fetch first, and ValidateRelatedControl copies looked-up values
' into a partner control passed in through ValidationInformation. Option Compare Text makes every
' = , <> and Select Case on strings here case-insensitive, so "v" matches "V" and form names match
' in any case.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL
Partial Public Class SasBusiness

#Region " Public Methods to deal with data "

    ''' <summary>
    ''' Only an Invalid partner is reset to Validated, with the extra True flag; a control in any
    ''' other state is left as it is.
    ''' </summary>
    Protected Sub ValidatePairedControl(ByVal suEntry1 As SasControls.SuControlParent)
        If suEntry1.ValidCode = ValidationCodes.Invalid Then
            suEntry1.ValidationChange("", "", ValidationCodes.Validated, True)
        End If
    End Sub
    ''' <summary>
    ''' Record-level checks that run after the basic field checks pass. Each rejecting branch sets
    ''' Invalid and returns False. A field with no rule here, or one that passes a rule that does
    ''' not return, reaches the final Validated/True at the end.
    ''' </summary>
    Friend Overridable Function ValidateAdditional(ByVal suEntry1 As SasControls.SuControlParent, ByVal dr As DataRow) As Boolean

        Try
            ' The row passed in is replaced when the control is a combo whose row is missing or
            ' only a search-list row. The checks below therefore see the full looked-up record.
            dr = ValidateAdditionalRow(suEntry1, dr)
            Select Case suEntry1.DataFieldName
                Case SU.Fields.IDSource, SU.Fields.AccountNbr, SU.Fields.BoxID, SU.Fields.AccountName
                    ' A row flagged ProtectedSource locks all four account-identity fields,
                    ' whatever value was typed.
                    If EVDERELMisc.BooleanValue(dr, SU.Fields.ProtectedSource.ToString) Then
                        suEntry1.ValidationChange("This is an automatic account.", "", ValidationCodes.Invalid)
                        Return False
                    End If
            End Select
            Select Case suEntry1.DataFieldName
                ' The Tag chooses the check mode. "Replace" compares against the check being
                ' replaced, and any other Tag checks posting status on the check-payment form. A
                ' check number that passes leaves this Select and ends as Validated/True below.
                Case SU.Fields.CheckNbr
                    Select Case EVDERELStrings.ToString(suEntry1.Tag)
                        Case "Replace"
                            If dr IsNot Nothing Then
                                ' In replace mode ValidationInformation is a dictionary of partner
                                ' controls keyed by field. If the stored check number differs from
                                ' the typed one, the typed number belongs to another check already
                                ' on file.
                                If TypeOf suEntry1.ValidationInformation Is Dictionary(Of SU.Fields, SuControlParent) Then
                                    Dim dict As Dictionary(Of SU.Fields, SuControlParent)
                                    dict = suEntry1.ValidationInformation
                                    If dict(SU.Fields.CheckNbr).TextBoxText <> suEntry1.TextBoxText Then
                                        suEntry1.ValidationChange("Check is already on file.", ValidationCodes.Invalid)
                                        Return False
                                    End If
                                End If
                            End If
                        Case Else
                            If suEntry1.ParentForm.Name = SU.Forms.CheckPayment.ToString Then
                                ' OrElse keeps the column read off a missing row. A missing row
                                ' and an unposted check give the same message.
                                If dr Is Nothing OrElse Not CType(dr(SU.Fields.CheckPosted.ToString), Boolean) Then
                                    suEntry1.ValidationChange("Check is not posted.", "", ValidationCodes.Invalid)
                                    Return False
                                End If
                                ' A posted check is still rejected once it has any cleared date.
                                If dr(SU.Fields.CheckClearedDate.ToString) IsNot DBNull.Value Then
                                    suEntry1.ValidationChange("Check is already cleared.", ValidationCodes.Invalid)
                                    Return False
                                End If
                            End If
                    End Select

                ' Here ValidationInformation holds the paired state control. The country is judged
                ' by whether a key is set (PrimaryKeyValue) and whether the state text is blank.
                Case SU.Fields.CountryID
                    Dim suentrystate As SuControlParent = suEntry1.ValidationInformation
                    ' No country key and a blank state are consistent, so the state is marked
                    ' Validated. Execution then continues to the Validated/True below.
                    If suEntry1.PrimaryKeyValue Is DBNull.Value And suentrystate.TextBoxText = "" Then
                        suentrystate.ValidationChange("", "", ValidationCodes.Validated, False)
                    ElseIf suentrystate.TextBoxText = "" And suEntry1.PrimaryKeyValue IsNot DBNull.Value Then
                        ' A country without a state only gets a warning (PartiallyValid) and
                        ' returns True, so the user can carry on.
                        suEntry1.ValidationChange("", "Country will not save without a valid state.", ValidationCodes.PartiallyValid, True)
                        Return True
                    End If
                    suEntry1.ValidationChange("", ValidationCodes.Validated)
                    Return True
                Case SU.Fields.ReportDescription
                    ' A blank description with no matching row is rejected outright.
                    If dr Is Nothing And suEntry1.TextBoxText = "" Then
                        suEntry1.ValidationChange("Invalid data.", "", ValidationCodes.Invalid, True)
                        Return False
                    End If
                    ' The row is an existing report with this name. It is acceptable only when it
                    ' is the record being edited. For example, editing report 12 and finding a row
                    ' with ReportID 12 passes, but a row with ReportID 7 gives "already exists".
                    If dr Is Nothing OrElse EVDERELNumbers.IntegerValue(dr, SU.Fields.ReportID.ToString) = suEntry1.SuDataControl.PrimaryKey Then
                        suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                    Else
                        suEntry1.ValidationChange("Report name already exists.", "", ValidationCodes.Invalid, True)
                        Return False
                    End If
                    Return True
                Case SU.Fields.State
                    ' For a state, the partner is the country control. It is filled from the row's
                    ' CountryRef, CountryID and CountryRefID columns and locked.
                    Dim suentrycountry As SuControlParent = suEntry1.ValidationInformation
                    Return ValidateRelatedControl(suEntry1, suentrycountry, dr, SU.Fields.CountryRef, SU.Fields.CountryID, SU.Fields.CountryRefID)
            End Select
        Catch ex As Exception
            ' Any exception above, such as a missing dictionary key, is logged and the entry
            ' still ends as Validated with True.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        'if we get to this point time to leave
        suEntry1.ValidationChange("", "", ValidationCodes.Validated)
        Return True
    End Function
    Protected Function ValidateAdditionalRow(ByVal suEntry1 As SasControls.SuControlParent, ByVal drSearch As DataRow) As DataRow
        Try
            If TypeOf suEntry1 Is SuComboEntry Then
                If drSearch Is Nothing OrElse drSearch.Table.TableName.EndsWith("ComboSearch") Then
                    Select Case suEntry1.ProcedureLookup
                        ' These two lookup values mean no procedure is configured, so the incoming
                        ' row is kept.
                        Case SU.Procedures.LookUp.NoAction, SU.Procedures.LookUp.Nothing
                        Case Else
                            drSearch = GetDataRow(suEntry1.ProcedureLookup.ToString, "@ID", suEntry1.TextBoxText)
                    End Select
                End If
            End If
        Catch ex As Exception
            ' If the lookup throws, the incoming row is returned unchanged.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return drSearch
    End Function
    ''' <summary>
    ''' Overload that reads the three column names from the partner control's own TextFieldName,
    ''' DataFieldName and RefFieldName. After an exception it ends without a Return and so yields
    ''' False.
    ''' </summary>
    Protected Function ValidateRelatedControl(ByVal suEntry1 As SuControlParent, ByVal dr As DataRow) As Boolean

        Try
            Dim suEntry2 As SuControlParent = suEntry1.ValidationInformation
            Return ValidateRelatedControl(suEntry1, suEntry2, dr, suEntry2.TextFieldName, suEntry2.DataFieldName, suEntry2.RefFieldName)

        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Syncs a partner control with the row looked up for suEntry1. With a row and non-blank text,
    ''' the partner takes the row's text, key and reference values and is locked. With blank text,
    ''' the partner is unlocked and the entry passes. With text but no row, the partner is unlocked
    ''' and the function ends without a Return, giving False.
    ''' </summary>
    Protected Function ValidateRelatedControl(ByVal suEntry1 As SuControlParent, ByVal suEntry2 As SuControlParent, ByVal dr As DataRow, ByVal TextFieldName As SU.Fields, ByVal DataFieldName As SU.Fields, ByVal RefFieldName As SU.Fields) As Boolean
        Try
            ' Or evaluates both sides. This is harmless here because neither side can throw on its
            ' own.
            If dr Is Nothing Or suEntry1.TextBoxText = "" Then
                suEntry2.Editable = True
                If suEntry1.TextBoxText = "" Then
                    suEntry1.ValidationChange("", ValidationCodes.Validated)
                    Return True
                End If
            Else
                ' Calling ToString on the reference column turns a DBNull value into an empty
                ' string.
                suEntry2.ChangeData(dr(TextFieldName.ToString), dr(DataFieldName.ToString), dr(RefFieldName.ToString).ToString, ValidationCodes.Validated)
                ' The partner is locked so it cannot drift from the looked-up values while this
                ' entry stays filled.
                suEntry2.Editable = False
                suEntry1.ValidationChange("", ValidationCodes.Validated)
                Return True
            End If
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Main per-control validation. It returns True when the entry may be kept. PartiallyValid
    ''' outcomes still return True, with a warning message. Any exception is logged, and the
    ''' function then ends without a Return, giving False.
    ''' </summary>
    Friend Overridable Function ValidateControl(ByVal suEntry1 As SasControls.SuControlParent) As Boolean
        Try
            ' Format checking runs only for controls not yet judged. A failed format check stops
            ' here before any field rule runs.
            If suEntry1.ValidCode = ValidationCodes.NoAction Or suEntry1.ValidCode = ValidationCodes.NoFormatValidation Then
                If Not suEntry1.ValidateFormat Then
                    Return False
                End If
            End If

            ' An ID column that was just changed is pushed back to NoAction. It then goes through
            ' the full rules in Case Else instead of the shorter LastChanged branch. This happens
            ' after the format check above, so that check does not run for it.
            If suEntry1.ValidCode = ValidationCodes.LastChanged And suEntry1.IDColumn Then
                suEntry1.ValidCode = ValidationCodes.NoAction
            End If

            'if no reason to validate already present exit
            Select Case suEntry1.ValidCode
                ' A verdict already stored on the control is reused without rechecking.
                Case ValidationCodes.MadeValid, ValidationCodes.Validated
                    Return True
                Case ValidationCodes.Invalid, ValidationCodes.MadeInvalid
                    Return False
                    'Time to decide to check related field or lookup value
                Case ValidationCodes.LastChanged
                    'Validate Additional
                    If suEntry1.RequiresAdditionalValidation Then
                        Return ValidateAdditional(suEntry1)
                    Else
                        suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                        Return True
                    End If

                ' Any other code, for example NoAction, means the value still needs a full check.
                Case Else
                    'check to see if we have a control that looks and we're trying to retrieve multiple values

                    If TypeOf suEntry1 Is SuComboEntry Then
                        With CType(suEntry1, SuComboEntry)
                            ' Trims the combo text only when it is non-blank, has a leading or
                            ' trailing space, and no search row was picked. For example, " ABC "
                            ' with no picked row becomes "ABC". With a picked row, the spaces are
                            ' kept.
                            If Not (.TextBoxText = "" Or Not (.TextBoxText.StartsWith(" ") Or .TextBoxText.EndsWith(" "))) AndAlso .SearchDataRow Is Nothing Then
                                .TextBoxText = .TextBoxText.Trim
                            End If
                        End With
                    End If
                    ' A blank optional entry clears its key to DBNull and its message reference.
                    ' Every required or non-blank entry goes to the field rules below.
                    If suEntry1.TextBoxText = "" And Not suEntry1.Required Then
                        suEntry1.PrimaryKeyValue = DBNull.Value
                        suEntry1.ValidationMessageReference = ""
                        'second change is to keep blank entries from showing up as validated
                        'maybe a case where it can vary and we'll need an override
                        'Validate Additional
                        If suEntry1.RequiresAdditionalValidation Then
                            Return ValidateAdditional(suEntry1)
                        Else
                            ' PartiallyValidatedNotRequiredEntry is kept as is, so the earlier
                            ' warning state is not overwritten by Validated.
                            If suEntry1.ValidCode <> ValidationCodes.PartiallyValidatedNotRequiredEntry Then
                                suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                            End If
                            Return True
                        End If
                    Else
                        Select Case suEntry1.DataFieldName
                            Case SU.Fields.RoutingNbr
                                ' Only the length is tested. "12345678" (8 characters) fails, and
                                ' any 9 characters pass.
                                If suEntry1.TextBoxText.Length = 9 Then
                                    suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                    Return True
                                Else
                                    suEntry1.ValidationChange("Routing number must have 9 digits.", "", ValidationCodes.Invalid)
                                    Return False
                                End If
                            ' Date rules. A required blank entry fails. Otherwise the first
                            ' matching warning wins: a past TermDate, then a CheckDueDate or
                            ' TermDate more than 60 days from now either way, then any date more
                            ' than 365 days off. For example, a CheckDueDate 90 days ahead gets
                            ' "more than 2 months off".
                            Case SU.Fields.CheckDate, SU.Fields.CheckAmt, SU.Fields.AcceptedDate, SU.Fields.OfferAmt, SU.Fields.CheckDueDate, SU.Fields.TermDate, SU.Fields.PaymentDate, SU.Fields.DepositDate, SU.Fields.PostedDate, SU.Fields.SettlementDate
                                Dim validataed As Boolean = True

                                If (suEntry1.TextBoxText = "") AndAlso suEntry1.Required Then
                                    suEntry1.ValidationChange("This is a required field.", "", ValidationCodes.Invalid)
                                    validataed = False
                                Else
                                    If suEntry1.DataFieldName = SU.Fields.TermDate AndAlso CDate(suEntry1.TextBoxText) < Date.Today Then
                                        suEntry1.ValidationChange("", "Date is in the past.", ValidationCodes.PartiallyValid)
                                    ElseIf (suEntry1.DataFieldName = SU.Fields.CheckDueDate OrElse suEntry1.DataFieldName = SU.Fields.TermDate) AndAlso Math.Abs(EVDERELDates.DateDiff(DateInterval.Day, CDate(suEntry1.TextBoxText), Date.Now, FirstDayOfWeek.Sunday)) > 60 Then
                                        suEntry1.ValidationChange("", "Date is more than 2 months off.", ValidationCodes.PartiallyValid)
                                    ElseIf Math.Abs(EVDERELDates.DateDiff(DateInterval.Day, CDate(suEntry1.TextBoxText), Date.Now, FirstDayOfWeek.Sunday)) > 365 Then
                                        suEntry1.ValidationChange("", "Date is more than a year off.", ValidationCodes.PartiallyValid)
                                    Else
                                        suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                    End If
                                End If
                                ' When a partner is set, the processing-month check decides the
                                ' flag. Its result replaces the value set above.
                                If Not suEntry1.ValidationInformation Is Nothing Then
                                    validataed = ValidateDateProcessingMonth(suEntry1)
                                End If
                                ' Additional checks run only if the entry is still passing.
                                If validataed AndAlso suEntry1.RequiresAdditionalValidation Then
                                    'time to check check data
                                    validataed = ValidateAdditional(suEntry1)
                                End If
                                Return validataed
                            Case SU.Fields.EmailAddress
                                If Not Text.RegularExpressions.Regex.IsMatch(suEntry1.TextBoxText, "^((\w+)|(\w+[!#$%&\'*+\-,./=?^_`{|}~\w]*[!#$%&\'*+\-,/=?^_`{|}~\w]))@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,10}|[0-9]{1,3})(\]?)$") Then
                                    suEntry1.ValidationChange("Invalid Format", ValidationCodes.MadeInvalid)
                                    Return False
                                Else
                                    suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                    Return True
                                End If
                            Case SU.Fields.DueDate, SU.Fields.DateLastBilled
                                ' A past due date is not rejected. It is replaced with the current
                                ' date and flagged as PartiallyValid so the user sees the change.
                                If CDate(suEntry1.TextBoxText) < Date.Today Then
                                    suEntry1.NewData(Date.Now, ValidationCodes.Validated)
                                    suEntry1.ValidationChange("", "Updated to today's date.", ValidationCodes.PartiallyValid)
                                    Return True
                                End If
                                suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                Return True
                            Case SU.Fields.AccountSource
                                Dim drlk As DataRow = Nothing
                                ' A combo with no picked row is resolved by looking up its trimmed
                                ' text. A combo that already has a picked row, or a non-combo
                                ' entry, goes to the standard lookup.
                                If TypeOf suEntry1 Is SasControls.SuComboEntry Then
                                    drlk = suEntry1.SearchDataRow
                                    If drlk Is Nothing Then
                                        drlk = GetDataRow(SU.Procedures.LookUp.AccountSourceLookUp.ToString, "@ID", suEntry1.TextBoxText.Trim)
                                        If drlk Is Nothing Then
                                            ' An account source that is not found returns True
                                            ' without changing the control's state.
                                            Return True
                                        End If
                                        ' A found source is written back as LastChanged and then
                                        ' set to NoValidate. The row becomes the data control's
                                        ' EditDataRow, so the form edits that record.
                                        suEntry1.NewData(drlk(SU.Fields.AccountSource.ToString), ValidationCodes.LastChanged)
                                        suEntry1.ValidationChange("", "", ValidationCodes.NoValidate)
                                        suEntry1.SuDataControl.EditDataRow = drlk
                                        Return True
                                    End If
                                End If
                                Return ValidateControlLookup(suEntry1)
                            Case SU.Fields.IDSource, SU.Fields.AccountNbr, SU.Fields.BoxID, SU.Fields.AccountName
                                Dim drsource As DataRow = Nothing
                                If TypeOf suEntry1 Is SasControls.SuComboEntry Then
                                    drsource = suEntry1.SearchDataRow
                                    If drsource Is Nothing Then
                                        drsource = GetDataRow(SU.Procedures.LookUp.AccountSourceLookUp.ToString, "@ID", suEntry1.TextBoxText.Trim)
                                        ' An unmatched value fails only when the field is
                                        ' required. An optional unmatched value still goes on to
                                        ' the standard lookup below.
                                        If drsource Is Nothing Then
                                            'No record found to save
                                            If suEntry1.Required Then
                                                suEntry1.ValidationChange("Invalid entry.", "", ValidationCodes.Invalid)
                                                Return False
                                            End If
                                        Else
                                            ' With a ValueMember set, the control stores the
                                            ' IDSource key and blank display text. Without one, it
                                            ' stores the AccountSource text.
                                            If suEntry1.ValueMember <> "" Then
                                                suEntry1.NewData("", drsource(SU.Fields.IDSource.ToString), ValidationCodes.LastChanged)
                                            Else
                                                suEntry1.NewData(drsource(SU.Fields.AccountSource.ToString), ValidationCodes.LastChanged)
                                            End If
                                        End If
                                    End If
                                End If
                                Return ValidateControlLookup(suEntry1)
                            Case SU.Fields.MainLocCode, SU.Fields.LocCode, SU.Fields.CheckNbr
                                ' On these forms the code or check number is checked as an ID
                                ' column with no row. On the location forms that happens only when
                                ' the control is part of a composite key. Every other form uses
                                ' the generic path.
                                Select Case suEntry1.SasForm.Name
                                    Case SU.Forms.ClientContacts.ToString, SU.Forms.ACHTransactions.ToString, SU.Forms.ClientNotes.ToString, SU.Forms.CheckPrinting.ToString, SU.Forms.ClientMainLocations.ToString
                                        Return ValidateIDColumn(suEntry1, Nothing, False, False)
                                    Case SU.Forms.ClientLocations.ToString, SU.Forms.AgencyLocations.ToString, SU.Forms.ClientSites.ToString
                                        If suEntry1.CompositeKey Then
                                            Return ValidateIDColumn(suEntry1, Nothing, False, False)
                                        End If
                                End Select
                                Return ValidateControlFallthrough(suEntry1)
                            Case SU.Fields.FolderPath
                                ' Any text containing a backslash or colon counts as a path. For
                                ' example, "C:\Data" continues and "Data" is rejected.
                                If suEntry1.TextBoxText.Contains("\") OrElse suEntry1.TextBoxText.Contains(":") Then
                                    Return ValidateControlFallthrough(suEntry1)
                                End If
                                suEntry1.ValidationChange("Invalid file path", "", ValidationCodes.Invalid)
                                Return False
                            Case SU.Fields.ACH, SU.Fields.Active, SU.Fields.W9OnFile
                                ' These flags always end Validated and return True. A "V" entry
                                ' with a partner control also pulls the partner's SourceRef value
                                ' from its search row.
                                suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                If suEntry1.TextBoxText = "V" AndAlso Not suEntry1.ValidationInformation Is Nothing _
                                    AndAlso TypeOf suEntry1.ValidationInformation Is SasControls.SuControlParent Then
                                    Dim suTemp As SasControls.SuControlParent = suEntry1.ValidationInformation

                                    suEntry1.ChangeData(suTemp.SearchDataRowField(SU.Fields.SourceRef, True))
                                End If
                                Return True
                            Case SU.Fields.DefaultCheck

                                suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                ' "C" copies the bank account number from the partner control, or
                                ' from the first control when a list is given. "R" on the ACH bank
                                ' account form copies the transit number from the second list
                                ' entry, so that list needs at least two controls.
                                If suEntry1.TextBoxText = "C" Then
                                    If Not suEntry1.ValidationInformation Is Nothing Then
                                        If TypeOf suEntry1.ValidationInformation Is List(Of SasControls.SuControlParent) Then
                                            Dim suTemp As SasControls.SuControlParent = DirectCast(suEntry1.ValidationInformation, List(Of SasControls.SuControlParent))(0)
                                            suEntry1.ChangeData(suTemp.SearchDataRowField(SU.Fields.BankAcctNbr, False))
                                        ElseIf TypeOf suEntry1.ValidationInformation Is SasControls.SuControlParent Then
                                            Dim suTemp As SasControls.SuControlParent = suEntry1.ValidationInformation
                                            suEntry1.ChangeData(suTemp.SearchDataRowField(SU.Fields.BankAcctNbr, False))
                                        End If
                                    End If
                                ElseIf suEntry1.TextBoxText = "R" And suEntry1.ParentForm.Name = SU.Forms.ACHBankAccounts.ToString AndAlso TypeOf suEntry1.ValidationInformation Is List(Of SasControls.SuControlParent) Then
                                    Dim suTemp As SasControls.SuControlParent = DirectCast(suEntry1.ValidationInformation, List(Of SasControls.SuControlParent))(1)
                                    suEntry1.ChangeData(suTemp.SearchDataRowField(SU.Fields.TransitNbr, False))
                                End If
                                Return True
                            Case SU.Fields.FeeTotal
                                ' The positive-amount rule applies only while the field is visible
                                ' and editable. A hidden or read-only fee total is accepted as it
                                ' is.
                                If suEntry1.Visible And suEntry1.Editable Then
                                    Dim feetotal As Decimal = suEntry1.TextBoxValue
                                    If feetotal <= 0.00 Then
                                        suEntry1.ValidationChange("This is a required field.", "", ValidationCodes.Invalid)
                                        Return False
                                    End If
                                End If
                                suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                Return True
                            Case SU.Fields.IssuedDate, SU.Fields.ProcessingDate
                                If suEntry1.TextBoxText = "" Then
                                    ' A blank date with DoDefault is filled with the current month
                                    ' in "MM/yyyy" form. Without DoDefault, a blank date is
                                    ' rejected.
                                    If suEntry1.DoDefault Then
                                        suEntry1.TextBoxText = EVDERELDates.Format(Date.Now, "MM/yyyy")
                                    Else
                                        suEntry1.ValidationChange("This is a required field", "", ValidationCodes.Invalid)
                                        Return False
                                    End If
                                End If
                                ' A date more than 60 days from now in either direction only
                                ' triggers a warning. The month check below still decides the
                                ' returned result.
                                If Math.Abs(EVDERELDates.DateDiff(DateInterval.Day, CDate(suEntry1.TextBoxText), Date.Now, FirstDayOfWeek.Sunday)) > 60 Then
                                    suEntry1.ValidationChange("", "Date is 2 or more months off.", ValidationCodes.PartiallyValid)
                                Else
                                    suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                End If
                                Return MonthVerify(suEntry1)

                            Case SU.Fields.Report
                                ' The placeholder text is treated as no selection. Because of
                                ' Option Compare Text, it matches in any letter case.
                                If suEntry1.TextBoxText = "MAIN REPORT SELECTION" Then
                                    suEntry1.ValidationChange("Invalid Entry", "", ValidationCodes.Invalid)
                                    Return False
                                End If
                                suEntry1.ValidationChange("", "", ValidationCodes.Validated)
                                Return True
                            Case Else
                                Return ValidateControlFallthrough(suEntry1)
                        End Select
                    End If
            End Select

        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try


    End Function
    ''' <summary>
    ''' Shared default for fields with no special rule. Plain SUEntry controls and ID columns go to
    ''' the lookup. Controls needing record checks go to ValidateAdditional. All others pass, and an
    ''' existing PartiallyValidatedNotRequiredEntry state is kept.
    ''' </summary>
    Private Function ValidateControlFallthrough(ByVal suEntry1 As SuControlParent) As Boolean
        ' Or evaluates both sides, so IDColumn is read even for SUEntry controls.
        If TypeOf suEntry1 Is SUEntry _
            Or suEntry1.IDColumn Then
            Return ValidateControlLookup(suEntry1)
        ElseIf suEntry1.RequiresAdditionalValidation Then
            Return ValidateAdditional(suEntry1)
        Else
            If suEntry1.ValidCode <> ValidationCodes.PartiallyValidatedNotRequiredEntry Then
                suEntry1.ValidationChange("", "", ValidationCodes.Validated)
            End If
            Return True
        End If

    End Function
#End Region

End Class
