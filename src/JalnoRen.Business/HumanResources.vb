' Saves benefit records and their deduction levels to SQL Server through stored procedures, with
' each save running in one transaction on one connection. HrBenefitsSave builds insert, update and
' delete commands for the benefit table and pushes the dataset's first table through them. When a
' second table is present, it swaps in level commands from HrBenefitLevelProcs and saves the level
' table under the same transaction. HrBenefitLevelsSave uses the same builder on its own, for a
' dataset whose first table holds levels. Errors raised while saving are rolled back and turned
' into the returned UpdateResults, and commit happens only after every table write has run.
Option Compare Text

#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.Global
Imports NortaNix.SystemSettings

#End Region

<CLSCompliant(False)> _
Partial Public Class HumanResources
   Inherits SasBusiness

#Region " Methods "

#Region " Hr Benefit "

   ''' <summary>
   '''   Saves  employee benefit deduction
   ''' </summary>
   ''' <param name="ds">
   '''   Dataset with changed and unchanged rows of data
   '''   Updates rows in database and marks unchanged rows unchanged
   ''' </param>
   ''' <returns>
   '''   An UpdateResults object
   ''' </returns>
   Private Function HrBenefitsSave(ByVal ds As DataSet) As UpdateResults

      ' One connection serves every command built here, and the level commands made later reuse it
      ' and the same transaction, so benefit rows and level rows commit or roll back together.
      Dim cnSql As New SqlClient.SqlConnection(ConnectionString)
      Dim trans As SqlClient.SqlTransaction = Nothing
      Dim comInsert As New SqlClient.SqlCommand
      Dim comUpdate As New SqlClient.SqlCommand
      Dim comDelete As New SqlCommand
      ' Starts as the result returned on success; only the Catch block replaces it.
      Dim udr As New UpdateResults(0, "")

      Try

         cnSql.Open()

         ' The transaction is begun before any command is built because each command is bound to
         ' it as it is configured; SqlClient refuses to run a command on this connection without
         ' it while a local transaction is open.
         trans = cnSql.BeginTransaction()

         ' The insert command has no HrBenefitKey parameter, while update and delete are keyed on
         ' it. Each parameter that names a source column and row version has its value read from
         ' each row as that row is saved.
         With comInsert
            .Connection = cnSql
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The procedure name is the text of a Procedures member, and each parameter name is
            ' "@" plus the text of a Fields member, so those texts must match the stored procedure
            ' and its parameter names exactly.
            .CommandText = Procedures.Insert.HrBenefit.ToString
            ' The return value parameter gives the stored procedure's return code a place to land;
            ' nothing in this method reads it.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.BfBenefitNo.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfBenefitNo.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.RecOrder.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecOrder.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.BfBenefitCode.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfBenefitCode.ToString, DataRowVersion.Current, Nothing))
            ' ClassificationKey and SubClassificationKey are sent as TinyInt, so only values from
            ' 0 to 255 can pass through this command.
            .Parameters.Add(New SqlParameter("@" & Fields.ClassificationKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ClassificationKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SubClassificationKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SubClassificationKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Memo.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Memo.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Active.ToString, DataRowVersion.Current, Nothing))
            ' CurrentUserKey has no source column and a fixed value, read from SystemSettings once
            ' when the command is built, so every row in this save carries the same user.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
         End With

         ' Update sends the same editable columns as insert, plus HrBenefitKey to identify the
         ' row.
         With comUpdate
            .Connection = cnSql
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Update.HrBenefit.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.HrBenefitKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HrBenefitKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.BfBenefitNo.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfBenefitNo.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.RecOrder.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecOrder.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.BfBenefitCode.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfBenefitCode.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.ClassificationKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ClassificationKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SubClassificationKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SubClassificationKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Memo.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Memo.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Active.ToString, DataRowVersion.Current, Nothing))
            ' The LastChangeUserKey and LastChange parameters are bound to the Original row
            ' version, so the procedure receives the values the row held when it was loaded rather
            ' than any edited values.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastChangeUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastChangeUserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastChange.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastChange.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
         End With

         ' Delete identifies the row by its current HrBenefitKey and passes the same
         ' original-version audit values as update.
         With comDelete
            .Connection = cnSql
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.HrBenefit.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.HrBenefitKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HrBenefitKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastChangeUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastChangeUserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastChange.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastChange.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
         End With

         ' The argument order is insert, delete, update, which differs from the order the commands
         ' are built; swapping them would send rows to the wrong procedure. The first table is
         ' saved under its own name, so whatever table sits first in the dataset is treated as the
         ' benefit table.
         SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

         ' Levels are saved only when the dataset holds more than one table and the benefit table
         ' has at least one row; otherwise the method commits with just the benefit changes.
         If ds.Tables.Count > 1 Then
            If ds.Tables(0).Rows.Count > 0 Then
               ' The key is read from the first row of the first table after that table has been
               ' saved, so only that row's HrBenefitKey reaches the level inserts. With two
               ' benefit rows keyed 12 and 15, every new level is inserted under 12. The call
               ' replaces the three command variables with level commands on the same connection
               ' and transaction.
               HrBenefitLevelProcs(comInsert, comUpdate, comDelete, cnSql, trans, EVDERELNumbers.IntegerValue(ds.Tables(0).Rows(0), Fields.HrBenefitKey.ToString))
               ' The level table is found by name here, not by position, so the second table must
               ' carry that name for this step and the save below to find it.
               DataClearNulls(ds, Tables.HrBenefitLevel.ToString, Fields.SakCtrlBfBenefitDedLevelNo.ToString)
               SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, Tables.HrBenefitLevel.ToString)
            End If
         End If

         ' Commit is reached only when every UpdateDataset call has returned without an exception.
         If trans IsNot Nothing Then
            trans.Commit()
         End If

      Catch ex As Exception

         ' Any exception from opening, building or saving becomes the returned result, so callers
         ' must inspect the UpdateResults instead of catching errors.
         udr = SystemExceptionMessage(ex)

         ' The transaction is still Nothing when opening the connection or beginning the
         ' transaction failed, and in that case there is nothing to roll back.
         If trans IsNot Nothing Then
            trans.Rollback()
         End If

      Finally

         ' Close and Dispose run on success and failure alike, so the connection is released
         ' before the result is returned.
         If cnSql IsNot Nothing Then
            If cnSql.State <> ConnectionState.Closed Then cnSql.Close()
         End If

         cnSql.Dispose()

      End Try

      Return udr

   End Function
   ''' <summary>
   '''   Saves  employee benefit deduction levels
   ''' </summary>
   ''' <param name="ds">
   '''   Dataset with changed and unchanged rows of data
   '''   Updates rows in database and marks unchanged rows unchanged
   ''' </param>
   ''' <returns>
   '''   An UpdateResults object
   ''' </returns>
   Private Function HrBenefitLevelsSave(ByVal ds As DataSet) As UpdateResults

      ' Follows the same connection, transaction and result pattern as HrBenefitsSave. The three
      ' commands created here are replaced by HrBenefitLevelProcs before any of them is used.
      Dim cnSql As New SqlClient.SqlConnection(ConnectionString)
      Dim trans As SqlClient.SqlTransaction = Nothing
      Dim comInsert As New SqlClient.SqlCommand
      Dim comUpdate As New SqlClient.SqlCommand
      Dim comDelete As New SqlCommand
      Dim udr As New UpdateResults(0, "")

      Try

         cnSql.Open()

         ' The transaction is begun before the level commands are built, so they run in it and
         ' a failure in any row undoes every row written by this save. A
         ' zero key makes each inserted level take HrBenefitKey from its own row.
         trans = cnSql.BeginTransaction()
         HrBenefitLevelProcs(comInsert, comUpdate, comDelete, cnSql, trans, 0)

         ' The first table is saved as the level table, so the dataset passed here must hold
         ' levels first; its inserts take HrBenefitKey from each row, as set up above.
         SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

         If trans IsNot Nothing Then
            trans.Commit()
         End If

      Catch ex As Exception

         ' Errors are reported through the result and the transaction is rolled back, as in
         ' HrBenefitsSave.
         udr = SystemExceptionMessage(ex)

         If trans IsNot Nothing Then
            trans.Rollback()
         End If

      Finally

         ' Releases the connection whether the save committed or rolled back.
         If cnSql IsNot Nothing Then
            If cnSql.State <> ConnectionState.Closed Then cnSql.Close()
         End If

         cnSql.Dispose()

      End Try

      Return udr

   End Function
   ''' <summary>
   '''   Builds the commands that save employee benefit deduction levels
   ''' </summary>
   ''' <param name="comInsert">
   '''   Command object ref
   ''' </param>
   ''' <param name="comUpdate">
   '''   Command object ref
   ''' </param>
   ''' <param name="comDelete">
   '''   Command object ref
   ''' </param>
   ''' <param name="cnMain">
   '''   Connection object ref
   ''' </param>
   ''' <param name="trans">
   '''   Transaction object ref
   ''' </param>
   ''' <param name="BenefitKey">
   '''   Benefit key for inserted levels; when zero the key is taken from each row
   ''' </param>
   Private Sub HrBenefitLevelProcs(ByRef comInsert As SqlCommand, _
                                   ByRef comUpdate As SqlCommand, _
                                   ByRef comDelete As SqlCommand, _
                                   ByRef cnMain As SqlClient.SqlConnection, _
                                   ByRef trans As SqlClient.SqlTransaction, _
                                   ByVal BenefitKey As Integer)

      ' Because the parameters are ByRef, these fresh commands replace the caller's variables. The
      ' caller's earlier commands and their parameters are dropped, not added to, so the benefit
      ' parameters never mix with the level ones.
      comInsert = New SqlClient.SqlCommand
      comUpdate = New SqlClient.SqlCommand
      comDelete = New SqlClient.SqlCommand

      With comInsert
         .Connection = cnMain
         .Transaction = trans
         .CommandType = CommandType.StoredProcedure
         .CommandText = Procedures.Insert.HrBenefitLevel.ToString
         .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
         ' A positive key is added as a fixed value with no source column, so every inserted level
         ' gets it; a key of zero or below falls back to per-row column binding. For example, a
         ' BenefitKey of 57 writes 57 on each new level, while 0 sends each row's own
         ' HrBenefitKey.
         If BenefitKey > 0 Then
            .Parameters.Add(New SqlParameter("@" & Fields.HrBenefitKey.ToString, BenefitKey))
         Else
            .Parameters.Add(New SqlParameter("@" & Fields.HrBenefitKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HrBenefitKey.ToString, DataRowVersion.Current, Nothing))
         End If
         ' Level number, code, limits, start date and contributed amount are read from the current
         ' version of each row.
         .Parameters.Add(New SqlParameter("@" & Fields.SakCtrlBfBenefitDedLevelNo.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SakCtrlBfBenefitDedLevelNo.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.SakCtrlBfBenefitDedLevelCode.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SakCtrlBfBenefitDedLevelCode.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.BfAnnualLimit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfAnnualLimit.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.BfLifetimeLimit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfLifetimeLimit.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.BfStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfStartDate.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.BfYearlyLimit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfYearlyLimit.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.LifetimeContributed.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LifetimeContributed.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' Update is keyed on PkKey and always takes HrBenefitKey from the row, so BenefitKey affects
      ' inserts only. Its parameters are listed in a different order than the insert's, which is
      ' harmless because stored procedure parameters are sent by name.
      With comUpdate
         .Connection = cnMain
         .Transaction = trans
         .CommandType = CommandType.StoredProcedure
         .CommandText = Procedures.Update.HrBenefitLevel.ToString
         .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.PkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PkKey.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.HrBenefitKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HrBenefitKey.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.SakCtrlBfBenefitDedLevelNo.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SakCtrlBfBenefitDedLevelNo.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.SakCtrlBfBenefitDedLevelCode.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SakCtrlBfBenefitDedLevelCode.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.BfLifetimeLimit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfLifetimeLimit.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.BfStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfStartDate.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.LifetimeContributed.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LifetimeContributed.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.BfAnnualLimit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfAnnualLimit.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.BfYearlyLimit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BfYearlyLimit.ToString, DataRowVersion.Current, Nothing))
         ' These original-version audit values pass the row as it was loaded, not as it was
         ' edited, just as the benefit update does.
         .Parameters.Add(New SqlParameter("@Original_" & Fields.LastChangeUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastChangeUserKey.ToString, DataRowVersion.Original, Nothing))
         .Parameters.Add(New SqlParameter("@Original_" & Fields.LastChange.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastChange.ToString, DataRowVersion.Original, Nothing))
         .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' Delete needs only the level's PkKey, the original audit values and the current user.
      With comDelete
         .Connection = cnMain
         .Transaction = trans
         .CommandType = CommandType.StoredProcedure
         .CommandText = Procedures.Delete.HrBenefitLevel.ToString
         .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@" & Fields.PkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PkKey.ToString, DataRowVersion.Current, Nothing))
         .Parameters.Add(New SqlParameter("@Original_" & Fields.LastChangeUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastChangeUserKey.ToString, DataRowVersion.Original, Nothing))
         .Parameters.Add(New SqlParameter("@Original_" & Fields.LastChange.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastChange.ToString, DataRowVersion.Original, Nothing))
         .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

   End Sub

#End Region

#End Region

End Class
