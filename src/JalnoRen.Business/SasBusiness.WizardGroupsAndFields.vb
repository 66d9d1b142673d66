' Builds the in-memory rows a report wizard works with and saves report selection and parameter
' rows through SQL Server stored procedures. Group (section) rows go into the RwRunSection table
' of a DataSet, and each field row carries a WizardSectionKey pointing at its section. The short
' WizardAddGroupRow overload numbers groups from a caller-held counter and hands off to the
' overload that assigns a negative section key. Names starting with "Formulas." trigger a scalar
' lookup of the computed-field key. RwReportParametersSave opens and closes its own connection
' only when the caller passes none. Option Compare Text makes the =, <> and > string tests here
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Reflection
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable


    ''' <summary>
    ''' Adds one group section, named from a running counter. LastGroup is ByRef, so the caller's
    ''' counter advances on each added group. SortKey is passed on as the group-by field name, the
    ''' generated "Group_nn" text becomes the section name, and the counter value becomes the
    ''' sequence, with selection 0 and default header and footer properties. The result is the new
    ''' section key, or 0 when no row is added.
    ''' </summary>
    Protected Function WizardAddGroupRow(ByVal WizardSectionsDataSet As DataSet, ByVal SortKey As String,
                                         ByRef LastGroup As Integer) As Integer
        Try
            ' In VB a Nothing string compares equal to "", so this test is false for both Nothing
            ' and empty SortKey. In that case no row is added, LastGroup is left unchanged, and
            ' the function returns 0.
            If SortKey > "" Then
                LastGroup += 1
                ' The "00" format pads to at least two digits. LastGroup 2 becomes 3 and gives
                ' "Group_03", 12 gives "Group_12", and 100 gives "Group_100".
                Dim GroupByFieldName As String = "Group_" & LastGroup.ToString("00")
                Return WizardAddGroupRow(WizardSectionsDataSet,
                                         SortKey, GroupByFieldName, LastGroup,
                                         0, LookUpValues.SectionPropertys.Default, LookUpValues.SectionPropertys.Default,
                                         Nothing, Nothing)
            End If
        Catch ex As Exception
            Throw
        End Try
        ' Nothing converted to Integer is 0, which is the result when SortKey is empty.
        Return Nothing

    End Function

    ''' <summary>
    ''' Appends a section row with Summary, NewPage and Suppress set to False and zero vertical
    ''' adjustments. It returns the generated key, so callers can link field rows to the section
    ''' through WizardSectionKey.
    ''' </summary>
    Protected Function WizardAddGroupRow(ByVal WizardSectionsDataSet As DataSet, ByVal GroupByFieldName As String, ByVal SectionName As String,
                                         ByVal Sequence As Integer, ByVal Selection As Integer,
                                         ByVal HeaderPropertyLkUpKey As LookUpValues.SectionPropertys,
                                         ByVal FooterPropertyLkUpKey As LookUpValues.SectionPropertys,
                                         ByVal SectionHeight As Nullable(Of Decimal),
                                         ByVal SectionWidth As Nullable(Of Decimal)) As Integer
        Try
            ' A Static local in an instance method keeps its value between calls for the life of
            ' this object. It is decremented before use, so the first key handed out is -11, then
            ' -12, and so on, and each key is distinct within this object.
            Static WizardSectionKey As Integer = -10
            WizardSectionKey -= 1
            Dim drSection As DataRow = WizardSectionsDataSet.Tables(Tables.RwRunSection.ToString).NewRow()
            drSection(Fields.SortKey.ToString) = GroupByFieldName
            drSection(Fields.FriendlyName.ToString) = EVDERELStrings.FriendlyName(GroupByFieldName)
            drSection(Fields.SectionName.ToString) = SectionName
            drSection(Fields.HeaderPropertyLkUpKey.ToString) = HeaderPropertyLkUpKey
            drSection(Fields.FooterPropertyLkUpKey.ToString) = FooterPropertyLkUpKey
            drSection(Fields.Summary.ToString) = False
            drSection(Fields.NewPage.ToString) = False
            drSection(Fields.Suppress.ToString) = False
            drSection(Fields.Sequence.ToString) = Sequence
            drSection(Fields.Selection.ToString) = Selection
            drSection(Fields.WizardSectionKey.ToString) = WizardSectionKey
            ' Height and width are written only when supplied. Otherwise these columns keep
            ' whatever default the table defines.
            If SectionHeight.HasValue Then
                drSection(Fields.SectionHeight.ToString) = SectionHeight.Value
            End If
            If SectionWidth.HasValue Then
                drSection(Fields.SectionWidth.ToString) = SectionWidth.Value
            End If
            drSection(Fields.VerticalAdjustmentHeader.ToString) = 0
            drSection(Fields.VerticalAdjustmentFooter.ToString) = 0
            ' The row joins the table only after every column is set. An error from Add, such as a
            ' constraint failure, is rethrown to the caller.
            WizardSectionsDataSet.Tables(Tables.RwRunSection.ToString).Rows.Add(drSection)

            Return WizardSectionKey
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' This is the IBusiness entry point. The caller supplies every value, including
    ''' WizardSectionKey, so this overload generates no key. It returns the added row. On any
    ''' failure it logs the error and returns Nothing instead of rethrowing, unlike the two
    ''' overloads above.
    ''' </summary>
    Protected Function WizardAddGroupRow(ByVal GridDataSet As DataSet, ByVal GroupByFieldName As String,
                                         ByVal FriendlyGroupByFieldName As String, ByVal SectionName As String,
                                         ByVal GroupSet As Integer, ByVal Selection As Integer,
                                         ByVal HeaderPropertyLkUpKey As LookUpValues.SectionPropertys,
                                         ByVal FooterPropertyLkUpKey As LookUpValues.SectionPropertys,
                                         ByVal Summary As Boolean,
                                         ByVal NewPage As Boolean,
                                         ByVal SectionHeight As Nullable(Of Decimal), ByVal SectionWidth As Nullable(Of Decimal),
                                         ByVal VerticalAdjustmentHeader As Decimal, ByVal VerticalAdjustmentFooter As Decimal,
                                         ByVal SortOrderLkUpKey As LookUpValues.SortOrders, ByVal WizardSectionKey As Integer) As DataRow Implements IBusiness.WizardAddGroupRow
        Try
            Dim drSection As DataRow = GridDataSet.Tables(Tables.RwRunSection.ToString).NewRow()

            ' A non-empty group-by field name becomes the sort key, and the friendly name is
            ' derived from it only if none was given. Otherwise the friendly name serves as the
            ' sort key too. For example, "" with "Totals" stores "Totals" in both columns.
            If GroupByFieldName <> "" Then
                drSection(Fields.SortKey.ToString) = GroupByFieldName
                If FriendlyGroupByFieldName = "" Then FriendlyGroupByFieldName = EVDERELStrings.FriendlyName(GroupByFieldName)
            Else
                drSection(Fields.SortKey.ToString) = FriendlyGroupByFieldName
            End If
            drSection(Fields.FriendlyName.ToString) = FriendlyGroupByFieldName
            drSection(Fields.SectionName.ToString) = SectionName
            drSection(Fields.HeaderPropertyLkUpKey.ToString) = HeaderPropertyLkUpKey
            drSection(Fields.FooterPropertyLkUpKey.ToString) = FooterPropertyLkUpKey
            drSection(Fields.Summary.ToString) = Summary
            drSection(Fields.NewPage.ToString) = NewPage
            drSection(Fields.Suppress.ToString) = False
            ' The GroupSet argument is stored in the Sequence column.
            drSection(Fields.Sequence.ToString) = GroupSet
            drSection(Fields.Selection.ToString) = Selection
            drSection(Fields.WizardSectionKey.ToString) = WizardSectionKey
            If SectionHeight.HasValue Then
                drSection(Fields.SectionHeight.ToString) = SectionHeight.Value
            End If

            If SectionWidth.HasValue Then
                drSection(Fields.SectionWidth.ToString) = SectionWidth.Value
            End If

            drSection(Fields.VerticalAdjustmentHeader.ToString) = VerticalAdjustmentHeader
            drSection(Fields.VerticalAdjustmentFooter.ToString) = VerticalAdjustmentFooter
            drSection(Fields.SortOrderLkUpKey.ToString) = SortOrderLkUpKey

            ' If it is a formula get the ComputedFieldsKey
            If GroupByFieldName <> "" AndAlso GroupByFieldName.StartsWith("Formulas.") Then
                ' Substring(9) removes the 9-character "Formulas." prefix, so "Formulas.Margin"
                ' sends "Margin" as @Description. StartsWith is a String method, so Option Compare
                ' Text does not apply to it.
                Dim Parameters() As SqlParameter = {New SqlParameter("@Description", GroupByFieldName.Substring(9))}
                ' The scalar result goes straight into ComputedFieldsKey. Because this lookup runs
                ' before Rows.Add, a failing lookup means the row is never added.
                drSection(Fields.ComputedFieldsKey.ToString) = ExecuteScalar(Procedures.LookUp.GetScalarComputedFieldsKey.ToString, Parameters)
            End If

            GridDataSet.Tables(Tables.RwRunSection.ToString).Rows.Add(drSection)
            Return drSection
        Catch ex As Exception
            ' Errors are logged here, and execution falls through to return Nothing.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' Adds one field row to dtFields. The row is tied to a section by the WizardSectionKey value
    ''' from a section row. The method is Overridable, so derived classes may add more columns or
    ''' rules.
    ''' </summary>
    Protected Overridable Sub WizardAddField(ByVal dtFields As DataTable, ByVal FieldName As String,
                                             ByVal FieldAlias As String, ByVal FieldWidth As Decimal,
                                             ByVal SectionName As String,
                                             ByVal Sequence As Integer, ByVal WizardSectionKey As Integer,
                                             ByVal DisplayInSectionHeader As Boolean, ByVal DisplayInSectionFooter As Boolean,
                                             ByVal SummaryFunctionLkUpKey As LookUpValues.SummaryFunctions,
                                             ByVal FieldTop As Nullable(Of Decimal), ByVal FieldLeft As Nullable(Of Decimal),
                                             ByVal FieldHeight As Nullable(Of Decimal), ByVal ImagePath As String)
        Try
            Dim dr As DataRow = dtFields.NewRow()
            dr(Fields.FieldName.ToString) = FieldName
            dr(Fields.FriendlyFieldName.ToString) = EVDERELStrings.FriendlyName(FieldName)
            dr(Fields.FieldAlias.ToString) = FieldAlias
            dr(Fields.FieldWidth.ToString) = FieldWidth
            dr(Fields.SectionName.ToString) = SectionName
            dr(Fields.FieldSequence.ToString) = Sequence
            dr(Fields.WizardSectionKey.ToString) = WizardSectionKey
            dr(Fields.DisplayInSectionHeader.ToString) = DisplayInSectionHeader
            dr(Fields.DisplayInSectionFooter.ToString) = DisplayInSectionFooter
            dr(Fields.SummaryFunctionLkUpKey.ToString) = SummaryFunctionLkUpKey
            ' Top, left and height are written only when supplied, the same way as section height
            ' and width.
            If FieldTop.HasValue Then
                dr(Fields.FieldTop.ToString) = FieldTop.Value
            End If
            If FieldLeft.HasValue Then
                dr(Fields.FieldLeft.ToString) = FieldLeft.Value
            End If
            If FieldHeight.HasValue Then
                dr(Fields.FieldHeight.ToString) = FieldHeight.Value
            End If
            ' The ImagePath column is created lazily, the first time a non-empty path arrives.
            ' Rows already in the table get DBNull in the new column.
            If ImagePath > "" Then
                ' IndexOf returns -1 when no column has that name, so the column is added only
                ' once.
                If dtFields.Columns.IndexOf("ImagePath") < 0 Then
                    dtFields.Columns.Add("ImagePath", GetType(System.String))
                End If
                dr("ImagePath") = ImagePath
            End If
            ' If it is a formula get the ComputedFieldsKey
            If FieldName.StartsWith("Formulas.") Then
                ' This strips the "Formulas." prefix the same way as for group rows. There is no
                ' empty check on FieldName here, so a Nothing FieldName raises an exception. That
                ' exception is logged by the Catch below, and no row is added.
                Dim Parameters() As SqlParameter = {New SqlParameter("@Description", FieldName.Substring(9))}
                dr(Fields.ComputedFieldsKey.ToString) = ExecuteScalar(Procedures.LookUp.GetScalarComputedFieldsKey.ToString, Parameters)
            End If
            dtFields.Rows.Add(dr)

        Catch ex As Exception
            ' Failures are logged and not rethrown. The caller cannot tell that a field row was
            ' skipped.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds insert, update and delete stored-procedure commands for report selection rows. All
    ''' three are bound to the caller's connection and transaction. The arguments are ByRef, so the
    ''' new command objects replace whatever the caller passed.
    ''' </summary>
    Protected Sub RwReportSelectionCommands(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand,
                                            ByRef comDelete As SqlCommand,
                                            ByRef trans As SqlTransaction, ByRef cnMain As SqlConnection)
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Insert.RwReportSelectionInsert.ToString
            ' @RETURN_VALUE has an empty source column, so it is not bound to any row column. The
            ' data-bound parameters name their column as SourceColumn, so each row's values are
            ' read per command execution.
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ReportTemplateKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.ReportTemplateKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ParameterLabel.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.ParameterLabel.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DefaultValue.ToString, SqlDbType.VarChar, 8000, ParameterDirection.Input, False, 0, 0, Fields.DefaultValue.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ComparisonLkUpKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, Fields.ComparisonLkUpKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.Active.ToString, DataRowVersion.Current, Nothing))
            ' The current user key is copied into the parameter when the command is built. A later
            ' change to SystemSettings does not affect these command objects.
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Update.RwReportSelectionUpdate.ToString
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The update identifies its row by ReportSelectionKey and also sends every editable
            ' column.
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ReportSelectionKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.ReportSelectionKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ReportTemplateKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.ReportTemplateKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ParameterLabel.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.ParameterLabel.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.DefaultValue.ToString, SqlDbType.VarChar, 8000, ParameterDirection.Input, False, 0, 0, Fields.DefaultValue.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ComparisonLkUpKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, Fields.ComparisonLkUpKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.Active.ToString, DataRowVersion.Current, Nothing))
            ' ConcurrencyID and LastUpdate are read from DataRowVersion.Original, which holds the
            ' values as loaded rather than any edits, and are sent with the @Original_ prefix.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.ConcurrencyID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.ConcurrencyID.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.RwReportSelectionDelete.ToString
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The delete sends only the key, the original concurrency values and the user key.
            .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ReportSelectionKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.ReportSelectionKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.ConcurrencyID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.ConcurrencyID.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

    End Sub

    ''' <summary>
    ''' This is the convenience form with no transaction or connection. The save therefore opens,
    ''' uses and closes its own connection.
    ''' </summary>
    Private Function RwReportParametersSave(ByVal ds As DataSet) As UpdateResults

        Return RwReportParametersSave(ds, Nothing, Nothing)

    End Function

    ''' <summary>
    ''' Saves parameter rows from ds. bClosedConnection is True only when this method opened the
    ''' connection itself. That flag decides both the error handling and whether the connection is
    ''' closed here.
    ''' </summary>
    Private Function RwReportParametersSave(ByVal ds As DataSet, ByVal trans As SqlClient.SqlTransaction,
                                            ByVal cnMain As SqlConnection) As UpdateResults
        Dim comInsert As New System.Data.SqlClient.SqlCommand
        Dim comUpdate As New System.Data.SqlClient.SqlCommand
        Dim comDelete As New System.Data.SqlClient.SqlCommand
        Dim bClosedConnection As Boolean = False
        Dim res As New UpdateResults(0, "")
        Try

            ' A caller-supplied connection is used as it is and must already be open, because only
            ' a connection created here gets Open.
            If cnMain Is Nothing Then
                bClosedConnection = True
                cnMain = New SqlClient.SqlConnection(ConnectionString)
                cnMain.Open()
            End If
            RwReportParameterCommands(comInsert, comUpdate, comDelete, trans, cnMain, False)
            ' Passes the name of the first table in ds as the table to update. Any other tables in
            ' ds are not named in this call.
            Call SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' The error is turned into the result. It is rethrown only when the caller owns the
            ' connection. When this method opened the connection, the caller sees the failure only
            ' through res.
            res = SystemExceptionMessage(ex)
            If bClosedConnection = False Then
                Throw
            End If
        Finally
            ' Only a connection opened here is closed and disposed. A caller's connection stays
            ' open for its own transaction work.
            If bClosedConnection = True Then
                If Not (cnMain Is Nothing) Then
                    If Not (cnMain.State = ConnectionState.Closed) Then
                        cnMain.Close()
                    End If
                End If
                cnMain.Dispose()
            End If
        End Try
        ' res starts as UpdateResults(0, "") and changes only on an exception, so a normal save
        ' returns that initial value.
        Return res

    End Function

End Class
