' Saves ad hoc report definitions and their parameters to the database. RwReportsSave sends the
' inserted, updated and deleted rows of a DataSet's first table through three stored-procedure
' commands, using either a caller's connection and transaction or a connection it creates itself.
' The two RwReportsDelete overloads each run the delete procedure for one row, one on a new
' connection and one inside a given transaction. ReportWizardSave opens its own connection and a
' serializable transaction, creates the report through ReportWizard, trims and adds parameter rows
' to match the report fields, saves them with RwReportParametersSave and then commits. Option
' Compare Text makes the string "=" comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class SasBusiness
    Implements JalnoRen.Interfaces.IBusiness, IDisposable

#Region "Enums"

#End Region

#Region "Constants"
#End Region

#Region "Member Variables"

#End Region

#Region "Constructor"

#End Region

#Region "Methods"

#Region "Report Writer"

    ''' <summary>
    ''' Returns UpdateResults(0, "") on success. When cnMain is Nothing, the method creates, opens
    ''' and disposes its own connection. A supplied connection is neither opened nor closed here, so
    ''' the caller owns it and its transaction.
    ''' </summary>
    Public Function RwReportsSave(ByVal ds As DataSet, ByVal iUserKey As Integer, ByVal bInsertCategoryAndForms As Boolean, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal cnMain As System.Data.SqlClient.SqlConnection) As NortaNix.UpdateResults
        Dim ucResults As New NortaNix.UpdateResults(0, "")
        Dim sqlInsertCommand As New System.Data.SqlClient.SqlCommand
        Dim sqlUpdateCommand As New System.Data.SqlClient.SqlCommand
        Dim sqlDeleteCommand As New System.Data.SqlClient.SqlCommand
        ' Records whether this method owns the connection; this flag controls the open at the end
        ' of setup, the rollback path in Catch and the disposal in Finally.
        Dim bOpenedLocal As Boolean = False

        Try
            If cnMain Is Nothing Then
                bOpenedLocal = True
                cnMain = New SqlConnection(ConnectionString)
            End If

            'Build Insert SqlCommand
            With sqlInsertCommand
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.Report.ToString

                ' Each parameter names its source column and DataRowVersion.Current, so the
                ' adapter fills it from the row being saved; the first parameter only receives the
                ' procedure's return value.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FileGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FileGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FormKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FormKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportName.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportType.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SystemRecord.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SystemRecord.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportFile.ToString, SqlDbType.Xml, 1073741823, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportFile.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ShowSelectionCriteria.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ShowSelectionCriteria.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ObjectSecurityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ObjectSecurityKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SaveWithDocument.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SaveWithDocument.ToString, DataRowVersion.Current, Nothing))
                ' These two parameters have no source column, so every inserted row gets the same
                ' flag and the iUserKey value passed by the caller.
                .Parameters.Add(New SqlParameter("@InsertCategoryAndForms", bInsertCategoryAndForms))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", iUserKey))
            End With

            'Build Update SqlCommand.
            With sqlUpdateCommand
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.Report.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ReportKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FileGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FileGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FormKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FormKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportName.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportType.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SystemRecord.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SystemRecord.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportFile.ToString, SqlDbType.Xml, 1073741823, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportFile.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ShowSelectionCriteria.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ShowSelectionCriteria.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ObjectSecurityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ObjectSecurityKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SaveWithDocument.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SaveWithDocument.ToString, DataRowVersion.Current, Nothing))
                ' The Original_ parameters read DataRowVersion.Original, so the update procedure
                ' receives CheckSum and LastUpdate as they were when the row was loaded, not any
                ' edited values.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CheckSum.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckSum.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                ' Unlike the insert command, update and delete take the user key from
                ' SystemSettings.CurrentUserKey when the command is built, not from iUserKey.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Build the DeleteCommand.
            With sqlDeleteCommand
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.Report.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportKey.ToString, DataRowVersion.Current, Nothing))
                ' Delete sends the row's original CheckSum and LastUpdate, the same as the update
                ' command does.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CheckSum.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckSum.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))

            End With

            ' Only a connection created here is opened, and only after all three commands have
            ' been built on it.
            If bOpenedLocal Then
                cnMain.Open()
            End If

            ' Only ds.Tables(0) is saved; other tables are ignored. A DataSet with no tables fails
            ' on this index and goes to Catch.
            SqlHelper.UpdateDataset(sqlInsertCommand, sqlDeleteCommand, sqlUpdateCommand, ds, ds.Tables(0).TableName)

        Catch ex As System.Exception
            ' ucResults is set before either branch. When the connection is local and a
            ' transaction was passed, the transaction is rolled back and the error comes back as
            ' results. In every other case the exception is rethrown. For example, a caller that
            ' passes both cnMain and trans gets the exception and keeps its own transaction to
            ' roll back.
            ucResults = SystemExceptionMessage(ex)
            If bOpenedLocal AndAlso Not trans Is Nothing Then
                trans.Rollback()
                trans = Nothing
            Else
                Throw
            End If
        Finally
            ' Cleanup runs only for a connection this method created, so a caller's connection
            ' stays as it was.
            If bOpenedLocal Then
                If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If
                cnMain.Dispose()
            End If
        End Try

        Return ucResults
    End Function

    Public Function RwReportsDelete(ByVal dr As System.Data.DataRow) As NortaNix.UpdateResults
        ''' <summary>
        ''' Deletes a record form the [Report] table
        ''' </summary>
        ''' <param name="dr"> The row to be deleted from [Report]. </param>
        ''' <returns> The results if successful; otherwise error message. </returns>
        Dim ucResults As New NortaNix.UpdateResults(0, "")

        ' Runs on a new connection from ConnectionString with no transaction. Key, CheckSum and
        ' LastUpdate are read from dr's current values. A failure, including a missing column, is
        ' returned in the results rather than thrown.
        Try
            SqlHelper.ExecuteNonQuery(ConnectionString _
                              , CommandType.StoredProcedure _
                              , SU.Procedures.Delete.Report.ToString _
                              , New SqlParameter("@" & SU.Fields.ReportKey.ToString _
                              , dr(SU.Fields.ReportKey.ToString)) _
                              , New SqlParameter("@Original_" & SU.Fields.CheckSum.ToString _
                              , dr(SU.Fields.CheckSum.ToString)) _
                              , New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, dr(SU.Fields.LastUpdate.ToString)) _
                              , New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
        Catch ex As System.Exception
            ucResults = SystemExceptionMessage(ex)
        End Try

        Return ucResults
    End Function

    Protected Function RwReportsDelete(ByVal dr As System.Data.DataRow, ByVal trans As System.Data.SqlClient.SqlTransaction) As NortaNix.UpdateResults
        ''' <summary>
        ''' Deletes a record form the [Report] table in the transaction
        ''' </summary>
        ''' <param name="dr"> The row to be deleted from [Report]. </param>
        ''' <returns> The results if successful; otherwise error message. </returns>
        Dim ucResults As New NortaNix.UpdateResults(0, "")

        Try
            ' Runs inside the caller's transaction, so committing or rolling back is left to the
            ' caller. The key is read from the row's ReportKeyMenuRole column, so dr must contain
            ' that column along with CheckSum and LastUpdate.
            SqlHelper.ExecuteNonQuery(trans _
                              , CommandType.StoredProcedure _
                              , SU.Procedures.Delete.Report.ToString _
                              , New SqlParameter("@" & SU.Fields.ReportKey.ToString _
                              , dr(SU.Fields.ReportKeyMenuRole.ToString)) _
                              , New SqlParameter("@Original_" & SU.Fields.CheckSum.ToString _
                              , dr(SU.Fields.CheckSum.ToString)) _
                              , New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, dr(SU.Fields.LastUpdate.ToString)) _
                              , New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
        Catch ex As System.Exception
            ' Errors are returned rather than thrown, so the caller must check the results before
            ' committing trans.
            ucResults = SystemExceptionMessage(ex)
        End Try

        Return ucResults
    End Function

#End Region


    ''' <summary>
    ''' ReportKey is passed both ways: the caller's value goes to ReportWizard, and the key returned
    ''' by CreateReport is written back to it. Report creation and the parameter save share one
    ''' transaction.
    ''' </summary>
    Public Function ReportWizardSave(ByVal MainDataControl As JalnoRen.SasControls.SuDataControl _
                           , ByVal MainFields As JalnoRen.SasControls.SuDataControl _
                           , ByVal ViewGroupKey As Integer _
                           , ByRef ReportKey As Integer _
                           , ByVal TextDataType As Integer) As NortaNix.UpdateResults
        Dim UcResults As NortaNix.UpdateResults
        Dim cn As New SqlClient.SqlConnection(ConnectionString)
        Dim trans As SqlClient.SqlTransaction = Nothing

        Try
            cn.Open()

            ' A serializable transaction keeps the report insert, the parameter read and the
            ' parameter save in one isolated unit.
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            ' save the report
            Dim rw As New ReportWizard(ReportKey, ViewGroupKey, NortaNix.SU.LookUpValues.WizardTypes.Adhoc _
                                       , MainDataControl.EditDataSet, MainFields.EditDataSet, False, 0, trans, cn, SU.RWReportTypes.Entity)
            ' ReportKey is overwritten here, so the later select and the new parameters use the
            ' created key. After a rollback the caller still sees this key.
            ReportKey = rw.CreateReport()

            ' get the report parameters and then the report fields
            Dim ds As DataSet = GetDataSet(NortaNix.SU.Procedures.Select.ReportParameter.ToString _
                                     , New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.ReportKey.ToString, ReportKey)} _
                                     , CommandType.StoredProcedure _
                                     , trans)
            ' Sorting dvFields on Expression is what allows the Find in the loop below to match a
            ' parameter's Text against field expressions.
            Dim dv As New DataView(ds.Tables(0))
            Dim dvFields As New DataView
            dv.Sort = NortaNix.SU.Fields.Text.ToString

            dvFields.Table = MainFields.EditDataSet.Tables(NortaNix.SU.Tables.ReportField.ToString)
            dvFields.Sort = NortaNix.SU.Fields.Expression.ToString
            ' The loop runs backwards because deleting a row removes it from the view's current
            ' rows, which shifts later indexes. For example, with three rows, deleting index 2
            ' leaves indexes 0 and 1 in place for the next passes. Because of Option Compare Text,
            ' a Text value of "recordkey" also counts as RecordKey.
            For idrv As Integer = dv.Count - 1 To 0 Step -1
                ' remove any parameters that are not in the fields and remove the record key.  We don't want to put that in the report
                If dvFields.Find(dv(idrv)(NortaNix.SU.Fields.Text.ToString)) < 0 OrElse _
                    dv(idrv)(NortaNix.SU.Fields.Text.ToString).ToString = NortaNix.SU.Fields.RecordKey.ToString Then
                    ' A parameter is deleted when no field has the same Expression, and a RecordKey
                    ' parameter always is.
                    dv(idrv).Delete()
                End If
            Next

            ' Every field is passed on, including any whose Expression is RecordKey; the RecordKey
            ' exclusion above applies only to parameter rows that already exist. Each call gets
            ' the trimmed view, the new ReportKey and TextDataType.
            For Each drv As DataRowView In dvFields
                AddParameter(dv, drv(NortaNix.SU.Fields.Expression.ToString).ToString, ReportKey, TextDataType)
            Next

            ' The commit follows whatever this call returns, so only an exception reaches the
            ' rollback.
            UcResults = RwReportParametersSave(ds, trans, cn)
            dv.Dispose()
            ds.Dispose()

            trans.Commit()
        Catch ex As Exception
            ' Any exception, from CreateReport through the commit, rolls back the report and its
            ' parameters together, and the message is returned in UcResults instead of being
            ' thrown.
            UcResults = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            ' This method always creates the connection, so it always closes and disposes it,
            ' whether the save succeeded or not.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return UcResults
    End Function


#End Region

End Class
