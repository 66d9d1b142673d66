' Implements the web user's security checks, employee self-service lookups and accounts payable
' batch and requisition actions, each as a nested class built on the shared Business.WebLink base.
' Every method identifies the current user through the inherited UserKey and reaches the database
' through the inherited GetDataSet, GetDataRow and ExecuteStoredProcedure helpers. Employee
' methods create a Security instance with the same four credentials to resolve the user's employee
' key before reading or changing employee data. AccountsPayable renames result tables by position
' so callers can address them by name. Option Compare Text makes string equality and Select Case
' comparisons in this file case-insensitive.
Option Compare Text
Imports CookComputing.XmlRpc
Imports NortaNix

Partial Public Class WebLink : Inherits Business.SasBusiness

#Region "Security"
  Partial Public Class Security : Inherits Business.WebLink

    ''' <summary>
    ''' Members not handled by their own check in UserAccess are matched by their ToString name
    ''' against option descriptions, so renaming a member changes which description grants it.
    ''' </summary>
    Public Enum AccessOptions
      ApproveRequisitions
      EditVendors
      EditReceivedFroms
      AllowAPDataEntryEmployeeSelection
      WebCheckHistory
      WebLeave
      WebPo
      WebCR
      WebReq
      PrintNegativeNumbersInRed
    End Enum

    ''' <summary>
    ''' Values are explicit, so reordering members keeps the numbers stable; 0 is the failure
    ''' fallback.
    ''' </summary>
    Public Enum LoginResults
      UnknownError = 0
      Success = 1
      AccountLockedOut = 2
      InvalidCredentials = 3
      LoggedInElsewhere = 4
      ResourceUnavailable = 5
      AccessDenied = 6
    End Enum


    ''' <summary>
    ''' Changes the password of the specified UserID
    ''' </summary>
    ''' <param name="OldPassword">Current password for validation</param>
    ''' <param name="NewPassword">New password to use</param>
    ''' <param name="UserID">ID of user to update</param>
    ''' <returns>Boolean value indicating success of failure</returns>
    Public Function ChangePassword(ByVal OldPassword As String, ByVal NewPassword As String, ByVal UserID As String, ByVal SystemResettingPassword As Boolean) As Boolean
      Try
        ' In Visual Basic, an upper bound of 3 gives four slots, one for each parameter set below.
        Dim params(3) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@UserID", UserID)
        params(1) = New SqlClient.SqlParameter("@UserPassword", NewPassword)
        params(2) = New SqlClient.SqlParameter("@OriginalPassword", OldPassword)
        params(3) = New SqlClient.SqlParameter("@CurrentUserKey", Me.UserKey)

        ' On a system reset the original password is sent as DBNull and the shared
        ' SystemSettings.CurrentUserKey is set from this user; otherwise a user who is not logged
        ' in gets False before any database call.
        If SystemResettingPassword Then
          params(2).Value = DBNull.Value
          nortaNix.SystemSettings.CurrentUserKey = UserKey
        Else
          If Not Me.LoggedIn Then Return False
        End If

        ' An ErrorNumber of 0 is the only success signal; success is also written to the system
        ' log under this user's key.
        Dim results As nortaNix.UpdateResults = Me.ExecuteStoredProcedure(SU.Procedures.Update.spwlUserPasswordUpdate.ToString, params)

        If results.ErrorNumber = 0 Then
          Me.UpdateSystemLog(Me.UserKey, "ChangePassword", 0, "Password Changed")
          Return True
        Else
          Return False
        End If
      Catch ex As WebLink.InvalidDataError
        Throw
      Catch ex As Exception
        Throw New WebLink.InvalidDataError(ex, WebLink.InvalidDataError.DataException.ErrorUpdatingData, ex.Message)
      End Try
    End Function
    Public Function DaysUntilPasswordExpires() As Object
      ' The setting gives the password lifetime in days; 0 or less turns off expiry warnings, and
      ' the method then returns Nothing.
      Dim numdays As Long = EVDEREL.EVDERELNumbers.IntegerValue(Me.SystemDataRead("DaysBeforeUserPasswordChangeRequired", SU.LookUpValues.Modules.WebLink))
      If numdays > 0 Then
        Dim row As DataRow = Me.GetDataRow(SU.Procedures.Select.spwlUsersSelect.ToString, "@Key", Me.UserKey)
        Dim LastDate As Long = 0
        ' LastDate holds the whole days from the user's dtCheckLastDate to today.
        If row(SU.Fields.dtCheckLastDate.ToString) IsNot DBNull.Value Then
          LastDate = EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, CDate(row(SU.Fields.dtCheckLastDate.ToString)), Date.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
        End If
        ' A missing date or an elapsed lifetime returns 0. For example, with 90 days allowed, a
        ' change made 95 days ago returns 0.
        If row(SU.Fields.dtCheckLastDate.ToString) Is DBNull.Value OrElse LastDate >= numdays Then Return 0
        ' The remaining days are returned only inside a 10-day warning window: with 90 allowed, 85
        ' elapsed returns 5, while 30 elapsed leaves 60 and falls through to Nothing.
        If numdays - LastDate <= 10 Then
          Return numdays - LastDate
        End If
      End If
      Return Nothing
    End Function
    ''' <summary>
    ''' Returns the employeekey of the currently logged in user
    ''' </summary>
    Public Function GetEmployeeKey() As Integer
      Try
        ' Reads EmployeeKey from the current user's row; Employee methods rely on this to link the
        ' web login to an employee record.
        Return EVDEREL.EVDERELNumbers.IntegerValue(Me.GetDataRow(SU.Procedures.Select.spwlUsersSelect.ToString, "@Key", Me.UserKey), SU.Fields.EmployeeKey.ToString, -1, DataRowVersion.Current)
      Catch ex As Exception
        Me.CatchError(ex)
      End Try
    End Function
    ''' <summary>
    ''' Returns the shiptoaddresskey of the currently logged in user
    ''' </summary>
    Public Function GetShipToAddressKey() As Integer
      Try
        Return EVDEREL.EVDERELNumbers.IntegerValue(Me.GetDataRow(SU.Procedures.Select.spwlUsersSelect.ToString, "@Key", Me.UserKey), SU.Fields.nShipToAddressKey.ToString, -1, DataRowVersion.Current)
      Catch ex As Exception
        Me.CatchError(ex)
      End Try
    End Function
    ''' <summary>
    ''' Returns a boolean value indicating if this user has access to a specific form.
    ''' </summary>
    ''' <param name="AccessOption">Specifies the form they want to check access.</param>
    ''' <returns>Value indicating if the user has access to the specified form.</returns>
    Public Function UserAccess(ByVal AccessOption As AccessOptions) As Boolean
      Try
        ' Three options are computed from their own queries, and all others are looked up in the
        ' list built by UserAccessForms.
        Select Case AccessOption
          Case AccessOptions.ApproveRequisitions
            Return Me.UserAccessApproval()
          Case AccessOptions.AllowAPDataEntryEmployeeSelection
            Return Me.UserAccessEmployeeEntry()
          Case AccessOptions.PrintNegativeNumbersInRed
            Return Me.UserPrintNegativeNumbersInRed()
          Case Else
            ' List.Contains uses ordinal string equality, so this match is case-sensitive even
            ' under Option Compare Text.
            If Me.UserAccessForms.Contains(AccessOption.ToString) Then Return True
        End Select
      Catch ex As WebLink.InvalidDataError
        Throw
      Catch ex As Exception

      End Try

      Return False
    End Function
    ''' <summary>
    ''' Returns a list of forms the user has access to.
    ''' </summary>
    Public Function UserAccess() As List(Of String)
      ' UserAccessForms builds a new list on every call, so adding the computed options here does
      ' not alter shared state.
      Dim list As List(Of String) = Me.UserAccessForms
      Try
        ' The three computed options are appended only when their checks pass, so the result
        ' matches what the single-option overload would return for each name.
        If Me.UserAccessApproval() Then list.Add(AccessOptions.ApproveRequisitions.ToString)
        If Me.UserAccessEmployeeEntry() Then list.Add(AccessOptions.AllowAPDataEntryEmployeeSelection.ToString)
        If Me.UserPrintNegativeNumbersInRed() Then list.Add(AccessOptions.PrintNegativeNumbersInRed.ToString)
      Catch ex As WebLink.InvalidDataError
        Throw
      Catch ex As Exception

      End Try
      Return list
    End Function
    Private Function UserAccessForms() As List(Of String)

      Dim list As List(Of String) = New List(Of String)
      Try
        ' One call brings back the user's access level for the WebLink module and its option
        ' detail rows.
        Dim ds As DataSet = Me.GetDataSet(nortaNix.SU.Procedures.Select.spwlUserAccessSelect.ToString, New SqlClient.SqlParameter("@" & nortaNix.SU.Fields.nModuleKey.ToString, nortaNix.SU.LookUpValues.Modules.WebLink), New SqlClient.SqlParameter("@" & nortaNix.SU.Fields.nUserKey.ToString, Me.UserKey))
        Dim bAdmin As Boolean = EVDEREL.EVDERELMisc.BooleanValue(Me.GetDataRow(SU.Procedures.Select.spwlUsersSelect.ToString, "@Key", Me.UserKey), SU.Fields.bOverrideAdminAccess.ToString)
        ' When the user row has bOverrideAdminAccess set, the access level is forced to 611, so
        ' level-gated rows below are included.
        Dim nAccessLevelKey As Integer = If(bAdmin, 611, EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.nAccessLevelKey.ToString))

        For Each row As DataRow In ds.Tables(SU.Tables.Access_Level_Detail.ToString).Rows
          ' Rows carrying an option key are included only when that key is 611; rows without one
          ' are included only when the access level is 611. For example, with no admin override
          ' and a level other than 611, only rows whose option key is 611 are listed.
          If row(SU.Fields.Option_nOptionKey.ToString) IsNot DBNull.Value Then
            If EVDEREL.EVDERELNumbers.IntegerValue(row, SU.Fields.Option_nOptionKey.ToString) = 611 Then _
              list.Add(EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.sOptionDescription.ToString))
          Else
            If nAccessLevelKey = 611 Then _
              list.Add(EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.sOptionDescription.ToString))
          End If
        Next
      Catch ex As WebLink.InvalidDataError
        Throw
      Catch ex As Exception
      End Try
      Return list
    End Function

    Private Function UserAccessApproval() As Boolean
      ' The approver check is a scalar result from the validate procedure, converted to Boolean.
      Dim bApprover As Object = JalnoRen.Data.SqlHelper.ExecuteScalar(Me.ConnectionString, CommandType.StoredProcedure, nortaNix.SU.Procedures.Validate.spwlApproverValidate.ToString,
                                                                    New SqlClient.SqlParameter("@UserKey", Me.UserKey))
      Return EVDEREL.EVDERELMisc.ToBoolean(bApprover)
    End Function

    Private Function UserAccessEmployeeEntry() As Boolean
      ' Each flag check reads the user row again, so UserAccess() issues several queries for the
      ' same row.
      Dim row As DataRow = Me.GetDataRow(SU.Procedures.Select.spwlUsersSelect.ToString, "@Key", Me.UserKey)
      Return EVDEREL.EVDERELMisc.BooleanValue(row, SU.Fields.bWebLinkEmployeeAP.ToString)
    End Function

    Public Function UserPrintNegativeNumbersInRed() As Boolean
      Dim row As DataRow = Me.GetDataRow(SU.Procedures.Select.spwlUsersSelect.ToString, "@Key", Me.UserKey)
      Return EVDEREL.EVDERELMisc.BooleanValue(row, SU.Fields.tPrintNegativeNumbersInRed.ToString)
    End Function
  End Class

#End Region

#Region "Employee"
  Public Class Employee : Inherits Business.WebLink
    Public Sub New(ByVal UserKey As Integer, ByVal SourceIP As String, ByVal DatabasePath As String, ByVal AppUserPassword As String)
      MyBase.New(UserKey, SourceIP, DatabasePath, AppUserPassword)
    End Sub

    ''' <summary>
    ''' Gets a list of available check history for the current user
    ''' </summary>
    Public Function GetCheckHistory() As DataSet
      Try
        ' Check history is filtered server-side by the current user's key, not by an employee key.
        Dim params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@UserKey", Me._UserKey)}

        Dim ds As DataSet = Me.GetDataSet(SU.Procedures.Select.spwlCheckHistorySelect.ToString, params)
        Return ds
      Catch ex As SystemException
        Me.CatchError(ex)
      End Try
      Return Nothing
    End Function

    ''' <summary>
    ''' Gets a list of leaves the employee is allowed to view
    ''' </summary>
    Public Function GetEmployeeLeaves() As DataSet
      Try
        ' The shared SystemLogin setting is sent along with the user key, and the leave details
        ' query below sends it as well.
        Dim params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@UserKey", Me._UserKey), New SqlClient.SqlParameter("@SystemLogin", nortaNix.SystemSettings.SystemLogin)}
        Return Me.GetDataSet(SU.Procedures.Search.spwlEmployeeLeavesSearch.ToString, params)
      Catch ex As SystemException
        Me.CatchError(ex)
      End Try
      Return Nothing
    End Function

    ''' <summary>
    ''' Gets a list of details for an employee leave within a specific set of dates
    ''' </summary>
    Public Function GetEmployeeLeaveDetails(iLeaveKey As Integer, dtStartDate As Date, dtEndDate As Date) As DataSet
      Try
        Dim params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@UserKey", Me._UserKey), New SqlClient.SqlParameter("@LeaveKey", iLeaveKey), New SqlClient.SqlParameter("@StartDate", dtStartDate),
                                                  New SqlClient.SqlParameter("@EndDate", dtEndDate), New SqlClient.SqlParameter("@SystemLogin", nortaNix.SystemSettings.SystemLogin)}
        Return Me.GetDataSet(SU.Procedures.Search.spwlEmployeeLeaveDetailsSearch.ToString, params)
      Catch ex As SystemException
        Me.CatchError(ex)
      End Try
      Return Nothing
    End Function

    Public Function W2ConsentGet() As Boolean
      Try
        ' A separate Security object with the same credentials resolves the current user's
        ' employee key, which then selects the employee record.
        Dim wlSecurity As New WebLink.Security(Me.UserKey, Me._SourceIP, Me._DatabasePath, Me._AppUserPassword)
        Dim iEmployeeKey As Integer = wlSecurity.GetEmployeeKey()
        Dim params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@Key", iEmployeeKey)}
        Dim ds As DataSet = Me.GetDataSet("spprEmployeesSelect", params)
        ' The consent flag is read from the WebLinkW2Consent column of the returned employee data.
        Return EVDEREL.EVDERELMisc.BooleanValue(ds, "WebLinkW2Consent")
      Catch ex As Exception
        Me.CatchError(ex)
        Return False
      End Try

    End Function

    Public Function W2ConsentSet(value As Boolean) As Boolean
      Try
        Dim wlSecurity As New WebLink.Security(Me.UserKey, Me._SourceIP, Me._DatabasePath, Me._AppUserPassword)
        Dim iEmployeeKey As Integer = wlSecurity.GetEmployeeKey()
        Dim params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@EmployeeKey", iEmployeeKey),
                                                  New SqlClient.SqlParameter("@WebLinkW2Consent", value),
                                                  New SqlClient.SqlParameter("@CurrentUserKey", Me.UserKey)}
        ' The update runs through GetDataSet and its result is ignored; True means only that no
        ' exception was raised.
        Me.GetDataSet("spwlW2ConsentUpdate", params)

        Return True
      Catch ex As Exception
        Me.CatchError(ex)
        Return False
      End Try
    End Function

    Public Function SearchW2Years() As DataSet
      ' Returns Nothing for a user who is not logged in, without querying.
      If Not Me.LoggedIn Then Return Nothing
      Try
        Dim params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@UserKey", Me.UserKey)}
        Return Me.GetDataSet(SU.Procedures.Search.spwlW2YearsSearch.ToString, params)
      Catch ex As Exception
        Me.CatchError(ex)
        Return Nothing
      End Try
    End Function
    ''' <summary>
    ''' Gets an employee by EmployeeKey
    ''' </summary>
    Public Function GetEmployee(ByVal EmployeeKey As Integer) As DataSet
      ' Both public overloads run the same lookup procedure, once by key and once by ID, and pass
      ' the result to the private GetEmployee for the same checks.
      Dim ds As DataSet = Me.GetDataSet(nortaNix.SU.Procedures.LookUp.spwlEmployeesLookUp.ToString, New SqlClient.SqlParameter("@Key", EmployeeKey))
      Return Me.GetEmployee(ds)
    End Function

    ''' <summary>
    ''' Gets an employee by EmployeeID
    ''' </summary>
    Public Function GetEmployee(ByVal EmployeeID As String) As DataSet
      Dim ds As DataSet = Me.GetDataSet(nortaNix.SU.Procedures.LookUp.spwlEmployeesLookUp.ToString, New SqlClient.SqlParameter("@ID", EmployeeID))
      Return Me.GetEmployee(ds)
    End Function

    Private Function GetEmployee(ByVal ds As DataSet) As DataSet
      Dim wlSecurity As New WebLink.Security(Me.UserKey, Me._SourceIP, Me._DatabasePath, Me._AppUserPassword)
      ' Users with employee-selection access may open any active employee; all others are limited
      ' to their own record.
      Dim bValidUser As Boolean = wlSecurity.UserAccess(WebLink.Security.AccessOptions.AllowAPDataEntryEmployeeSelection)
      ' Checks run in order: not found, then inactive, then ownership. An inactive record is
      ' reported as inactive even when it belongs to someone else.
      If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then  'record not found
        Throw New WebLink.InvalidDataError(WebLink.InvalidDataError.DataException.DataNotFound, "Employee not found.")
      ElseIf Not CBool(ds.Tables(0).Rows(0)(nortaNix.SU.Fields.bActive.ToString)) Then
        Throw New WebLink.InvalidDataError(WebLink.InvalidDataError.DataException.InactiveEntry, "Inactive employee")
      Else
        ' A mismatch is reported as DataNotFound, so a caller sees the same error kind for another
        ' user's employee as for a missing one.
        If Not bValidUser AndAlso EVDEREL.EVDERELNumbers.IntegerValue(ds, nortaNix.SU.Fields.SO_EmployeeSalesperson_nEmployeeKey.ToString) <> wlSecurity.GetEmployeeKey Then
          Throw New WebLink.InvalidDataError(WebLink.InvalidDataError.DataException.DataNotFound, "Invalid employee")
        End If
      End If
      Return ds
    End Function

    ''' <summary>
    ''' Gets the list of employees the current user is allowed to access
    ''' </summary>
    Public Function SearchEmployee() As DataSet
      Try
        If Not Me.LoggedIn Then Return Nothing
        ' Returns Nothing when not logged in; the search procedure receives no parameters.
        Return Me.GetDataSet(nortaNix.SU.Procedures.Search.spwlEmployeesSearch.ToString)
      Catch ex As Exception
        Me.CatchError(ex)
        Return Nothing
      End Try
    End Function

  End Class
#End Region
#Region "Accounts Payable"
  Partial Public Class AccountsPayable : Inherits Business.WebLink
    ''' <summary>
    ''' Gives positional result tables their names per procedure, so callers can use names such as
    ''' AP_Detail instead of indexes. Under Option Compare Text the procedure name is matched
    ''' case-insensitively.
    ''' </summary>
    Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As System.Data.DataSet) As System.Data.DataSet
      Try
        Select Case ProcedureName
          Case nortaNix.SU.Procedures.Select.spwlAPTransactionSelect.ToString
            ' Table 0 keeps its default name for the transaction, header link and detail link
            ' procedures.
            ds.Tables(1).TableName = nortaNix.SU.Tables.AP_Detail.ToString
            ds.Tables(2).TableName = nortaNix.SU.Tables.SO_Wizard_APHeaderLink.ToString
            ds.Tables(3).TableName = nortaNix.SU.AdditionalSelectInfo.PO_D_N_E_None.ToString
            Return ds
          Case nortaNix.SU.Procedures.Select.spwlCRExpensesSelect.ToString
            ds.Tables(0).TableName = nortaNix.SU.Tables.PO_Requisition.ToString
            ds.Tables(1).TableName = nortaNix.SU.Tables.SO_Batch.ToString
            ds.Tables(2).TableName = nortaNix.SU.Tables.SO_Vendor.ToString
            ds.Tables(3).TableName = nortaNix.SU.Tables.GL_Account.ToString
            Return ds
          Case nortaNix.SU.Procedures.Select.spwlPOsSelect.ToString
            ds.Tables(0).TableName = nortaNix.SU.Tables.SO_Vendor.ToString
            ds.Tables(1).TableName = nortaNix.SU.Tables.SO_Batch.ToString
            Return ds
          Case nortaNix.SU.Procedures.Select.spwlAPHeaderLinkSelect.ToString
            ds.Tables(1).TableName = nortaNix.SU.Tables.PO_Requisition.ToString
            ds.Tables(2).TableName = nortaNix.SU.Tables.GL_Account.ToString
            ds.Tables(3).TableName = nortaNix.SU.Tables.SO_Batch.ToString()
            ds.Tables(4).TableName = nortaNix.SU.Tables.SO_Wizard_APHeaderLink.ToString
            Return ds
          Case nortaNix.SU.Procedures.Select.spwlAPDetailLinkSelect.ToString
            ds.Tables(1).TableName = nortaNix.SU.Tables.SO_Wizard_APHeaderLink.ToString
            ds.Tables(2).TableName = nortaNix.SU.Tables.PA_Project.ToString
            ds.Tables(3).TableName = nortaNix.SU.Tables.PA_Project.ToString & nortaNix.SU.AdditionalSelectInfo.IsJC_nProjectKey.ToString
            ds.Tables(4).TableName = nortaNix.SU.Tables.PA_Project.ToString & nortaNix.SU.AdditionalSelectInfo.IsGrant_nProjectKey.ToString
            ds.Tables(5).TableName = nortaNix.SU.Tables.AP_Division.ToString
            ds.Tables(6).TableName = nortaNix.SU.Tables.AP_Department.ToString
            ds.Tables(7).TableName = nortaNix.SU.Tables.SO_Vendor_APTaxCodeLink.ToString
            ds.Tables(8).TableName = nortaNix.SU.Tables.AP_Program.ToString
            ' The tenth result table is dropped, and two cash account columns are then removed
            ' through RemoveColumn.
            ds.Tables.RemoveAt(9)
            RemoveColumn(ds, nortaNix.SU.Procedures.Select.spwlAPDetailLinkSelect.ToString, nortaNix.SU.Fields.nCashAccountKey.ToString)
            RemoveColumn(ds, nortaNix.SU.Procedures.Select.spwlAPDetailLinkSelect.ToString, nortaNix.SU.Fields.sCashAccountNumber.ToString)
            Return ds
          Case Else
            ' Procedures not listed here get the base class naming.
            Return MyBase.NameDataTables(ProcedureName, ds)
        End Select
      Catch ex As Exception
        ' A failure here, such as a missing table index, is logged and the dataset is returned
        ' with whatever renaming was already done.
        Me.LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
      End Try
      Return ds
    End Function

    Public Sub New(ByVal UserKey As Integer, ByVal SourceIP As String, ByVal DatabasePath As String, ByVal AppUserPassword As String)
      MyBase.New(UserKey, SourceIP, DatabasePath, AppUserPassword)
    End Sub

    ''' <summary>
    ''' Returns information for the specified user number.
    ''' </summary>
    ''' <param name="UserKey">SO_User.nUserKey</param>
    Public Function ValidateUser(ByVal UserKey As Integer) As DataRow
      Try
        ' The user key passed in is looked up instead of Me.UserKey.
        Return Me.GetDataRow(nortaNix.SU.Procedures.LookUp.spwlUsersLookUp.ToString, "@Key", UserKey)
      Catch ex As Exception
        Me.CatchError(ex)
      End Try
      Return Nothing
    End Function

    ''' <summary>
    ''' Returns a list of Batches that the current user is allowed to access
    ''' </summary>
    Public Function SearchPOBatch() As DataSet
      Try
        If Not Me.LoggedIn Then Return Nothing
        Dim params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@CreatedByUserKey", Me.UserKey)}
        ' A negative user key sends DBNull as @CreatedByUserKey in place of a user filter.
        If Me.UserKey < 0 Then params(0).Value = DBNull.Value
        Dim ds As DataSet = Me.GetDataSet(nortaNix.SU.Procedures.Search.spwlPOBatchesSearch.ToString, params)
        Return ds
      Catch ex As SystemException
        Me.CatchError(ex)
      End Try
      Return Nothing
    End Function

    Public Overloads Function SubmitRequisition(ByVal ApprovalTreeID As String, ByVal RequisitionKey As Integer) As Boolean
      Dim ap As AccountsPayable = Nothing
      Dim BusinessAP As Business.AccountsPayable = Nothing
      Try
        ' A second AccountsPayable with the same credentials resolves the approval tree ID; it is
        ' disposed in Finally.
        ap = New AccountsPayable(Me._UserKey, Me._SourceIP, Me._DatabasePath, Me._AppUserPassword)
        Dim dsApprovalTree As DataSet = ap.GetApprovalTree(ApprovalTreeID)
        If dsApprovalTree.Tables(0).Rows.Count = 0 Then
          Throw New Exception("Approval Tree not found.")
        End If

        ' The first row of the first table gives the tree key that Business.AccountsPayable needs.
        Dim nApprovalTreeKey As Integer = dsApprovalTree.Tables(0).Rows(0)(nortaNix.SU.Fields.nApprovalTreeKey.ToString)
        BusinessAP = New Business.AccountsPayable
        Dim results As nortaNix.UpdateResults = BusinessAP.SubmitRequisition(nApprovalTreeKey, RequisitionKey)
        ' A nonzero ErrorNumber is turned into an exception carrying ResultMessage, which
        ' CatchError then receives.
        If results.ErrorNumber = 0 Then
          Return True
        Else
          Throw New Exception("Could not submit requisition: " & results.ResultMessage)
        End If
      Catch ex As Exception
        Me.CatchError(ex)
      Finally
        ' Both helpers are disposed whether submission succeeds or fails; the checks for Nothing
        ' cover a failure before either one is created.
        If ap IsNot Nothing Then ap.Dispose()
        If BusinessAP IsNot Nothing Then BusinessAP.Dispose()
      End Try
    End Function

    Public Overloads Function SendRequisitionEmail(ByVal RequisitionKey As Integer) As Boolean
      Dim BusinessAP As New Business.AccountsPayable
      Try
        ' The requisition key is passed as a string to the business layer.
        Return BusinessAP.SendRequisitionEmail(CStr(RequisitionKey))
      Catch ex As Exception

      Finally
        If BusinessAP IsNot Nothing Then BusinessAP.Dispose()
      End Try
    End Function
    ''' <summary>
    ''' Gets the list of AP or CR Transactions that the user is allowed access for a specified BatchKey
    ''' </summary>
    Public Function GetPOBatch(ByVal BatchKey As Integer) As DataSet
      If Not Me.LoggedIn Then Return Nothing
      ' Returns Nothing when not logged in; otherwise the batch procedure runs with the key as
      ' @Key.
      Return Me.GetDataSet(nortaNix.SU.Procedures.Select.spwlPOBatchSelect.ToString, New SqlClient.SqlParameter("@Key", BatchKey))
    End Function
  End Class
#End Region
End Class
