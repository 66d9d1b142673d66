' Saves pending DataSet changes to SQL Server for scanned audit assets and for asset sites,
' through insert, update and delete stored procedures. Each save function builds three SqlCommand
' objects on one SqlConnection and binds their parameters to DataTable columns by name. It then
' opens the connection and hands all three commands to SqlHelper.UpdateDataset, which runs the
' matching command for each added, modified or deleted row of the DataSet's first table. Any
' exception becomes an UpdateResults through SystemExceptionMessage instead of being thrown, and
' the connection is closed and disposed in every case. Text comparison mode makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports NortaNix
Imports JalnoRen.Data
Imports System.Data.SqlClient

Partial Public Class FixedAssets
    Inherits SasBusiness


#Region " Save Functions "

#Region " Assets Scanned "

    ''' <summary>
    ''' Saves the added, modified and deleted rows of ds.Tables(0) as scanned asset records. It
    ''' returns UpdateResults(0, "") on success or the result of SystemExceptionMessage on any
    ''' failure. Callers get no exception, so they must inspect the returned result to know whether
    ''' the save worked.
    ''' </summary>
    Private Function faAssetsScannedSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        ' One connection is shared by all three commands; it is opened just before the update and
        ' closed in Finally.
        Dim cn As New SqlConnection(ConnectionString)
        Dim cmdInsert As New SqlCommand()
        Dim cmdUpdate As New SqlCommand()
        Dim cmdDelete As New SqlCommand()
        ' Starts as the success value and is replaced only in the Catch block.
        Dim updateResults As New NortaNix.UpdateResults(0, "")

        Try
            With cmdInsert
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the name of the enum member, because ToString on an enum
                ' value returns its name, so renaming the member changes which procedure is
                ' called.
                .CommandText = SU.Procedures.Insert.faAssetsScanned.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Each input parameter is named "@" plus a field name and reads the DataTable
                ' column of that same name in the row's Current version. The table's column names
                ' must therefore match the SU.Fields names, or the adapter cannot find the source
                ' column. For example, the AuditKey field becomes parameter @AuditKey, read from
                ' column AuditKey.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AuditKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AuditKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CampusKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CampusKey.ToString, DataRowVersion.Current, Nothing))
                ' For variable-length types the size caps what is sent, so a Comment longer than
                ' 20 characters reaches the procedure cut to 20 characters rather than being
                ' rejected here.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Comment.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Comment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SiteID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SiteID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ControlAccountDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ControlAccountDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Department.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Department.ToString, DataRowVersion.Current, Nothing))
                ' Bit parameters send the column's Boolean as 0 or 1; a DBNull in the row is
                ' passed as SQL NULL.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FoundInBuilding.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FoundInBuilding.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.IgnoreBuilding.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IgnoreBuilding.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.IgnoreStatus.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IgnoreStatus.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.InventoryName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InventoryName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.locationID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.locationID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.locationName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.locationName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ModifiedBy.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedBy.ToString, DataRowVersion.Current, Nothing))
            End With
            ' The update list is the insert list with AuditPeriodKey added first, so a modified
            ' row must already hold that key, while an added row is never asked for it.
            With cmdUpdate
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.faAssetsScanned.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AuditPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AuditPeriodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AuditKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AuditKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CampusKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CampusKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Comment.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Comment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SiteID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SiteID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ControlAccountDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ControlAccountDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Department.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Department.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FoundInBuilding.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FoundInBuilding.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.IgnoreBuilding.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IgnoreBuilding.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.IgnoreStatus.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IgnoreStatus.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.InventoryName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InventoryName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.locationID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.locationID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.locationName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.locationName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ModifiedBy.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedBy.ToString, DataRowVersion.Current, Nothing))
            End With
            With cmdDelete
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.faAssetsScanned.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Delete receives only AuditPeriodKey, so that single column is all the procedure
                ' is given to find the row to remove.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AuditPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AuditPeriodKey.ToString, DataRowVersion.Current, Nothing))
            End With

            ' Opening the connection before the update means the adapter uses it as is for every
            ' row and leaves it open afterwards, so the Finally block is what closes it.
            cn.Open()

            ' Only the first table of ds is saved, under its own TableName; any other tables are
            ' ignored. The arguments go in insert, delete, update order to match the helper's
            ' signature, not the order the commands were built. Unchanged rows produce no call. An
            ' empty DataSet makes Tables(0) throw, which the Catch turns into an error result. No
            ' transaction is opened, so rows written before a failing row stay written.
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Errors from building the commands, opening the connection or any row's procedure all
            ' land here. The first failing row ends the save, and the rows after it are not sent.
            updateResults = SystemExceptionMessage(ex)
        Finally
            ' Close only when the connection is not already closed, for example when Open itself
            ' failed; Dispose then releases it either way.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        ' Either the default success value or the error result set in Catch.
        Return updateResults

    End Function

#End Region

#Region " Asset Sites "

    ''' <summary>
    ''' Saves the added, modified and deleted rows of ds.Tables(0) as asset sites, in the same way
    ''' as faAssetsScannedSave. Here each procedure also receives a site key, a pair of original
    ''' values and the current user.
    ''' </summary>
    Private Function FaSitesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim cmdInsert As New SqlCommand()
        Dim cmdUpdate As New SqlCommand()
        Dim cmdDelete As New SqlCommand()
        Dim updateResults As New NortaNix.UpdateResults(0, "")

        Try
            With cmdInsert
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.faSites.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SiteID.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SiteID.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SiteName.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SiteName.ToString, System.Data.DataRowVersion.Current, Nothing))
                ' @CurrentUserKey has no source column and takes its value once, from
                ' SystemSettings.CurrentUserKey when the command is built. Every row in this save
                ' is therefore sent with that same user key. For example, if the key is 7 when
                ' this line runs, all inserted, updated and deleted sites go with 7.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With cmdUpdate
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.faSites.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                ' Updates and deletes find the site by SiteKey, which the insert does not send;
                ' SiteID and SiteName are sent as current values.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SiteKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SiteKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SiteID.ToString, System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SiteID.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SiteName.ToString, System.Data.SqlDbType.VarChar, 40, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SiteName.ToString, System.Data.DataRowVersion.Current, Nothing))
                ' This parameter and the next read the row's Original version, meaning the values
                ' as loaded or last accepted, not the edited ones. The procedure therefore
                ' receives the ModifiedUserKey and ModifiedDateTime the client started from,
                ' alongside the new values.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedUserKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedUserKey.ToString, System.Data.DataRowVersion.Original, Nothing))
                ' Newly added rows go to the insert command, so only rows that have an original
                ' version reach these Original parameters.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedDateTime.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDateTime.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' Delete sends the same key and original-value pair as the update, plus the current
            ' user, but no site data.
            With cmdDelete
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.faSites.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SiteKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SiteKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedUserKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedUserKey.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedDateTime.ToString, System.Data.SqlDbType.DateTime, 23, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDateTime.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' As in the scanned-assets save, the opened connection is left for this function to
            ' close.
            cn.Open()

            ' The same rules apply as for scanned assets: only the first table is saved, the
            ' arguments follow insert, delete, update order, and a failing row stops the save for
            ' the rows after it.
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' A failure on any site row is turned into an error result here instead of being
            ' rethrown.
            updateResults = SystemExceptionMessage(ex)
        Finally
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return updateResults

    End Function

#End Region

#End Region

End Class
