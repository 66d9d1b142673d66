' Saves human-resources lookup data (schools, leave types from a sick-bank screen, and training
' types) from DataSets through stored procedures. The save functions open their own connection and
' start a transaction. They then build insert, update and delete commands bound to that connection
' and transaction, and hand them to SqlHelper.UpdateDataset, which applies each changed row of the
' first table. The command builders take the commands ByRef and replace them, binding most
' parameters to DataSet columns so they are filled per row, while @CurrentUserKey is fixed when
' the command is built. Once the transaction has started, an exception rolls back the whole batch
' and is returned as an UpdateResults rather than thrown.
Option Compare Text
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix
Partial Public Class HumanResources
    Inherits SasBusiness

#Region " Schools "

    Private Sub HrSchoolsProcs(ByRef comInsert As SqlClient.SqlCommand, ByRef comUpdate As SqlClient.SqlCommand, ByRef comDelete As SqlClient.SqlCommand, ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlTransaction, ByVal SchoolTypeKey As Integer)
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Schools_Insert.ToString
            ' Receives the procedure's RETURN status after each execute; with no source column it
            ' is not written back into the row.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Any positive SchoolTypeKey is sent as a fixed value for every inserted row, e.g. 3
            ' gives @SchoolTypeKey = 3 whatever the row holds; 0 or a negative value takes the
            ' else branch, which binds the parameter to the row's SchoolTypeKey column.
            If SchoolTypeKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.Schools.SchoolTypeKey.ToString, SchoolTypeKey))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.Schools.SchoolTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Schools.SchoolTypeKey.ToString, DataRowVersion.Current, Nothing))
            End If
            .Parameters.Add(New SqlParameter("@" & SU.Schools.VendorId.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Schools.VendorId.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Schools.SchoolName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Schools.SchoolName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Schools_Update.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Update finds the row by its current SchoolKey and, unlike insert, always reads
            ' SchoolTypeKey from the row, ignoring the SchoolTypeKey argument.
            .Parameters.Add(New SqlParameter("@" & SU.Schools.SchoolKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Schools.SchoolKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Schools.SchoolTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Schools.SchoolTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Schools.VendorId.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Schools.VendorId.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Schools.SchoolName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Schools.SchoolName.ToString, DataRowVersion.Current, Nothing))
            ' The Original_ parameters use DataRowVersion.Original, so they carry the
            ' HumanResourcesKey and Timestamp the row held when it was loaded or last accepted,
            ' not any edited values.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Schools.HumanResourcesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Schools.HumanResourcesKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Schools.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Schools.Timestamp.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Schools_Delete.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Delete sends only the key, the two original values and the user; no other school
            ' column is passed.
            .Parameters.Add(New SqlParameter("@" & SU.Schools.SchoolKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Schools.SchoolKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Schools.HumanResourcesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Schools.HumanResourcesKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Schools.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Schools.Timestamp.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

    ''' <summary>
    ''' Saves changes in the first table of ds, whose columns are read as SU.LeaveTypes. When Tag is
    ''' true it also inserts a payroll code for the first row, all in one transaction. Returns
    ''' UpdateResults(0, "") on success, or the result of SystemExceptionMessage on failure.
    ''' </summary>
    Private Function HrSickBanksSave(ByVal ds As DataSet, ByVal Tag As Object) As NortaNix.UpdateResults
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comInsert As New SqlClient.SqlCommand
        Dim comUpdate As New SqlClient.SqlCommand
        Dim comDelete As New SqlClient.SqlCommand, Updates As New UpdateResults(0, "")
        Dim trans As SqlTransaction = Nothing
        Try
            cnMain.Open()
            trans = cnMain.BeginTransaction
            ' The commands are built after BeginTransaction so they can be enlisted in trans;
            ' SqlClient refuses to run a command on a connection with a pending local transaction
            ' unless its Transaction is set.
            LeavesCommands(cnMain, trans, comInsert, comUpdate, comDelete)
            ' UpdateDataset takes the commands in insert, delete, update order, not the order they
            ' were declared; swapping them would run the wrong procedure for a row's state. Only
            ' ds.Tables(0) is written.
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
            ' The Rows.Count test keeps Rows(0) from throwing on an empty table. Only the first
            ' row feeds the payroll code, even when several rows were saved.
            If EVDERELMisc.ToBoolean(Tag) AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' ToString turns a DBNull ehourTypeID into an empty string.
                Dim ehourTypeId As String = ds.Tables(0).Rows(0).Item(SU.LeaveTypes.ehourTypeID.ToString).ToString
                Dim LeaveTypeKey = EVDERELNumbers.IntegerValue(ds, SU.LeaveTypes.LeaveTypeKey.ToString)
                ' The lookup runs inside trans, so it sees rows written by the update above.
                Dim dr = GetDataRow(SU.Procedures.PayrollCodes_LookUp.ToString, New SqlParameter() {New SqlParameter("@ID", ehourTypeId)}, trans)
                ' When a payroll code with this ID already exists, the ID sent is emptied; the
                ' insert below runs either way. For example, an ehourTypeID that
                ' PayrollCodes_LookUp finds is sent as @ID = "".
                If dr IsNot Nothing Then
                    ehourTypeId = ""
                End If
                ' The new payroll code is typed ACA_Eligible_Hours_Service, copies the leave
                ' type's Description, has MinRate and MaxRate of 0, is flagged SystemDefined = 1
                ' and is tied to the leave type through LeaveTypeKey.
                Dim paras() As SqlParameter = {New SqlParameter("@" & SU.LeaveTypes.LeaveTypeKey.ToString, LeaveTypeKey),
                                               New SqlParameter("@" & SU.PayrollCodes.PayCodeKey.ToString, SU.LookUpValues.PayCodeTypes.ACA_Eligible_Hours_Service),
                                               New SqlParameter("@" & SU.PayrollCodes.ID.ToString, ehourTypeId),
                                               New SqlParameter("@" & SU.PayrollCodes.Description.ToString, ds.Tables(0).Rows(0).Item(SU.LeaveTypes.Description.ToString)),
                                               New SqlParameter("@" & SU.PayrollCodes.MinRate.ToString, 0),
                                               New SqlParameter("@" & SU.PayrollCodes.MaxRate.ToString, 0),
                                               New SqlParameter("@" & SU.PayrollCodes.SystemDefined.ToString, 1),
                                               New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                ' Runs on trans, so a failure here also rolls back the leave-type changes saved
                ' above.
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.PayrollCodes_Insert.ToString, paras)
            End If
            If trans IsNot Nothing Then
                trans.Commit()
            End If
        Catch ex As Exception
            ' The error is reported through the return value, not rethrown; callers must inspect
            ' the UpdateResults to detect failure.
            Updates = SystemExceptionMessage(ex)
            ' If Open or BeginTransaction threw, trans is still Nothing and there is nothing to
            ' roll back.
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
        Finally
            ' Close is skipped when Open never succeeded; Dispose runs in every case, so the
            ' connection is not held past this call.
            If cnMain IsNot Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()
        End Try
        Return Updates
    End Function
#End Region

#Region " Training Types "
    ''' <summary>
    ''' Saves training types in one transaction, so a failing row leaves none of the batch saved.
    ''' </summary>
    Private Function HrTrainingSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        ' Follows the same open, transaction, build, update, commit sequence as HrSickBanksSave,
        ' without the payroll step.
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comInsert As New SqlClient.SqlCommand
        Dim comUpdate As New SqlClient.SqlCommand
        Dim comDelete As New SqlClient.SqlCommand, Updates As New UpdateResults(0, "")
        Dim trans As SqlTransaction = Nothing
        Try
            cnMain.Open()
            ' The training commands are built after this point so they can be enlisted in trans.
            trans = cnMain.BeginTransaction
            ' A key of 0 makes the insert read TrainingTypeKey from each row.
            HrTrainingProcs(comInsert, comUpdate, comDelete, cnMain, trans, 0)
            ' Uses the same insert, delete, update argument order as above; only the first table
            ' is written.
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
            If trans IsNot Nothing Then
                trans.Commit()
            End If
        Catch ex As Exception
            Updates = SystemExceptionMessage(ex)
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
        Finally
            If cnMain IsNot Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()
        End Try
        Return Updates
    End Function
    Private Sub HrTrainingProcs(ByRef comInsert As SqlClient.SqlCommand, ByRef comUpdate As SqlClient.SqlCommand, ByRef comDelete As SqlClient.SqlCommand, ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlTransaction, ByVal TrainingTypeKey As Integer)
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.TrainingTypes_Insert.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Any value above 0, e.g. 5, sends @TrainingTypeKey = 5 for every inserted row,
            ' overriding row data; HrTrainingSave passes 0.
            If TrainingTypeKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.TrainingTypeKey.ToString, TrainingTypeKey))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.TrainingTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.TrainingTypeKey.ToString, DataRowVersion.Current, Nothing))
            End If
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.ID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.Description.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.CoursePlan.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.CoursePlan.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With


        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.TrainingTypes_Update.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Update and delete identify rows by TrainingKey, which the insert command does not
            ' send; insert supplies only TrainingTypeKey, ID, Description and CoursePlan besides
            ' the user.
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.TrainingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.TrainingKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.TrainingTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.TrainingTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.ID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.Description.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.CoursePlan.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.CoursePlan.ToString, DataRowVersion.Current, Nothing))

            ' As for schools, these parameters carry the pre-edit HumanResourcesKey and Timestamp
            ' of the row rather than its current values.
            .Parameters.Add(New SqlParameter("@Original_" & SU.TrainingTypes.HumanResourcesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.HumanResourcesKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.TrainingTypes.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.Timestamp.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.TrainingTypes_Delete.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.TrainingTypes.TrainingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.TrainingKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.TrainingTypes.HumanResourcesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.HumanResourcesKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.TrainingTypes.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.TrainingTypes.Timestamp.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub


#End Region
End Class
