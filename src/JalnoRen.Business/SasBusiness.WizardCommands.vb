' Builds the insert, update and delete stored-procedure commands used to write rows of one table
' back to SQL Server. All three commands are bound to a connection and transaction supplied by the
' caller, so their writes commit or roll back together. Each input parameter is named after a
' member of NortaNix.SU.Fields and uses that same text as its source column, so row values can be
' copied in by column name. Insert and update send the current values of the same column list.
' Update and delete also send the row's key and last-update value as loaded, and every command
' ends with a user key read once when it is built.
Option Explicit On
Imports NortaNix


Partial Public Class SasBusiness



#Region "Sql Commands"
	''' <summary>
	''' Assigns new objects to the three command arguments, which is why they are ByRef; any
	''' commands passed in are replaced here, not disposed. The trans and cnMain arguments are only
	''' read. Nothing is executed. The connection need not be open while properties are set, but
	''' when a command runs, trans must belong to cnMain or SqlClient raises an error. Opening,
	''' committing and rolling back stay with the caller.
	''' </summary>
	Protected Sub suWizardCommands(ByRef comInsert As SqlClient.SqlCommand, _
	 ByRef comUpdate As SqlClient.SqlCommand, _
	 ByRef comDelete As SqlClient.SqlCommand, _
	 ByRef trans As SqlClient.SqlTransaction, _
	 ByRef cnMain As SqlClient.SqlConnection)

		' Fresh objects on every call mean parameters from an earlier build never accumulate in a
		' reused Parameters collection.
		comInsert = New SqlClient.SqlCommand
		comUpdate = New SqlClient.SqlCommand
		comDelete = New SqlClient.SqlCommand
		With comInsert
			' Insert, update and delete share this connection and transaction, so a save that
			' fails partway can be rolled back as one unit by the caller.
			.Connection = cnMain
			.Transaction = trans
			' StoredProcedure makes CommandText a procedure name rather than SQL text, and
			' SqlClient passes the parameters below to it by name, so their order here does not
			' matter but their names must match the procedure's.
			.CommandType = CommandType.StoredProcedure
			' NameOf yields only the final identifier, so the procedure text is the bare member
			' name Insert. Renaming that member changes which procedure is called.
			.CommandText = NameOf(NortaNix.SU.Procedures.Insert)
			' Receives the procedure's RETURN status, readable from this parameter after
			' execution. Its empty source column keeps row values from ever being written into it.
			.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
			' The constructor arguments are, in order: name, type, size, direction, nullable flag,
			' precision, scale, source column, row version and value. The name is "@" plus the
			' enum member's text; the same text is the source column, so one enum rename moves
			' both together. Current version means edited values are sent.
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.OrgKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.OrgKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.TextKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.TextKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BankKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.BankKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CreditCardBankKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CreditCardBankKey.ToString, DataRowVersion.Current, Nothing))
			' Real is single precision, so a percentage such as 0.1 is stored as its nearest float
			' and may not compare equal to the entered value once widened to Double.
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayOriginal.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayOriginal.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayPresent.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayPresent.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayNext.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayNext.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayLimit.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayLimit.ToString, DataRowVersion.Current, Nothing))
			' SmallInt holds -32768 to 32767; a key of 40000 cannot be converted and makes
			' execution fail.
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CrdOffcKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CrdOffcKey.ToString, DataRowVersion.Current, Nothing))
			' Bit parameters take Boolean values: True is sent as 1, False as 0, and DBNull as
			' NULL.
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.SmallBusKeyOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SmallBusKeyOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.SmallBusKey.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SmallBusKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UseAllIncomeOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.UseAllIncomeOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UseAllCreditOrig.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.UseAllCreditOrig.ToString, DataRowVersion.Current, Nothing))
			' TinyInt holds 0 to 255, so 150 is accepted, while 256 or -1 makes the command fail
			' when it runs.
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentAmountOrig.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentAmountOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.LimitByIncomeOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.LimitByIncomeOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CreditInTotalOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CreditInTotalOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ManualPayOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ManualPayOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ManualPayUseOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ManualPayUseOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AllowCreditCardOrig.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.AllowCreditCardOrig.ToString, DataRowVersion.Current, Nothing))
			' For VarChar, the size caps how much of the string is sent: a 60-character value
			' reaches the procedure as its first 50 characters, not as an error.
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CUT.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CUT.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayFromCreditCard.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayFromCreditCard.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PaySmallBus.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PaySmallBus.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CalcPayFromIncome.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CalcPayFromIncome.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ChHasCnctDsc.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ChHasCnctDsc.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BasedOn.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.BasedOn.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ApprvedCareCode.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ApprvedCareCode.ToString, DataRowVersion.Current, Nothing))
			' At 7900, this stays below the 8000-byte limit of a non-max varchar; longer text is
			' cut to that length.
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.MbrStatsReportID.ToString, SqlDbType.VarChar, 7900, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MbrStatsReportID.ToString, DataRowVersion.Current, Nothing))
			' A 25-character alias arrives as its first 20 characters.
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ValidateAlias.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ValidateAlias.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ChReqUniqueAlias.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ChReqUniqueAlias.ToString, DataRowVersion.Current, Nothing))
			' This parameter has no source column, and its value is read from
			' NortaNix.SystemSettings.CurrentUserKey once, at this line. Every row saved through
			' these commands therefore carries the user who was current when they were built, so
			' rebuild them if that user can change between saves.
			.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With

		' Update repeats the insert column list with the same names, types and sizes. Adding or
		' retyping a column means changing both lists, and the procedures, in step.
		With comUpdate
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			' The same NameOf rule applies: the procedure text is the bare name Update.
			.CommandText = NameOf(NortaNix.SU.Procedures.Update)
			.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.OrgKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.OrgKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.TextKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.TextKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BankKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.BankKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CreditCardBankKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CreditCardBankKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayOriginal.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayOriginal.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayPresent.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayPresent.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayNext.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayNext.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayLimit.ToString, SqlDbType.Real, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayLimit.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CrdOffcKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CrdOffcKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.SmallBusKeyOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SmallBusKeyOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.SmallBusKey.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SmallBusKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UseAllIncomeOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.UseAllIncomeOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UseAllCreditOrig.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.UseAllCreditOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentAmountOrig.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentAmountOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.LimitByIncomeOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.LimitByIncomeOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CreditInTotalOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CreditInTotalOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ManualPayOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ManualPayOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ManualPayUseOrig.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ManualPayUseOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AllowCreditCardOrig.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.AllowCreditCardOrig.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CUT.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CUT.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PercentPayFromCreditCard.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PercentPayFromCreditCard.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PaySmallBus.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PaySmallBus.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CalcPayFromIncome.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CalcPayFromIncome.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ChHasCnctDsc.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ChHasCnctDsc.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BasedOn.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.BasedOn.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ApprvedCareCode.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ApprvedCareCode.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.MbrStatsReportID.ToString, SqlDbType.VarChar, 7900, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MbrStatsReportID.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ValidateAlias.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ValidateAlias.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ChReqUniqueAlias.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ChReqUniqueAlias.ToString, DataRowVersion.Current, Nothing))
			' The Original row version sends the key as loaded, not as edited, so the procedure
			' receives the value that identifies the stored row even if the key column was changed
			' in memory. FundKey appears only in update and delete; insert sends no FundKey at
			' all.
			.Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.FundKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.FundKey.ToString, DataRowVersion.Original, Nothing))
			' The loaded last-update value lets the procedure compare it with the stored one. Rows
			' in the Added state have no Original version, so these two parameters only suit rows
			' that were loaded, which are the Modified and Deleted rows an adapter routes to
			' update and delete.
			.Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LupDte.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.LupDte.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With

		' Delete sends no editable columns. The row is named by OrgKey plus its original key and
		' last-update value, with the same fixed user key at the end.
		With comDelete
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = NameOf(NortaNix.SU.Procedures.Delete)
			.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.OrgKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.OrgKey.ToString, DataRowVersion.Current, Nothing))
			' Original version again, so the key and timestamp match what was read, not any edits
			' made before the row was marked for deletion.
			.Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.FundKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.FundKey.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LupDte.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.LupDte.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With

	End Sub


#End Region

End Class
