' Holds the state and session rules shared by Web Link operations. The constructor points the
' SystemSettings connection string at the database, and the UserKey property copies the key into
' SystemSettings. Sessions live in a user activity row: UserActivityUpdate writes it, LoggedIn
' checks it for timeout and source IP, and LogOut clears the source IP before writing it. Lock
' checks and option reads go through SystemDataRead, and CatchError turns any exception into a
' typed error for callers.
Option Compare Text
Imports System.Data.SqlClient
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports EVDEREL
Imports System.IO

<CLSCompliant(False)> _
Partial Public Class WebLink
    Inherits SasBusiness
    Protected _DatabasePath As String
    Protected _UserKey As Integer
    Protected _UserName As String
    Protected _SourceIP As String
    Protected _AppUserPassword As String

    ''' <summary>
    ''' UserKey is set first, through the property, so CurrentUserKey follows. When a password is
    ''' given, the combined path must contain "Password=" and everything after that marker is
    ''' replaced. For example, "...;Password=old;Timeout=5" with "new" becomes "...;Password=new",
    ''' and the keys that followed are dropped.
    ''' </summary>
    Public Sub New(ByVal UserKey As Integer, ByVal SourceIP As String, ByVal DatabasePath As String, ByVal AppUserPassword As String)
        MyBase.New()
        Me.UserKey = UserKey
        _SourceIP = SourceIP
        _DatabasePath = DatabasePath
        _AppUserPassword = AppUserPassword
        Dim objFunctions As New Functions
        Dim strPath As String = _DatabasePath & ";" & objFunctions.FileNameGenerator("AppUser")
        If Not (AppUserPassword Is Nothing) AndAlso AppUserPassword.Length > 0 Then
            Dim idx As Integer = strPath.IndexOf("Password=")
            strPath = strPath.Substring(0, idx + 9) & AppUserPassword
        End If
        NortaNix.SystemSettings.connectionString = strPath
        objFunctions = Nothing
        NortaNix.SystemSettings.WebLogin = True
    End Sub

    ''' <summary>
    ''' A separate SasBusiness instance saves the version, and any failure is ignored, so a login is
    ''' never blocked by it.
    ''' </summary>
    Private Sub UpdateWebLinkVersion(ByVal strVersion As String)
        Try
            Dim objSasBusiness As New SasBusiness
            objSasBusiness.SystemDataUpdate("WebLinkVersion", SU.LookUpValues.Modules.WebLink, strVersion)
        Catch ex As Exception
        End Try
    End Sub

    Protected Property UserKey() As Integer
        Get
            Return _UserKey
        End Get
        Set(ByVal Value As Integer)
            _UserKey = Value
            NortaNix.SystemSettings.CurrentUserKey = Value
        End Set
    End Property
    Protected Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            _UserName = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns normally only when the site is unlocked. An admin lock throws with the maintenance
    ''' message, and any unexpected exception becomes a ResourceUnavailable SiteLockedError; the
    ''' first catch keeps lock errors from being wrapped again.
    ''' </summary>
    Protected Function TestDisconnect() As Boolean
        Try
            Dim lockState As WebLocks = WebLocked()
            If lockState = WebLocks.AdminLock Then Throw New SiteLockedError(MaintenanceMessage(), SiteLockedError.SiteLockedExceptions.SiteLocked)
            If lockState = WebLocks.ResourceUnavailable Then Throw New SiteLockedError("Resources Unavailable", SiteLockedError.SiteLockedExceptions.ResourceUnavailable)
        Catch ex As SiteLockedError
            Throw
        Catch ex As Exception
            Throw New SiteLockedError("Resources Unavailable", SiteLockedError.SiteLockedExceptions.ResourceUnavailable)
        End Try
    End Function

    ''' <summary>
    ''' Either flag locks the site, and Or evaluates both reads. A failed read reports
    ''' ResourceUnavailable rather than Unlocked.
    ''' </summary>
    Public Function WebLocked() As WebLocks
        Try
            If EVDERELMisc.ToBoolean(SystemDataRead(SystemFields.WL.AdminLock.ToString, Modules.WebLink)) Or _
                    EVDERELMisc.ToBoolean(SystemDataRead(SystemFields.WL.DisconnectAll.ToString, Modules.WebLink)) Then Return WebLocks.AdminLock
            Return WebLocks.Unlocked
        Catch ex As Exception
            Return WebLocks.ResourceUnavailable
        End Try
    End Function

    ''' <summary>
    ''' Any returned row means the IP is locked out. A failed query is also treated as locked, so
    ''' logins stop while the database cannot answer.
    ''' </summary>
    Protected Function IPLocked(ByVal SourceIP As String) As Boolean
        Try
            Dim dr As DataRow = GetDataRow(SU.Procedures.Select.IPLockedOut.ToString, "@IPAddress", SourceIP)
            Return Not (dr Is Nothing)
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Apart from the three listed options, the Web Link form activity update for this user runs
    ''' first; the new form activity row is inserted in every case.
    ''' </summary>
    Public Sub FormActivityUpdate(ByVal WebOption As Security.AccessOptions)
        Select Case WebOption
            Case Security.AccessOptions.EditVendors, Security.AccessOptions.EditReceivedFroms, Security.AccessOptions.AllowAPDataEntryEmployeeSelection 'these 3 choices do not block simultaneous use
            Case Else
                FormActivityUpdate()
        End Select
        Dim objFunctions As New Functions
        objFunctions.FormActivityInsert(WebOption.ToString, True, _SourceIP)

    End Sub
    Public Sub FormActivityUpdate()
        ExecuteStoredProcedure(Procedures.Update.FormActivityUpdate.ToString, _
                               New SqlParameter() _
                               {New SqlParameter("@" & Fields.UserKey.ToString, UserKey), _
                               New SqlParameter("@" & Fields.ModuleLkUpKey.ToString, LookUpValues.Modules.WebLink)})
    End Sub

    ''' <summary>
    ''' No row means the user is not logged in, and an expired row is logged out and rejected. A row
    ''' with the same IP, no IP, or the login-repeat flag is accepted and its activity refreshed;
    ''' anything else is rejected. The matching-IP case uses the overload without the IP argument.
    ''' </summary>
    Private Function LoggedIn() As Boolean
        Try
            Dim dr As DataRow = GetDataRow(Procedures.[Select].UserKeySearch.ToString, "@UserKey", UserKey)
            If dr Is Nothing Then
                Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.UserNotLoggedIn, "User not logged in.", _SourceIP, UserKey)
            Else
                Dim bTimedOut As Boolean = TimeOut(EVDERELDates.DateValue(dr(Fields.UserActivityLastActivity.ToString)))
                If bTimedOut Then
                    ' LogOut runs before the throw, which also leaves _SourceIP empty on this
                    ' instance.
                    LogOut("Time out", "")
                    Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.LoginExpired, "Login expired.", _SourceIP, UserKey)
                End If
                If EVDERELStrings.StringValue(dr, Fields.UserActivityIPAddress.ToString) = _SourceIP Then 'Successful login with last activity == now and matching IP
                    UserActivityUpdate(UserKey)
                    Return True
                End If
                If EVDERELStrings.StringValue(dr, Fields.UserActivityIPAddress.ToString) = "" And Not bTimedOut Then 'Successful login once logged out
                    UserActivityUpdate()
                    Return True
                End If
                If EVDERELMisc.BooleanValue(dr, Fields.UserActivityLoginRepeat.ToString) And Not bTimedOut Then 'Logged in elsewhere
                    UserActivityUpdate()
                    Return True
                End If
                Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.UserNotLoggedIn, "User not logged in.", _SourceIP, UserKey)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes only this user's reports: for key 42 the pattern is "42-*.pdf", so "142-x.pdf" is
    ''' kept. Logout errors reach the caller, while file errors are ignored.
    ''' </summary>
    Public Sub LogOut(ByVal Description As String, ByVal ReportPath As String)
        LogOut(Description)
        Try
            If ReportPath > "" Then
                If Not ReportPath.EndsWith("\") Then ReportPath = ReportPath & "\"
                Dim files As String() = Directory.GetFiles(ReportPath, UserKey.ToString & "-*.pdf")
                For Each strFile As String In files
                    File.Delete(strFile)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' _SourceIP is cleared before UserActivityUpdate so that the empty-IP branch runs; swapping
    ''' these two lines would save the old IP again.
    ''' </summary>
    Public Sub LogOut(ByVal Description As String)
        Try
            FormActivityUpdate()
            _SourceIP = ""
            UserActivityUpdate()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Counts whole minutes and drops the seconds, so 1 day, 2 hours, 5 minutes and 59 seconds
    ''' gives 1565. A limit of 20 lets 20 minutes pass, and 21 times out.
    ''' </summary>
    Protected Function TimeOut(ByVal LastActivity As DateTime) As Boolean
        Dim tSpan As TimeSpan = DateTime.Now.Subtract(LastActivity)
        Dim lMinutes As Long = tSpan.Days * 1440 + tSpan.Hours * 60 + tSpan.Minutes

        If lMinutes > CInt(WebOption(SystemFields.WL.InactivityTimeOutMinutes)) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub UserActivityUpdateReqReset()
        suUserActivitySave(UserKey, DateTime.Now())
    End Sub
    Protected Sub UserActivityUpdate(ByVal UserKey As Integer)
        suUserActivitySave(UserKey, DateTime.Now(), , , True)
    End Sub
    ''' <summary>
    ''' After LogOut this passes an empty IP; otherwise it passes both times, the IP and the final
    ''' flag.
    ''' </summary>
    Protected Sub UserActivityUpdate()
        If _SourceIP = "" Then
            suUserActivitySave(UserKey, DateTime.Now(), , "")
        Else
            suUserActivitySave(UserKey, DateTime.Now(), DateTime.Now(), _SourceIP, True)
        End If
    End Sub
    ''' <summary>
    ''' The error source is the current source IP, and insert failures are ignored, so logging never
    ''' interrupts the caller.
    ''' </summary>
    Protected Sub UpdateSystemLog(ByVal UserKey As Integer, ByVal Subroutine As String, ByVal ErrorNumber As Integer, ByVal Description As String)
        Try
            Dim parameters() As SqlParameter = New SqlParameter() _
                {New SqlParameter("@UserKey", UserKey), _
                New SqlParameter("@EntryDescription", Description), _
                New SqlParameter("@ApplicationName", "WebLink"), _
                New SqlParameter("@SubroutineName", Subroutine), _
                New SqlParameter("@ErrorNumber", ErrorNumber), _
                New SqlParameter("@ErrorSource", _SourceIP)}
            ExecuteStoredProcedure(Procedures.Insert.SystemLogInsert.ToString, parameters)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each overload reads from the module that matches its enum type, and CatchError rethrows any
    ''' failure.
    ''' </summary>
    Public Function WebOption(ByVal SystemFieldName As SystemFields.WL) As String
        Try
            Return SystemDataRead(SystemFieldName.ToString, Modules.WebLink)
        Catch ex As Exception
            CatchError(ex)
            Return Nothing
        End Try
    End Function
    Public Function WebOption(ByVal SystemFieldName As SystemFields.AP) As String
        Try
            Return SystemDataRead(SystemFieldName.ToString, Modules.AP)
        Catch ex As Exception
            CatchError(ex)
            Return Nothing
        End Try
    End Function
    Public Function WebOption(ByVal SystemFieldName As SystemFields.GL) As String
        Try
            Return SystemDataRead(SystemFieldName.ToString, Modules.GL)
        Catch ex As Exception
            CatchError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Like IPLocked, a failed read gives the restrictive answer.
    ''' </summary>
    Protected Function DisconnectAll() As Boolean
        Try
            If EVDERELMisc.ToBoolean(SystemDataRead(SystemFields.WL.DisconnectAll.ToString, Modules.WebLink)) Then Return True
        Catch ex As Exception
            Return True
        End Try
        Return False
    End Function
    Public Function MaintenanceMessage() As String
        Try
            Dim strMaintSched As String = EVDERELStrings.ToString(SystemDataRead(SystemFields.WL.MaintenanceScheduled.ToString, Modules.WebLink))
            Return strMaintSched
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Every branch throws. Known error types are rethrown as new copies, SQL errors become
    ''' InvalidDataError with the SqlExceptionMessage text, and anything else keeps its own message.
    ''' </summary>
    Protected Sub CatchError(ByVal ex As Exception)
        If TypeOf ex Is SiteLockedError Then
            Throw New SiteLockedError(CType(ex, SiteLockedError))
        ElseIf TypeOf ex Is InvalidCredentialError Then
            Throw New InvalidCredentialError(CType(ex, InvalidCredentialError))
        ElseIf TypeOf ex Is InvalidDataError Then
            Throw New InvalidDataError(CType(ex, InvalidDataError))
        ElseIf TypeOf ex Is SqlException Then
            Dim objResults As UpdateResults = SqlExceptionMessage(CType(ex, SqlException))
            Throw New InvalidDataError(ex, InvalidDataError.DataException.ErrorUpdatingData, objResults.ResultMessage)
        Else
            Throw New InvalidDataError(ex, InvalidDataError.DataException.ErrorUpdatingData, ex.Message)
        End If
    End Sub
    ''' <summary>
    ''' Nothing gives 0; otherwise only the first table is counted, so the set must hold at least
    ''' one table.
    ''' </summary>
    Protected Function RowCount(ByVal ds As DataSet) As Integer
        Return If(ds Is Nothing, 0, ds.Tables(0).Rows.Count())
    End Function
    ''' <summary>
    ''' Any added, modified or deleted row counts as a change, and a Nothing set throws.
    ''' </summary>
    Protected Function DataChanged(ByRef ds As DataSet) As Boolean
        For Each dt As DataTable In ds.Tables
            For Each dr As DataRow In dt.Rows
                If dr.RowState <> DataRowState.Unchanged Then Return True
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' For these searches table 1 holds the main record and table 2 its tax rows, and table 0 keeps
    ''' its returned name. On an error, the set comes back with whatever names were already applied.
    ''' </summary>
    Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As DataSet) As DataSet
        Try
            Select Case ProcedureName
                Case Procedures.Select.CustomerSearch.ToString
                    ds.Tables(1).TableName = Tables.Customer.ToString
                    ds.Tables(2).TableName = Tables.CustomerTax.ToString
                Case Procedures.Select.VendorSearch.ToString
                    ds.Tables(1).TableName = Tables.Vendor.ToString
                    ds.Tables(2).TableName = Tables.VendorTax.ToString
                Case Else
                    ds = MyBase.NameDataTables(ProcedureName, ds)
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return ds
    End Function
End Class
