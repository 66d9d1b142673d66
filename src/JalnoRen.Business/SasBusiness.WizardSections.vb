' Saves a report wizard's sections and their narrative rows from one DataSet to the database
' through stored procedures, inside one transaction. The save runs in a fixed order. First,
' narrative rows marked deleted are sent one by one and dropped from the DataSet. Next, the
' section table's insert, update and delete commands are handed to UpdateDataset. Last, a fresh
' set of commands for the narrative table goes to UpdateDataset. The caller may supply a
' connection and transaction to join; otherwise the function opens, commits or rolls back, and
' closes its own.
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports JalnoRen.Interfaces

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

#Region " Protected Methods "

#Region " Add Functions "

    ''' <summary>
    ''' Saves all pending changes in the section table (taken as ds.Tables(0)) and the
    ''' sU_WizardSectionNarrative table. If cnMain is Nothing, the method opens its own connection
    ''' and trans is ignored. If cnMain is supplied, trans must be a transaction on it, because
    ''' every command and ExecuteNonQuery call is bound to trans. It returns UpdateResults(0, "") on
    ''' success. A failure under a local transaction returns the result built by
    ''' SystemExceptionMessage; a failure under the caller's transaction is rethrown instead.
    ''' </summary>
    Protected Function suWizardSectionsSave(ByVal ds As DataSet, ByVal intReportKey As Integer, ByVal trans As SqlTransaction, ByVal cnMain As SqlConnection) As NortaNix.UpdateResults
        Dim cmdInsert As New SqlCommand  'Command object, used for inserts
        Dim cmdUpdate As New SqlCommand 'Command object, used for updates
        Dim cmdDelete As New SqlCommand  'command object used for deletes
        ' Starts as the success result. It is replaced only in the Catch block, so reaching the
        ' Return without an exception always yields (0, "").
        Dim res As New NortaNix.UpdateResults(0, "")
        ' Drives the cleanup rules below. Only a transaction and connection created here are
        ' committed, rolled back, closed and disposed by this method.
        Dim fLocalTrans As Boolean      'signifies that we created the local transaction
        Dim i As Integer

        ' This must be set before the Try block. The Catch and Finally blocks read it even when
        ' the very first statement fails.
        fLocalTrans = False

        Try

            'If connection sent in is null create a new one with a local transaction
            If cnMain Is Nothing Then
                ' Set before the connection is opened, so a failure in Open or BeginTransaction is
                ' still treated as a local failure. Finally then disposes the new connection.
                fLocalTrans = True

                'Create a new connection for the transaction
                cnMain = New SqlConnection(ConnectionString)
                ' The transaction can only be started on an open connection.
                cnMain.Open()

                ' Start a local transaction.
                trans = cnMain.BeginTransaction(IsolationLevel.Serializable)

            End If

            'Remove deleted narrative rows - walk thru dataset backwards
            For i = ds.Tables(NortaNix.SU.Tables.sU_WizardSectionNarrative.ToString).Rows.Count - 1 To 0 Step -1
                ' The loop walks from the last index down to 0 because AcceptChanges on a deleted
                ' row removes it from Rows. For example, with rows 0, 1 and 2 where row 1 is
                ' deleted, the loop visits i = 2, then 1 (the row is sent and removed), then 0,
                ' and no row is skipped. A forward walk would shift old row 2 into index 1 and
                ' never visit it. A missing narrative table makes this lookup Nothing, and the
                ' resulting exception is handled by the Catch block.
                With ds.Tables(NortaNix.SU.Tables.sU_WizardSectionNarrative.ToString).Rows(i)
                    ' Only deleted rows are handled here. Added and modified narrative rows wait
                    ' until the narrative UpdateDataset call at the end.
                    If .RowState = DataRowState.Deleted Then
                        ' A deleted row holds only its Original version, so every value is read
                        ' with DataRowVersion.Original; reading the current version of a deleted
                        ' row throws. The key and the two created-on values are passed as they
                        ' were loaded, along with the current user key. The call goes out on
                        ' trans, so it takes part in the same commit or rollback as the rest of
                        ' the save.
                        ExecuteNonQuery(trans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Delete.suWizardSectionNarrativeDelete.ToString, New SqlParameter("@" & NortaNix.SU.Fields.wizardsectnarrkey.ToString, .Item(NortaNix.SU.Fields.wizardsectnarrkey.ToString, DataRowVersion.Original)), New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdonid.ToString, .Item(NortaNix.SU.Fields.Createdonid.ToString, DataRowVersion.Original)), New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdondt.ToString, .Item(NortaNix.SU.Fields.Createdondt.ToString, DataRowVersion.Original)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                        ' Removing the row right after its delete procedure runs means the later
                        ' narrative UpdateDataset call never sees it, so it is not deleted twice.
                        ' The narrative deletes are therefore finished before any section row is
                        ' inserted, updated or deleted.
                        .AcceptChanges()
                    End If
                End With
            Next

            ' Each parameter with a source column and DataRowVersion.Current names the DataRow
            ' column its value comes from when the command is run for a row.
            With cmdInsert
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure

                'Sets the command text (for inserts)
                .CommandText = NortaNix.SU.Procedures.Insert.suWizardSectionInsert.ToString

                'Return Value and parameters
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Unlike the update command, which reads wizardkey from each row, this parameter
                ' has a fixed value. Every inserted section receives intReportKey, whatever the
                ' row's own wizardkey column holds.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardkey.ToString, intReportKey))
                ' The Int, TinyInt, Bit and Float parameters below map one-to-one, by name, to the
                ' section columns of the same name.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.formtypekey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.formtypekey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardsectionseq.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardsectionseq.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.sectiontypekey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.sectiontypekey.ToString, DataRowVersion.Current, Nothing))
                ' For variable-length types the size caps what is sent. SectionName and Notes
                ' values longer than 255 and 261 characters are cut to those lengths.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.SectionName.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SectionName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MarginTopDistance.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MarginTopDistance.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MarginLeftDistance.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MarginLeftDistance.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Orientation.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Orientation.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PaperSize.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PaperSize.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.isactive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.isactive.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.IsNarrativeSection.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.IsNarrativeSection.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Ispagebreak.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Ispagebreak.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Notes.ToString, SqlDbType.VarChar, 261, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ImportChoicesFrom.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ImportChoicesFrom.ToString, DataRowVersion.Current, Nothing))
                ' The source column is empty and a fixed value is given, so every row is sent with
                ' the same CurrentUserKey, read once when the command is built.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))

            End With


            'Add the update command
            With cmdUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.suWizardSectionUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The section key comes from the row itself and tells the update procedure which
                ' stored section to change.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardsectionkey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardsectionkey.ToString, DataRowVersion.Current, Nothing))
                ' Here wizardkey is taken from the row rather than from intReportKey. An update
                ' therefore keeps whatever wizard key the row currently holds.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardkey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.formtypekey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.formtypekey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardsectionseq.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardsectionseq.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.sectiontypekey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.sectiontypekey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.SectionName.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SectionName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MarginTopDistance.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MarginTopDistance.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MarginLeftDistance.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MarginLeftDistance.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Orientation.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Orientation.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PaperSize.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PaperSize.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.isactive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.isactive.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.IsNarrativeSection.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.IsNarrativeSection.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Ispagebreak.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Ispagebreak.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Notes.ToString, SqlDbType.VarChar, 261, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ImportChoicesFrom.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ImportChoicesFrom.ToString, DataRowVersion.Current, Nothing))
                ' The two Original_ parameters read DataRowVersion.Original. The procedure gets
                ' the created-on values as they were loaded, not any edits made to the row since.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdonid.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Createdonid.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdondt.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Createdondt.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Add the delete command
            With cmdDelete
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Delete.suWizardSectionDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The delete procedure receives only the section key, the two loaded created-on
                ' values and the user key; no other section columns are sent.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardsectionkey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardsectionkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdonid.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Createdonid.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdondt.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Createdondt.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Now we have set all the commands. Let us call the update dataset now.
            UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            'Clear Command structures before we reuse for next table
            cmdInsert = New SqlCommand
            ' Fresh command objects are needed because the previous ones still hold the section
            ' procedure names and parameter collections. Reusing them would send section
            ' parameters to the narrative procedures.
            cmdUpdate = New SqlCommand
            cmdDelete = New SqlCommand


            'NARRATIVES

            'Add the insert command
            With cmdInsert
                ' From here on, the same pattern is built for the narrative table, on the same
                ' connection and transaction as the section commands.
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure

                'Sets the command text (for inserts)
                .CommandText = NortaNix.SU.Procedures.Insert.suWizardSectionNarrativeInsert.ToString

                'Return Value and parameters
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Each narrative row supplies its own wizardsectionkey. Because the section
                ' UpdateDataset has already run, any section changes are made before narrative
                ' inserts and updates are sent.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardsectionkey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardsectionkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.formtypekey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.formtypekey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.narrativekey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.narrativekey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Name.ToString, SqlDbType.VarChar, 261, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Name.ToString, DataRowVersion.Current, Nothing))

                ' The TinyInt type here means the sequence number is sent as a single-byte value.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizsectnarrsequence.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizsectnarrsequence.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MarginLeft.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MarginLeft.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MarginTop.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MarginTop.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.XPosition.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.XPosition.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.YPosition.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.YPosition.ToString, DataRowVersion.Current, Nothing))

                ' CannedText is capped at 128 characters and Name, above, at 261. Longer values
                ' are cut to those sizes when sent.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CannedText.ToString, SqlDbType.VarChar, 128, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CannedText.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.NewPage.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.NewPage.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.InactiveIfNoData.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.InactiveIfNoData.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))

            End With

            'Add the update command
            With cmdUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.suWizardSectionNarrativeUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The narrative's own key identifies the row to update. The wizardsectionkey that
                ' follows is sent as a normal value, so an update can move a narrative to another
                ' section.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardsectnarrkey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardsectnarrkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardsectionkey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardsectionkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.formtypekey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.formtypekey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.narrativekey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.narrativekey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Name.ToString, SqlDbType.VarChar, 261, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Name.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizsectnarrsequence.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizsectnarrsequence.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MarginLeft.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MarginLeft.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MarginTop.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MarginTop.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.XPosition.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.XPosition.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.YPosition.ToString, SqlDbType.Float, 15, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.YPosition.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CannedText.ToString, SqlDbType.VarChar, 128, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CannedText.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.NewPage.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.NewPage.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.InactiveIfNoData.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.InactiveIfNoData.ToString, DataRowVersion.Current, Nothing))

                ' These two parameters read DataRowVersion.Original, as in the section update, so
                ' the procedure receives the values the narrative row had when loaded.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdonid.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Createdonid.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdondt.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Createdondt.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Add the delete command
            With cmdDelete
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Delete.suWizardSectionNarrativeDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' This is the same procedure the earlier loop called directly. Deleted narrative
                ' rows were removed by that loop's AcceptChanges, so this command applies only to
                ' rows the loop did not see.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.wizardsectnarrkey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.wizardsectnarrkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdonid.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Createdonid.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Createdondt.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Createdondt.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))

            End With

            ' The table is named explicitly here, whereas the section save above relied on the
            ' section table being the DataSet's first table.
            UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, NortaNix.SU.Tables.sU_WizardSectionNarrative.ToString)


            'Commit changes if local transaction
            If fLocalTrans Then trans.Commit()

        Catch e As Exception
            ' The result is built before the rollback, so the returned message describes the
            ' original exception, not any later rollback error.
            res = SystemExceptionMessage(e)

            'Rollback if local trans
            If fLocalTrans AndAlso Not trans Is Nothing Then
                ' This branch is taken only when this method created the transaction. The caller
                ' then receives the failure through the returned result rather than an exception.
                trans.Rollback()
            Else
                ' A caller-owned transaction is left for the caller to roll back, and the
                ' exception is rethrown unchanged. The same branch is taken for a local connection
                ' if the failure happened before BeginTransaction set trans. In both cases the
                ' result assigned above is not returned.
                Throw
            End If
        Finally
            ' A connection passed in by the caller is never closed or disposed here. The caller
            ' keeps ownership of it and of its transaction.
            If fLocalTrans Then
                ' The state check skips Close when the local connection never opened or was
                ' already closed.
                If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If
                ' Disposing releases the locally created connection even if Open failed. cnMain is
                ' always non-Nothing here, because the New that sets it runs right after the flag
                ' is set.
                cnMain.Dispose()
            End If
        End Try

        ' A caller can tell success from a locally handled failure only by this returned result,
        ' because in that case no exception escapes.
        Return res
    End Function

#End Region

#End Region

End Class
