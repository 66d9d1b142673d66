' Builds the three stored-procedure commands (insert, update and delete) that write NgPackages
' rows to SQL Server, and is compiled only when the PocketPC symbol is undefined. NgPackagesProcs
' creates fresh SqlCommand objects and hands them back through its ByRef arguments. All three are
' tied to the caller's connection and transaction. Each parameter names a DataTable column as its
' SourceColumn, so a row-driven update fills the values from each row. Update and delete also send
' the row's original key and timestamp, so the procedure receives the values as they were loaded
' alongside the current ones.
#If Not PocketPC Then
Imports System.Data.SqlClient
Imports NortaNix

#End If
Partial Public Class Negotiations
    Inherits SasBusiness
#Region " Partial methods "

#If Not PocketPC Then

    ''' <summary>
    ''' Only comInsert, comUpdate and comDelete are reassigned here, so whatever commands the caller
    ''' passed in are replaced, not reused. cnMain and trans are only read, although they are passed
    ''' ByRef. The caller must use the returned commands within the same transaction it supplied,
    ''' because each command is bound to it below.
    ''' </summary>
    Private Sub NgPackagesProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlClient.SqlTransaction)
        ' Creating new commands on every call means each Parameters collection starts empty. The
        ' Add calls below therefore never duplicate a parameter name, even if this method runs
        ' more than once for the same caller.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand
        ' The insert command sends no NgPackageKey parameter, unlike update and delete. Every
        ' other field it sends matches the update's field list, only in a different order.
        With comInsert 'NgPackages
            ' When the connection has a pending local transaction, SqlClient refuses to execute a
            ' command whose Transaction does not match it. For that reason the same cnMain/trans
            ' pair is assigned to all three commands.
            .Connection = cnMain
            .Transaction = trans
            ' A new SqlCommand starts with the default 30-second timeout, so this always raises it
            ' to 60 here. The comparison keeps any value already at or above 60 unchanged.
            If .CommandTimeout < 60 Then .CommandTimeout = 60
            .CommandType = CommandType.StoredProcedure
            ' The procedure name is the enum member's name as text, so the member must be spelled
            ' exactly like the stored procedure in the database. Renaming the member changes which
            ' procedure is called.
            .CommandText = SU.Procedures.Insert.NgPackagesInsert.ToString
            ' The constructor arguments are, in order: name, type, size, direction, nullable flag,
            ' precision, scale, source column, source version and value. This ReturnValue
            ' parameter receives the procedure's integer RETURN code after execution. Its empty
            ' source column means no row column is read or written for it.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The parameter name is "@" plus the field name, and the source column is the same
            ' field name. For example, EnvironmentKey becomes @EnvironmentKey and is filled from
            ' the row's EnvironmentKey column in its Current version. A column missing from the
            ' table makes the row-driven update fail for this parameter.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EnvironmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EnvironmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NgOptionsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NgOptionsKey.ToString, DataRowVersion.Current, Nothing))
            ' For variable-length input, SqlClient sends at most Size characters. A 12-character
            ' Proposed_by_Code is therefore transmitted as its first 10 characters.
            ' Proposed_by_Name is limited the same way at 40.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Proposed_by_Code.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Proposed_by_Code.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Proposed_by_Name.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Proposed_by_Name.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsSelected.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsSelected.ToString, DataRowVersion.Current, Nothing))
            ' TinyInt holds 0 to 255, and the same applies to VendorScreenKey, LeadStationKey,
            ' Year and DealTypeKey further down. A row value outside that range fails conversion
            ' when the command executes, not when it is built here.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Run.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Run.ToString, DataRowVersion.Current, Nothing))
            ' SmallInt holds -32768 to 32767. This range covers TypeOfProgramming,
            ' TypeOfAdvertising and PV in both the insert and update commands.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TypeOfProgramming.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TypeOfProgramming.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TypeOfAdvertising.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TypeOfAdvertising.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsFixedProgramming.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsFixedProgramming.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PV.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PV.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CPoints.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CPoints.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Rating.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Rating.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Affidavit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Affidavit.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsDecline.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsDecline.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Impressions.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Impressions.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.VendorScreenKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorScreenKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsChooseWirelessProgramming.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsChooseWirelessProgramming.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsLive_NotLive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsLive_NotLive.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsSigned.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsSigned.ToString, DataRowVersion.Current, Nothing))
            ' SqlDbType.Date carries only the calendar date, so any time-of-day in the row's
            ' timestamp_antery value is not sent. The size argument has no effect on this
            ' fixed-size type.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.timestamp_antery.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.timestamp_antery.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EpisodeDemoDateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EpisodeDemoDateKey.ToString, DataRowVersion.Current, Nothing))
            ' Notes are sent as at most 500 characters. Longer text is cut to that length before
            ' it reaches the procedure.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.LeadStationKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LeadStationKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NeedsActionItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NeedsActionItemKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Year.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Year.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DealTypeKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DealTypeKey.ToString, DataRowVersion.Current, Nothing))
            ' DateFromMask and DateToMask are passed as text of up to 10 characters, not as dates.
            ' The procedure receives whatever string the row holds, so no date conversion or
            ' validation happens on this side.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DateFromMask.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateFromMask.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DateToMask.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateToMask.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsLegacy.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsLegacy.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsConditional.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsConditional.ToString, DataRowVersion.Current, Nothing))
            ' This parameter has no source column. Its value is read from
            ' SystemSettings.CurrentUserKey once, when this method runs. Commands built before the
            ' current user changes keep sending the earlier key, so rebuild them after such a
            ' change.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With 'NgPackages
        ' The update sends NgPackageKey first, then the same fields as the insert, with
        ' timestamp_antery placed just before IsConditional. SqlClient binds stored-procedure
        ' parameters by name, so this ordering difference does not change which value reaches
        ' which procedure argument.
        With comUpdate 'NgPackages
            .Connection = cnMain
            .Transaction = trans
            If .CommandTimeout < 60 Then .CommandTimeout = 60
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.NgPackagesUpdate.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' NgPackageKey is read from the row's Current version. The same key is also sent
            ' separately below from the Original version under the PrimaryKey field name.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NgPackageKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NgPackageKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EnvironmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EnvironmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NgOptionsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NgOptionsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Proposed_by_Code.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Proposed_by_Code.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Proposed_by_Name.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Proposed_by_Name.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsSelected.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsSelected.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Run.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Run.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TypeOfProgramming.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TypeOfProgramming.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TypeOfAdvertising.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TypeOfAdvertising.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsFixedProgramming.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsFixedProgramming.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PV.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PV.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CPoints.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CPoints.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Rating.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Rating.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Affidavit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Affidavit.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsDecline.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsDecline.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Impressions.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Impressions.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.VendorScreenKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorScreenKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsChooseWirelessProgramming.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsChooseWirelessProgramming.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsLive_NotLive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsLive_NotLive.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsSigned.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsSigned.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EpisodeDemoDateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EpisodeDemoDateKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.LeadStationKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LeadStationKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NeedsActionItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NeedsActionItemKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Year.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Year.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DealTypeKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DealTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DateFromMask.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateFromMask.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DateToMask.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateToMask.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsLegacy.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsLegacy.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.timestamp_antery.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.timestamp_antery.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsConditional.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsConditional.ToString, DataRowVersion.Current, Nothing))
            ' DataRowVersion.Original sends the value the row held when it was loaded or last
            ' accepted, not its edited value. For example, if the PrimaryKey column changed from 5
            ' to 7, this parameter sends 5, while a Current-version parameter would send 7.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrimaryKey.ToString, DataRowVersion.Original, Nothing))
            ' The TimeStamp column's original value is sent as smalldatetime, which keeps only
            ' minute resolution. Together with the original primary key, this gives the procedure
            ' the row's state as first read.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TimeStamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TimeStamp.ToString, DataRowVersion.Original, Nothing))
            ' This is the same user key captured at build time as on the insert, so every
            ' statement issued through these commands carries the same CurrentUserKey.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With 'NgPackages
        ' The delete command sends only the package key, the original primary key and timestamp,
        ' and the user key. No other field values are passed, so nothing else about the row
        ' reaches the delete procedure.
        With comDelete 'NgPackages
            .Connection = cnMain
            .Transaction = trans
            If .CommandTimeout < 60 Then .CommandTimeout = 60
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.NgPackagesDelete.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' NgPackageKey is mapped from the Current version here as well, while the two
            ' Original_ parameters below read the row's values as loaded.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NgPackageKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NgPackageKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrimaryKey.ToString, DataRowVersion.Original, Nothing))
            ' The original TimeStamp uses the same smalldatetime mapping as the update command, so
            ' both procedures receive it at minute resolution.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TimeStamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TimeStamp.ToString, DataRowVersion.Original, Nothing))
            ' The user key is fixed when the commands are built, and it is sent on deletes just as
            ' on inserts and updates.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With 'NgPackages
    End Sub
#End If
#End Region
End Class
