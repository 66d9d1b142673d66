' Adjusts how accounts payable entry controls search, look up, filter and configure themselves,
' and falls back to the SasBusiness base behavior for anything not handled here. Each override
' branches on the control's DataFieldName, and often on the parent or Sas form name, then returns
' a procedure name, SQL parameters or grid filters. SetControlProperties assigns the
' ProcedureSearch and ProcedureLookup values that SearchProcedure and LookupProcedure later read,
' so the Vendors-form branches in those methods need to stay in step. Exceptions are logged, and
' each method then falls back to the base result or an empty value. Option Compare Text makes the
' plain string comparisons here, such as MyValue > "", case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports NortaNix


Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region "Sorting"

    ''' <summary>
    ''' Only InvoicesSearch gets an explicit sort, by InvoiceDate. Every other procedure name is
    ''' handled by the base class.
    ''' </summary>
    Friend Overrides Function SortString(ByVal ProcedureName As String) As String
        Try
            Select Case ProcedureName

                Case SU.Procedures.Search.InvoicesSearch.ToString
                    Return SU.Fields.InvoiceDate.ToString

            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' Reached by any procedure not matched above, and also after a logged exception.
        Return MyBase.SortString(ProcedureName)
    End Function

#End Region

#Region "Search"

    ''' <summary>
    ''' Picks the stored procedure for a single-record lookup. Parameters is ByRef, so the caller
    ''' receives the SQL parameters chosen here along with the returned name.
    ''' </summary>
    Protected Overrides Function LookupProcedure(ByRef suEntry1 As JalnoRen.SasControls.SuControlParent, ByRef Parameters As System.Data.SqlClient.SqlParameter()) As String
        Dim StoredProc As String = ""

        Try
            With suEntry1
                ' ProcedureSelect is checked before ProcedureLookup, so a control with both set
                ' uses its select procedure. If neither is set, the method returns an empty string
                ' and leaves Parameters untouched.
                If .ProcedureSelect <> SU.Procedures.Select.NoEntry Then
                    StoredProc = .ProcedureSelect.ToString
                ElseIf .ProcedureLookup <> SU.Procedures.LookUp.NoEntry Then
                    StoredProc = .ProcedureLookup.ToString
                Else
                    Return ""
                End If

                ' The trimmed typed text is the only search value sent to the procedure.
                Dim SearchValue As String = .TextBoxText.Trim

                Select Case .DataFieldName

                    ' CustomField1 keeps the procedure chosen above. It passes a fixed lookup key
                    ' that identifies the custom field, plus the typed text as @Description.
                    Case SU.Fields.CustomField1
                        Parameters = New SqlParameter() { _
                                            New SqlParameter("@CustomFieldLkUpKey", SU.LookUpValues.CustomFields.CustomField1), _
                                            New SqlParameter("@Description", SearchValue)}

                    Case SU.Fields.CustomField2
                        ' Only on the charge-selection form does CustomField2 turn into an @ID
                        ' search. In that case the procedure chosen above is replaced with
                        ' SCustNumberSearch.
                        If suEntry1.ParentForm.Name = SU.Forms.MaintenanceAccountsPayableSChargesChargeSelection.ToString Then
                            Parameters = New SqlParameter() { _
                                            New SqlParameter("@ID", SearchValue)}
                            StoredProc = SU.Procedures.LookUp.SCustNumberSearch.ToString
                        Else
                            Return MyBase.LookupProcedure(suEntry1, Parameters)
                        End If

                    Case Else
                        Return MyBase.LookupProcedure(suEntry1, Parameters)

                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' If an exception occurs after StoredProc is assigned, that name is still returned, even
        ' though Parameters may not have been set.
        Return StoredProc
    End Function

#End Region

#Region "Set Control Properties"

    ''' <summary>
    ''' Returns the grid filters for a search. Saved settings take priority unless IgnoreSaved is
    ''' True.
    ''' </summary>
    Friend Overrides Function SearchColumnFilters(ByVal suEntry1 As SuControlParent, ByVal IgnoreSaved As Boolean) As ColumnFilter()
        Dim MyValue As String
        Dim MySysValue As String
        Try
            If suEntry1.SearchSettingsSaved And Not IgnoreSaved Then
                Return suEntry1.SearchColumnFilters
            End If

            Select Case suEntry1.DataFieldName

                ' These fields and Combined1099 apply the same filter: only rows whose USOnly
                ' column equals "True".
                Case SU.Fields.W9Exempt, SU.Fields.likeUs
                    Return {New ColumnFilter(SU.Fields.USOnly.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}

                Case SU.Fields.Combined1099
                    Return {New ColumnFilter(SU.Fields.USOnly.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}

                ' For BatchID on the invoices form, rows with batch key 0 are hidden. On any
                ' parent form not listed, execution drops out of the inner Select and reaches the
                ' base call at the end.
                Case SU.Fields.BatchID
                    Select Case suEntry1.ParentForm.Name
                        Case SU.Forms.MaintenanceAccountsPayableInvoices.ToString
                            Return {New ColumnFilter(SU.Fields.BatchKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, 0)}
                        Case SU.Forms.MaintenanceAccountsPayableSAccountUpdate.ToString
                            ' ValidationInformation holds the companion control of a range pair,
                            ' and its text becomes the bound. The DirectCast throws if it is not a
                            ' SuControlParent; that exception is logged, and the base filters are
                            ' used instead.
                            MyValue = DirectCast(suEntry1.ValidationInformation, SuControlParent).TextBoxText
                            If MyValue > "" Then
                                ' A control tagged "Starting" lists only values at or below the
                                ' companion's value; any other tag lists values at or above it.
                                ' For example, if the companion holds "B200", the starting control
                                ' offers BatchKeyName values up to "B200".
                                If suEntry1.Tag.ToString = "Starting" Then
                                    Return {New ColumnFilter(SU.Fields.BatchKeyName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.LessThanOrEqualTo, MyValue)}
                                Else
                                    Return {New ColumnFilter(SU.Fields.BatchKeyName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, MyValue)}
                                End If
                            Else
                                ' An empty companion returns Nothing, which means no filter at all
                                ' and skips the base filters.
                                Return Nothing
                            End If

                    End Select

                Case SU.Fields.ReportToForm1099
                    Select Case suEntry1.ParentForm.Name
                        ' This repeats the BatchID range pattern, applied to EntityInformationName
                        ' on the 1099 local government authorities form.
                        Case SU.Forms.Maintenance1099LocalGovernmentAuthorities.ToString
                            MySysValue = DirectCast(suEntry1.ValidationInformation, SuControlParent).TextBoxText
                            If MySysValue > "" Then
                                If suEntry1.Tag.ToString = "Starting" Then
                                    Return {New ColumnFilter(SU.Fields.EntityInformationName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.LessThanOrEqualTo, MySysValue)}
                                Else
                                    Return {New ColumnFilter(SU.Fields.EntityInformationName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, MySysValue)}
                                End If
                            Else
                                Return Nothing
                            End If
                    End Select

            End Select

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' Reached for unmatched fields or forms, for BatchID or ReportToForm1099 on other parent
        ' forms, and after a logged exception.
        Return MyBase.SearchColumnFilters(suEntry1, IgnoreSaved)
    End Function

    ''' <summary>
    ''' Returns the search procedure name and fills Parameters by reference. Some branches keep the
    ''' default name and only add parameters; others replace the name.
    ''' </summary>
    Protected Overrides Function SearchProcedure(suEntry1 As SuControlParent, ByRef Parameters As System.Data.IDbDataParameter(), FullSearch As Boolean) As String
        Dim ProcedureName As String = ""

        Try
            ' This default name from the two-argument overload is what branches return when they
            ' only set Parameters.
            ProcedureName = SearchProcedure(suEntry1, FullSearch)
            Select Case suEntry1.DataFieldName

                Case SU.Fields.Active, SU.Fields.InvoiceDate
                    ' On the apply-credit form, a module system setting decides the scope. If it
                    ' is on, the search passes @Active; if off, it limits the search to the
                    ' current user's key. Other forms get the default name with no parameters.
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.MaintenanceAccountsPayableSApplyCredit.ToString
                            If EVDEREL.EVDERELMisc.ToBoolean(SystemDataRead(SU.SystemFields.AP.ApplyCreditAllUsers.ToString, SU.LookUpValues.Modules.AccountsPayable)) Then
                                Parameters = {New SqlParameter("@Active", True)}
                            Else
                                Parameters = {New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)}
                            End If
                        Case Else
                            Return ProcedureName
                    End Select


                Case SU.Fields.ApprovalStatus, SU.Fields.ApprovalLevelKey
                    Select Case suEntry1.SasForm.Name
                        ' On these approval-related forms, an empty procedure name is returned for
                        ' ApprovalStatus or ApprovalLevelKey. All other forms pass the accounts
                        ' payable module name.
                        Case SU.Forms.MaintenanceAccountsPayableSAccountUpdate2.ToString, SU.Forms.MaintenanceAccountsPayableSBorrowingsAutoPayments.ToString, SU.Forms.MaintenanceAccountsPayableSCheckValidation.ToString, SU.Forms.MaintenanceSystemUsersApprovalList.ToString
                            Return ""
                        Case Else
                            Parameters = {New SqlParameter("@Module", SU.LookUpValues.Modules.AccountsPayable.ToString)}
                    End Select

                Case SU.Fields.ParentVendorKey
                    ' Without a SuControlParent companion, the default name is returned with no
                    ' parameters. Otherwise @VendorKey comes from the companion's primary key and
                    ' @InvoiceKey from the bound data control's primary key.
                    If suEntry1.ValidationInformation Is Nothing OrElse Not TypeOf suEntry1.ValidationInformation Is SuControlParent Then Return ProcedureName
                    Parameters = {New SqlParameter("@VendorKey", EVDEREL.EVDERELNumbers.IntegerValue(DirectCast(suEntry1.ValidationInformation, SuControlParent).PrimaryKeyValue)), _
                                  New SqlParameter("@InvoiceKey", suEntry1.SuDataControl.PrimaryKey)}
                    ProcedureName = suEntry1.ProcedureSearch.ToString

                Case SU.Fields.FederalFormType
                    ' The search is fixed to federal form type "1099" rows flagged searchable,
                    ' using the control's own ProcedureSearch.
                    Parameters = {New SqlParameter("@FederalFormType", "1099"), _
                                  New SqlParameter("@Searchable", 1)}
                    ProcedureName = suEntry1.ProcedureSearch.ToString

                Case SU.Fields.OverrideAPCashAccount
                    Parameters = {New SqlParameter("@OverrideAPCashAccount", 1)}

                Case SU.Fields.BatchID
                    Select Case suEntry1.ParentForm.Name
                        Case SU.Forms.MaintenanceAccountsPayableSAccountUpdate.ToString
                            ' On the account update form, @BatchKey is only added when the form's
                            ' batch key is positive; otherwise Parameters is left as it was.
                            If suEntry1.SasForm.BatchKey > 0 Then
                                Parameters = {New SqlParameter("@BatchKey", suEntry1.SasForm.BatchKey)}
                            End If
                        Case SU.Forms.MaintenanceAccountsPayableInvoices.ToString
                            ' A full search on the invoices form drops the current-batch
                            ' restriction and returns every posted batch. A normal search also
                            ' requires @InvoiceBatchKey to match the form's BatchKey.
                            If FullSearch Then
                                Parameters = {New SqlParameter("@Posted", 1)}
                            Else
                                Parameters = {New SqlParameter("@Posted", 1), _
                                              New SqlParameter("@InvoiceBatchKey", suEntry1.SasForm.BatchKey)}
                            End If
                        Case Else
                            Parameters = {New SqlParameter("@Posted", 1)}
                    End Select

                Case SU.Fields.Country
                    ' Vendors forms are matched by name prefix, ignoring case. This matches the
                    ' Country branch of SetControlProperties, which sets VendorLookUpSearch for
                    ' the same forms.
                    If suEntry1.SasForm.Name.StartsWith(SU.Forms.Vendors.ToString, StringComparison.CurrentCultureIgnoreCase) Then
                        ' The parameter names are built from the field enum names, giving
                        ' @VendorKey and @CurrentUserKey.
                        Parameters = {New SqlParameter("@" & SU.Fields.VendorKey.ToString, suEntry1.SasForm.FormKey), _
                                      New SqlParameter("@" & SU.Fields.CurrentUserKey.ToString, SystemSettings.CurrentUserKey)}
                        ProcedureName = SU.Procedures.Search.VendorLookUpSearch.ToString
                    Else
                        ProcedureName = MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
                    End If

                Case SU.Fields.ReportTo1099Name
                    If suEntry1.SasForm.Name.StartsWith(SU.Forms.Vendors.ToString, StringComparison.CurrentCultureIgnoreCase) Then
                        ' The report-to search on Vendors forms lists only entries that are both
                        ' US-only and combined 1099.
                        Parameters = {New SqlParameter("@USOnly", True), _
                                      New SqlParameter("@Combined1099", True)}
                        ProcedureName = SU.Procedures.Search.ReportToLookupSearch.ToString
                    Else
                        ProcedureName = MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
                    End If

                Case SU.Fields.CurrentUserKey

                    ' Only the system users form passes @CurrentUserKey; elsewhere the default
                    ' name goes out with no parameters.
                    If suEntry1.SasForm.Name = SU.Forms.MaintenanceSystemUsers.ToString Then
                        Parameters = {New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    End If

                Case Else
                    ProcedureName = MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)

            End Select

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' On failure an empty name is returned, even if a procedure was already chosen.
            Return ""
        End Try

        Return ProcedureName
    End Function

    ''' <summary>
    ''' Sets up a control's search, select and lookup settings from its field and form. Afterwards,
    ''' combo entries get their default items through the overload, unless a branch returns early.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As SuControlParent)
        Try
            With suEntry1

                Select Case .DataFieldName

                    Case SU.Fields.likeUs, SU.Fields.ApprovalCode
                        Select Case .ParentForm.Name
                            Case SU.Forms.MaintenanceAccountsPayableSAccountUpdate2.ToString, SU.Forms.MaintenanceAccountsPayableSBorrowingsAutoPayments.ToString, SU.Forms.MaintenanceAccountsPayableSCheckValidation.ToString, SU.Forms.MaintenanceSystemUsersApprovalList.ToString
                                ' On the approval-related forms, these fields receive fixed search
                                ' information. The method then returns without calling the base
                                ' setup and without the combo default step.
                                .SetSearchInformation(SU.Fields.ApprovalStatus, SU.Fields.Vendor1099Required, SU.Fields.Include1099, False)
                                Return
                            Case Else
                                MyBase.SetControlProperties(suEntry1)
                        End Select

                    Case SU.Fields.GLRef
                        ' GLRef shows CashField as its text and GLOffsetRef as its reference, and
                        ' keys on its own field name.
                        .TextFieldName = SU.Fields.CashField
                        .RefFieldName = SU.Fields.GLOffsetRef
                        .KeyFieldName = .DataFieldName

                    Case SU.Fields.Country
                        If suEntry1.ParentForm.Name.StartsWith(SU.Forms.Vendors.ToString, StringComparison.CurrentCultureIgnoreCase) Then
                            ' On Vendors forms, Country uses the vendor lookup procedures and
                            ' needs additional validation. The add and edit buttons are hidden.
                            .SetSelectInformation(SU.Fields.Country, SU.Fields.NoEntry, SU.Fields.CountryName)
                            .ProcedureSearch = SU.Procedures.Search.VendorLookUpSearch
                            .ProcedureLookup = SU.Procedures.LookUp.VendorLookUp
                            .RequiresAdditionalValidation = True
                            .SearchAddButton = False
                            .SearchEditButton = False
                        Else
                            MyBase.SetControlProperties(suEntry1)
                            ' On other forms, the base setup runs and the method returns, so the
                            ' combo default step below is skipped for this field.
                            Return
                        End If

                    Case SU.Fields.ReportTo1099Name
                        If suEntry1.ParentForm.Name.StartsWith(SU.Forms.Vendors.ToString, StringComparison.CurrentCultureIgnoreCase) Then
                            .SearchAddButton = False
                            .SearchEditButton = False
                            ' The selection is keyed by ReportToID1099, and the procedures match
                            ' the ReportToLookupSearch branch of SearchProcedure.
                            .SetSelectInformation(.DataFieldName, SU.Fields.ReportToID1099, SU.Fields.ReportTo1099Name)
                            .ProcedureSearch = SU.Procedures.Search.ReportToLookupSearch
                            .ProcedureLookup = SU.Procedures.LookUp.ReportToLookup
                        Else
                            MyBase.SetControlProperties(suEntry1)
                            Return
                        End If

                    Case Else
                        MyBase.SetControlProperties(suEntry1)
                End Select

                ' Deal with default items.
                If TypeOf suEntry1 Is SuComboEntry Then
                    ' False is passed to the SuComboEntry overload, which handles the default
                    ' items.
                    SetControlProperties(DirectCast(suEntry1, SuComboEntry), False)
                End If

            End With

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Function ValidateDateProcessingMonth(ByVal suEntry1 As SuControlParent) As Boolean
        Dim ProcessingMonth As Date
        Dim AnswerRow As DataRow
        If ValidateIsDateInProcessingMonth(suEntry1, ProcessingMonth) Then Return True

        Select Case suEntry1.DataFieldName

            Case SU.Fields.APPayrollDate
                ' The lookup receives the control's raw text as @TestDate. Returning no row means
                ' the payroll date is outside the fiscal year.
                AnswerRow = GetDataRow(SU.Procedures.LookUp.APPayrollDateInFiscalYear.ToString, _
                                {New SqlParameter("@ProcessingMonth", ProcessingMonth), _
                                 New SqlParameter("@TestDate", suEntry1.TextBoxText)})
                If AnswerRow Is Nothing Then
                    ' This is the only path that rejects the date: the message goes in the first
                    ' position and the method returns False.
                    suEntry1.ValidationChange("Date is not in fiscal year.", "", ValidationCodes.DateIsNotInFiscalYear)
                    Return False
                End If
        End Select
        ' Other fields, and payroll dates inside the fiscal year, receive the processing-month
        ' message in the second position and are still accepted with True.
        suEntry1.ValidationChange("", "Date is not in processing month.", ValidationCodes.DateIsNotInProcessingMonth)
        Return True
    End Function


#End Region

End Class
