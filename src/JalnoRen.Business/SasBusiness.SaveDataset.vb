' Routes save requests from screens and grids to the matching persistence routine, and writes
' edited DataSet rows back to the database through stored procedures. The screen overload of
' SaveDataset picks a saver by the EditDataSet's DataSetName, the grid overload by table name, and
' the string overload removes blank-description rows before anything is saved. The save helpers
' share one pattern: build insert, update and delete SqlCommands, open a connection, in most cases
' begin a transaction, and pass the commands to SqlHelper.UpdateDataset for a named table. They
' then commit or roll back, and close and dispose the connection in Finally. Exceptions are turned
' into UpdateResults through SystemExceptionMessage instead of being rethrown, so callers must
' check the returned result.
Option Compare Text

Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU
Imports System.Data.SqlClient
Imports NortaNix.SU.Modules
Imports EVDEREL

Partial Public Class SasBusiness

#Region "Save Dataset"
    ''' <summary>
    ''' The DataSetName on the control's EditDataSet names the select or search procedure that
    ''' filled it, and that name alone chooses the saver. Several names share one saver, for example
    ''' both custom-field names go to suCustomFieldSave. For custom codes and custom fields, the
    ''' control's Tag holds an integer key, converted with EVDERELNumbers.IntegerValue. A name that
    ''' matches no case returns code -100 instead of throwing.
    ''' </summary>
    Friend Overridable Overloads Function SaveDataset(ByVal SasBaseForm1 As Interfaces.ISasForms, ByVal suDataControl1 As SuDataControl) As UpdateResults
        Try
            ' Option Compare Text makes these string cases compare without regard to letter case,
            ' so a dataset name differing only in case still matches.
            Select Case suDataControl1.EditDataSet.DataSetName
                Case Procedures.[Select].Select_CustomCodesList.ToString
                    Return suCustomCodesSave(suDataControl1.EditDataSet, EVDERELNumbers.IntegerValue(suDataControl1.Tag))
                Case Procedures.[Select].Select_GLChecks.ToString
                    Return GLChecksSave(suDataControl1.EditDataSet)
                Case Procedures.[Select].Select_suCustomFields.ToString, Procedures.Search.Search_CustomFieldsList.ToString
                    Return suCustomFieldSave(suDataControl1.EditDataSet, EVDERELNumbers.IntegerValue(suDataControl1.Tag))
                Case Procedures.[Select].Select_DirectDepositHeaders.ToString, Procedures.[Select].Select_DirectDepositHeadersAddressBook.ToString
                    Return DirectDepositHeadersSave(suDataControl1.EditDataSet)
                Case Procedures.[Select].SelImportSpecificationDetails.ToString
                    Return SuFileImportSave(suDataControl1.EditDataSet)
                Case Procedures.[Select].Select_suFederalFormPrintOptions.ToString
                    Return FederalFormPrintOptionsSave(suDataControl1.EditDataSet)
                Case Procedures.Search.Search_rwReportLists.ToString
                    Return RwReportListsSave(suDataControl1.EditDataSet)
                Case Procedures.Search.ScreenPreferencesByTableName.ToString
                    Return SuScreenPreferencesSave(suDataControl1.EditDataSet)
                Case Procedures.[Select].Select_suSystemFiles.ToString, Procedures.Search.Search_suSystemFiles.ToString
                    ' The first table's name is passed along, so the dataset needs at least one
                    ' table; otherwise Tables(0) throws and the Catch returns an exception result.
                    Return suSystemFileSave(suDataControl1.EditDataSet, suDataControl1.EditDataSet.Tables(0).TableName)
                Case Procedures.[Select].Select_suUserOptions.ToString
                    Return suUserOptionsSave(suDataControl1.EditDataSet, False)
                Case Procedures.[Select].PermissionsByUserProcedure.ToString
                    ' The security-module and report-permission savers take the control's
                    ' BatchKey, while the user-security saver takes DataGroup and UpdateOpt.
                    Return suUsersSecurityModuleSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                Case Procedures.[Select].UserSecurityProcedure.ToString
                    Return suUsersSecuritySave(suDataControl1.EditDataSet, suDataControl1.DataGroup, suDataControl1.UpdateOpt)
                Case Procedures.[Select].ReportPermissionsByUserProcedure.ToString
                    Return suUsersSecurityReportsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                Case Procedures.[Select].ItemTypesSelect.ToString
                    Return WebLinkOptionsSave(suDataControl1.EditDataSet)
                Case Procedures.[Select].Select_Wizards.ToString, Procedures.[Select].Select_UserWizards.ToString, Procedures.[Select].Select_suWizards.ToString
                    Return suWizardsSave(suDataControl1.EditDataSet, Nothing, Nothing)
                Case Procedures.[Select].Select_suWizardSections.ToString
                    Return suWizardSectionsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey, Nothing, Nothing)
                Case Else
                    Return New UpdateResults(-100, "Need to call SaveDataset!")
            End Select
        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function
    ''' <summary>
    ''' Without a DataView, the grid's data source is used only when it is a DataSet whose first
    ''' table is suUsersSecurityModules, and the key comes from the UserSecurityKey column of dr.
    ''' Every other case without a DataView falls through to the -100 "Nothing to update!" result.
    ''' </summary>
    Friend Overridable Overloads Function SaveDataset(ByVal SuGrid1 As SuGrid, ByVal dr As DataRow) As UpdateResults
        'This function returns the update message.  If msg is "",
        'It's assumed that an update was successful.  Caller should
        'reload screen.
        Dim DS As DataSet
        Try
            If SuGrid1.DataView Is Nothing Then
                If Not SuGrid1.DataSource Is Nothing AndAlso TypeOf (SuGrid1.DataSource) Is DataSet Then
                    DS = CType(SuGrid1.DataSource, DataSet)
                    ' An empty Tables collection makes Tables(0) throw instead of giving Nothing,
                    ' and the Catch below converts that into an exception result.
                    If Not DS.Tables Is Nothing AndAlso Not DS.Tables(0) Is Nothing Then
                        Select Case DS.Tables(0).TableName
                            Case Tables.suUsersSecurityModules.ToString
                                Return suUsersSecurityModuleSave(DS, EVDERELNumbers.IntegerValue(dr, Fields.UserSecurityKey.ToString))
                        End Select
                    End If
                End If
                Return New UpdateResults(-100, "Nothing to update!")
            End If
            ' With a DataView present, only the EPROCEDURE_IDS_NAMES_ALL_SELECT table is handled.
            ' It is passed to CombineIDs together with the grid's DataTableName; any other table
            ' gets -100.
            Select Case SuGrid1.DataView.Table.TableName
                Case Procedures.[Select].EPROCEDURE_IDS_NAMES_ALL_SELECT.ToString
                    Return CombineIDs(SuGrid1.DataView.Table.DataSet, SuGrid1.DataTableName.ToString)
                Case Else
                    Return New UpdateResults(-100, "Need to call SaveDataset!")
            End Select
        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns the same DataSet it received, so callers can chain a save after this pruning. An
    ''' empty DescriptionField leaves the data untouched. The user-options list name saves through
    ''' suUserOptionsSave with True, where the screen overload passes False. Any other value is
    ''' treated as a column name, and rows that are DBNull or empty in it are deleted. Errors are
    ''' only logged, and ds is still returned in whatever state the loop left it.
    ''' </summary>
    Friend Overridable Overloads Function SaveDataset(ByVal ds As DataSet, ByVal DescriptionField As String) As DataSet
        'Optionally adds ability to clear cells via datagrids in Maintain screens
        Dim dr As DataRow
        Dim i As Integer
        Try
            Select Case DescriptionField
                Case ""
                Case Procedures.[Select].Select_suUserOptionsList.ToString
                    suUserOptionsSave(ds, True)
                Case Else
                    ' The loop walks backward because Delete on a newly added row removes it from
                    ' Rows at once, shifting later indexes. For example, with four rows where row
                    ' 3 is new and blank, row 3 disappears and index 2 still points at the row it
                    ' did before.
                    For i = ds.Tables(0).Rows.Count - 1 To 0 Step -1
                        dr = ds.Tables(0).Rows(i)
                        ' Continue For is needed because reading a column of a row just marked
                        ' deleted throws DeletedRowInaccessibleException, so the empty-string test
                        ' must not run after this Delete.
                        If dr(DescriptionField) Is DBNull.Value Then dr.Delete() : Continue For
                        ' Only a truly empty string counts as blank; a value of spaces is kept.
                        If dr(DescriptionField).ToString = "" Then dr.Delete()
                    Next i
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' No transaction is begun here: CheckCommands receives Nothing in place of one, along with the
    ''' still-closed connection. The connection is opened only afterwards.
    ''' </summary>
    Protected Function GLChecksSave(ByVal ds As DataSet) As UpdateResults
        Dim cn As New SqlClient.SqlConnection(ConnectionString())
        Dim insCom As New SqlClient.SqlCommand
        Dim delCom As New SqlClient.SqlCommand
        Dim updCom As New SqlClient.SqlCommand
        Dim res As New UpdateResults(0, "")
        Try
            CheckCommands(insCom, updCom, delCom, Nothing, cn)
            cn.Open()
            SqlHelper.UpdateDataset(insCom, delCom, updCom, ds, ds.Tables(0).TableName)
        Catch ex As Exception
            res = SystemExceptionMessage(ex)
        Finally
            ' The state check covers a connection that never opened, for example when Open threw;
            ' Dispose runs either way.
            If Not cn Is Nothing Then If Not cn.State = ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return res
    End Function
#End Region
#Region "CommonTasks"
    ''' <summary>
    ''' Builds its commands inline rather than through a shared builder. Modified rows go to the
    ''' Select_CommonTasksUser procedure with only the CommonTasksUsersKey, while inserts and
    ''' deletes use their own procedures.
    ''' </summary>
    Private Function suCommonTasksUsersSave(ByVal ds As DataSet) As UpdateResults
        Dim cn As New SqlClient.SqlConnection(ConnectionString())
        Dim trans As SqlClient.SqlTransaction = Nothing
        Dim updCom As New SqlClient.SqlCommand
        Dim insCom As New SqlClient.SqlCommand
        Dim delCom As New SqlClient.SqlCommand
        Dim res As New UpdateResults(0, "")
        Dim param As SqlParameter

        Try
            With insCom
                .Connection = cn
                ' trans is still Nothing at this point; each command gets the real transaction
                ' after the connection opens further down.
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Insert.Insert_CommonTasksUser.ToString
                ' Parameters with a source column take that column's value from each row as the
                ' adapter visits it. @CurrentUserKey has no source column and a fixed value from
                ' SystemSettings, so every row sends the same user key.
                param = .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
                param = .Parameters.Add(New SqlParameter("@" & Fields.UserSecurityKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.UserSecurityKey.ToString, DataRowVersion.Current, Nothing))
                param = .Parameters.Add(New SqlParameter("@" & Fields.UserDefinedModuleKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.UserDefinedModuleKey.ToString, DataRowVersion.Current, Nothing))
                param = .Parameters.Add(New SqlParameter("@" & Fields.CommonTaskOptionKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CommonTaskOptionKey.ToString, DataRowVersion.Current, Nothing))
                param = .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            With updCom
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.[Select].Select_CommonTasksUser.ToString
                param = .Parameters.Add(New SqlParameter("@Key", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CommonTasksUsersKey.ToString, DataRowVersion.Current, Nothing))
            End With
            With delCom
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Delete.Delete_CommonTasksUser.ToString
                param = .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
                param = .Parameters.Add(New SqlParameter("@" & Fields.CommonTasksUsersKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CommonTasksUsersKey.ToString, DataRowVersion.Current, Nothing))
                ' Original_ parameters read DataRowVersion.Original, meaning the values as loaded,
                ' which a deleted row still has even though its current values are gone.
                param = .Parameters.Add(New SqlParameter("@Original_" & Fields.CreatedBy.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
                param = .Parameters.Add(New SqlParameter("@Original_" & Fields.CreatedOn.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CreatedOn.ToString, DataRowVersion.Original, Nothing))
                param = .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            cn.Open()
            ' BeginTransaction is possible only on an open connection, so the transaction is
            ' assigned to the three commands here instead of when they were built. Without these
            ' assignments the commands would fail on a connection that has a pending local
            ' transaction.
            trans = cn.BeginTransaction()
            insCom.Transaction = trans
            updCom.Transaction = trans
            delCom.Transaction = trans
            SqlHelper.UpdateDataset(insCom, delCom, updCom, ds, ds.Tables(0).TableName)
            If Not trans Is Nothing Then trans.Commit()
        Catch ex As Exception
            res = SystemExceptionMessage(ex)
            ' If Open or BeginTransaction threw, trans is still Nothing, so no rollback is tried
            ' and only the error result is returned.
            If Not trans Is Nothing Then trans.Rollback()
        Finally
            If Not cn Is Nothing Then If Not cn.State = ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return res
    End Function
#End Region
#Region "CustomFields"
    ''' <summary>
    ''' Saves custom-field rows from the first table in one transaction. The CustomFieldLkUpKey from
    ''' the caller is fixed into the insert command for every new row.
    ''' </summary>
    Friend Function suCustomFieldSave(ByVal ds As DataSet, ByVal CustomFieldLkUpKey As Integer) As UpdateResults
        Dim cn As New SqlClient.SqlConnection(ConnectionString())
        Dim trans As SqlClient.SqlTransaction = Nothing
        Dim comInsert As New SqlClient.SqlCommand
        Dim comUpdate As New SqlClient.SqlCommand
        Dim comDelete As New SqlClient.SqlCommand
        Dim res As New UpdateResults(0, "")
        Try
            ' The connection is opened and the transaction begun before the commands are built.
            cn.Open()
            trans = cn.BeginTransaction()
            ' CustomFieldsCommands replaces all three command objects through ByRef, so the ones
            ' created above are discarded. trans must already exist because the builder copies it
            ' into each command.
            CustomFieldsCommands(cn, trans, comInsert, comUpdate, comDelete, CustomFieldLkUpKey)
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
            If Not trans Is Nothing Then trans.Commit()
        Catch ex As Exception
            res = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then trans.Rollback()
        Finally
            If Not cn Is Nothing Then If Not cn.State = ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Creates new insert, update and delete commands and hands them back through ByRef, bound to
    ''' the given connection and transaction. Update and delete find the row by its current
    ''' CustomFieldKey, while insert sends no CustomFieldKey or DisplayOrder. Update reads
    ''' CustomFieldLkUpKey from each row's own column instead of the argument.
    ''' </summary>
    Friend Sub CustomFieldsCommands(ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlClient.SqlTransaction, ByRef comInsert As SqlClient.SqlCommand, ByRef comUpdate As SqlClient.SqlCommand, ByRef comDelete As SqlClient.SqlCommand, ByVal CustomFieldLkUpKey As Integer)
        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Insert.Insert_suCustomFields.ToString
            Dim param As SqlParameter = .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
            ' This name-and-value constructor infers an Int parameter from the Integer argument
            ' and has no source column. For example, with CustomFieldLkUpKey 7, every inserted row
            ' is sent 7 whatever its own column holds.
            param = .Parameters.Add(New SqlParameter("@" & Fields.CustomFieldLkUpKey.ToString, CustomFieldLkUpKey))
            param = .Parameters.Add(New SqlParameter("@" & Fields.Name.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.Name.ToString, DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.IsIncludedInExports.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.IsIncludedInExports.ToString, DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.IsIncludeOnPrintc.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.IsIncludeOnPrintc.ToString, DataRowVersion.Current, Nothing))
            ' @CurrentUserKey is read from SystemSettings when the commands are built, so one user
            ' key covers all rows of this save.
            param = .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Update.Update_suCustomFields.ToString
            Dim param As SqlParameter = .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.CustomFieldKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CustomFieldKey.ToString, DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.CustomFieldLkUpKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CustomFieldLkUpKey.ToString, DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.DisplayOrder.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.DisplayOrder.ToString, DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.Name.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.Name.ToString, DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.IsIncludedInExports.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.IsIncludedInExports.ToString, DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.IsIncludeOnPrintc.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.IsIncludeOnPrintc.ToString, DataRowVersion.Current, Nothing))
            ' The Original_ CreatedBy and CreatedOn values are sent along with the row's current
            ' values, taken from the version loaded before editing.
            param = .Parameters.Add(New SqlParameter("@Original_" & Fields.CreatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
            param = .Parameters.Add(New SqlParameter("@Original_" & Fields.CreatedOn.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CreatedOn.ToString, DataRowVersion.Original, Nothing))
            param = .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.Delete_suCustomFields.ToString
            Dim param As SqlParameter = .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@" & Fields.CustomFieldKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CustomFieldKey.ToString, DataRowVersion.Current, Nothing))
            param = .Parameters.Add(New SqlParameter("@Original_" & Fields.CreatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
            ' In the delete command, CreatedOn is sent as DateTime with size 23, whereas the
            ' update command sends it as SmallDateTime with size 16.
            param = .Parameters.Add(New SqlParameter("@Original_" & Fields.CreatedOn.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CByte(0), CByte(0), Fields.CreatedOn.ToString, DataRowVersion.Original, Nothing))
            param = .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Saves custom codes and then their suCustomFieldsReference rows inside one transaction, so a
    ''' failure in either table rolls back both. The same three command variables are reused for
    ''' both tables, each time rebuilt by the matching command builder.
    ''' </summary>
    Protected Function suCustomCodesSave(ByVal ds As DataSet, ByVal CustomFieldLkUpKey As Integer) As UpdateResults
        Dim cn As New SqlClient.SqlConnection(ConnectionString())
        Dim trans As SqlClient.SqlTransaction = Nothing
        Dim res As New UpdateResults(0, "")
        Try
            Dim comInsert As New SqlClient.SqlCommand
            Dim comUpdate As New SqlClient.SqlCommand
            Dim comDelete As New SqlClient.SqlCommand
            cn.Open()
            ' Serializable isolation keeps what both updates read and write locked until commit,
            ' so other transactions see neither table half-saved.
            trans = cn.BeginTransaction(IsolationLevel.Serializable)
            CustomFieldsCommands(cn, trans, comInsert, comUpdate, comDelete, CustomFieldLkUpKey)
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
            ' Rows.Count includes rows marked deleted, so a first table holding only deletions
            ' still leads to the reference table being saved.
            If ds.Tables(0).Rows.Count > 0 Then
                DataClearNulls(ds, Tables.suCustomFieldsReference.ToString, Fields.CustomFieldsReferenceID.ToString)
                ' suCustomFieldsReferenceSaveCommands overwrites the custom-field commands through
                ' ByRef, binding new ones to the same connection and transaction. The
                ' CustomFieldKey it receives is read from ds after the first table has been
                ' updated.
                suCustomFieldsReferenceSaveCommands(cn, trans, comInsert, comUpdate, comDelete, EVDEREL.EVDERELNumbers.IntegerValue(ds, Fields.CustomFieldKey.ToString))
                SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, Tables.suCustomFieldsReference.ToString)
            End If
            ' Commit needs no null check here: reaching this line means Open and BeginTransaction
            ' both succeeded and trans is set.
            trans.Commit()
        Catch ex As Exception
            ' Rollback runs before the message is built, and only when a transaction was started;
            ' an error from Open leaves trans as Nothing.
            If Not trans Is Nothing Then trans.Rollback()
            res = SystemExceptionMessage(ex)
        Finally
            If Not cn Is Nothing Then If Not cn.State = ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return res
    End Function

End Class
