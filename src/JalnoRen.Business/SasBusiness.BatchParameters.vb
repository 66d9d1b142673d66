' Builds the three stored-procedure commands that write batch tracking rows: one insert, one
' update and one delete, each bound to the caller's connection and transaction. The commands go
' back to the caller through ByRef arguments, so the caller owns them from then on. Every column
' parameter names a source column and row version, so its value is copied from the DataRow being
' written when a data adapter runs the command. The current-user key is the one parameter given a
' fixed Value, and it is read once, when the commands are built.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports JalnoRen.Data
Imports JalnoRen.Business.DataSet
Imports JalnoRen.Controls
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports NortaNix
Imports SasBaseClasses


Partial Public Class SasBusiness
    Implements Interfaces.IBusiness, IDisposable

#Region " Batches Trackers Methods "
    ''' <summary>
    ''' All three command arguments are overwritten with new SqlCommand instances, so whatever the
    ''' caller held in those variables is replaced and is not reused or disposed here. cnMain and
    ''' trans are only stored on the commands and never reassigned. The connection must therefore be
    ''' open, and trans must belong to it and still be active, by the time any command runs;
    ''' SqlClient rejects a command that runs on a connection with a pending local transaction
    ''' unless it carries that transaction.
    ''' </summary>
    Protected Sub tprBatchParameters(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand)
        ' Each command gets its own parameter collection, and every SqlParameter below is created
        ' fresh for one command, because SqlClient does not let one parameter object sit in two
        ' collections.
        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand
        ' 
        ' comInsert
        ' 
        With comInsert
            ' Sharing the caller's connection and transaction puts inserts in the same unit of
            ' work as updates and deletes, so rolling back trans undoes all three kinds of write
            ' together.
            .Connection = cnMain
            .Transaction = trans
            ' With the StoredProcedure command type, SqlClient passes parameters to the server by
            ' name, so the order of the Add calls does not have to match the order of the
            ' procedure's arguments.
            .CommandType = CommandType.StoredProcedure
            ' NameOf gives only the last identifier of a member access and is worked out at
            ' compile time, so the procedure name sent to the server is the text after the final
            ' dot, with no schema or type prefix.
            .CommandText = NameOf(SU.Procedures.Insert)
            ' The return-value parameter has an empty source column, so it is never filled from a
            ' row; after execution it holds the integer the procedure returned, readable by name
            ' from the Parameters collection.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The parameter name is "@" plus the same text that is used as SourceColumn, so
            ' renaming a field in SU.Fields changes both the procedure argument and the DataRow
            ' column it reads. The stored procedure and the data table must then change with it.
            ' DataRowVersion.Current sends the row's edited values.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BatchKey.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
            ' MarketPlaceKey is sent only on insert; the update has no parameter for it, so a
            ' later change to this column in a row is not written by the update command.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.MarketPlaceKey.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MarketPlaceKey.ToString, DataRowVersion.Current, Nothing))
            ' An explicit VarChar size of 50 limits how much text is sent, so a longer batch
            ' number in the row reaches the procedure cut to 50 characters rather than raising an
            ' error.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BatchNumber.ToString, System.Data.SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchNumber.ToString, DataRowVersion.Current, Nothing))
            ' A Date parameter carries only the calendar day, so a row value of 10:45 on some day
            ' arrives at the procedure as that day with no time part.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BatchDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ShippingDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ShippingDate.ToString, DataRowVersion.Current, Nothing))
            ' OperatorAvailableDate follows the same Date rule: any time of day in the row's
            ' DateTime is dropped before it reaches the server.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.OperatorAvailableDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OperatorAvailableDate.ToString, DataRowVersion.Current, Nothing))
            ' The three count columns are sent as plain integers. No check here ties NumberIn,
            ' NumberOut and NumberRemaining to one another, so any consistency between them has to
            ' be kept by the row or the procedure.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NumberIn.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumberIn.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NumberOut.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumberOut.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NumberRemaining.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumberRemaining.ToString, DataRowVersion.Current, Nothing))
            ' ManifestID is copied from the row like any other Int column. A DBNull in the row
            ' goes through as SQL NULL, because the parameter's Value is taken from the row, not
            ' from the Nothing given here.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ManifestID.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ManifestID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.EntryBy.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntryBy.ToString, DataRowVersion.Current, Nothing))
            ' EntryDate and UpdateDate are Date parameters, so time stamps written through the
            ' insert keep only the day. The audit columns sent as Original_ parameters on update
            ' use SmallDateTime instead and keep the time down to the minute.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.EntryDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntryDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.UpdateDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.PhoneExperation.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PhoneExperation.ToString, DataRowVersion.Current, Nothing))
            ' SmallInt holds -32768 to 32767, so a NumberAddresses value outside that range in the
            ' row fails when the command runs instead of being clipped.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NumberAddresses.ToString, System.Data.SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumberAddresses.ToString, DataRowVersion.Current, Nothing))
            ' Bit parameters send the row's Boolean as 0 or 1 and pass DBNull as NULL. Size 1 has
            ' no effect beyond what the Bit type already allows.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NCOA.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NCOA.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NCOAFileClean.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NCOAFileClean.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.CAP.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CAP.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.Presort.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Presort.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.PackageProcessing.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PackageProcessing.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.Preview.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Preview.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ScanBooklet.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ScanBooklet.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.SeparatorSheets.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SeparatorSheets.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ChargeBack.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChargeBack.ToString, DataRowVersion.Current, Nothing))
            ' NCOADate is declared as Bit on both insert and update, so whatever the row column
            ' holds is converted to a single bit when sent.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NCOADate.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NCOADate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BCOA.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BCOA.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.CertifiedMail.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertifiedMail.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.Dupe.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Dupe.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.Track.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Track.ToString, DataRowVersion.Current, Nothing))
            ' BaseStock, DocLetterKey and InstructionsKey travel as integer keys. Nothing here
            ' checks that they refer to existing rows, so any such check is left to the procedure
            ' or the database.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BaseStock.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BaseStock.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.DocLetterKey.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DocLetterKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.InstructionsKey.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InstructionsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.InseterPickup.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InseterPickup.ToString, DataRowVersion.Current, Nothing))
            ' InstructionFiles has the same truncation rule as the batch number, but with a
            ' 255-character limit.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.InstructionFiles.ToString, System.Data.SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InstructionFiles.ToString, DataRowVersion.Current, Nothing))
            ' CurrentUserKey has no source column, so an adapter leaves it alone when it copies
            ' row values. Its Value comes from SystemSettings.CurrentUserKey once, when this line
            ' runs. If the signed-in user changes afterwards, these commands keep sending the old
            ' key until this method builds new ones.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            ' SortationStation is added last here but in the middle of the update's list; name
            ' binding makes the position irrelevant.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.SortationStation.ToString, System.Data.SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SortationStation.ToString, DataRowVersion.Current, Nothing))
        End With
        ' 
        ' comUpdate
        ' 
        With comUpdate
            ' The update uses the same connection and transaction, so a mix of added and modified
            ' rows saved in one pass commits or rolls back as one.
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' As with the insert, only the identifier Update reaches the server as the procedure
            ' name.
            .CommandText = NameOf(SU.Procedures.Update)
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The update finds its row by BatchID, taken from the current row version, while the
            ' insert sends BatchKey and never BatchID. A row must therefore have a BatchID value
            ' before it can be updated.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BatchID.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BatchNumber.ToString, System.Data.SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BatchDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ShippingDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ShippingDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.OperatorAvailableDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OperatorAvailableDate.ToString, DataRowVersion.Current, Nothing))
            ' ChargeBack, NCOADate and BCOA sit after the dates here and among the other Bit flags
            ' in the insert; only the names need to match the procedure's arguments.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ChargeBack.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChargeBack.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NCOADate.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NCOADate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BCOA.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BCOA.ToString, DataRowVersion.Current, Nothing))
            ' The 255-character cap on InstructionFiles applies on update as well, so an edit that
            ' lengthens the list past 255 characters is sent cut to that length.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.InstructionFiles.ToString, System.Data.SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InstructionFiles.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NumberIn.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumberIn.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NumberOut.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumberOut.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NumberRemaining.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumberRemaining.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ManifestID.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ManifestID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.EntryBy.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntryBy.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.EntryDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntryDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.UpdateDate.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.PhoneExperation.ToString, System.Data.SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PhoneExperation.ToString, DataRowVersion.Current, Nothing))
            ' The SmallInt range limit on NumberAddresses applies to updates too.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NumberAddresses.ToString, System.Data.SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumberAddresses.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NCOA.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NCOA.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.NCOAFileClean.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NCOAFileClean.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.CAP.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CAP.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.Presort.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Presort.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.PackageProcessing.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PackageProcessing.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.Preview.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Preview.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ScanBooklet.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ScanBooklet.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.Dupe.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Dupe.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.SeparatorSheets.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SeparatorSheets.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.CertifiedMail.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertifiedMail.ToString, DataRowVersion.Current, Nothing))
            ' SortationStation keeps the SmallInt type it has on insert, so both paths reject the
            ' same out-of-range values.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.SortationStation.ToString, System.Data.SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SortationStation.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BaseStock.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BaseStock.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.Track.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Track.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.DocLetterKey.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DocLetterKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.InstructionsKey.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InstructionsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.InseterPickup.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InseterPickup.ToString, DataRowVersion.Current, Nothing))
            ' Original_ parameters read DataRowVersion.Original, the values the row held when it
            ' was loaded or last accepted, not the user's edits. The procedure therefore receives
            ' the audit values as they were when the row was read, next to the new column values.
            ' Once a row's changes are accepted, Original and Current become equal.
            .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.CreatedBy.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
            ' SmallDateTime rounds to the nearest minute, so a CreatedDate of 10:15:31 in the row
            ' arrives as 10:16.
            .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.CreatedDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.UpdateBy.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateBy.ToString, DataRowVersion.Original, Nothing))
            ' LastUpdateDate is sent as its original value, with the same minute rounding as
            ' CreatedDate. Any comparison against the stored value therefore works at minute
            ' precision.
            .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.LastUpdateDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdateDate.ToString, DataRowVersion.Original, Nothing))
            ' The update reads the same current-user key once at build time, as the insert does;
            ' it is not refreshed per row.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With
        ' 
        ' comDelete
        ' 
        With comDelete
            ' The delete shares the connection and transaction, so a deleted row can be restored
            ' by rolling back trans along with the other writes.
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The procedure name comes from NameOf and so is only the identifier Delete.
            .CommandText = NameOf(SU.Procedures.Delete)
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The delete sends BatchID together with BatchName, both read from row columns of
            ' those names. BatchName has a 50-character VarChar limit, and a longer name is sent
            ' cut to that length.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BatchID.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.BatchName.ToString, System.Data.SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchName.ToString, DataRowVersion.Current, Nothing))
            ' The delete sends the same four Original_ audit values as the update, with the same
            ' types and minute rounding, so both procedures receive matching values for the same
            ' row.
            .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.CreatedBy.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.CreatedDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.UpdateBy.ToString, System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateBy.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.LastUpdateDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdateDate.ToString, DataRowVersion.Original, Nothing))
            ' The delete also captures the current-user key when it is built, so every row deleted
            ' through this command carries the same key.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With
    End Sub
#End Region

End Class
