' Reads SQL Server data for the business layer and turns SQL errors into user-facing results. The
' GetDataView and GetDataRow overloads, and the IBusiness members that forward to them, end in a
' few worker methods. These open a connection through SqlHelper, run a stored procedure or a
' "Select " text query, and return a disconnected view or first row, logging and returning Nothing
' on failure. NameDataTables names the tables of multi-result DataSets by procedure, and
' SqlExceptionMessage maps SqlException numbers and texts to NortaNix.UpdateResults.
' tprOptionsDatesParameters builds insert, update and delete commands that share one caller-owned
' connection and transaction.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports JalnoRen.Data
Imports NortaNix.SU
Imports EVDEREL
Imports SU = NortaNix.SU

Partial Public Class SasBusiness
    Implements Interfaces.IBusiness, System.IDisposable
#Region "Constants"
#End Region


#Region "Get DataView"
    ''' <summary>The @Years value sent with the year search list (YearID lookups).</summary>
    Public Property ViewYears() As Integer
    ''' <summary>
    ''' Declaring a typed Nothing array selects the ParamArray overload, which then runs the
    ''' procedure with no parameters. Array covariance lets a SqlParameter() pass where
    ''' IDbDataParameter() is expected.
    ''' </summary>
    Friend Function GetDataView(ProcedureName As String) As System.Data.DataView
        Dim CommandParameters As SqlClient.SqlParameter() = Nothing
        Return GetDataView(ProcedureName, CommandParameters)
    End Function
    ''' <summary>
    ''' Explicit IBusiness implementation that only forwards, so callers using the interface get the
    ''' same logging and Nothing-on-failure behaviour as the Friend overloads.
    ''' </summary>
    Private Function IBusiness_GetDataView(ProcedureName As String) As System.Data.DataView Implements Interfaces.IBusiness.GetDataView
        Return GetDataView(ProcedureName)
    End Function

    Friend Function GetDataView(ProcedureName As String, ByVal ParameterName As String, Parameter As Object) As System.Data.DataView
        ' Builds a one-element array (upper bound 0) holding a single input parameter, then reuses
        ' the ParamArray worker.
        Dim CommandParameters As SqlClient.SqlParameter() = New SqlClient.SqlParameter(0) {New SqlClient.SqlParameter(ParameterName, Parameter)}
        Return GetDataView(ProcedureName, CommandParameters)
    End Function
    Private Function IBusiness_GetDataView(ProcedureName As String, ParameterName As String, Parameter As Object) As System.Data.DataView Implements Interfaces.IBusiness.GetDataView
        Return GetDataView(ProcedureName, ParameterName, Parameter)
    End Function
    ''' <summary>
    ''' Returns the view's underlying table. Since GetDataView returns Nothing on any logged
    ''' failure, a Nothing here covers both connection and query errors.
    ''' </summary>
    Friend Function GetDataTable(ProcedureName As String, ByVal ParameterName As String, Parameter As Object) As DataTable
        Dim dv As DataView = GetDataView(ProcedureName, ParameterName, Parameter)
        If dv Is Nothing Then Return Nothing
        Return dv.Table
    End Function

    ''' <summary>
    ''' Worker for every GetDataView overload. It opens its own connection, fills a DataSet and
    ''' wraps the first result table in a new unfiltered, unsorted DataView. Because the DataSet is
    ''' disconnected, the view stays usable after the Finally block closes and disposes the
    ''' connection. Every caught failure is logged under this method's name and gives Nothing, the
    ''' same as any other failure.
    ''' </summary>
    Friend Function GetDataView(ByVal ProcedureName As String, ByVal ParamArray CommandParameters As IDbDataParameter()) As System.Data.DataView
        Dim cnMain As SqlConnection = Nothing
        Try
            Try
                ' A connection failure returns straight away. The outer Finally still runs but
                ' finds cnMain Nothing and does nothing.
                cnMain = SqlHelper.GetConnection(ConnectionString)
            Catch sx As System.SystemException
                LogSystemException(sx, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
                Return Nothing
            End Try

            Dim dsWork As DataSet
            ' String.StartsWith is not affected by Option Compare Text, so only text beginning
            ' with "Select " exactly as cased is run as ad hoc SQL. Anything else, including a
            ' lowercase "select ...", is sent as a stored procedure name.
            If ProcedureName.StartsWith("Select ") Then
                dsWork = SqlHelper.ExecuteDataset(cnMain, CommandType.Text, ProcedureName, CommandParameters)
            Else
                dsWork = SqlHelper.ExecuteDataset(cnMain, CommandType.StoredProcedure, ProcedureName, CommandParameters)
                If Not dsWork Is Nothing Then
                    ' DataSetName is set only on the stored-procedure path, so text queries keep
                    ' whatever name SqlHelper gave the DataSet.
                    dsWork.DataSetName = ProcedureName
                End If
            End If

            ' The first table is renamed to the procedure name on both paths, so for a text query
            ' the table name is the whole SQL statement.
            dsWork.Tables(0).TableName = ProcedureName
            Dim dvWork As New System.Data.DataView
            dvWork.Table = dsWork.Tables(0)
            Return dvWork
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return Nothing
        Finally
            ' Closing before Dispose only when not already closed lets this block run after a
            ' partial failure without raising a second exception.
            If (Not cnMain Is Nothing) Then
                If cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If
                cnMain.Dispose()
            End If
        End Try
    End Function
    Private Function IBusiness_GetDataView(ByVal ProcedureName As String, ByVal ParamArray CommandParameters As IDbDataParameter()) As System.Data.DataView Implements Interfaces.IBusiness.GetDataView
        Return GetDataView(ProcedureName, CommandParameters)
    End Function
#End Region


#Region "Get DataRow"
    ''' <summary>
    ''' Same layering as GetDataView: parameterless and single-parameter overloads feed the
    ''' ParamArray worker, which feeds the connection overload.
    ''' </summary>
    Protected Function GetDataRow(ProcedureName As String) As System.Data.DataRow
        Dim CommandParameters As SqlClient.SqlParameter() = Nothing
        Return GetDataRow(ProcedureName, CommandParameters)
    End Function
    Private Function IBusiness_GetDataRow(ProcedureName As String) As System.Data.DataRow Implements Interfaces.IBusiness.GetDataRow
        Return GetDataRow(ProcedureName)
    End Function

    Protected Function GetDataRow(ProcedureName As String, ByVal ParameterName As String, Parameter As Object) As System.Data.DataRow
        Dim CommandParameters As SqlClient.SqlParameter() = New SqlClient.SqlParameter(0) {New SqlClient.SqlParameter(ParameterName, Parameter)}
        Return GetDataRow(ProcedureName, CommandParameters)
    End Function
    Private Function IBusiness_GetDataRow(ProcedureName As String, ParameterName As String, Parameter As Object) As System.Data.DataRow Implements Interfaces.IBusiness.GetDataRow
        Return GetDataRow(ProcedureName, ParameterName, Parameter)
    End Function

    ''' <summary>
    ''' Owns the connection that the connection overload borrows. That overload catches its own
    ''' exceptions, so the Finally here is what releases the connection once the first row has been
    ''' read. The returned DataRow stays attached to its disconnected DataTable.
    ''' </summary>
    Protected Function GetDataRow(ByVal ProcedureName As String, ByVal ParamArray CommandParameters As IDbDataParameter()) As DataRow
        Dim cnMain As SqlConnection = Nothing
        Try
            ' Unlike GetDataView, the connection is opened in a separate Try, so a connection
            ' failure returns before the query Try is entered.
            cnMain = SqlHelper.GetConnection(ConnectionString)
        Catch sx As System.SystemException
            LogSystemException(sx, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return Nothing
        End Try

        Try
            Return GetDataRow(ProcedureName, CommandParameters, cnMain)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return Nothing
        Finally
            If Not cnMain Is Nothing Then
                If cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If
                cnMain.Dispose()
            End If
        End Try
    End Function
    Private Function IBusiness_GetDataRow(ProcedureName As String, ByVal ParamArray CommandParameters() As IDbDataParameter) As DataRow Implements Interfaces.IBusiness.GetDataRow
        Return GetDataRow(ProcedureName, CommandParameters)
    End Function


    ''' <summary>
    ''' Always runs ProcedureName as a stored procedure on a connection the caller opened and still
    ''' owns, and returns only row 0 of the first result table. Later rows and later result tables
    ''' are dropped from the return value. Nothing means no DataSet, no tables or no rows, as well
    ''' as a caught error.
    ''' </summary>
    Protected Function GetDataRow(ByVal ProcedureName As String, ByVal CommandParameters As IDbDataParameter(), connection As SqlConnection) As DataRow
        Try
            Dim dsWork As DataSet = SqlHelper.ExecuteDataset(connection, CommandType.StoredProcedure, ProcedureName, CommandParameters)
            If Not dsWork Is Nothing Then
                dsWork.DataSetName = ProcedureName
            End If
            If Not dsWork Is Nothing _
               AndAlso Not dsWork.Tables Is Nothing AndAlso dsWork.Tables.Count <> 0 _
               AndAlso Not dsWork.Tables(0) Is Nothing AndAlso dsWork.Tables(0).Rows.Count <> 0 Then
                ' Renaming happens only when a row is found, so an empty result leaves the table
                ' with SqlHelper's name.
                dsWork.Tables(0).TableName = ProcedureName
                Return dsWork.Tables(0).Rows(0)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' Only exceptions whose message starts with "EVDEREL:" are logged. Every failure returns
            ' Nothing, the same as an empty result, so callers cannot tell the two apart.
            If ex.Message.StartsWith("EVDEREL:", System.StringComparison.InvariantCultureIgnoreCase) Then LogSystemException(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Transaction variant: SqlHelper takes the connection from trans, and both stay open for the
    ''' caller to commit or roll back. Unlike the connection overload, every exception here is
    ''' logged, not only "EVDEREL:" messages.
    ''' </summary>
    Protected Function GetDataRow(ByVal ProcedureName As String, ByVal CommandParameters As IDbDataParameter(), trans As SqlTransaction) As DataRow
        Try
            Dim dsWork As DataSet = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, ProcedureName, CommandParameters)
            If Not dsWork Is Nothing Then dsWork.DataSetName = ProcedureName
            ' An early exit on a missing DataSet keeps the later checks from reading Tables on
            ' Nothing.
            If dsWork Is Nothing Then Return Nothing
            If Not dsWork.Tables Is Nothing _
                    AndAlso Not dsWork.Tables(0) Is Nothing _
                    AndAlso dsWork.Tables(0).Rows.Count <> 0 Then
                dsWork.Tables(0).TableName = ProcedureName
                Return dsWork.Tables(0).Rows(0)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Overridable hook that gives the result tables of known multi-result procedures readable
    ''' names, so callers can use ds.Tables("Name") and not depend on positional indexes. Procedures
    ''' not listed fall through and return ds unchanged. Table 0 is renamed only in some cases and
    ''' keeps its existing name in the others.
    ''' </summary>
    Friend Overridable Function NameDataTables(ProcedureName As String, ds As DataSet) As DataSet
        ' If a procedure returns fewer result sets than the indexes used below, the exception is
        ' logged and ds is still returned. The tables renamed before that point keep their new
        ' names.
        Try
            Dim bus As SasBusiness

            ' Enum ToString yields the member name, and Option Compare Text makes this Select Case
            ' match case-insensitively.
            Select Case ProcedureName
                Case SU.Procedures.[Select].Select_05.ToString
                    ds.Tables(0).TableName = Tables.IE_Transactions.ToString
                    ds.Tables(1).TableName = Tables.IE_Transactions_Detail.ToString
                    ds.Tables(2).TableName = Tables.GLAccounts.ToString
                    ds.Tables(3).TableName = Tables.Companies.ToString
                Case SU.Procedures.[Select].Select_02.ToString
                    ds.Tables(1).TableName = Tables.AccountTypes.ToString
                    ds.Tables(2).TableName = Tables.Languages.ToString
                Case SU.Procedures.[Select].Select_0C84.ToString      'Select Membership Tasks
                    ds.Tables(1).TableName = Tables.Tasks.ToString
                Case SU.Procedures.[Select].Select_0C87.ToString      'Select Site
                    ds.Tables(1).TableName = Tables.Sites.ToString
                Case SU.Procedures.[Select].Select_0C95.ToString      'Select Benefit
                    ds.Tables(1).TableName = Tables.Benefits.ToString
                    ds.Tables(2).TableName = Tables.BenefitTasks.ToString
                    ds.Tables(3).TableName = Tables.IE_Transactions.ToString
                    ds.Tables(4).TableName = Tables.BatchSchedules.ToString
                    ds.Tables(5).TableName = Tables.BatchMembers.ToString
                    ds.Tables(6).TableName = Tables.BatchTasks.ToString
                    ' Tables(7) exists only at newer system versions. The version is read through
                    ' a fresh SasBusiness instance before naming it.
                    bus = New Business.SasBusiness
                    If bus.SystemDataRead(SU.SystemFields.SU.SystemVersion.ToString, LookUpValues.Modules.Portal) < "13.06.17.01" Then
                        Exit Select
                    End If
                    ds.Tables(7).TableName = Tables.BenefitOptions.ToString
                Case SU.Procedures.[Select].Select_0C8D.ToString 'Select Body Fat
                    ds.Tables(1).TableName = Tables.BodyPercentiles.ToString
                Case SU.Procedures.[Select].Select_0C8B.ToString      'Select Literature
                    ds.Tables(1).TableName = Tables.Literature.ToString
                    ds.Tables(2).TableName = Tables.MultimediaTypes.ToString
                    ds.Tables(3).TableName = Tables.IE_Transactions_Detail.ToString
                Case SU.Procedures.[Select].Select_0C9B.ToString      'Select Referral
                    ds.Tables(0).TableName = Tables.ReferralStatus.ToString
                    ds.Tables(1).TableName = Tables.Individuals.ToString
                    ds.Tables(2).TableName = Tables.Relationships.ToString
                    ds.Tables(3).TableName = Tables.Memberships.ToString
                    ds.Tables(4).TableName = Tables.Addresses.ToString
                    ' Result sets from index 5 onward vary in number. Each one is named by
                    ' EVDERELStrings.StringValue from its Caption field.
                    For t As Integer = 5 To ds.Tables.Count - 1
                        ds.Tables(t).TableName = EVDEREL.EVDERELStrings.StringValue(ds.Tables(t), Fields.Caption.ToString)
                    Next
                Case SU.Procedures.[Select].Select_0CA0.ToString      'Select Task
                    ds.Tables(1).TableName = Tables.PreferenceSetOptions.ToString
                Case SU.Procedures.[Select].Select_0CA4.ToString      'Select Site Tasks
                    ds.Tables(1).TableName = Tables.Sequences.ToString
                    ds.Tables(2).TableName = Tables.Contacts.ToString
                Case SU.Procedures.[Select].Select_0CA8.ToString      'Select Workflow
                    ds.Tables(0).TableName = Tables.Templates.ToString
                    ds.Tables(1).TableName = Tables.CarePlans.ToString
                    ds.Tables(2).TableName = Tables.Workflows.ToString
                Case SU.Procedures.[Select].Select_0CA2.ToString      'Select Site Quota
                    ds.Tables(1).TableName = Tables.Sequences.ToString
                    ds.Tables(2).TableName = Tables.Contacts.ToString
                    ds.Tables(3).TableName = Tables.IE_Transactions_Detail.ToString
                    ds.Tables(4).TableName = Tables.GLAccounts.ToString
                    ds.Tables(5).TableName = Tables.Companies.ToString
                    ds.Tables(6).TableName = Tables.TaskSiteProducts.ToString
                Case SU.Procedures.[Select].Select_0CA7.ToString      'Select Template
                    ds.Tables(0).TableName = Tables.Templates.ToString
                    ds.Tables(1).TableName = Tables.IE_Transactions.ToString
                    ds.Tables(2).TableName = Tables.TemplateSettings.ToString
                    ds.Tables(3).TableName = Tables.TemplateSections.ToString
                Case SU.Procedures.[Select].Select_0CB5.ToString      'Select Call Report
                    ds.Tables(0).TableName = Tables.CallReports.ToString
                    ds.Tables(1).TableName = Tables.Activities.ToString
                    ds.Tables(2).TableName = Tables.CallType.ToString
                    ds.Tables(3).TableName = Tables.Members.ToString
                    ds.Tables(4).TableName = Tables.Individual_Descriptions.ToString
                Case SU.Procedures.[Select].Select_0CAD.ToString
                    ds.Tables(1).TableName = Tables.Services.ToString
                    ds.Tables(2).TableName = Tables.Measurements.ToString
                    ds.Tables(3).TableName = Tables.MeasurementTypes.ToString
                Case SU.Procedures.[Select].Select_0CAC.ToString      'Select Membership Benefit
                    ds.Tables(0).TableName = Tables.ExternalReferences.ToString
                    ds.Tables(1).TableName = Tables.ReportTypes.ToString
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return ds
    End Function

#Region "Search String"
    ''' <summary>
    ''' Doubles every apostrophe and wraps the result in apostrophes, making a T-SQL string literal.
    ''' For example, O'Neil becomes 'O''Neil'.
    ''' </summary>
    Friend Function SearchString(Item As String) As String
        Return "'" & Strings.Replace(Item, "'", "''", Compare:=vbTextCompare) & "'"
    End Function
#End Region

    ''' <summary>
    ''' Turns a raw object name into a display name. It removes a "dbo." prefix, drops the first
    ''' character, upper-cases the next two, then appends FriendlyName of the rest. For example,
    ''' "dbo.xabCustomers" becomes "xabCustomers", then "AB " &amp; FriendlyName("Customers"). Names
    ''' of three characters or fewer are returned as given.
    ''' </summary>
    Friend Function TableName(strName As String) As String
        ' The Length > 4 test leaves a bare "dbo." unchanged. And evaluates both sides here, which
        ' is harmless because Length cannot fail.
        If strName.StartsWith("dbo.") And strName.Length > 4 Then strName = strName.Substring(4)
        If strName.Length > 3 Then
            Return strName.Substring(1, 2).ToUpper & " " & EvderelStrings.FriendlyName(strName.Substring(3))
        Else
            Return strName
        End If
    End Function

    ''' <summary>
    ''' Starts from a generic Exception result that holds the SQL error number and message, then
    ''' overrides ErrorNumber, TableName and ResultMessage for the recognised cases. Unrecognised
    ''' errors keep the raw SQL message.
    ''' </summary>
    Friend Function SqlExceptionMessage(exSqlException As SqlClient.SqlException) As NortaNix.UpdateResults
        Dim urResults As New NortaNix.UpdateResults(exSqlException, exSqlException.Number, exSqlException.Message, NortaNix.Results.Exception, "")
        Select Case exSqlException.Number
            Case 233    'Disconnected
                ' ExitingApplication is set before the message box so code reached during shutdown
                ' can see it. ExitThread and Exit both return, so the method still returns
                ' urResults.
                NortaNix.SystemSettings.ExitingApplication = True
                MessageBox.Show("You have been disconnected.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK)
                Application.ExitThread()
                Application.Exit()
            Case 547   'delete conflicts with reference constraint, foreign key constraint
                ' Left(...) = "DELETE " is a VB comparison, so Option Compare Text makes it
                ' case-insensitive.
                If EvderelStrings.Left(exSqlException.Message, 7) = "DELETE " Then
                    ' Splitting on apostrophes puts the quoted names at odd indexes: for "... 'a'
                    ' ... 'b' ... 'c' ..." the pieces are [text, a, text, b, text, c, ...], so
                    ' words(5) is the third quoted name, used as the referencing table.
                    Dim words As String() = exSqlException.Message.Split(CChar("'"))
                    urResults.ErrorNumber = -22
                    urResults.TableName = words(5)
                    urResults.ResultMessage = "This record is used in """ & TableName(words(5)) & """ and cannot be deleted."
                Else
                    urResults.ErrorNumber = -23
                End If
            Case 50000
                If exSqlException.Message.Contains("No rows were updated") Then
                    urResults.ResultMessage = "This record has been modified or deleted by another user and cannot be updated."
                ElseIf exSqlException.Message.Contains("No rows were deleted") Then
                    urResults.ResultMessage = "This record has been modified or deleted by another user and cannot be deleted."
                ElseIf exSqlException.Message.StartsWith("The DELETE statement conflicted with the SAME TABLE REFERENCE constraint") Then 'This record is used by another record 50000 (error prior to SQL Server 2008)
                    urResults.ResultMessage = "This record is used by another record in this table and cannot be deleted."
                ElseIf exSqlException.Message.StartsWith("The DELETE statement conflicted with the REFERENCE constraint") Then 'This record is used by another record 50000 (error prior to SQL Server 2008)
                    ' This message form quotes names in double quotes, so the split is on " and
                    ' words(5) is again the third quoted name.
                    Dim words As String() = exSqlException.Message.Split(CChar(""""))
                    urResults.ErrorNumber = -22
                    urResults.TableName = words(5)
                    urResults.ResultMessage = "This record is used in " & TableName(words(5)) & " and cannot be deleted."
                ElseIf exSqlException.Message.StartsWith("Violation of UNIQUE KEY constraint") Then  'The update would create a duplicate ID.
                    ' Here words(3) is the second apostrophe-quoted name, taken as the table. The
                    ' same rule applies to the primary-key and NULL-column branches below.
                    Dim words As String() = exSqlException.Message.Split(CChar("'"))
                    urResults.ErrorNumber = -24
                    urResults.TableName = words(3)
                    urResults.ResultMessage = "The update would create a duplicate ID."
                ElseIf exSqlException.Message.StartsWith("Violation of PRIMARY KEY constraint") Then  'The update would create a duplicate ID.
                    Dim words As String() = exSqlException.Message.Split(CChar("'"))
                    urResults.ErrorNumber = -24
                    urResults.TableName = words(3)
                    urResults.ResultMessage = "The update would create duplicate values in " & TableName(words(3)) & "."
                ElseIf exSqlException.Message.StartsWith("The INSERT statement conflicted with the FOREIGN KEY constraint") Then  'A missing reference prevented this record from updating.
                    Dim words As String() = exSqlException.Message.Split(CChar(""""))
                    urResults.ErrorNumber = -23
                    urResults.TableName = words(5)
                    urResults.ResultMessage = "A missing reference in """ & TableName(words(5)) & """ prevented this record from updating."
                ElseIf exSqlException.Message.StartsWith("Cannot insert the value NULL into column") Then  'A blank entry prevented this record from modifying 
                    Dim words As String() = exSqlException.Message.Split(CChar("'"))
                    urResults.ErrorNumber = -24
                    urResults.TableName = words(3)
                    ' words(1) is the first quoted name, the column. "LkUpKey" is tested before
                    ' "Key" because it also ends in "Key": "StatusLkUpKey" becomes "Status", where
                    ' the Key branch alone would give "StatusLkUp".
                    Dim s As String = words(1)
                    If s.EndsWith("LkUpKey") Then
                        s = s.Replace("LkUpKey", "")
                    ElseIf s.EndsWith("Key") Then
                        s = s.Replace("Key", "")
                    End If
                    urResults.ResultMessage = "A blank entry in column """ & EvderelStrings.FriendlyName(s) & """ prevented this record from updating."
                ElseIf exSqlException.Message.StartsWith("EVDEREL:") Then
                    urResults.ErrorNumber = -10
                    ' Drops the "EVDEREL:" prefix so the procedure's own text reaches the user. Only
                    ' the first matching marker is cut, and "Warning: " is checked before
                    ' "Transaction count".
                    Dim message As String = exSqlException.Message.Substring(8)
                    If message.Contains("Warning: ") Then
                        message = message.Substring(0, message.IndexOf("Warning: "))
                    ElseIf message.Contains("Transaction count") Then
                        message = message.Substring(0, message.IndexOf("Transaction count"))
                    End If
                    urResults.ResultMessage = message
                End If
            Case Else
                ' Apart from this connection-text case, other error numbers keep the raw message
                ' unchanged.
                If exSqlException.Message.Contains("ConnectionString") Then
                    urResults.ResultMessage = "Error connecting to the database."
                End If
        End Select
        Return urResults
    End Function
    ''' <summary>
    ''' Convenience overload that passes False as the second argument of the two-argument
    ''' SystemExceptionMessage.
    ''' </summary>
    Friend Function SystemExceptionMessage(ByVal ex As System.Exception) As NortaNix.UpdateResults
        Return SystemExceptionMessage(ex, False)
    End Function

#Region "Conflict Actions"
    ''' <summary>
    ''' Creates new insert, update and delete commands and hands them back through the ByRef
    ''' arguments. All three are bound to the caller's connection and transaction, so the caller
    ''' must open the connection and begin trans before running them. Parameters that carry a source
    ''' column and DataRowVersion.Current read their values from each row, which fits a data adapter
    ''' that updates OptionsDate rows in a single transaction.
    ''' </summary>
    Protected Sub tprOptionsDatesParameters(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, BatchKey As Integer)
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.iprOptionsDate.ToString
            ' The ten-argument SqlParameter constructor takes name, type, size, direction,
            ' nullability, precision, scale, source column, row version and value. This first one
            ' receives the procedure's integer return code.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The insert BatchKey is a fixed value from the argument and not bound to a column, so
            ' every row inserted through comInsert gets this BatchKey.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.OccurrenceOrder.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OccurrenceOrder.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.OccurrenceDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OccurrenceDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.OptionKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OptionKey.ToString, DataRowVersion.Current, Nothing))
        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.uprOptionsDate.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The update and delete procedures locate the row by BatchOptionDateKey. Update reads
            ' BatchKey from the row's own column, unlike insert.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchOptionDateKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchOptionDateKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.OccurrenceOrder.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OccurrenceOrder.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.OccurrenceDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OccurrenceDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.OptionKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OptionKey.ToString, DataRowVersion.Current, Nothing))
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.dprOptionsDate.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Delete passes only the row key besides the return value, because the procedure needs
            ' nothing else to find the row.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchOptionDateKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchOptionDateKey.ToString, DataRowVersion.Current, Nothing))
        End With
    End Sub
#End Region


End Class
