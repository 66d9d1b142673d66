' Persists two kinds of user settings from a DataSet to SQL Server through stored procedures:
' screen preferences and federal form print options. Each save routine builds an insert, an update
' and a delete SqlCommand on one shared SqlConnection, opens it, and passes all three commands to
' UpdateDataset together with the name of the table to write. Every parameter except the return
' value and the current user key is bound to a DataTable column through its SourceColumn. So the
' table's column names must equal the SU.Fields member names. Any exception inside the Try becomes
' the returned UpdateResults, and the connection is closed and disposed on every path.
Imports System
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports CookComputing.XmlRpc

Imports JalnoRen.Data.SqlHelper
Imports NortaNix
Imports JalnoRen.BinaryPacker

Imports EVDEREL.InfoTracking
Imports JalnoRen.Controls

Partial Public Class SasBusiness
    Implements JalnoRen.Interfaces.IBusiness, IDisposable

#Region " Class Data "

#End Region

    ''' <summary>
    ''' Saves whichever table is first in ds, whatever its name. A DataSet with no tables, or a
    ''' Nothing ds, fails at the UpdateDataset call inside the Try, so the failure comes back as an
    ''' UpdateResults and is not thrown.
    ''' </summary>
    Friend Function SuScreenPreferencesSave(ByVal ds As DataSet) As UpdateResults
        Dim myConnection As New SqlConnection(ConnectionString)
        Dim InsertCommand As New SqlCommand
        Dim UpdateCommand As New SqlCommand
        Dim DeleteCommand As New SqlCommand
        ' Starts as the success value (0, empty message) and is replaced only in the Catch, so a
        ' run with no exception returns exactly this.
        Dim myResults As New UpdateResults(0, "")

        Try
            With InsertCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the enum member's name from ToString, so renaming that
                ' member changes which procedure is called.
                .CommandText = SU.Procedures.Insert.SuScreenPreference.ToString

                ' The ten-argument SqlParameter constructor takes name, type, size, direction,
                ' nullability, precision, scale, source column, source version and value. This
                ' return-value slot has an empty source column, so no row value is copied into it,
                ' and nothing in this routine reads it back.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Parameter name and source column come from the same field name. For example
                ' SuUserKey becomes "@SuUserKey", read from the row's "SuUserKey" column, so a
                ' column renamed in the table no longer feeds the procedure.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SuUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SuUserKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ScreenKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ScreenKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PreferenceName.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, SU.Fields.PreferenceName.ToString, DataRowVersion.Current, Nothing))
                ' PreferenceValue is sent as SmallInt, so each stored value must fit in -32768 to
                ' 32767.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PreferenceValue.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.PreferenceValue.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.IsCurrent.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsCurrent.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.IsLayoutColumns.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsLayoutColumns.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.IsLayoutSort.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsLayoutSort.ToString, DataRowVersion.Current, Nothing))
            End With

            ' Update carries the same columns as insert plus ScreenPreferenceKey, which the insert
            ' command does not send; the key is what tells the procedure which existing row the
            ' values belong to.
            With UpdateCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.SuScreenPreference.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ScreenPreferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ScreenPreferenceKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SuUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SuUserKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ScreenKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ScreenKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PreferenceName.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, SU.Fields.PreferenceName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PreferenceValue.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.PreferenceValue.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.IsCurrent.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsCurrent.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.IsLayoutColumns.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsLayoutColumns.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.IsLayoutSort.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsLayoutSort.ToString, DataRowVersion.Current, Nothing))
            End With

            ' Delete needs only the ScreenPreferenceKey besides the return value.
            With DeleteCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.SuScreenPreference.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ScreenPreferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ScreenPreferenceKey.ToString, DataRowVersion.Current, Nothing))
            End With

            ' Opened once here so that the insert, update and delete commands all run on the same
            ' open connection during UpdateDataset.
            myConnection.Open()
            UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' The exception is not rethrown. Callers learn of a failure only by inspecting the
            ' returned UpdateResults.
            myResults = SystemExceptionMessage(ex)
        Finally
            ' Close runs only when the connection is not already closed, which covers a failure
            ' before Open as well as after it; Dispose always follows.
            If Not (myConnection Is Nothing) Then
                If (myConnection.State <> ConnectionState.Closed) Then myConnection.Close()
                myConnection.Dispose() ' release pool
            End If
        End Try
        Return myResults
    End Function
    ''' <summary>
    ''' Saves the table named by SU.Tables.FederalFormPrintOptions rather than the first table. The
    ''' insert, update and delete procedures also receive the key of the user running the save, and
    ''' update and delete receive the audit columns as first loaded.
    ''' </summary>
    Private Function FederalFormPrintOptionsSave(ByVal ds As DataSet) As UpdateResults
        Dim myConnection As New SqlConnection(ConnectionString)
        Dim InsertCommand As New SqlCommand
        Dim UpdateCommand As New SqlCommand
        Dim DeleteCommand As New SqlCommand
        Dim myResults As New UpdateResults(0, "")

        ' Runs before the Try block. Any exception raised here, including a Nothing ds, reaches
        ' the caller directly instead of being turned into an UpdateResults. It must precede
        ' UpdateDataset, which reads the row values this call works on.
        DataZeroNulls(ds.Tables(SU.Tables.FederalFormPrintOptions.ToString))

        Try
            With InsertCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.FederalFormPrintOptions.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' UserKey is the column each of the three procedures receives to identify the
                ' print-options row, in insert, update and delete alike.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
                ' The two page offsets and the line indent are sent as Real, SQL Server's
                ' single-precision float, so they carry about seven significant digits.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PageHorizontalOffset.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, SU.Fields.PageHorizontalOffset.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PageVerticalOffset.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, SU.Fields.PageVerticalOffset.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.LineIndent.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, SU.Fields.LineIndent.ToString, DataRowVersion.Current, Nothing))
                ' FontSize goes as Decimal with precision and scale passed as 0 in this
                ' constructor.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FontSize.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.FontSize.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Bold.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Bold.ToString, DataRowVersion.Current, Nothing))
                ' The four colour values are TinyInt, each limited to 0 to 255. A row value
                ' outside that range fails during the update, and the Catch turns that failure
                ' into the result.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WhiteColor.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.WhiteColor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RedColor.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.RedColor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GreenColor.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.GreenColor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BlueColor.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.BlueColor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RantToTheLine.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.RantToTheLine.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AllCaps.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.AllCaps.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Italic.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Italic.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Underline.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Underline.ToString, DataRowVersion.Current, Nothing))
                ' This parameter has no source column and a fixed Value read from SystemSettings
                ' once, when the command is built. Every row written by this save therefore sends
                ' the same user key, whoever last edited the row.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With UpdateCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.FederalFormPrintOptions.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PageHorizontalOffset.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, SU.Fields.PageHorizontalOffset.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PageVerticalOffset.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, SU.Fields.PageVerticalOffset.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.LineIndent.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, SU.Fields.LineIndent.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FontSize.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.FontSize.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Bold.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Bold.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WhiteColor.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.WhiteColor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RedColor.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.RedColor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GreenColor.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.GreenColor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BlueColor.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.BlueColor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RantToTheLine.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.RantToTheLine.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AllCaps.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.AllCaps.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Italic.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Italic.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Underline.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Underline.ToString, DataRowVersion.Current, Nothing))
                ' The two audit parameters read DataRowVersion.Original, so the procedure gets the
                ' values as they were loaded, not any edits. For example, a row loaded with
                ' AuditDeletedInd 0 and then changed to 1 sends 0 here.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AuditDeletedInd.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AuditDeletedInd.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AuditAddDateTime.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.AuditAddDateTime.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' Delete sends the UserKey plus the same two original audit values and the current
            ' user key that the update command uses.
            With DeleteCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.FederalFormPrintOptions.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AuditDeletedInd.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AuditDeletedInd.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AuditAddDateTime.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.AuditAddDateTime.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            myConnection.Open()
            ' The table name passed here must be the same one that DataZeroNulls prepared above,
            ' or the prepared rows and the saved rows would differ.
            UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.FederalFormPrintOptions.ToString)

        Catch ex As Exception
            ' As in the preference save, a failure is reported only through the returned
            ' UpdateResults.
            myResults = SystemExceptionMessage(ex)
        Finally
            If Not (myConnection Is Nothing) Then
                If (myConnection.State <> ConnectionState.Closed) Then myConnection.Close()
                myConnection.Dispose() ' release pool
            End If
        End Try
        ' Returns (0, empty message) unless an exception was caught inside the Try.
        Return myResults
    End Function

End Class
