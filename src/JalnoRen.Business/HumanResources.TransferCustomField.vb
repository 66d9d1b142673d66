' Moves values from custom fields into personnel destination fields through the
' TransferCustomField stored procedure, and supplies the data-shaping hooks that the SasBusiness
' base class overrides for human-resources screens. The first TransferCustomFieldExecute overload
' calls the procedure once per reference value inside one explicit SqlTransaction. The second
' overload makes a single call through ExecuteStoredProcedure. NameDataTables assigns names to
' result tables by index for each select procedure, and TransferPersonnelFieldEmployees later
' looks up the Personnel table by that name. Option Compare Text makes every string Select Case
' here case-insensitive, so a FieldType of "date" matches "Date".
Option Compare Text

Imports System.text
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Imports System.Reflection
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.BusinessManager

Partial Public Class HumanResources
    Inherits SasBusiness


    ''' <summary>
    ''' Runs TransferCustomField first for the single reference row whose custom value is null, then
    ''' once for each row with a non-null value. Every call shares one connection and transaction,
    ''' so a failure in any call rolls back all earlier calls. Returns UpdateResults(0, "") on
    ''' success, or the result built from the exception.
    ''' </summary>
    Public Function TransferCustomFieldExecute(ByVal CustomFieldKey As Integer, _
                                               ByVal DestinationField As String, _
                                               ByVal DestinationTable As String, _
                                               ByVal DeleteTransferred As Boolean, _
                                               ByVal EmployeeKeys As String, _
                                               ByVal ReferenceDataView As DataView) As UpdateResults

        ' Starts as the success result and is replaced only in the Catch block.
        Dim ur As New UpdateResults(0, "")
        Dim cn As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        Try
            Dim cmdParameters As SqlParameter() = Nothing
            Dim drv As DataRowView
            Dim drv2 As DataRowView

            cn.Open()
            ' The transaction is handed to every SqlHelper call below, which ties them to this
            ' open connection and lets one Commit or Rollback cover all of them.
            trans = cn.BeginTransaction()

            'DataView will be the distint value in the Destination table
            'rowfilter will bring only null values. their should not be more than one row returned
            '    this is called before the not null rowfilter because a record is inserted into the
            '    destination table by this procedure. So if the ref table had no records before but after
            '    this processing i was getting dups.
            ReferenceDataView.RowFilter = DestinationField & " Is not Null And FieldValue is Null" 'Just getting null destination values
            ' The null-value pass runs only when exactly one row matches. Zero rows, or two or
            ' more rows, skip it entirely without raising an error.
            If ReferenceDataView.Count = 1 Then
                drv = ReferenceDataView(0)

                Select Case DestinationTable
                    ' For PayTypes the lookup key comes from the row's LkUpKey column. For every
                    ' other destination table it is the value of the destination field itself.
                    Case SU.Tables.PayTypes.ToString
                        ' This pass sends no @FieldValue, and it forces @DeleteTransferred to
                        ' False whatever the caller passed.
                        cmdParameters = {New SqlParameter("@EmployeeKeys", EmployeeKeys), _
                                        New SqlParameter("@DestinationTableName", DestinationTable), _
                                        New SqlParameter("@DestinationFieldName", DestinationField), _
                                        New SqlParameter("@CustomFieldTable", SU.Tables.CustomFields.ToString), _
                                        New SqlParameter("@CustomFieldKey", CustomFieldKey), _
                                        New SqlParameter("@LookUpValueKey", drv(SU.Fields.LkUpKey.ToString)), _
                                        New SqlParameter("@DeleteTransferred", False), _
                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    Case Else
                        cmdParameters = {New SqlParameter("@EmployeeKeys", EmployeeKeys), _
                                        New SqlParameter("@DestinationTableName", DestinationTable), _
                                        New SqlParameter("@DestinationFieldName", DestinationField), _
                                        New SqlParameter("@CustomFieldTable", SU.Tables.CustomFields.ToString), _
                                        New SqlParameter("@CustomFieldKey", CustomFieldKey), _
                                        New SqlParameter("@LookUpValueKey", drv(DestinationField)), _
                                        New SqlParameter("@DeleteTransferred", False), _
                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                End Select

                ' Runs inside the transaction, so the non-null loop below runs against the same
                ' uncommitted state this call leaves behind.
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Process.TransferCustomField.ToString, cmdParameters)
            End If

            ' Assigning RowFilter replaces the earlier filter rather than adding to it. The
            ' caller's DataView keeps this non-null filter after the method returns.
            ReferenceDataView.RowFilter = DestinationField & " Is not Null And FieldValue is not Null" 'Just getting non null destination values
            ' One procedure call per visible row. An empty view makes no calls but still reaches
            ' Commit, so the null pass alone can be committed.
            For Each drv2 In ReferenceDataView

                Select Case DestinationTable
                    Case SU.Tables.PayTypes.ToString
                        ' Unlike the null pass, this one sends the row's FieldValue and the
                        ' caller's DeleteTransferred flag.
                        cmdParameters = {New SqlParameter("@EmployeeKeys", EmployeeKeys), _
                                        New SqlParameter("@DestinationTableName", DestinationTable), _
                                        New SqlParameter("@DestinationFieldName", DestinationField), _
                                        New SqlParameter("@CustomFieldTable", SU.Tables.CustomFields.ToString), _
                                        New SqlParameter("@CustomFieldKey", CustomFieldKey), _
                                        New SqlParameter("@LookUpValueKey", drv2(SU.Fields.LkUpKey.ToString)), _
                                        New SqlParameter("@FieldValue", drv2(SU.Fields.FieldValue.ToString)), _
                                        New SqlParameter("@DeleteTransferred", DeleteTransferred), _
                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    Case Else
                        cmdParameters = {New SqlParameter("@EmployeeKeys", EmployeeKeys), _
                                        New SqlParameter("@DestinationTableName", DestinationTable), _
                                        New SqlParameter("@DestinationFieldName", DestinationField), _
                                        New SqlParameter("@CustomFieldTable", SU.Tables.CustomFields.ToString), _
                                        New SqlParameter("@CustomFieldKey", CustomFieldKey), _
                                        New SqlParameter("@LookUpValueKey", drv2(DestinationField)), _
                                        New SqlParameter("@FieldValue", drv2(SU.Fields.FieldValue.ToString)), _
                                        New SqlParameter("@DeleteTransferred", DeleteTransferred), _
                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                End Select

                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Process.TransferCustomField.ToString, cmdParameters)
            Next

            ' Reached only after every call has succeeded, because any exception jumps to the
            ' Catch block first.
            If Not trans Is Nothing Then
                trans.Commit()
            End If

        Catch ex As Exception
            ' Captures the error result before rolling back. This overload does not log the
            ' exception.
            ur = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            ' Runs on success and on failure, so the connection is always closed and disposed
            ' before returning.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return ur

    End Function


    Public Function TransferCustomFieldExecute(ByVal FieldType As String, ByVal CustomFieldKey As Integer, _
                                                ByVal DestinationField As String, _
                                                ByVal DestinationTable As String, _
                                                ByVal DeleteTransferred As Boolean, _
                                                ByVal SubtractInternal As Boolean, _
                                                ByVal SubtractExternal As Boolean, _
                                                ByVal EmployeeKeys As String) As UpdateResults

        Dim ur As New UpdateResults(0, "")

        Try


            Dim CmdParams As SqlParameter() = Nothing

            ' Stays Nothing for non-date fields, and also for date destinations other than the
            ' three listed below.
            Dim DateTypeLkUpKey As Nullable(Of Integer) = Nothing
            Dim CustomFieldTable As String

            Select Case FieldType

                Case "Date"
                    Select Case DestinationField
                        Case SU.Fields.SeniorityDate.ToString
                            DateTypeLkUpKey = SU.LookUpKeys.DateType.SeniorityDate
                        Case SU.Fields.PersonnelInitDate.ToString
                            DateTypeLkUpKey = SU.LookUpKeys.DateType.InitiationDate
                        Case SU.Fields.PersonnelEffDate.ToString
                            DateTypeLkUpKey = SU.LookUpKeys.DateType.EffectiveDate
                    End Select
                    ' Every "Date" transfer reads from EmployeeDates, even when DestinationField
                    ' matched none of the cases above.
                    CustomFieldTable = SU.Tables.EmployeeDates.ToString
                Case Else
                    CustomFieldTable = SU.Tables.CustomFields.ToString
            End Select

            CmdParams = {New SqlParameter("@EmployeeKeys", EmployeeKeys), _
                                          New SqlParameter("@DestinationTableName", DestinationTable), _
                                          New SqlParameter("@DestinationFieldName", DestinationField), _
                                          New SqlParameter("@CustomFieldTable", CustomFieldTable), _
                                          New SqlParameter("@CustomFieldKey", CustomFieldKey), _
                                           New SqlParameter("@DateTypeLkUpKey", DateTypeLkUpKey), _
                                          New SqlParameter("@DeleteTransferred", DeleteTransferred), _
                                          New SqlParameter("@SubtractInternal", SubtractInternal), _
                                          New SqlParameter("@SubtractExternal", SubtractExternal), _
                                          New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

            ' The result from ExecuteStoredProcedure is returned as-is, so its success or failure
            ' reporting decides what the caller sees.
            ur = ExecuteStoredProcedure(SU.Procedures.Process.TransferCustomField.ToString, CmdParams)

        Catch ex As Exception
            ur = SystemExceptionMessage(ex)
            ' Unlike the first overload, this one logs the exception as well as returning it.
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return ur

    End Function

    ''' <summary>
    ''' Renames result tables by position so callers can find them by name. Most cases start at
    ''' index 1 and leave table 0's name alone. BoardCustomSasFormat, LaborGroupReps, PayrollFields
    ''' and Personnel also rename table 0. If a result has fewer tables than a case expects, the
    ''' index throws, the exception is logged, and ds is returned with only the renames made before
    ''' the failure.
    ''' </summary>
    Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As System.Data.DataSet) As System.Data.DataSet

        Try

            Select Case ProcedureName

                Case SU.Procedures.Select.W2Form.ToString
                    ' The two names are enum names joined with no separator, for example W2Forms
                    ' followed by FormName.
                    ds.Tables(1).TableName = SU.Tables.W2Forms.ToString & SU.Fields.FormName.ToString
                    ds.Tables(2).TableName = SU.Tables.W2Forms.ToString & SU.Fields.EffectiveDate.ToString

                Case SU.Procedures.Select.Misc.ToString
                    ds.Tables(1).TableName = SU.Tables.MiscTerms.ToString

                Case SU.Procedures.Select.HrProcessFields.ToString
                    ds.Tables(1).TableName = SU.Tables.HrProcessFields.ToString

                Case SU.Procedures.Select.English.ToString
                    ds.Tables(1).TableName = SU.Tables.English.ToString

                Case SU.Procedures.Select.InsuranceOptions.ToString
                    ds.Tables(1).TableName = SU.Tables.InsuranceOptions.ToString
                    ds.Tables(2).TableName = SU.Tables.English.ToString

                Case SU.Procedures.Select.JobClasses.ToString
                    ds.Tables(1).TableName = SU.Tables.JobClasses.ToString

                Case SU.Procedures.Select.License.ToString
                    ds.Tables(1).TableName = SU.Tables.EmployeeLicenses.ToString

                Case SU.Procedures.Select.Schools.ToString
                    ds.Tables(1).TableName = SU.Tables.Schools.ToString

                Case SU.Procedures.Select.BoardCustomSasFormat.ToString
                    ' This case renames tables 0 to 2, so the procedure must return at least three
                    ' tables.
                    ds.Tables(0).TableName = SU.Tables.CustomFormats.ToString
                    ds.Tables(1).TableName = SU.Tables.CustomFormatFields.ToString
                    ds.Tables(2).TableName = SU.Tables.W2Forms.ToString

                Case SU.Procedures.Select.BoardMeetings.ToString
                    ds.Tables(1).TableName = SU.Tables.BoardMeetings.ToString
                    ds.Tables(2).TableName = SU.Tables.BoardMinutes.ToString
                    ' Needs at least four tables in the result. Table 0 keeps its original name.
                    ds.Tables(3).TableName = SU.Tables.BoardMinuteContacts.ToString

                Case SU.Procedures.Select.LaborGroupReps.ToString
                    ds.Tables(0).TableName = SU.Tables.LaborGroups.ToString
                    ds.Tables(1).TableName = SU.Tables.LaborGroupReps.ToString
                    ds.Tables(2).TableName = SU.Tables.LaborGroupMembers.ToString

                Case SU.Procedures.Select.SkillScores.ToString
                    ds.Tables(1).TableName = SU.Tables.SkillScores.ToString

                Case SU.Procedures.Select.PayrollFields.ToString
                    ds.Tables(0).TableName = SU.Tables.PayrollFieldTypes.ToString
                    ds.Tables(1).TableName = SU.Tables.PayrollFields.ToString

                Case SU.Procedures.Select.Skills.ToString
                    ds.Tables(1).TableName = SU.Tables.Skills.ToString

                Case SU.Procedures.Select.Ethnicity.ToString
                    ds.Tables(1).TableName = SU.Tables.Ethnicity.ToString

                Case SU.Procedures.Select.W2FormNames.ToString
                    ds.Tables(1).TableName = SU.Tables.W2Forms.ToString

                Case SU.Procedures.Select.Furlough.ToString
                    ds.Tables(1).TableName = SU.Tables.FurloughHistory.ToString
                    ds.Tables(2).TableName = SU.Tables.PersonnelLabors.ToString

                Case SU.Procedures.Select.Personnel.ToString
                    ds.Tables(0).TableName = SU.Tables.Personnel.ToString
                    ds.Tables(1).TableName = SU.Tables.PersonnelActions.ToString

                ' Names table 1 Personnel, the name TransferPersonnelFieldEmployees looks for
                ' before falling back to table 0.
                Case SU.Procedures.Select.PersonnelConversion.ToString
                    ds.Tables(1).TableName = SU.Tables.Personnel.ToString

                Case SU.Procedures.Select.Leaverequests.ToString
                    ds.Tables(1).TableName = SU.Tables.LeaveWOPay.ToString

                Case SU.Procedures.Select.Community.ToString
                    ds.Tables(1).TableName = SU.Tables.Communities.ToString

                Case SU.Procedures.Select.PayFundings.ToString
                    ds.Tables(1).TableName = SU.Tables.PayTypeElements.ToString

                'first table is the combined rule and departmental formats
                '2nd table is the custom only formats that had not been previously added
                '3rd table is the additional fields
                Case SU.Procedures.Select.CustomReportFormat.ToString
                    ds.Tables(1).TableName = SU.AdditionalSelectInfo.CustomOnlyFormats.ToString
                    ' The third table takes its name from the CustomFields procedure enum, not
                    ' from a table enum.
                    ds.Tables(2).TableName = SU.Procedures.Select.CustomFields.ToString

                Case SU.Procedures.Select.customReports.ToString
                    ds.Tables(1).TableName = SU.Tables.CustomReports.ToString

                Case SU.Procedures.Select.PayPeriods.ToString
                    ds.Tables(1).TableName = SU.Tables.PayPeriods.ToString

                Case SU.Procedures.Select.Dependents.ToString
                    ' Renames tables 1 to 4, so the Dependents result needs at least five tables.
                    ds.Tables(1).TableName = SU.Tables.DependentBenefits.ToString
                    ds.Tables(2).TableName = SU.Tables.DependentEducation.ToString
                    ds.Tables(3).TableName = SU.Tables.Dependents.ToString
                    ds.Tables(4).TableName = SU.Tables.W2Forms.ToString

                Case Else
                    ' Procedures not listed here are named by the base class, and its DataSet is
                    ' returned directly.
                    Return MyBase.NameDataTables(ProcedureName, ds)

            End Select

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Gives the stronger all-employees warning for rows from the two custom-field tables. A null
    ''' row, or any other table name, gets the base class wording.
    ''' </summary>
    Protected Overrides Function DeleteQuestionWording(ByVal SasBaseForm As JalnoRen.Interfaces.ISasForms, _
                                                       ByVal controlObject As JalnoRen.Interfaces.ISasControls, _
                                                       ByVal dr As System.Data.DataRow) As String
        If dr Is Nothing = False Then
            Select Case dr.Table.TableName
                Case SU.Procedures.Select.CommunityBonusCustomField.ToString
                    Return "Do you want to delete this field and its values from all employees?"
                Case SU.Procedures.Select.BoardCustomField.ToString
                    Return "Do you want to delete this field and its values from all employees?"
            End Select
        End If
        Return MyBase.DeleteQuestionWording(SasBaseForm, controlObject, dr)
    End Function

    ''' <summary>
    ''' For an HrProcessFields grid, adds to the grid's own table every row from table 0 of
    ''' ExtraDataSet whose LookUpKey is not already there, then returns the grid's view. Grids
    ''' without an ExtraDataSet get their own view back unchanged. Any other table name, or an
    ''' exception, falls through to the base class.
    ''' </summary>
    Protected Overrides Function MergedDataView(ByVal GridControl As SasControls.SuGrid) As System.Data.DataView

        Try

            With GridControl

                If .ExtraDataSet Is Nothing Then
                    Return .DataView
                End If

                Select Case .DataTableName

                    Case SU.Tables.HrProcessFields

                        Dim InvesTable As DataTable = .ExtraDataSet.Tables(0)
                        Dim dvInves As New DataView
                        dvInves.Table = InvesTable
                        Dim dvHR As New DataView
                        ' A separate view over the same table lets it be sorted for Find without
                        ' changing the order of the grid's view.
                        dvHR.Table = .DataView.Table
                        ' DataView.Find searches on the Sort column, so this sort is what makes
                        ' the LookUpKey lookup below work.
                        dvHR.Sort = SU.Fields.LookUpKey.ToString
                        Dim drvInves As DataRowView
                        Dim dr As DataRow

                        For Each drvInves In dvInves
                            ' Find returns -1 when the key is absent. Rows added during the loop
                            ' enter the sorted index, so a LookUpKey repeated in the extra table
                            ' is added only once.
                            If dvHR.Find(drvInves(SU.Fields.LookUpKey.ToString)) < 0 Then
                                dr = dvHR.Table.NewRow
                                ' New rows get key 0, and the other six columns are copied from
                                ' the extra row. The grid's table must contain all seven columns
                                ' or the assignment throws.
                                dr(SU.Fields.HrProcessFieldKey.ToString) = 0
                                dr(SU.Fields.LookUpKey.ToString) = drvInves(SU.Fields.LookUpKey.ToString)
                                dr(SU.Fields.Description.ToString) = drvInves(SU.Fields.Description.ToString)
                                dr(SU.Fields.ACHSortCode.ToString) = drvInves(SU.Fields.ACHSortCode.ToString)
                                dr(SU.Fields.SelectDefault.ToString) = drvInves(SU.Fields.SelectDefault.ToString)
                                dr(SU.Fields.InternalReport.ToString) = drvInves(SU.Fields.InternalReport.ToString)
                                dr(SU.Fields.InvesField.ToString) = drvInves(SU.Fields.InvesField.ToString)
                                ' Added to the grid's underlying table, so the row shows in
                                ' .DataView with RowState Added.
                                dvHR.Table.Rows.Add(dr)
                            End If

                        Next

                        ' The values have already been copied into new rows, so disposing the
                        ' extra table does not affect them.
                        InvesTable.Dispose()

                        Return .DataView

                End Select

            End With

        Catch ex As Exception
            Me.LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' Reached for table names other than HrProcessFields and after a logged exception.
        Return MyBase.MergedDataView(GridControl)

    End Function

#Region "Transfer Personnel Field"
    ''' <summary>
    ''' Fills the reference grid with the custom field's values (FieldValue) beside the
    ''' destination field, whose cells drop down the destination's reference values.
    ''' </summary>
    Public Sub TransferCustomFieldReferences(ByVal CustomFieldKey As Integer, ByVal CustomFieldText As String, ByVal DestinationField As String, _
                                             ByVal DestinationFieldName As String, ByVal ReferenceGrid As SasControls.SuGrid)
        Try
            ' Table 0 holds the reference rows. An optional table 1 supplies the destination
            ' field's drop-down values.
            Dim ds As DataSet = GetDataSet(SU.Procedures.Select.SasCustomFieldsReferencedFieldsSelect.ToString, _
                                           New SqlParameter("@CustomFieldKey", CustomFieldKey), New SqlParameter("@DestinationFieldName", DestinationField))
            ' An empty result clears the grid instead of leaving stale rows from a previous
            ' selection.
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then
                ReferenceGrid.DataView = Nothing
                Exit Sub
            End If
            ReferenceGrid.DataView = ds.Tables(0).DefaultView
            ' The caption is set only when the column exists, so a result without FieldValue keeps
            ' its default header.
            If ReferenceGrid.ColumnExists(SU.Fields.FieldValue.ToString, 0) Then ReferenceGrid.DisplayLayout.Bands(0).Columns(SU.Fields.FieldValue.ToString).Header.Caption = CustomFieldText
            If ds.Tables.Count > 1 Then
                ' The destination column becomes a drop-down list whose stored value is
                ' DestinationField and whose displayed text is DestinationFieldName, both drawn
                ' from table 1.
                ReferenceGrid.DropDownList(0, DestinationField, DestinationField, DestinationFieldName, "", "", DestinationFieldName, SasControls.EditTypes.DropDownList, 0, False, ds.Tables(1).DefaultView, False)
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the employee grid with each employee's custom field value beside the destination's
    ''' current value, for choosing whom the transfer applies to.
    ''' </summary>
    Public Sub TransferPersonnelFieldEmployees(ByVal FieldType As String, ByVal CustomFieldKey As Integer, ByVal FieldLength As Integer, _
                                               ByVal CustomFieldText As String, ByVal DestinationText As String, ByVal DestinationField As String, _
                                               ByVal DestinationTable As String, ByVal SubtractInternal As Boolean, ByVal SubtractExternal As Boolean, _
                                               ByVal EmployeeGrid As SasControls.SuGrid)
        ' Errors are only logged, so on failure the grid keeps whatever it showed before, unless
        ' the empty-result branch cleared it.
        Try
            Dim ds As DataSet = GetDataSet(SU.Procedures.Select.PersonnelConversion.ToString, _
                                           New SqlParameter("@FieldType", FieldType), New SqlParameter("@CustomFieldKey", CustomFieldKey), _
                                           New SqlParameter("@FieldLength", FieldLength), New SqlParameter("@DestinationFieldName", DestinationField), _
                                           New SqlParameter("@DestinationTableName", DestinationTable), New SqlParameter("@SubtractInternal", SubtractInternal), _
                                           New SqlParameter("@SubtractExternal", SubtractExternal))
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then
                EmployeeGrid.DataView = Nothing
                Exit Sub
            End If
            ' Prefers the table named Personnel and falls back to the first table when no table
            ' has that name.
            Dim dt As DataTable = If(ds.Tables.Contains(SU.Tables.Personnel.ToString), ds.Tables(SU.Tables.Personnel.ToString), ds.Tables(0))
            EmployeeGrid.DataView = dt.DefaultView
            If EmployeeGrid.ColumnExists(SU.Fields.FieldValue.ToString, 0) Then EmployeeGrid.DisplayLayout.Bands(0).Columns(SU.Fields.FieldValue.ToString).Header.Caption = CustomFieldText
            ' The destination column is captioned only if the result contains a column with the
            ' destination field's name.
            If EmployeeGrid.ColumnExists(DestinationField, 0) Then EmployeeGrid.DisplayLayout.Bands(0).Columns(DestinationField).Header.Caption = DestinationText
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
End Class
