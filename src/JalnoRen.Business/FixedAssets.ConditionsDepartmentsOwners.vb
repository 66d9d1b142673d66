' Saves pending grid edits for four fixed-asset lookup tables (conditions, departments, disposal
' reasons and owners) through stored procedures, with one private function per table. Each
' function builds an insert, an update and a delete SqlCommand on one new connection, opens it,
' and passes the commands and the dataset's first table to SqlHelper.UpdateDataset. Update and
' delete commands send the key and LastUpdateDate as they were first read from the row, together
' with the current user's key. Any exception inside the Try is turned into an UpdateResults by
' SystemExceptionMessage, so callers check the returned value instead of catching. Once the Try is
' entered, the connection is closed and disposed whatever happens.
Imports JalnoRen.Data
Imports System.Data.SqlClient
Imports NortaNix
Imports NortaNix.SU
Imports System
Imports System.Data

Partial Public Class FixedAssets
    Inherits SasBusiness


#Region " Private Function(s) "

    ''' <summary>
    ''' Returns UpdateResults(0, "") when the commit finishes without throwing, and otherwise
    ''' whatever SystemExceptionMessage builds from the exception. Only ds.Tables(0) is saved and
    ''' any further tables are ignored. A Nothing dataset, or one with no tables, fails inside the
    ''' Try and comes back as an error result rather than an exception.
    ''' </summary>
    Private Function FaConditionsSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        'This function updates the dataset passed in, typically called in the formvalidating when the grid is full and user wants to update.  It will loop through adds, deletes and updates and commit them to the db.
        Dim cnDEE As New SqlConnection(ConnectionString)
        ' All three commands share the connection created just above. That connection is built
        ' before the Try, so an exception from the SqlConnection constructor, such as a malformed
        ' ConnectionString, reaches the caller instead of becoming an UpdateResults.
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand

        ' This is the value handed back on success. Only the Catch below replaces it.
        Dim updateReturnValue As New UpdateResults(0, "")

        Try

            ' FACONDITIONS INSERT COMMAND
            With cmdInsert
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                ' The procedure name is the enum member's name obtained through ToString, so
                ' renaming a member of Procedures.Insert changes which procedure is called.
                .CommandText = Procedures.Insert.faconditions_insert.ToString

                ' The SqlParameter arguments are, in order: name, type, size, direction, nullable,
                ' precision, scale, source column, source version and value. This return-value
                ' slot has no source column, and nothing in this function reads it after the
                ' commit.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))
                ' The parameter name is "@" plus the Fields member name, and the same name is used
                ' as the source column, so the DataTable column must match the enum member
                ' exactly. Because the size is 10, longer strings are cut to 10 characters when
                ' sent. Insert sends no key, only code and description.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faconditions_code.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faconditions_code.ToString, System.Data.DataRowVersion.Current, Nothing))
                ' Same binding rule as the code parameter, but with a 40-character limit on the
                ' description text.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faconditions_description.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faconditions_description.ToString, System.Data.DataRowVersion.Current, Nothing))
                ' With an empty source column and a fixed value, SystemSettings.CurrentUserKey is
                ' read once, when the command is built, and that same key goes with every row in
                ' this save.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' FACONDITIONS UPDATE COMMAND
            With cmdUpdate
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                .CommandText = Procedures.Update.faconditions_update.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))
                ' Update sends the current value of faconditions_key. The two Original_ parameters
                ' below bind a different column, Key.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faconditions_key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faconditions_key.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faconditions_code.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faconditions_code.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faconditions_description.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faconditions_description.ToString, System.Data.DataRowVersion.Current, Nothing))

                ' DataRowVersion.Original makes these parameters carry Key and LastUpdateDate as
                ' they stood when the row was loaded or last accepted, not any edited value. The
                ' procedure therefore receives the stamp the user started from, even if the grid
                ' changed it.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.Key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, System.Data.DataRowVersion.Original, Nothing))
                ' DateTime with size 23 is passed straight from the row's original LastUpdateDate.
                ' The column must exist in the table for the update to bind.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.LastUpdateDate.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, 0, 0, Fields.LastUpdateDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' FACONDITIONS DELETE COMMAND
            With cmdDelete
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                .CommandText = Procedures.Delete.faconditions_delete.ToString

                ' Delete sends no code or description. It passes only key values, the original
                ' LastUpdateDate and the user key.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faconditions_key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faconditions_key.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.Key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.LastUpdateDate.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, 0, 0, Fields.LastUpdateDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened only after all three commands are configured, right before
            ' the commit. The call that follows takes the commands in insert, delete, update
            ' order, which differs from the order they are declared here; swapping two arguments
            ' would run the wrong procedure for a row state. That call also receives
            ' ds.Tables(0).TableName.
            cnDEE.Open()

            'Commit the changes
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Any failure in the Try is converted into the returned UpdateResults and nothing is
            ' rethrown. This includes a procedure error, a missing column, or a Nothing or empty
            ' dataset.
            updateReturnValue = SystemExceptionMessage(ex)

        Finally

            ' Close is called only if the connection has left the Closed state. A failure before
            ' Open therefore skips it.
            If Not cnDEE Is Nothing AndAlso cnDEE.State <> ConnectionState.Closed Then
                cnDEE.Close()
            End If

            ' Dispose runs on every path through the Try, so this connection must not be reused
            ' after the function returns.
            cnDEE.Dispose()

        End Try

        ' A failed save still returns normally, so callers must inspect this value to know whether
        ' the rows reached the database.
        Return updateReturnValue

    End Function
    ''' <summary>
    ''' Saves the first table of ds using the fadepartments_* procedures, with code and name as the
    ''' data columns. Like the conditions save, it returns UpdateResults(0, "") unless an exception
    ''' is caught and converted.
    ''' </summary>
    Private Function FaDepartmentsSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        'This function updates the dataset passed in, typically called in the formvalidating when the grid is full and user wants to update.  It will loop through adds, deletes and updates and commit them to the db.
        Dim cnDEE As New SqlConnection(ConnectionString)
        ' The insert, update and delete commands all use the single connection above. An exception
        ' from its constructor is not caught here.
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand

        ' Kept as the success result unless the Catch replaces it.
        Dim updateReturnValue As New UpdateResults(0, "")

        Try

            ' FADEPARTMENTS INSERT COMMAND
            With cmdInsert
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                ' Procedures.Insert.fadepartments_insert.ToString supplies the procedure name, so
                ' the enum member must match the database procedure exactly.
                .CommandText = Procedures.Insert.fadepartments_insert.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadepartments_code.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadepartments_code.ToString, System.Data.DataRowVersion.Current, Nothing))
                ' The department name is bound to the fadepartments_name column with a
                ' 40-character limit. The code is bound with a 10-character limit. No key is sent
                ' on insert.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadepartments_name.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadepartments_name.ToString, System.Data.DataRowVersion.Current, Nothing))
                ' The user key is fixed when the command is built, so every row in this save is
                ' sent with the same value.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' FADEPARTMENTS UPDATE COMMAND
            With cmdUpdate
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                .CommandText = Procedures.Update.fadepartments_update.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))
                ' The current fadepartments_key is sent, while the Original_ parameters below come
                ' from the Key column's original version.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadepartments_key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadepartments_key.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadepartments_code.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadepartments_code.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadepartments_name.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadepartments_name.ToString, System.Data.DataRowVersion.Current, Nothing))

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.Key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, System.Data.DataRowVersion.Original, Nothing))
                ' Original LastUpdateDate gives the procedure the row's stamp from before any edit
                ' in the grid.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.LastUpdateDate.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, 0, 0, Fields.LastUpdateDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' FADEPARTMENTS DELETE COMMAND
            With cmdDelete
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                .CommandText = Procedures.Delete.fadepartments_delete.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))

                ' Delete passes the department key from the current version, alongside the
                ' original Key and LastUpdateDate, but no code or name.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadepartments_key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadepartments_key.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.Key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.LastUpdateDate.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, 0, 0, Fields.LastUpdateDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection opens only once the commands are ready. Only ds.Tables(0) is then
            ' committed, with the arguments in insert, delete, update order.
            cnDEE.Open()

            'Commit the changes
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Errors of any kind, including a dataset without tables, become the returned
            ' UpdateResults.
            updateReturnValue = SystemExceptionMessage(ex)

        Finally

            If Not cnDEE Is Nothing AndAlso cnDEE.State <> ConnectionState.Closed Then
                ' Closing only when not Closed avoids acting on a connection that never opened.
                cnDEE.Close()
            End If

            cnDEE.Dispose()

        End Try

        ' The caller learns of a failure only through this value.
        Return updateReturnValue

    End Function
    ''' <summary>
    ''' Saves ds.Tables(0) through the fadisposalreasons_* procedures, with code and description as
    ''' the data columns. It returns the initial UpdateResults unless an exception is converted in
    ''' the Catch.
    ''' </summary>
    Private Function FaDisposalReasonsSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        'This function updates the dataset passed in, typically called in the formvalidating when the grid is full and user wants to update.  It will loop through adds, deletes and updates and commit them to the db.
        Dim cnDEE As New SqlConnection(ConnectionString)
        ' All three commands run over the connection created just above, which is opened once for
        ' the whole commit.
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand

        Dim updateReturnValue As New UpdateResults(0, "")

        Try

            ' FADISPOSALREASONS INSERT COMMAND
            With cmdInsert
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                ' The procedure name comes from the enum member name, so the Procedures.Insert
                ' entry must equal the stored procedure's name.
                .CommandText = Procedures.Insert.fadisposalreasons_insert.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))
                ' The code is limited to 10 characters, and the description on the next line to
                ' 40. Both take the row's current values.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadisposalreasons_code.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadisposalreasons_code.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadisposalreasons_description.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadisposalreasons_description.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' FADISPOSALREASONS UPDATE COMMAND
            With cmdUpdate
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                .CommandText = Procedures.Update.fadisposalreasons_update.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))
                ' Update sends the current fadisposalreasons_key, and separately the original Key
                ' and LastUpdateDate bound below.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadisposalreasons_key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadisposalreasons_key.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadisposalreasons_code.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadisposalreasons_code.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadisposalreasons_description.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadisposalreasons_description.ToString, System.Data.DataRowVersion.Current, Nothing))

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.Key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, System.Data.DataRowVersion.Original, Nothing))
                ' Because this value is the Original version, an edited LastUpdateDate in the grid
                ' is not what the procedure receives.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.LastUpdateDate.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, 0, 0, Fields.LastUpdateDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' FADISPOSALREASONS DELETE COMMAND
            With cmdDelete
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                .CommandText = Procedures.Delete.fadisposalreasons_delete.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))

                ' Delete is keyed by fadisposalreasons_key, plus the original Key and
                ' LastUpdateDate and the user key.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.fadisposalreasons_key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.fadisposalreasons_key.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.Key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.LastUpdateDate.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, 0, 0, Fields.LastUpdateDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Opened after all parameters are in place. The commit then sends only the first
            ' table, with the commands ordered insert, delete, update.
            cnDEE.Open()

            'Commit the changes
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Any exception from opening, binding or the procedures ends up in the returned result
            ' instead of propagating.
            updateReturnValue = SystemExceptionMessage(ex)

        Finally

            If Not cnDEE Is Nothing AndAlso cnDEE.State <> ConnectionState.Closed Then
                cnDEE.Close()
            End If

            ' Disposed on every exit from the Try, whether the save succeeded or not.
            cnDEE.Dispose()

        End Try

        Return updateReturnValue

    End Function
    ''' <summary>
    ''' Saves ds.Tables(0) through the faowners_* procedures, with code and name as the data
    ''' columns. A failure is returned as an UpdateResults instead of being thrown.
    ''' </summary>
    Private Function FaOwnersSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        'This function updates the dataset passed in, typically called in the formvalidating when the grid is full and user wants to update.  It will loop through adds, deletes and updates and commit them to the db.
        Dim cnDEE As New SqlConnection(ConnectionString)
        ' The three commands share the connection above. If its constructor throws, the exception
        ' reaches the caller because it happens before the Try.
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand

        Dim updateReturnValue As New UpdateResults(0, "")

        Try

            ' FAOWNERS INSERT COMMAND
            With cmdInsert
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                ' Renaming faowners_insert in Procedures.Insert would change the procedure called,
                ' because ToString supplies the name.
                .CommandText = Procedures.Insert.faowners_insert.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))
                ' The owner code (10 characters) and name (40 characters) are bound by column name
                ' from the current row version. Insert sends no key.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faowners_code.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faowners_code.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faowners_name.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faowners_name.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' FAOWNERS UPDATE COMMAND
            With cmdUpdate
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                .CommandText = Procedures.Update.faowners_update.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))
                ' The current faowners_key goes to the update procedure, while Key and
                ' LastUpdateDate below use their original versions.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faowners_key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faowners_key.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faowners_code.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faowners_code.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faowners_name.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faowners_name.ToString, System.Data.DataRowVersion.Current, Nothing))

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.Key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, System.Data.DataRowVersion.Original, Nothing))
                ' This is the LastUpdateDate read with the row, which gives the procedure the
                ' state the edit began from.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.LastUpdateDate.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, 0, 0, Fields.LastUpdateDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' FAOWNERS DELETE COMMAND
            With cmdDelete
                .Connection = cnDEE
                .CommandType = System.Data.CommandType.StoredProcedure
                .CommandText = Procedures.Delete.faowners_delete.ToString

                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, 0, 0, "", System.Data.DataRowVersion.Current, Nothing))

                ' Delete passes the owner key with the original Key, the original LastUpdateDate
                ' and the user key, and nothing else from the row.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & Fields.faowners_key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.faowners_key.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.Key.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & Fields.LastUpdateDate.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, 0, 0, Fields.LastUpdateDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened just before the commit. Only the first table is saved, and
            ' the helper receives the commands in insert, delete, update order.
            cnDEE.Open()

            'Commit the changes
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Whatever is thrown during the save is converted by SystemExceptionMessage and
            ' returned.
            updateReturnValue = SystemExceptionMessage(ex)

        Finally

            If Not cnDEE Is Nothing AndAlso cnDEE.State <> ConnectionState.Closed Then
                cnDEE.Close()
            End If

            ' The connection is released here on every path, so no connection outlives the call.
            cnDEE.Dispose()

        End Try

        ' Success and failure both return normally. Callers must read this result to tell which
        ' one happened.
        Return updateReturnValue

    End Function

#End Region


End Class
