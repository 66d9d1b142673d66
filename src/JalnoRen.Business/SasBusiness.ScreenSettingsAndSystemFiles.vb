' Writes edited screen-setting rows and system-file rows from a DataSet back to SQL Server through
' stored procedures. Each save method creates its own connection and three SqlCommand objects,
' opens the connection, and passes everything to UpdateDataset with the table to apply. Command
' parameters are tied to DataSet columns through their source-column names, and those names, like
' the procedure names, are the text of SU.Fields and SU.Procedures members. Inside the Try, any
' exception becomes the returned UpdateResults through SystemExceptionMessage, and the Finally
' block closes and disposes the connection.
Option Compare Text
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports JalnoRen.Data.SqlHelper
Imports JalnoRen.Interfaces
Imports NortaNix
Imports NortaNix.SystemSettings
Imports NortaNix.Utilities


Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

#Region " Private Constants "

#End Region

#Region " Private Methods "


#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Saves the first table of ds, whatever its name, with insert, update and delete procedures.
    ''' If ds has no table, ds.Tables(0) throws inside the Try, so the failure comes back as the
    ''' result.
    ''' </summary>
    Private Function suScreenSettingsSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        'Populate a new SqlConnection object with our ConnectionString property
        Dim con As New SqlConnection(ConnectionString())
        'Create a command for UpdateCommand
        Dim updateCommand As New SqlCommand
        'Create a command for InsertCommand
        Dim insertCommand As New SqlCommand
        'Create a command for DeleteCommand
        Dim deleteCommand As New SqlCommand

        ' The Catch block is the only place that replaces results, so a successful save returns
        ' this initial UpdateResults(0, "") unchanged.
        Dim results As New UpdateResults(0, "")
        Try

            ' Insert sends ScreenName and no ScreenSettingKey, while update and delete identify
            ' the row by ScreenSettingKey and never send ScreenName.
            With insertCommand
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.ScreenSettingsInsert.ToString
                ' The return-value parameter has an empty source column, so the procedure's return
                ' code is not written back into any row.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ScreenName.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, SU.Fields.ScreenName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingKey.ToString, DataRowVersion.Current, Nothing))
                ' SettingValue is sent as Int even though SettingKey is text, so the column must
                ' hold whole numbers.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingValue.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingValue.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingGroup.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingGroup.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingKeyExclusion.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingKeyExclusion.ToString, DataRowVersion.Current, Nothing))
                ' SecurityFlag is sent as TinyInt, so its value must fit in the range 0 to 255.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SecurityFlag.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.SecurityFlag.ToString, DataRowVersion.Current, Nothing))
            End With

            ' The update sends the row's Current values, with the same setting columns as insert
            ' but keyed by ScreenSettingKey instead of ScreenName.
            With updateCommand
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.ScreenSettingsUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ScreenSettingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ScreenSettingKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingValue.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingValue.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingGroup.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingGroup.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingKeyExclusion.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingKeyExclusion.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SecurityFlag.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.SecurityFlag.ToString, DataRowVersion.Current, Nothing))
            End With

            'Delete Command
            With deleteCommand
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                ' Delete passes only the row's ScreenSettingKey and SettingKey to the procedure.
                .CommandText = SU.Procedures.ScreenSettingsDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ScreenSettingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ScreenSettingKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SettingKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.SettingKey.ToString, DataRowVersion.Current, Nothing))

            End With

            ' The connection is opened here, so UpdateDataset receives all three commands already
            ' bound to one open connection.
            con.Open()
            UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Exceptions from Open and from UpdateDataset both end up here and replace the result.
            results = SystemExceptionMessage(ex)
        Finally
            If Not (con Is Nothing) Then
                ' Close is called only while the connection is still open, and Dispose then runs
                ' in every case.
                If con.State <> ConnectionState.Closed Then
                    con.Close()
                End If
            End If
            con.Dispose()
        End Try
        Return results
    End Function

    ''' <summary>
    ''' Saves the caller-named table. Only the update command is given a connection, procedure and
    ''' parameters, and the insert and delete commands are passed on as they were created.
    ''' </summary>
    Protected Function suSystemFileSave(ByVal ds As DataSet, ByVal TableName As String) As NortaNix.UpdateResults

        'Populate a new SqlConnection object with our ConnectionString property
        Dim con As New SqlConnection(ConnectionString())
        'Create a command for UpdateCommand
        Dim updateCommand As New SqlCommand
        'Create a command for InsertCommand
        Dim insertCommand As New SqlCommand
        'Create a command for DeleteCommand
        Dim deleteCommand As New SqlCommand

        Dim results As New UpdateResults(0, "")
        Dim i As DataRow

        ' This loop runs before the Try. If TableName is not in ds, the lookup yields Nothing and
        ' the exception goes to the caller instead of becoming an UpdateResults.
        For Each i In ds.Tables(TableName).Rows()
            Select Case i.RowState
                Case DataRowState.Modified, DataRowState.Unchanged
                Case Else 'DataRowState.Added, DataRowState.Deleted, DataRowState.Detached
            End Select
        Next

        Try
            'Set our command properties

            With updateCommand
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                ' SystemFilePart and SystemFileValue (up to 8000 characters) come from each row's
                ' Current version.
                .CommandText = SU.Procedures.SystemFileUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SystemFilePart.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SystemFilePart.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SystemFileValue.ToString, SqlDbType.VarChar, 8000, ParameterDirection.Input, False, 0, 0, SU.Fields.SystemFileValue.ToString, DataRowVersion.Current, Nothing))
                ' ModuleKey and ModifiedDate come from the Original version, so the procedure gets
                ' the values the row held when it was loaded. For example, if ModifiedDate was
                ' loaded as one time and later edited, the parameter still carries the loaded
                ' time.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModuleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ModuleKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
                ' @CurrentUserKey has no source column. Its value is read once from
                ' SystemSettings.CurrentUserKey when the command is built, so every row updated in
                ' this call carries the same user key. Screen settings instead read it from a
                ' column.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            con.Open()
            ' Uses the same TableName that the loop above iterated.
            UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, TableName)

        Catch ex As Exception
            ' Failures while opening the connection or updating rows are returned as results
            ' rather than raised.
            results = SystemExceptionMessage(ex)
        Finally
            If Not (con Is Nothing) Then
                If con.State <> ConnectionState.Closed Then
                    con.Close()
                End If
            End If
            ' Dispose runs even when Close was skipped because the connection was already closed.
            con.Dispose()
        End Try
        Return results
    End Function

#End Region

End Class
