Option Compare Text
Imports System.Configuration
Imports System.Data.SqlClient
Imports NortaNix
Imports EVDEREL

''' <summary>
''' Log-in and session functions of the desktop programs: the customer's server and database (kept
''' in the local logins file), the user's credentials and permissions, form activity and the
''' commands that the database utilities run. The database side is done by the product's stored
''' procedures; a server without them refuses the customer and the user.
''' </summary>
Public Class Functions

    Public Enum LoginValidation
        NotConnected
        BadDatabase
        APServerDatabase
        LicDatabase
        Activated
        Authorized
        ServerDatabase
    End Enum

    ' The local logins file holds every customer (AllLogins.xml), not a single login.
    Private Const UseSingleLogin As Boolean = False
    Private Const RetryCount As Integer = 3

    ''' <summary>
    ''' The connection-string credentials of one of the program's SQL logins ("AppUser",
    ''' "FunctionUser"), read from the appSettings key of that name, e.g.
    ''' "User ID=name;Password=secret;". The result always ends with ";".
    ''' </summary>
    Public Function FileNameGenerator(ByVal LoginName As String) As String
        Dim value As String = ConfigurationManager.AppSettings(LoginName)
        If String.IsNullOrEmpty(value) Then Return ""
        If Not value.EndsWith(";") Then value &= ";"
        Return value
    End Function

    ''' <summary>The application name that the server records for this user's connections.</summary>
    Public ReadOnly Property AppUser() As String
        Get
            Return "APP=" & SystemSettings.CurrentUserID & ";"
        End Get
    End Property

    ''' <summary>Hands back the value it is given.</summary>
    Public Function ReadRegistry(ByVal Value As String) As String
        Return Value
    End Function

    ''' <summary>No developer information is held by the program, so this is always False.</summary>
    Public ReadOnly Property GetInfo() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>Takes the server name saved in the local settings.</summary>
    Public Sub GetServer()
        Using settings As New dsSavedSettings
            Dim value As String = settings.GetSavedSetting(dsSavedSettings.Fields.ServerName).ToString
            If value <> "" Then SystemSettings.ServerName = value
        End Using
    End Sub

    ''' <summary>
    ''' Points the master and the current connection at the functions database of the server; a
    ''' customer or database name, when given, becomes the current one.
    ''' </summary>
    Public Sub Evderel_Functions(ByVal CustomerID As String, ByVal DatabaseName As String, ByVal ConnectionString As String)
        If CustomerID <> "" Then SystemSettings.CustomerID = CustomerID
        If DatabaseName <> "" Then SystemSettings.DatabaseName = DatabaseName
        SystemSettings.connectionMaster = ConnectionString
        SystemSettings.connectionString = ConnectionString
    End Sub

    ''' <summary>The databases of the server (column "name"), all of them for 0 and "".</summary>
    Public Function GetDatabase(ByVal DatabaseID As Integer, ByVal DatabaseName As String) As DataView
        Dim ds As DataSet = SqlHelper.ExecuteDataset(SystemSettings.connectionMaster, CommandType.Text, _
            "select * from sys.databases where (@DatabaseID = 0 or database_id = @DatabaseID) and (@Name = '' or name = @Name)", _
            New SqlParameter("@DatabaseID", DatabaseID), New SqlParameter("@Name", DatabaseName))
        Return ds.Tables(0).DefaultView
    End Function

#Region "Log-in"

    ''' <summary>The last customer and user that logged in here, or Nothing.</summary>
    Public Function LastLogin() As DataRow
        Dim logins As New dsLogins
        logins.ReadLoginsXml(UseSingleLogin)
        If logins.LastLogin.Rows.Count = 0 Then Return Nothing
        Return logins.LastLogin.Rows(0)
    End Function

    ''' <summary>
    ''' Takes the server and database that the user typed. Nothing is connected yet: the customer
    ''' is validated against them at the next log-in (NotConnected); blank names are refused.
    ''' </summary>
    Public Function ValidateServer(ByVal ServerName As String, ByVal DatabaseName As String) As LoginValidation
        If ServerName.Trim = "" OrElse DatabaseName.Trim = "" Then Return LoginValidation.ServerDatabase
        SystemSettings.ServerName = ServerName.Trim
        SystemSettings.DatabaseName = DatabaseName.Trim
        Using settings As New dsSavedSettings
            settings.SaveSetting(dsSavedSettings.Fields.ServerName, SystemSettings.ServerName)
        End Using
        Return LoginValidation.NotConnected
    End Function

    ''' <summary>
    ''' Finds the customer's server and database (from the logins file, or the ones just typed
    ''' when ServerChanged), connects and reads the customer from its database. ServerDatabase:
    ''' no server known; BadDatabase: the database can't be opened; LicDatabase: the database
    ''' doesn't hold this customer; Activated: the user may log in.
    ''' </summary>
    Public Function ValidateCustomer(ByVal CustomerNumber As String, ByVal ServerChanged As Boolean) As LoginValidation
        Dim logins As New dsLogins
        logins.ReadLoginsXml(UseSingleLogin)
        Dim login As dsLogins.LoginRow = Nothing
        For Each row As dsLogins.LoginRow In logins.Login.Rows
            If row.CustomerID = CustomerNumber Then login = row
        Next
        If login IsNot Nothing AndAlso Not ServerChanged Then
            SystemSettings.ServerName = login.ServerName
            SystemSettings.DatabaseName = login.DatabaseName
        ElseIf Not ServerChanged Then
            Return LoginValidation.ServerDatabase
        End If
        If SystemSettings.ServerName = "" OrElse SystemSettings.DatabaseName = "" Then Return LoginValidation.ServerDatabase

        Evderel_Functions("", "", "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=EVDEREL_Functions;" & FileNameGenerator("AppUser"))
        SystemSettings.connectionString = "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=" & SystemSettings.DatabaseName & ";" & FileNameGenerator("AppUser")
        Try
            SqlHelper.GetConnection(SystemSettings.connectionString).Dispose()
        Catch ex As Exception
            Return LoginValidation.BadDatabase
        End Try

        Dim customerKey As Integer = EVDERELNumbers.IntegerValue(EVDERELStrings.StringNumeric(CustomerNumber))
        Dim customer As DataSet
        Try
            customer = SqlHelper.ExecuteDataset(SystemSettings.connectionString, CommandType.StoredProcedure, _
                SU.Procedures.Select.CustomerRead.ToString, New SqlParameter("@Key", customerKey))
        Catch ex As Exception
            Return LoginValidation.LicDatabase
        End Try
        If customer.Tables.Count = 0 OrElse customer.Tables(0).Rows.Count = 0 Then Return LoginValidation.LicDatabase

        SystemSettings.CustomerKey = customerKey
        SystemSettings.CustomerID = CustomerNumber
        SystemSettings.CustomerName = EVDERELStrings.StringValue(customer, SU.Fields.CustomerName.ToString)
        If login Is Nothing Then
            logins.LoginAdd(CustomerNumber, UseSingleLogin)
        Else
            logins.LoginEdit(login, UseSingleLogin)
        End If
        Return LoginValidation.Activated
    End Function

    ''' <summary>
    ''' Checks the user's ID and password in the customer's database. Authorized: the user is
    ''' active and the password matches; the user becomes the current one, with his settings and
    ''' module permissions. Anything else (NotConnected) leaves no one logged in.
    ''' </summary>
    Public Function ValidateLogin(ByVal UserID As String, ByVal Password As String) As LoginValidation
        Dim ds As DataSet
        Try
            ds = SqlHelper.ExecuteDataset(SystemSettings.connectionString, CommandType.StoredProcedure, _
                SU.Procedures.Select.UserValidate.ToString, New SqlParameter("@ID", UserID), New SqlParameter("@UserPassword", Password))
        Catch ex As Exception
            Return LoginValidation.NotConnected
        End Try
        Dim userKey As Integer = EVDERELNumbers.IntegerValue(ds, SU.Fields.UserKey.ToString)
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 OrElse userKey < 0 _
            OrElse Not EVDERELMisc.BooleanValue(ds, SU.Fields.UserActive.ToString) _
            OrElse Not EVDERELMisc.BooleanValue(ds, "PasswordMatch") Then
            Return LoginValidation.NotConnected
        End If

        SystemSettings.CurrentUserKey = userKey
        SystemSettings.CurrentUserID = UserID
        SystemSettings.CurrentUserName = EVDERELStrings.StringValue(ds, SU.Fields.UserName.ToString)
        SystemSettings.connectionString = "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=" & SystemSettings.DatabaseName & ";" & FileNameGenerator("AppUser") & AppUser
        UserSettings(ds)
        SetModulePermission()
        Try
            SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, SU.Procedures.Insert.spsuUsersActivityInsert.ToString, _
                New SqlParameter("@UserKey", userKey), New SqlParameter("@SystemLogin", SystemSettings.SystemLogin))
        Catch ex As Exception
        End Try

        Dim logins As New dsLogins
        logins.ReadLoginsXml(UseSingleLogin)
        If logins.LastLogin.Rows.Count = 0 Then
            logins.LastLoginAdd(SystemSettings.CustomerID, UserID, UseSingleLogin)
        Else
            logins.LastLoginEdit(SystemSettings.CustomerID, UserID, UseSingleLogin)
        End If
        Return LoginValidation.Authorized
    End Function

    ''' <summary>Ends the current user's session.</summary>
    Public Sub LogOut()
        Try
            SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, SU.Procedures.Delete.spsuUsersActivityDelete.ToString, _
                New SqlParameter("@UserKey", SystemSettings.CurrentUserKey))
        Catch ex As Exception
        End Try
        SystemSettings.CurrentUserKey = 0
        SystemSettings.CurrentUserID = ""
        SystemSettings.CurrentUserName = ""
        SystemSettings.Supervisor = False
        SystemSettings.DatabaseAdministrator = False
        SystemSettings.ModulePermissions = Nothing
    End Sub

    ''' <summary>Loads the customer's modules and the current user's module permissions.</summary>
    Public Sub SetModulePermission()
        Try
            SystemSettings.CustomerModules = SqlHelper.ExecuteDataset(SystemSettings.connectionString, CommandType.StoredProcedure, _
                SU.Procedures.Search.CustomersModules.ToString).Tables(0).DefaultView
        Catch ex As Exception
            SystemSettings.CustomerModules = Nothing
        End Try
        Try
            SystemSettings.ModulePermissions = SqlHelper.ExecuteDataset(SystemSettings.connectionString, CommandType.StoredProcedure, _
                SU.Procedures.Select.PermissionsByUserProcedure.ToString, New SqlParameter("@Key", SystemSettings.CurrentUserKey)).Tables(0).DefaultView
        Catch ex As Exception
            SystemSettings.ModulePermissions = Nothing
        End Try
    End Sub

    ''' <summary>Takes the user's own settings from the first row of the user's data.</summary>
    Public Sub UserSettings(ByVal ds As DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return
        Dim row As DataRow = ds.Tables(0).Rows(0)
        Dim has As Func(Of SU.Fields, Boolean) = Function(f) row.Table.Columns.Contains(f.ToString) AndAlso Not IsDBNull(row(f.ToString))
        If has(SU.Fields.Supervisor) Then SystemSettings.Supervisor = CBool(row(SU.Fields.Supervisor.ToString))
        If has(SU.Fields.DatabaseAdministrator) Then SystemSettings.DatabaseAdministrator = CBool(row(SU.Fields.DatabaseAdministrator.ToString))
        If has(SU.Fields.QuickTab) Then SystemSettings.QuickTab = CBool(row(SU.Fields.QuickTab.ToString))
        If has(SU.Fields.AssumeDecimal) Then SystemSettings.AssumeDecimal = CBool(row(SU.Fields.AssumeDecimal.ToString))
        If has(SU.Fields.AutoFillSearchableFields) Then SystemSettings.AutoFillSearchableFields = CBool(row(SU.Fields.AutoFillSearchableFields.ToString))
        If has(SU.Fields.AutoCloseReportPrintingOptions) Then SystemSettings.AutoCloseReportPrintingOptions = CBool(row(SU.Fields.AutoCloseReportPrintingOptions.ToString))
        If has(SU.Fields.PrintNegativeNumbersInRed) Then SystemSettings.PrintNegativeNumbersInRed = CBool(row(SU.Fields.PrintNegativeNumbersInRed.ToString))
        If has(SU.Fields.UseScrollWheel) Then SystemSettings.UseScrollWheel = CBool(row(SU.Fields.UseScrollWheel.ToString))
        If has(SU.Fields.DefaultSearchScreenColumnFocus) Then SystemSettings.DefaultSearchScreenColumnFocus = CInt(row(SU.Fields.DefaultSearchScreenColumnFocus.ToString))
        ' A user with no vendor group (an empty key) sees every vendor.
        If row.Table.Columns.Contains(SU.Fields.VendorGroupKey.ToString) Then SystemSettings.VendorGroupKey = EVDERELNumbers.IntegerValue(ds, SU.Fields.VendorGroupKey.ToString)
    End Sub

#End Region

#Region "Form activity"

    ''' <summary>Records that the user opened a form (or a web option); returns its key, -1 when not recorded.</summary>
    Public Function FormActivityInsert(ByVal FormName As String, ByVal Active As Boolean, Optional ByVal SourceIP As String = "") As Long
        Try
            Return CLng(SqlHelper.ExecuteScalar(SystemSettings.connectionString, CommandType.StoredProcedure, SU.Procedures.Insert.spsuFormActivityInsert.ToString, _
                New SqlParameter("@" & SU.Fields.FormName.ToString, FormName), New SqlParameter("@Active", Active), _
                New SqlParameter("@IPAddress", SourceIP), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)))
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>Records that the user closed the form of that activity.</summary>
    Public Sub FormActivityUpdate(ByVal FormActivityKey As Long)
        Try
            SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, SU.Procedures.Update.spsuFormActivityUpdate.ToString, _
                New SqlParameter("@" & SU.Fields.FormActivityKey.ToString, FormActivityKey), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Commands"

    ''' <summary>
    ''' The current connection pointed at the current database (SystemSettings.DatabaseName), which
    ''' the callers set before they run a command.
    ''' </summary>
    Private Function CurrentDatabase() As String
        Dim builder As New SqlConnectionStringBuilder(SystemSettings.connectionString)
        builder.InitialCatalog = SystemSettings.DatabaseName
        Return builder.ConnectionString
    End Function

    ''' <summary>Runs a command on the current database.</summary>
    Public Function ExecuteCommand(ByVal CommandText As String, ByVal CommandType As CommandType) As UpdateResults
        Try
            SqlHelper.ExecuteNonQuery(CurrentDatabase(), CommandType, CommandText)
            Return New UpdateResults(0, "")
        Catch ex As SqlException
            Return New UpdateResults(ex.Number, ex.Message)
        Catch ex As Exception
            Return New UpdateResults(-1, ex.Message)
        End Try
    End Function

    ''' <summary>As ExecuteCommand, tried up to three times while it fails.</summary>
    Public Function ExecuteCommandWithRetry(ByVal CommandText As String, ByVal CommandType As CommandType) As UpdateResults
        Dim result As UpdateResults
        For attempt As Integer = 1 To RetryCount
            result = ExecuteCommand(CommandText, CommandType)
            If result.ErrorNumber = 0 Then Exit For
        Next
        Return result
    End Function

    ''' <summary>Reads a query's results from the current database, tried up to three times; Nothing when every try fails.</summary>
    Public Function SelectCommandWithRetry(ByVal CommandText As String, ByVal CommandType As CommandType) As DataSet
        For attempt As Integer = 1 To RetryCount
            Try
                Return SqlHelper.ExecuteDataset(CurrentDatabase(), CommandType, CommandText)
            Catch ex As Exception
            End Try
        Next
        Return Nothing
    End Function

#End Region

End Class
