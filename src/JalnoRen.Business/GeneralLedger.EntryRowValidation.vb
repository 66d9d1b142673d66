' Validates one entry control on the general ledger entry forms against the data row chosen for
' it, and reports the outcome back to the control. ValidateAdditional first lets
' ValidateAdditionalRow supply the row. It then applies a shared access check to the
' account-number fields, and then picks field-specific rules by the control's DataFieldName,
' sometimes narrowed further by the hosting form's name. Related controls are reached through
' ValidationInformation, which holds either one companion SuControlParent or a dictionary of
' controls keyed by SU.Fields, and results are written with ValidationChange, NewData or
' ChangeData. ValidateIDColumn fetches the row for a key on the journal entry detail form and
' leaves every other form to the base class. Under Option Compare Text, every string comparison
' here ignores case.
Option Compare Text

Imports NortaNix

Partial Public Class GeneralLedger
    Inherits SasBusiness

    'determine if a row is valid
    Friend Overrides Function ValidateAdditional(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal dr As DataRow) As Boolean
        'be aware suEntry1.value does not work in this routine
        Try
            ' dr is replaced by whatever ValidateAdditionalRow returns, and every check below
            ' reads that row, which may be Nothing.
            dr = ValidateAdditionalRow(suEntry1, dr)
            ' One parameter array shared by the account-number, bank account, check number and
            ' received-from branches; each branch rebuilds it with ReDim or a new array before
            ' use.
            Dim parms() As SqlClient.SqlParameter
            ' First pass: a gate shared by the three account-number fields. A failure here returns
            ' before any of the field-specific rules in the second Select run.
            Select Case suEntry1.DataFieldName
                Case SU.Fields.COAFundNumber, SU.Fields.WorkChartOfAccountNumberKey, SU.Fields.COANumberJEDetail
                    ' A row flagged ReadOnly is rejected for all three fields on any form, before
                    ' the per-user check.
                    If EVDEREL.EVDERELMisc.BooleanValue(dr, SU.Fields.ReadOnly.ToString) Then
                        suEntry1.ValidationChange("This is an automatic account.", "", SasControls.ValidationCodes.Fail)
                        Return False
                    End If
                    ' The per-user check needs both a hosting form and a row; without either it is
                    ' skipped and only the second pass decides.
                    If suEntry1.SasForm IsNot Nothing AndAlso dr IsNot Nothing Then
                        Select Case suEntry1.SasForm.Name
                            Case SU.Forms.JournalEntryDetailEntry.ToString, SU.Forms.ConcurrentCheckDetailEntry.ToString, SU.Forms.CheckDetailEntry.ToString, _
                              SU.Forms.CashReceiptDetailEntry.ToString, SU.Forms.GeneralLedger.ToString
                                'make sure the account can be entered in the GL Data Entry program
                                If Not EVDEREL.EVDERELMisc.ToBoolean(ExecuteScalar(SU.Procedures.LookUp.UserChartOfAccount.ToString(), _
                                      New SqlClient.SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey), _
                                      New SqlClient.SqlParameter("@ChartOfAccountKey", EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.WorkChartOfAccountNumberKey.ToString)), _
                                      New SqlClient.SqlParameter("@GLDataEntry", True))) Then
                                    ' Reached when the user/account lookup, asked about the row's
                                    ' WorkChartOfAccountNumberKey with the GL data entry flag set,
                                    ' returns a value that is not true. The key comes from that
                                    ' column even when the edited field is COAFundNumber or
                                    ' COANumberJEDetail.
                                    suEntry1.ValidationChange("Invalid entry.", "", SasControls.ValidationCodes.Fail)
                                    Return False
                                End If
                        End Select
                    End If
            End Select
            ' Second pass: per-field rules. Branches that return decide alone; branches that fall
            ' off their Case or use Exit Select reach the common Valid marking at the end of the
            ' Try.
            Select Case suEntry1.DataFieldName
                Case SU.Fields.COAFundNumber
                    ' For the fund field, ValidationInformation holds the companion
                    ' chart-of-account number control whose text is checked.
                    Dim COANumberControl As JalnoRen.SasControls.SuControlParent = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                    'check for valid Fund Number
                    If COANumberControl.TextBoxText <> "" AndAlso EVDEREL.EVDERELStrings.Left(COANumberControl.TextBoxText, EVDEREL.EVDERELStrings.Length(dr(SU.Fields.FundNumber.ToString))) <> dr(SU.Fields.FundNumber.ToString).ToString Then
                        ' The fund is tested as a prefix, taking as many leading characters of the
                        ' account text as the row's FundNumber has. With FundNumber "12", the text
                        ' "12 3400" gives "12" and passes, while "13 3400" fails. Empty account
                        ' text skips the test.
                        suEntry1.ValidationChange("Fund doesn't match Chart of Account Number.", "", SasControls.ValidationCodes.Fail)
                        Return False
                    End If
                    Return True
                Case SU.Fields.WorkChartOfAccountNumberKey
                    ' Rules depend on the parent form. ArchiveDetailEntry and any unlisted form
                    ' add none and reach the Valid marking after this Select.
                    Select Case suEntry1.ParentForm.Name
                        Case SU.Forms.GeneralLedger.ToString, SU.Forms.CheckDetailEntry.ToString, SU.Forms.ConcurrentCheckDetailEntry.ToString 'uses "outer" Validation code bsut "inner" code
                            ' Here ValidationInformation is the companion account-number control;
                            ' both controls end up with the same Tag.
                            Dim WorkChartOfAccountNumberControl As JalnoRen.SasControls.SuControlParent = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                            ' With no row, both tags are cleared.
                            If dr Is Nothing Then 'this is a New Record
                                'we shouldn't have nulls but....... check the column for a value
                                WorkChartOfAccountNumberControl.Tag = ""
                                suEntry1.Tag = ""
                            Else 'ok, got an ID so lets properly specify a New Record or an Old Record
                                ' With a row, both controls carry the row's WorkAccountTypeLkUpKey
                                ' in Tag.
                                suEntry1.Tag = dr(SU.Fields.WorkAccountTypeLkUpKey.ToString)
                                WorkChartOfAccountNumberControl.Tag = suEntry1.Tag
                                'if the primary key value isn't set then it wasn't an original record but instead
                                'one we added before the code executed this routine - need to tell the control
                                'this new record is a New Record and not not not a New Record - confused?
                                If WorkChartOfAccountNumberControl.PrimaryKeyValue Is DBNull.Value Then
                                    ' A DBNull primary key on the companion means its record was
                                    ' added before this routine ran. NewData hands it the tag
                                    ' value with a Valid code, so the companion holds a value for
                                    ' that record.
                                    WorkChartOfAccountNumberControl.NewData("", WorkChartOfAccountNumberControl.Tag, SasControls.ValidationCodes.Valid)
                                End If
                            End If
                            ' Account class is judged by the AccountDescription text.
                            ' CheckDetailEntry requires exactly "Balance Sheet" (any case), and
                            ' ConcurrentCheckDetailEntry forbids it. With no row, neither rule
                            ' runs.
                            If dr IsNot Nothing AndAlso suEntry1.ParentForm.Name = SU.Forms.CheckDetailEntry.ToString Then
                                'Balance sheet accts only
                                If dr(SU.Fields.AccountDescription.ToString).ToString <> "Balance Sheet" Then
                                    suEntry1.ValidationChange("Must use a balance sheet account.", "", SasControls.ValidationCodes.Fail)
                                    Return False
                                End If
                            ElseIf dr IsNot Nothing AndAlso suEntry1.ParentForm.Name = SU.Forms.ConcurrentCheckDetailEntry.ToString Then
                                'No balance sheet accts
                                If dr(SU.Fields.AccountDescription.ToString).ToString = "Balance Sheet" Then
                                    suEntry1.ValidationChange("Must use revenue or expenditure account.", "", SasControls.ValidationCodes.Fail)
                                    Return False
                                End If
                            End If
                        Case SU.Forms.CashReceiptDetailEntry.ToString 'problems on adds from the main screen
                            ' On cash receipt detail entry, ValidationInformation is the fund
                            ' number control, which this branch may fill or mark.
                            Dim FundNumberControl As JalnoRen.SasControls.SuControlParent = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                            'use WorkChartOfAccountNumberKey in case it was selected by Full Search with the value of ChartOfAccountKey
                            If FundNumberControl.PrimaryKeyValue IsNot Nothing AndAlso FundNumberControl.PrimaryKeyValue IsNot DBNull.Value _
                            AndAlso FundNumberControl.SearchDataRowField(SU.Fields.FundNumber.ToString, False).ToString = dr(SU.Fields.FundNumber.ToString).ToString Then
                                ' Reached when the fund control already holds a key and the
                                ' FundNumber from its search row equals the row's FundNumber. Then
                                ' only the prefix test decides, and an empty fund text leaves the
                                ' fund control untouched.
                                If FundNumberControl.TextBoxText <> "" Then
                                    ' Same prefix rule as the fund field above, but the Valid or
                                    ' Fail result is written to the fund control, not to this
                                    ' control.
                                    If EVDEREL.EVDERELStrings.Left(FundNumberControl.TextBoxText, EVDEREL.EVDERELStrings.Length(dr(SU.Fields.FundNumber.ToString))) = dr(SU.Fields.FundNumber.ToString).ToString Then
                                        FundNumberControl.ValidationChange("", "", SasControls.ValidationCodes.Valid)
                                    Else
                                        FundNumberControl.ValidationChange("Fund doesn't match Chart of Account Number.", "", SasControls.ValidationCodes.Fail)
                                        Return False
                                    End If
                                End If
                            Else
                                ' Otherwise the fund-type FundChartOfAccount row for this row's
                                ' FundNumber is looked up. When found, the fund control gets that
                                ' row's key, work key and number as Valid. When none is found,
                                ' nothing changes and this control still ends Valid.
                                Dim ds() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@FundChartOfAccountType", SU.LookUpValues.FundChartOfAccountTypes.Fund.ToString), _
                                                                      New SqlClient.SqlParameter("@FundNumber", dr(SU.Fields.FundNumber.ToString))}
                                Dim DataRow As DataRow = Me.GetDataRow(SU.Procedures.LookUp.FundChartOfAccount.ToString, ds)
                                If DataRow IsNot Nothing Then
                                    FundNumberControl.ChangeData(DataRow(SU.Fields.ChartOfAccountKey.ToString), DataRow(SU.Fields.WorkChartOfAccountNumberKey.ToString), _
                                      DataRow(SU.Fields.COANumber.ToString).ToString, SasControls.ValidationCodes.Valid)
                                End If
                            End If
                        Case SU.Forms.ArchiveDetailEntry.ToString
                        Case SU.Forms.JournalEntryDetailEntry.ToString
                            ' Journal entry detail rejects balance sheet accounts with the same
                            ' message as concurrent check detail.
                            If dr(SU.Fields.AccountDescription.ToString).ToString = "Balance Sheet" Then
                                suEntry1.ValidationChange("Must use revenue or expenditure account.", "", SasControls.ValidationCodes.Fail)
                                Return False
                            End If
                    End Select
                    ' Every form that passes its rules ends here and returns True without reaching
                    ' the common end of the method.
                    suEntry1.ValidationChange("", "", SasControls.ValidationCodes.Valid)
                    Return True
                Case SU.Fields.AccountTypeLkUpKey
                    ' For the account-type field, the companion control's search row supplies both
                    ' the AccountType and the FundKey that the entry must agree with.
                    Dim AccountTypeKeyControl As JalnoRen.SasControls.SuControlParent = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)

                    Dim AccountType As String = EVDEREL.EVDERELStrings.ToString(AccountTypeKeyControl.SearchDataRowField(SU.Fields.AccountType, True))
                    Dim ChartOfAccountNumber As String
                    ' The reference message is cleared first; only the success path with a row
                    ' sets it again.
                    suEntry1.ValidationMessageReference = ""

                    ' Without an account type, the control gets the Invalid code but the method
                    ' still returns True, so nothing is reported as a failure.
                    If AccountType = "" Then 'if no account type then no validation - both work screens are odd
                        suEntry1.ValidationChange("", "", SasControls.ValidationCodes.Invalid)
                        Return True
                    ElseIf suEntry1.TextBoxText = AccountTypeKeyControl.TextBoxText Then
                        ' Identical old and new text (compared without regard to case) is rejected
                        ' before any lookup.
                        suEntry1.ValidationChange("Old and new account numbers are identical.", "", SasControls.ValidationCodes.Fail)
                        Return False
                    Else
                        If dr Is Nothing Then
                            ' With no row, the text was typed rather than picked, so it is checked
                            ' segment by segment against the account structure.
                            ChartOfAccountNumber = suEntry1.TextBoxText
                            'no validate on chart of account number - validate on account structure instead
                            If ChartOfAccountNumber.IndexOf(" "c) < 0 Then
                                ' Text without a space is formatted through CoaMask for the
                                ' account type. Text that already contains a space is sent as
                                ' typed.
                                ChartOfAccountNumber = CoaMask(ChartOfAccountNumber, "", AccountType)
                            End If
                            'go check for errors on each part of the number
                            ReDim parms(1)
                            parms(0) = New SqlClient.SqlParameter("@ChartOfAccountNumber", ChartOfAccountNumber)
                            parms(1) = New SqlClient.SqlParameter("@AccountTypeID", AccountType)
                            ' The validation procedure returns one row per number segment in
                            ' ds.Tables(0), and the loop reads them in that order.
                            Dim ds As DataSet = GetDataSet(SU.Procedures.Validate.ChartOfAccountNumber.ToString, parms)
                            Dim ChartOfAccountNumberCheck As String = ""
                            Dim Valid As Boolean = True
                            Dim ErrorText As String = ""
                            'check each piece of the number
                            For Each dr2 As DataRow In ds.Tables(0).Rows
                                ' A segment with no key fails if it has text or its Valid flag is
                                ' false. Each failure appends to ErrorText, so two failing
                                ' segments with mask type texts X and Y give "Invalid X Invalid Y
                                ' ".
                                If dr2(SU.Fields.ChartOfAccountNumberKey.ToString) Is DBNull.Value And (dr2(SU.Fields.ChartOfAccountNumberText.ToString).ToString <> "" Or Not CBool(dr2(SU.Fields.Valid.ToString))) Then
                                    'empty and invalid so tell the user and state this structure is no good
                                    ErrorText = ErrorText & "Invalid " & dr2(SU.Fields.ChartOfAccountNumberMaskTypeText.ToString).ToString & " "
                                    Valid = False
                                ElseIf dr2(SU.Fields.ChartOfAccountNumberText.ToString).ToString <> "" Then 'hmm lets verify for null case -have valid name
                                    ' Only the first segment that has text and passes is compared
                                    ' with the companion's FundKey, because the rebuilt string is
                                    ' still empty only on that pass.
                                    If ChartOfAccountNumberCheck = "" Then 'lets check the fund number if there is no check (first "column" only
                                        If CInt(dr2(SU.Fields.ChartOfAccountNumberKey.ToString)) <> EVDEREL.EVDERELNumbers.IntegerValue(AccountTypeKeyControl.SearchDataRowField(SU.Fields.FundKey, True)) Then
                                            ' This assignment adds to any "Invalid ..." text
                                            ' gathered from earlier segments instead of replacing
                                            ' it.
                                            ErrorText = ErrorText & "Fund numbers don't match. "
                                            Valid = False
                                        End If
                                    End If
                                Else
                                    ' The first segment with a key but no text ends the loop, and
                                    ' no later segment is read or appended.
                                    Exit For
                                End If
                                'concat up the data to compare against the originally entered account structure
                                ChartOfAccountNumberCheck = ChartOfAccountNumberCheck & dr2(SU.Fields.ChartOfAccountNumberText.ToString).ToString
                            Next
                            ' Every segment read, failing or not, adds its text to the rebuilt
                            ' number, which is compared with the typed text after its spaces are
                            ' removed. Typed "10 4000 01" becomes "10400001", and segments "10",
                            ' "4000", "01" rebuild the same string. A mismatch is reported only
                            ' when all segments passed, so segment errors take precedence.
                            If Valid And ChartOfAccountNumberCheck <> suEntry1.TextBoxText.Replace(" ", "") Then
                                suEntry1.ValidationChange("Invalid account structure", "", SasControls.ValidationCodes.Fail)
                                Return False
                            End If
                            ' The trimmed, possibly masked number is stored either way. On
                            ' failure, the collected ErrorText becomes the error message, and the
                            ' result returns directly without reaching the common end.
                            If Valid Then 'if valid store primary key
                                suEntry1.NewData(ChartOfAccountNumber.Trim, SasControls.ValidationCodes.Valid)
                            Else 'if invalid store misc field tag and error text
                                suEntry1.NewData(ChartOfAccountNumber.Trim, SasControls.ValidationCodes.Fail)
                                suEntry1.ValidationMessageError = ErrorText
                            End If
                            Return Valid

                        Else
                            ' With a row, the row's AccountType must equal the companion's, and
                            ' then the row's FundKey must equal the companion's FundKey.
                            If dr(SU.Fields.AccountType.ToString).ToString <> AccountType Then
                                suEntry1.ValidationChange("Account types don't match.", "", SasControls.ValidationCodes.Fail)
                                Return False
                            ElseIf CInt(dr(SU.Fields.FundKey.ToString)) <> EVDEREL.EVDERELNumbers.IntegerValue(AccountTypeKeyControl.SearchDataRowField(SU.Fields.FundKey, True)) Then
                                suEntry1.ValidationChange("Fund numbers don't match.", "", SasControls.ValidationCodes.Fail)
                                Return False
                            Else
                                ' On success the control stores ChartOfAccountKey as text and
                                ' shows COANumber as its reference. It then falls to the common
                                ' Valid marking and returns True.
                                suEntry1.NewData(dr(SU.Fields.ChartOfAccountKey.ToString).ToString, SasControls.ValidationCodes.Valid)
                                suEntry1.ValidationMessageReference = dr(SU.Fields.COANumber.ToString).ToString
                            End If
                        End If
                    End If
                Case SU.Fields.BankAccountKey
                    ' The check-number duplicate test is skipped for the GLAccountsReceivable
                    ' table. This branch always returns True; a duplicate is signalled by the
                    ' Duplicate code, not by False.
                    If suEntry1.DataTableName <> SU.Tables.GLAccountsReceivable Then
                        ' ValidationInformation chains two controls. The companion supplies the
                        ' check type key, and its own companion supplies the check number. A text
                        ' that Convert.ToInt32 cannot convert throws, and the Catch logs it, so
                        ' the method returns False.
                        parms = New SqlClient.SqlParameter() { _
                                                  New SqlClient.SqlParameter("@BankAccountKey", dr(SU.Fields.BankAccountKey.ToString)), _
                                                  New SqlClient.SqlParameter("@CheckNumber", Convert.ToInt32(DirectCast(DirectCast(suEntry1.ValidationInformation, SasControls.SuControlParent).ValidationInformation, SasControls.SuControlParent).TextBoxValue)), _
                                                  New SqlClient.SqlParameter("@CheckTypeLkUpKey", DirectCast(suEntry1.ValidationInformation, SasControls.SuControlParent).PrimaryKeyValue)}
                        Dim dr2 As DataRow = GetDataRow(SU.Procedures.Select.CheckByNumber.ToString, parms)
                        ' A found check means the number is already used. The control gets the
                        ' Duplicate code, and the found row becomes its data control's
                        ' EditDataRow.
                        If dr2 IsNot Nothing Then 'check if check number is already in the database for the check type
                            suEntry1.ValidationChange("", "", SasControls.ValidationCodes.Duplicate)
                            If suEntry1.SuDataControl IsNot Nothing Then suEntry1.SuDataControl.EditDataRow = dr2 'if the same data control and no editdatarow then get current and update
                        End If
                    End If
                    Return True
                Case SU.Fields.CheckDetailCheckNumberLkUpKey
                    ' Same duplicate lookup as the bank account field, with the chain reversed.
                    ' The companion is the check number control, and its companion supplies the
                    ' bank account key. Here the check type comes from this row.
                    ReDim parms(2)
                    parms(0) = New SqlClient.SqlParameter("@BankAccountKey", DirectCast(DirectCast(suEntry1.ValidationInformation, SasControls.SuControlParent).ValidationInformation, SasControls.SuControlParent).PrimaryKeyValue)
                    parms(2) = New SqlClient.SqlParameter("@CheckTypeLkUpKey", dr(SU.Fields.CheckDetailCheckNumberLkUpKey.ToString))
                    parms(1) = New SqlClient.SqlParameter("@CheckNumber", Convert.ToInt32(DirectCast(suEntry1.ValidationInformation, SasControls.SuControlParent).TextBoxValue))
                    Dim dr2 As DataRow = GetDataRow(SU.Procedures.Select.CheckByNumber.ToString, parms)
                    If dr2 IsNot Nothing Then 'check if check number is already in the database for this bank acct and check type
                        suEntry1.ValidationChange("", "", SasControls.ValidationCodes.Duplicate)
                        If suEntry1.SuDataControl IsNot Nothing Then suEntry1.SuDataControl.EditDataRow = dr2 'if the same data control and no editdatarow then get current and update
                    End If
                    Return True
                Case SU.Fields.ReceivedFromLkUpKey
                    ' Only cash receipt detail entry has rules here; other forms fall to the
                    ' common Valid end.
                    If suEntry1.ParentForm.Name = SU.Forms.CashReceiptDetailEntry.ToString Then
                        ' An empty entry with no row is accepted at once.
                        If dr Is Nothing AndAlso suEntry1.TextBoxText = "" Then 'if no row and no text
                            suEntry1.ValidationChange("", "", SasControls.ValidationCodes.Valid)
                            Return True
                        End If
                        ' A received-from entry whose row is not Active fails before any default
                        ' account is chosen.
                        If Not EVDEREL.EVDERELMisc.BooleanValue(dr, SU.Fields.Active.ToString) Then
                            suEntry1.ValidationChange("Inactive Received From.", "", SasControls.ValidationCodes.Fail)
                            Return False
                        End If
                        Dim ReceivedFromControl As JalnoRen.SasControls.SuControlParent = CType(suEntry1.ValidationInformation, JalnoRen.SasControls.SuControlParent)
                        ' When a received-from was picked and the companion account control is
                        ' still empty, a default account is chosen for it.
                        If dr IsNot Nothing And ReceivedFromControl.TextBoxText = "" Then 'if there is a row and no text
                            ' The processing month comes from the form's batch row and narrows the
                            ' received-from accounts returned.
                            Dim ProcessingMonth As Date = EVDEREL.EVDERELDates.DateValue(suEntry1.SasForm.BatchDataRow, SU.Fields.ProcessingMonth.ToString, True, False)
                            parms = New SqlClient.SqlParameter() { _
                                                      New SqlClient.SqlParameter("@ProcessingMonth", ProcessingMonth), _
                                                      New SqlClient.SqlParameter("@ReceivedFromKey", dr(SU.Fields.ReceivedFromLkUpKey.ToString))}
                            Dim DataView As DataView = GetDataView(SU.Procedures.Select.ReceivedFromChartOfAccount.ToString, parms)
                            Dim drNew As DataRow = Nothing
                            ' One match is taken directly, and several open SearchScreen so the
                            ' user can pick into drNew. With none, the companion is left empty.
                            If DataView.Count = 1 Then
                                drNew = DataView(0).Row
                            ElseIf DataView.Count > 1 Then
                                SearchScreen(ReceivedFromControl, DataView, drNew, False, "", Nothing, Nothing, Nothing)
                            End If
                            If drNew IsNot Nothing Then
                                ReceivedFromControl.ChangeData(drNew(SU.Fields.ChartOfAccountKey.ToString), drNew(SU.Fields.WorkChartOfAccountNumberKey.ToString), drNew(SU.Fields.COANumber.ToString).ToString, SasControls.ValidationCodes.Valid)
                                ' The chosen account is run back through this same method on the
                                ' companion control, so its own field rules apply. That result is
                                ' ignored, and this control still ends Valid.
                                ValidateAdditional(ReceivedFromControl, drNew)
                            End If
                        End If
                    End If
                Case SU.Fields.AccountTypeKey, SU.Fields.ReceiptKey
                    ' These fields need a dictionary of related controls; without one, Exit Select
                    ' leads to the common Valid end.
                    If Not TypeOf (suEntry1.ValidationInformation) Is Dictionary(Of SU.Fields, SasControls.SuControlParent) Then
                        Exit Select
                    End If
                    Dim FieldControls As Dictionary(Of SU.Fields, SasControls.SuControlParent) = CType(suEntry1.ValidationInformation, Dictionary(Of SU.Fields, SasControls.SuControlParent))
                    'if is nothing ot test is empty then clear out the associated fields
                    If dr Is Nothing Or suEntry1.TextBoxText = "" Then
                        If suEntry1.TextBoxText = "" Then suEntry1.ValidationChange("", SasControls.ValidationCodes.Valid)
                    Else
                        ' The selected receipt must already be receipted; otherwise the message is
                        ' built from the control's label text.
                        If Not CBool(dr(SU.Fields.Receipted.ToString)) Then
                            suEntry1.ValidationChange(suEntry1.LabelText & " is not posted", "", SasControls.ValidationCodes.Fail)
                            Return False
                        End If
                        'we need to mark the main btype as editable so we can turn off the change from automatically clearing fundraisingid key
                        FieldControls(SU.Fields.ReceivedFromLkUpKey).Editable = True
                        FieldControls(SU.Fields.ReceivedFromLkUpKey).ChangeData(dr(SU.Fields.MSAReceiptKey.ToString), dr(SU.Fields.ReceiptTypeDescription.ToString), dr(SU.Fields.ReceiptTypeText.ToString).ToString, SasControls.ValidationCodes.AssociateKey)
                        FieldControls(SU.Fields.ReceivedFromLkUpKey).Editable = False

                        'clear out the related combinations
                        suEntry1.ValidationChange("", SasControls.ValidationCodes.Valid)
                        ' An ActivityCode control that is not currently valid is reset to the
                        ' Invalid code; a valid one is left as is.
                        If Not FieldControls(SU.Fields.ActivityCode).IsValid Then FieldControls(SU.Fields.ActivityCode).ValidationChange("", "", SasControls.ValidationCodes.Invalid)
                    End If
                    Return True

                Case SU.Fields.ChartOfAccountNumberKey
                    ' This field cannot be judged without a row, so it fails outright.
                    If dr Is Nothing Then
                        suEntry1.ValidationChange("", "", SasControls.ValidationCodes.Fail)
                        Return False 'this should never happen
                    End If
                    ' The ReportSummary and Active tests run only when the row's table has those
                    ' columns, so rows from lookups without them pass to the common Valid end.
                    If dr.Table.Columns.IndexOf(SU.Fields.ReportSummary.ToString) >= 0 AndAlso CBool(dr(SU.Fields.ReportSummary.ToString)) Then
                        suEntry1.ValidationChange("Report summary usage only.", "", SasControls.ValidationCodes.Fail)
                        Return False
                    End If
                    If dr.Table.Columns.IndexOf(SU.Fields.Active.ToString) >= 0 AndAlso Not CBool(dr(SU.Fields.Active.ToString)) Then
                        suEntry1.ValidationChange("Inactive fund.", "", SasControls.ValidationCodes.Fail)
                        Return False
                    End If
                Case SU.Fields.ReceiptTypeDescription
                    ' In fund chart-of-account setup, a HeadOfAccount control with any text (the >
                    ' "" test) is looked up again through ValidateControlLookup.
                    If suEntry1.ParentForm.Name = SU.Forms.SetupFundChartOfAccounts.ToString Then
                        If TypeOf (suEntry1.ValidationInformation) Is Dictionary(Of SU.Fields, SasControls.SuControlParent) Then
                            Dim FieldControls As Dictionary(Of SU.Fields, SasControls.SuControlParent) = CType(suEntry1.ValidationInformation, Dictionary(Of SU.Fields, SasControls.SuControlParent))
                            If FieldControls(SU.Fields.HeadOfAccount).TextBoxText > "" Then
                                Me.ValidateControlLookup(FieldControls(SU.Fields.HeadOfAccount))
                            End If
                        End If
                    End If
                Case Else
                    ' Every field not listed above is judged wholly by the base class, including
                    ' its return value.
                    Return MyBase.ValidateAdditional(suEntry1, dr)
            End Select
            suEntry1.ValidationChange("", "", SasControls.ValidationCodes.Valid)
            Return True
        Catch ex As Exception
            ' After logging with the method name, control leaves the Try and the function returns
            ' the Boolean default, False, with the control's validation state as it was when the
            ' exception occurred.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Both flags and dr are ByRef outputs. For journal entry detail, dr is fetched by the
    ''' control's key within the data control's batch; other forms use the base rules.
    ''' </summary>
    Friend Overrides Function ValidateIDColumn(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByRef dr As DataRow, ByRef NewRecord As Boolean, ByRef FoundNewDataRow As Boolean) As Boolean

        Select Case suEntry1.ParentForm.Name
            Case SU.Forms.JournalEntryDetailEntry.ToString : dr = GetDataRow(SU.Procedures.Select.JournalEntryDetailChartOfAccount.ToString, _
                  New SqlClient.SqlParameter("@ChartOfAccountKey", suEntry1.PrimaryKeyValue), _
                  New SqlClient.SqlParameter("@BatchKey ", suEntry1.SuDataControl.BatchKey))
                ' Only one flag is set to True, and neither is cleared, so the caller keeps
                ' whatever value it passed in for the other. Either way the result is True.
                If dr Is Nothing Then NewRecord = True Else FoundNewDataRow = True
                Return True
            Case Else
                Return MyBase.ValidateIDColumn(suEntry1, dr, NewRecord, FoundNewDataRow)
        End Select

    End Function

End Class
