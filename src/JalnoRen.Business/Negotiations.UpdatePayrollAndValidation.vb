' Pushes a negotiated package into payroll and tailors the shared SasBusiness hooks for combos,
' searches, control validation and grids on the package forms. UpdatePayrollWithPackage runs a
' fixed sequence on one transaction: it optionally stages contract pay codes, processes steps,
' optionally processes deductions, clears the staged pay codes, then stamps and saves the package
' row. Any exception rolls back every step of that sequence. Each override handles only a few
' forms, fields or columns and passes every other case to the base class. Option Compare Text
' makes the string comparisons here case-insensitive, including the Select Case matches on table,
' form and column names.
Option Compare Text
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports JalnoRen.General
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports NortaNix.SuMessageBox
Partial Public Class Negotiations
    Inherits SasBusiness

#Region " Packages "

    ''' <summary>
    ''' Update the payroll with the information on the package.
    ''' </summary>
    Public Function UpdatePayrollWithPackage(ByVal PackageKey As Long, _
                                     ByVal UpdateStepsLanes As Boolean, _
                                     ByVal UpdateOvertime As Boolean, _
                                     ByVal UpdateDeductions As Boolean, _
                                     ByVal CreateContractsFromUnits As Boolean, _
                                     ByVal DeductionDate As String, _
                                     ByVal ContractDate As String, _
                                     ByVal Overwrite As Boolean, _
                                     ByVal PayCodesDataView As DataView, _
                                     ByVal BatchKey As Integer) As UpdateResults

        ' Starts as code 0 with an empty message and is returned unchanged when everything
        ' commits, so 0 signals success; the Catch block replaces it.
        Dim ur As New UpdateResults(0, "")
        ' Every SqlHelper Async call below runs on this connection through sqlTran.
        Dim cn As New SqlConnection(ConnectionString())
        Dim sqlTran As SqlTransaction = Nothing

        ' The package row is read before the transaction starts. The same DataSet is edited and
        ' saved back at the end of the method, so it must hold exactly the package's row at index
        ' 0.
        Dim ds As DataSet = GetDataSet(Procedures.Select.NgPackages.ToString, "@Key", PackageKey)
        If EVDERELData.RowCount(ds) = 0 Then
            Dim msg As String = "Cannot find Package in database."
            Dim urError As New UpdateResults(-999, msg)
            Return urError
        End If
        Dim sqlUpdate, sqlDelete, sqlInsert As SqlCommand
        Dim commandParameters() As SqlParameter
        Dim drv As DataRowView
        Dim ex As Exception
        Try
            cn.Open()
            ' The transaction starts only after Open succeeds. If Open throws, sqlTran stays
            ' Nothing and the Catch block skips the rollback.
            sqlTran = cn.BeginTransaction()

            'Update contracts
            If CreateContractsFromUnits Then
                commandParameters = New SqlClient.SqlParameter() _
                        {New SqlClient.SqlParameter("@" & SU.Fields.PackageKey.ToString, PackageKey)}
                ' Clears any staged contract pay codes for this package first, so the staging rows
                ' reflect only the current PayCodesDataView.
                SqlHelper.AsyncExecuteNonQuery(sqlTran, CommandType.StoredProcedure, Procedures.Delete.NgContractPayCodes.ToString, commandParameters)

                ' Inserts one row for each row visible in the view, so rows hidden by its filter
                ' are not staged. An empty view stages nothing.
                For Each drv In PayCodesDataView
                    commandParameters = New SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@" & SU.Fields.PackageKey.ToString, PackageKey), _
                    New SqlClient.SqlParameter("@" & SU.Fields.UnitTitleKey.ToString, drv(SU.Fields.UnitTitleKey.ToString)), _
                    New SqlClient.SqlParameter("@" & SU.Fields.StatusKey.ToString, drv(SU.Fields.StatusKey.ToString)), _
                    New SqlClient.SqlParameter("@" & SU.Fields.PayCode.ToString, drv(SU.Fields.PayCode.ToString)), _
                     New SqlClient.SqlParameter("@" & SU.Fields.Lane.ToString, drv(SU.Fields.Lane.ToString))}
                    SqlHelper.AsyncExecuteNonQuery(sqlTran, CommandType.StoredProcedure, Procedures.Insert.NgContractPayCodes.ToString, commandParameters)
                Next
            End If

            ' The array positions matter. Index 0 (@NewBatchKey) and index 1 (@ContractStartDate)
            ' start as DBNull and are overwritten by position on the next two lines.
            commandParameters = New SqlClient.SqlParameter() _
                {New SqlClient.SqlParameter("@NewBatchKey", DBNull.Value), _
                New SqlClient.SqlParameter("@ContractStartDate", DBNull.Value), _
                New SqlClient.SqlParameter("@" & SU.Fields.PackageKey.ToString, PackageKey), _
                New SqlClient.SqlParameter("@UpdateOvertime", UpdateOvertime), _
                New SqlClient.SqlParameter("@UpdateStepsLanes", UpdateStepsLanes), _
                New SqlClient.SqlParameter("@OverwriteExisting", Overwrite), _
                New SqlClient.SqlParameter("@CreateContracts", CreateContractsFromUnits), _
                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            ' A BatchKey of 0 means no batch, and DBNull is sent. For example, BatchKey 12 sends
            ' 12.
            If BatchKey <> 0 Then commandParameters(0).Value = BatchKey
            ' A ContractDate that fails IsDate, such as an empty string, leaves DBNull.
            If EVDERELDates.IsDate(ContractDate) Then commandParameters(1).Value = EVDERELDates.DateValue(ContractDate)
            ' Runs after the pay code inserts, so within the same transaction ProcessSteps can
            ' read the staged rows when @CreateContracts is true.
            SqlHelper.AsyncExecuteNonQuery(sqlTran, CommandType.StoredProcedure, Procedures.Process.ProcessSteps.ToString, commandParameters)

            'Update deductions
            If UpdateDeductions Then
                commandParameters = New SqlClient.SqlParameter() _
                {New SqlClient.SqlParameter("@" & SU.Fields.PackageKey.ToString, PackageKey), _
                New SqlClient.SqlParameter("@" & SU.Fields.StartDate.ToString, DBNull.Value), _
                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' Only an empty DeductionDate sends DBNull. Any other text is converted with
                ' DateValue, and a conversion error lands in the Catch block and rolls back all
                ' earlier steps.
                If DeductionDate <> "" Then commandParameters(1).Value = EVDERELDates.DateValue(DeductionDate)
                SqlHelper.AsyncExecuteNonQuery(sqlTran, CommandType.StoredProcedure, Procedures.Process.ProcessDeductions.ToString, commandParameters)
            End If
            If CreateContractsFromUnits Then
                commandParameters = New SqlClient.SqlParameter() _
                {New SqlClient.SqlParameter("@" & SU.Fields.PackageKey.ToString, PackageKey)}
                ' The second delete removes the staged pay codes once steps and deductions have
                ' used them, so they do not remain after the commit.
                SqlHelper.AsyncExecuteNonQuery(sqlTran, CommandType.StoredProcedure, Procedures.Delete.NgContractPayCodes.ToString, commandParameters)
            End If

            ' Stamps StaffFunded with today's date (time at midnight) on the in-memory row. This
            ' edit is what UpdateDataset writes.
            ds.Tables(0).Rows(0)(SU.Fields.StaffFunded.ToString) = System.DateTime.Today
            sqlUpdate = New SqlClient.SqlCommand
            sqlDelete = New SqlClient.SqlCommand
            sqlInsert = New SqlClient.SqlCommand
            ' Binds the update, delete and insert commands to cn and sqlTran, so the package save
            ' joins the same transaction. This must happen before UpdateDataset.
            NgPackagesProcs(sqlUpdate, sqlDelete, sqlInsert, cn, sqlTran)
            SqlHelper.UpdateDataset(sqlUpdate, sqlInsert, sqlDelete, ds, ds.Tables(0).TableName)

            ' The commit is reached only when every prior call succeeded.
            If sqlTran IsNot Nothing Then sqlTran.Commit()

        Catch ex
            ' Converts the exception into the result returned to the caller. The rollback undoes
            ' the stored procedure calls and the package save together.
            ur = SystemExceptionMessage(ex)
            If sqlTran IsNot Nothing Then sqlTran.Rollback()
        Finally
            ' Runs on success, failure and rollback alike, releasing the connection after the
            ' transaction has ended.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try

        Return ur

    End Function

#End Region

#Region " Set Control Properties "

    ''' <summary>
    ''' Provides a location to set the control specific grid properties like
    ''' hiding columns and setting column formats.  Inherited from SasBusiness.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As SuComboEntry, _
                                            ByVal ComboBox1 As Infragistics.Win.UltraWinGrid.UltraCombo)

        Try
            With suEntry1
                ' Leaving here skips setting Initialized, so a combo with no columns or no search
                ' table stays uninitialized.
                If ComboBox1.DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub
                If .SearchDataView.Table Is Nothing Then Exit Sub

                'Hide key field.
                .ColumnHide(.KeyFieldName.ToString)

                ' Package search results and the Units table share one format and skip the base
                ' formatting entirely.
                Select Case .SearchDataView.Table.TableName
                    Case Procedures.Search.NgPackages.ToString, SU.Tables.Units.ToString
                        ' Shows up to four decimals and drops trailing zeros. For example,
                        ' 0.123456 displays as 0.1235 and 1 displays as 1.
                        suEntry1.SetColumnFormat(SU.Fields.TotalFTE.ToString, "##0.####")

                    Case Else
                        MyBase.SetControlProperties(suEntry1, ComboBox1)
                End Select
                ' Set for both the local format branch and the base branch.
                .Initialized = True
            End With


        Catch ex As Exception
            ' Exceptions are logged and swallowed, so Initialized may remain False.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

#Region " Search "

    ''' <summary>
    ''' Provides a form specific search procedure and paraemetrs.
    ''' </summary>
    Protected Overrides Function SearchProcedure(ByVal suEntry1 As SuControlParent, ByRef Parameters() As IDbDataParameter, _
                                        ByVal FullSearch As Boolean) As String

        Dim strProcedure As String
        Try
            ' The procedure name comes from the other SearchProcedure overload. Only the
            ' parameters are chosen here for the batch case.
            strProcedure = SearchProcedure(suEntry1, FullSearch)
            Select Case suEntry1.DataFieldName
                ' Batch number searches are limited to unposted ProcessTemplate batches.
                Case SU.Fields.BatchNumber
                    Parameters = New SqlClient.SqlParameter() _
                        {New SqlClient.SqlParameter("@BatchType", LookUpValues.BatchTypes.ProcessTemplate.ToString), _
                         New SqlClient.SqlParameter("@Posted", False)}
                Case Else
                    ' For other fields the base chooses both the parameters and the procedure
                    ' name, replacing the name fetched above.
                    strProcedure = MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
            End Select


        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name)
            ' An empty procedure name is returned when building the search fails.
            strProcedure = ""
        End Try

        Return strProcedure

    End Function

#End Region

#Region " Validate Contorl "

    ''' <summary>
    ''' Provides a way to validate control entries specific to this class.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suEntry1 As SuControlParent) As Boolean

        Try
            With suEntry1
                Select Case .DataFieldName
                    'validate uniqueness.
                    Case SU.Fields.ID
                        ' The uniqueness check applies only to a non-ID-column control with text.
                        ' In every other case, validation falls through to the base.
                        If .IDColumn = False Then
                            If .TextBoxText <> "" Then
                                ' Any package found with this ID counts as a duplicate.
                                Dim dr As DataRow = GetDataRow(Procedures.LookUp.NgPackages.ToString, "@ID", .TextBoxText)
                                If Not dr Is Nothing Then
                                    .ValidationChange("ID already exists.", , ValidationCodes.Failed, True)
                                    Return False
                                End If
                                ' Returns directly on success, so the base validation does not run
                                ' for a unique ID.
                                .ValidationChange("", , ValidationCodes.Valid)
                                Return True
                            End If
                        End If

                End Select
            End With

        Catch ex As Exception
            ' After an exception, validation falls through to the base.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

        Return MyBase.ValidateAdditional(suEntry1)

    End Function

#End Region

#Region " Validate Identity Control "

    ''' <summary>
    ''' Check the validity of the identity fields of the control (if the control has identities).
    ''' </summary>
    ''' <returns>True if the control is valid.</returns>
    Friend Overrides Function ValidateIDColumn(ByVal suEntry1 As SasControls.SuControlParent, ByRef dr As System.Data.DataRow, ByRef NewRecord As Boolean, ByRef FoundNewDataRow As Boolean) As Boolean
        Try
            ' Only the UnitStepLane form is handled here. Other forms, and any exception, go to
            ' the base.
            Select Case suEntry1.ParentForm.Name
                Case SU.Forms.UnitStepLane.ToString
                    ' The package key control itself passes without a lookup.
                    If suEntry1.DataFieldName = SU.Fields.PackageKey Then Return True

                    ' Identity control 0 holds the step and identity control 1 holds the lane.
                    ' Their values are converted implicitly to Decimal and Integer.
                    Dim decStepKey As Decimal = suEntry1.SuDataControl.IdentityControl(0).TextBoxValue
                    Dim intFreq As Integer = suEntry1.SuDataControl.IdentityControl(1).TextBoxValue

                    Dim sqlRow() As SqlClient.SqlParameter = _
                        {New SqlClient.SqlParameter("@PackageKey", suEntry1.ValidationInformation), _
                        New SqlClient.SqlParameter("@Step", decStepKey), _
                        New SqlClient.SqlParameter("@Lane", intFreq)}
                    ' An existing step/lane row for the package is returned through dr, and
                    ' FoundNewDataRow is flagged.
                    dr = GetDataRow(Procedures.Select.NgPackageStepsLanes.ToString, sqlRow)

                    Dim blnValid As Boolean
                    If dr Is Nothing Then
                        blnValid = True
                        ' ValidationInformation holds the package key here. The package row
                        ' supplies the bounds: the step must lie between StepNumber and FullFTE.
                        dr = GetDataRow(Procedures.Select.NgPackages.ToString, "@Key", suEntry1.ValidationInformation)
                        ' With StepNumber 1 and FullFTE 10, a step of 11 or 0.5 fails.
                        If decStepKey < IntegerValue(dr, SU.Fields.StepNumber.ToString) OrElse decStepKey > DecimalValue(dr, SU.Fields.FullFTE.ToString) Then
                            suEntry1.SuDataControl.IdentityControl(0).ValidationChange("Out of Range", , ValidationCodes.Failed, True)
                            blnValid = False
                        End If

                        ' The lane must lie between 1 and LaneCount. With LaneCount 3, lanes 0 and
                        ' 4 fail. Both checks run before returning, so both controls can be
                        ' flagged at once.
                        If intFreq > IntegerValue(dr, SU.Fields.LaneCount.ToString) OrElse intFreq < 1 Then
                            suEntry1.SuDataControl.IdentityControl(1).ValidationChange("Out of Range", , ValidationCodes.Failed, True)
                            blnValid = False
                        End If

                        If blnValid = False Then
                            Return False
                        End If

                        ' Clearing dr and setting NewRecord tells the caller to create a new
                        ' step/lane row rather than edit the package row.
                        dr = Nothing
                        NewRecord = True
                        suEntry1.ValidationChange(, , ValidationCodes.NewRecord,)
                    Else
                        FoundNewDataRow = True
                    End If
                    Return True
            End Select


        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

        Return MyBase.ValidateIDColumn(suEntry1, dr, NewRecord, FoundNewDataRow)

    End Function

    ''' <summary>
    ''' Check the validity of the identity fields of the control (if the control has identities).
    ''' mprovides a backup way to find the identity information if the forms validate identity
    ''' procedure fails.
    ''' </summary>
    ''' <returns>True if the control is valid.</returns>
    Friend Overrides Function ValidateIDColumn(ByVal suEntry1 As SuControlParent, ByRef dr As DataRow, _
                                               ByRef bolNewRecord As Boolean, ByRef bolFoundNewRow As Boolean, _
                                               ByVal strLookupProcedure As String, _
                                               ByVal commandParameters() As SqlClient.SqlParameter) As Boolean
        Try
            Select Case suEntry1.ParentForm.Name
                Case SU.Forms.UnitStepLaneStatus.ToString
                    Dim packageControl As SuControlParent = suEntry1.SuDataControl.IdentityControl(0)
                    Dim stepNumber As SuControlParent = suEntry1.SuDataControl.IdentityControl(1)
                    With suEntry1
                        ' Resets SelectParameters and sets BatchKey from the package key before
                        ' any check. This happens even when validation then fails.
                        .SasForm.SelectParameters = Nothing
                        .SasForm.BatchKey = IntegerValue(packageControl.PrimaryKeyValue)
                    End With

                    ' Empty text fails outright.
                    If suEntry1.TextBoxText = "" Then
                        suEntry1.ValidationChange("Invalid entry.", , ValidationCodes.Failed)
                        Return False
                    End If

                    ' A missing package or deduction key sets the state to None rather than
                    ' Failed, leaving the entry neutral until both identities are chosen. Or
                    ' evaluates both sides.
                    If packageControl.PrimaryKeyValue Is DBNull.Value Or stepNumber.PrimaryKeyValue Is DBNull.Value Then
                        suEntry1.ValidationChange("", , ValidationCodes.None)
                        Return False
                    End If

                    Dim commandParams() As SqlClient.SqlParameter = _
                        {New SqlClient.SqlParameter("@PackageKey", packageControl.PrimaryKeyValue), _
                         New SqlClient.SqlParameter("@DeductionKey", stepNumber.PrimaryKeyValue)}
                    ' Set before the lookup, so the form keeps these parameters even when no row
                    ' is found.
                    suEntry1.SasForm.SelectParameters = commandParams

                    dr = GetDataRow(Procedures.Select.NgPackageDeductions.ToString, commandParams)
                    ' When no deduction matches, the code leaves the Select and falls to the base
                    ' with the caller's lookup procedure and parameters.
                    If dr Is Nothing Then Exit Select
                    suEntry1.ValidationChange("", , ValidationCodes.LookUpValid)
                    ' The matched row becomes the row the form edits.
                    suEntry1.SuDataControl.EditDataRow = dr
                    Return True

                ' Uses three identity controls, and the third key is sent as @UnitTitleKey.
                Case SU.Forms.UnitStepLaneStatusPayCodes.ToString
                    Dim packageControl As SuControlParent = suEntry1.SuDataControl.IdentityControl(0)
                    Dim stepNumber As SuControlParent = suEntry1.SuDataControl.IdentityControl(1)
                    Dim laneNumber As SuControlParent = suEntry1.SuDataControl.IdentityControl(2)
                    If suEntry1.TextBoxText = "" Then
                        suEntry1.ValidationChange("Invalid entry.", , ValidationCodes.Failed)
                        Return False
                    End If

                    If packageControl.PrimaryKeyValue Is DBNull.Value Or stepNumber.PrimaryKeyValue Is DBNull.Value Or laneNumber.PrimaryKeyValue Is DBNull.Value Then
                        suEntry1.ValidationChange("", , ValidationCodes.None)
                        Return False
                    End If

                    Dim commandParams() As SqlClient.SqlParameter = _
                        {New SqlClient.SqlParameter("@" & SU.Fields.PackageKey.ToString, packageControl.PrimaryKeyValue), _
                         New SqlClient.SqlParameter("@" & SU.Fields.Step.ToString, stepNumber.PrimaryKeyValue), _
                         New SqlClient.SqlParameter("@" & SU.Fields.UnitTitleKey.ToString, laneNumber.PrimaryKeyValue)}
                    suEntry1.SasForm.SelectParameters = commandParams
                    dr = GetDataRow(Procedures.Select.NgPackagePayCodes.ToString, commandParams)
                    ' Unlike the deduction case, a missing match marks all three identity controls
                    ' as an invalid combination and does not consult the base.
                    If dr Is Nothing Then
                        packageControl.ValidationChange("Invalid combination.", , ValidationCodes.Failed)
                        stepNumber.ValidationChange("Invalid combination.", , ValidationCodes.Failed)
                        laneNumber.ValidationChange("Invalid combination.", , ValidationCodes.Failed)
                        Return False
                    End If
                    packageControl.ValidationChange("", , ValidationCodes.LookUpValid)
                    stepNumber.ValidationChange("", , ValidationCodes.LookUpValid)
                    laneNumber.ValidationChange("", , ValidationCodes.LookUpValid)
                    suEntry1.SuDataControl.EditDataRow = dr
                    Return True

            End Select


        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

        ' Reached for other forms, after a deduction lookup miss, and after any exception.
        Return MyBase.ValidateIDColumn(suEntry1, dr, bolNewRecord, bolFoundNewRow, strLookupProcedure, commandParameters)

    End Function

#End Region

#Region " Grid "

    ''' <summary>
    ''' Returning False keeps these columns from being treated as optional, whatever the base
    ''' decides for them.
    ''' </summary>
    Protected Overrides Function OptionalField(ByVal suGrid1 As SuGrid, ByVal ColumnKey As String) As Boolean
        Select Case ColumnKey
            Case SU.Fields.UnitCode.ToString 'This is needed for Excel.
                Return False
            Case SU.Fields.PayCode.ToString
                Return False
        End Select
        Return MyBase.OptionalField(suGrid1, ColumnKey)
    End Function

    Friend Overrides Function RequiredField(ByVal suGrid1 As SuGrid, ByVal ColumnKey As String) As Boolean
        Select Case ColumnKey
            ' PayCode is always required in these grids, and the base is not consulted for it.
            Case SU.Fields.PayCode.ToString
                Return True
        End Select
        Return MyBase.RequiredField(suGrid1, ColumnKey)
    End Function

    Friend Overrides Function SearchColumnFilters(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String) As NortaNix.ColumnFilter()

        ' May map the cell's column to a different key before the cases below are matched.
        ColumnKey = SearchColumnFiltersColumn(suGridCell, ColumnKey)
        Try
            Select Case ColumnKey
                Case SU.Fields.StepNumber.ToString, SU.Fields.FullFTE.ToString
                    ' Applies only to UnitTitleKey grids whose Tag holds an Integer. A non-integer
                    ' Tag falls through to the base.
                    If suGrid1.DataTableName = SU.Tables.UnitTitleKey Then
                        If TypeOf suGrid1.Tag Is Integer Then
                            ' A Tag of 2 keeps only rows with TotalFTE greater than 2. A negative
                            ' Tag returns Nothing without consulting the base.
                            If IntegerValue(suGrid1.Tag) >= 0 Then
                                Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.TotalFTE.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThan, suGrid1.Tag.ToString)}
                            Else
                                Return Nothing
                            End If
                        End If
                    End If
            End Select

        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

        Return MyBase.SearchColumnFilters(suGrid1, suGridCell, ColumnKey)

    End Function

    ''' <summary>
    ''' Provides a location to set a dataview column.
    ''' </summary>
    Protected Overrides Sub SearchDataViewFilter(ByRef suGrid1 As SasControls.SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String, ByVal ParentColumnKey As String, ByRef dv As System.Data.DataView)
        Try
            ' A missing view or table leaves the filter untouched.
            If dv Is Nothing Then Exit Sub
            If dv.Table Is Nothing Then Exit Sub

            Select Case ParentColumnKey
                Case SU.Fields.StatusKey.ToString
                    ' Replaces any existing RowFilter, so status lookups under a StatusKey parent
                    ' list only rows whose Status is Contract.
                    dv.RowFilter = SU.Fields.Status.ToString & "='Contract'"
            End Select

        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub


#End Region

End Class
