' Saves fixed-asset account subclass changes, and the four related chart-of-account account
' tables, from one DataSet through insert, update and delete stored procedures on a single SQL
' connection. The subclass rows in the first table are sent first. Only if that table still has
' rows afterwards does the method prepare the four account tables with FaAccountsSaveAdditional
' and push each of them with one shared set of account commands. The account insert reads the
' subclass key from the first subclass row after that row has been saved, so this order of steps
' matters. Any exception is turned into the returned UpdateResults instead of being rethrown.
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Partial Public Class FixedAssets
    Inherits SasBusiness


#Region " Data Store Methods "
#Region " Save Data Subroutines "
#Region " Save Account Classes "
    ''' <summary>
    ''' Returns UpdateResults(0, "") when every step finishes, or the result of
    ''' SystemExceptionMessage when any step throws. The DataSet must hold the subclass table at
    ''' index 0 and the four account tables named by the FaChartOfAcctAccts table name joined to
    ''' each AdditionalSelectInfo suffix used below.
    ''' </summary>
    Private Function FaSubClassesSave(ByVal ds As DataSet) As UpdateResults
        ' One connection is shared by all six commands built here, so it is opened once before the
        ' first save and closed only in Finally.
        Dim cnCommon As New SqlConnection(ConnectionString)
        Dim cmInsert As New SqlCommand
        Dim cmUpdate As New SqlCommand
        Dim cmDelete As New SqlCommand
        ' Stays at its success value unless the Catch block replaces it.
        Dim udrReturn As New UpdateResults(0, "")
        Try
            ' Each parameter name is "@" plus a field enum name, and each source column is that
            ' same name. The stored procedure's parameter names and the DataTable's column names
            ' must therefore both match the enum text.
            With cmInsert
                .Connection = cnCommon
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.FaAcctSubClasses.ToString
                ' The return-value parameter has no source column, so it is not bound to any row
                ' column.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Insert sends no FaAcctSubClassKey, since that key is not part of the insert
                ' parameters and is left for the database side; update and delete do send it.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ChartofAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartofAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.OrganizationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OrganizationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FiscalYearStartDateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FiscalYearStartDateKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAcctSubClassCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAcctSubClassCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAcctSubClassDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAcctSubClassDesc.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAverageUsefldLife.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAverageUsefldLife.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAverageAnnualDepreciatioPercent.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAverageAnnualDepreciatioPercent.ToString, DataRowVersion.Current, Nothing))
                ' The user key is read from SystemSettings once, when the command is built, and
                ' the same value goes with every row this command handles; the empty source column
                ' keeps it unbound to the row.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            ' Update carries the same values as insert, plus the row key and the original
            ' last-modified values for the concurrency check.
            With cmUpdate
                .Connection = cnCommon
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.FaAcctSubClasses.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The key is taken from the row's Current version, which for an existing row is
                ' the key it was loaded with.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAcctSubClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAcctSubClassKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ChartofAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartofAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.OrganizationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OrganizationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FiscalYearStartDateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FiscalYearStartDateKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAcctSubClassCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAcctSubClassCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAcctSubClassDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAcctSubClassDesc.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAverageUsefldLife.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAverageUsefldLife.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAverageAnnualDepreciatioPercent.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAverageAnnualDepreciatioPercent.ToString, DataRowVersion.Current, Nothing))
                ' These two parameters read the row's Original version, the values as loaded, not
                ' as edited. The procedure can compare them with the stored row to detect changes
                ' made by someone else since the load.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastModifiedUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedUserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            ' Delete needs only the key, the original last-modified pair and the user key.
            With cmDelete
                .Connection = cnCommon
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.FaAcctSubClasses.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAcctSubClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAcctSubClassKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastModifiedUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedUserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            ' The connection is opened before the helper runs, so the helper receives commands
            ' whose connection is already open.
            cnCommon.Open()
            ' The helper takes the commands in the order insert, delete, update, not insert,
            ' update, delete; the arguments must keep that order. It applies the changes in the
            ' first table, named by its own TableName.
            Call SqlHelper.UpdateDataset(cmInsert, cmDelete, cmUpdate, ds, ds.Tables(0).TableName)
            ' This guard keeps the Rows(0) read in the account insert command valid. When the
            ' subclass table has no rows, none of the four account tables are prepared or saved.
            If ds.Tables(0).Rows.Count > 0 Then
                ' These are declared before the FaAccountsSaveAdditional calls but filled in after
                ' them, so those calls do not use these commands.
                Dim cmAccountInsert As New SqlCommand
                Dim cmAccountUpdate As New SqlCommand
                Dim cmAccountDelete As New SqlCommand
                ''' Save FA Accounts
                '''     SubBudget
                '''     SubFDepr
                Call FaAccountsSaveAdditional(ds, SU.Tables.FaChartOfAcctAccts.ToString & SU.AdditionalSelectInfo.ChartofAcctFaAcctsFDeprBudgetSub.ToString, True, SU.LookUpValues.FixedAssetAccountTypes.FeReserveforDepreciation.ToString)
                Call FaAccountsSaveAdditional(ds, SU.Tables.FaChartOfAcctAccts.ToString & SU.AdditionalSelectInfo.ChartofAcctFaAcctsCAccumDeprSub.ToString, False, SU.LookUpValues.FixedAssetAccountTypes.FeReserveforDepreciation.ToString)
                Call FaAccountsSaveAdditional(ds, SU.Tables.FaChartOfAcctAccts.ToString & SU.AdditionalSelectInfo.ChartofAcctFaAcctsDeprExpBudgetSub.ToString, True, SU.LookUpValues.FixedAssetAccountTypes.FeDepreciationExpense.ToString)
                Call FaAccountsSaveAdditional(ds, SU.Tables.FaChartOfAcctAccts.ToString & SU.AdditionalSelectInfo.ChartofAcctFaAcctsDeprExpSub.ToString, False, SU.LookUpValues.FixedAssetAccountTypes.FeDepreciationExpense.ToString)
                ' One insert, update and delete set serves all four account tables, so those
                ' tables must share the column names bound below.
                With cmAccountInsert
                    .Connection = cnCommon
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.FaChartOfAcctAccts.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' This value is fixed when the command is built, from the first subclass row
                    ' as it stands after the save on the earlier line. Every account row inserted
                    ' in this call, in all four tables, gets that same subclass key, whatever key
                    ' the row itself holds.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAcctSubClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, ds.Tables(0).Rows(0)(SU.Fields.FaAcctSubClassKey.ToString)))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.GlAccountStructureKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlAccountStructureKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Percentage.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Percentage.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IsBudget.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsBudget.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                End With
                ' Unlike insert, update takes the subclass key from each account row's own column,
                ' and it carries the original last-modified values for the concurrency check.
                With cmAccountUpdate
                    .Connection = cnCommon
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.FaChartOfAcctAccts.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FaChartOfAcctAcctKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaChartOfAcctAcctKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FaAcctSubClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaAcctSubClassKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.GlAccountStructureKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlAccountStructureKey.ToString, DataRowVersion.Current, Nothing))
                    ' Update sends DescriptionKey as an integer, while insert sends Description as
                    ' text up to 50 characters. The two procedures therefore expect different
                    ' description columns in the row.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.DescriptionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DescriptionKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Percentage.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Percentage.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IsBudget.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsBudget.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastModifiedUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedUserKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                End With
                ' Delete identifies the account row by its own key and the original last-modified
                ' pair only.
                With cmAccountDelete
                    .Connection = cnCommon
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.FaChartOfAcctAccts.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FaChartOfAcctAcctKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaChartOfAcctAcctKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastModifiedUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedUserKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                End With
                ' The four account tables are saved one after another with the same command
                ' objects. An exception in any of these calls skips the remaining calls and goes
                ' to Catch.
                Call SqlHelper.UpdateDataset(cmAccountInsert, cmAccountDelete, cmAccountUpdate, ds, SU.Tables.FaChartOfAcctAccts.ToString & SU.AdditionalSelectInfo.ChartofAcctFaAcctsFDeprBudgetSub.ToString)
                Call SqlHelper.UpdateDataset(cmAccountInsert, cmAccountDelete, cmAccountUpdate, ds, SU.Tables.FaChartOfAcctAccts.ToString & SU.AdditionalSelectInfo.ChartofAcctFaAcctsCAccumDeprSub.ToString)
                Call SqlHelper.UpdateDataset(cmAccountInsert, cmAccountDelete, cmAccountUpdate, ds, SU.Tables.FaChartOfAcctAccts.ToString & SU.AdditionalSelectInfo.ChartofAcctFaAcctsDeprExpBudgetSub.ToString)
                Call SqlHelper.UpdateDataset(cmAccountInsert, cmAccountDelete, cmAccountUpdate, ds, SU.Tables.FaChartOfAcctAccts.ToString & SU.AdditionalSelectInfo.ChartofAcctFaAcctsDeprExpSub.ToString)
            End If
        Catch ex As Exception
            ' The exception is not rethrown. Callers learn of the failure only through the
            ' returned UpdateResults, and any save calls that had already finished are not undone
            ' by this method.
            udrReturn = SystemExceptionMessage(ex)
        Finally
            ' The connection is closed only if it is not already closed. This covers a failure
            ' before Open as well as one during any save.
            If cnCommon IsNot Nothing AndAlso cnCommon.State <> ConnectionState.Closed Then
                cnCommon.Close()
            End If
            cnCommon.Dispose()
        End Try
        ' The result is returned after Finally has closed and disposed the connection, so callers
        ' never get a connection left open by this method.
        Return udrReturn
    End Function

#End Region
#End Region
#End Region
End Class
