' Imports beginning-balance payroll figures for wages, deductions and taxes by writing the changed
' rows of a DataSet's first table to the database through stored procedures. Each import function
' follows the same path. It clears nulls in that table against the EmployeeKey field, then asks a
' command builder for insert, update and delete commands tied to a fresh connection. It opens the
' connection and hands the three commands and the table name to UpdateDataset. The builders take
' the command variables ByRef and replace the objects the caller holds, so they run before the
' connection is opened and before UpdateDataset sees the commands. Exceptions come back as the
' returned UpdateResults instead of propagating, and the Finally block closes and disposes the
' connection whether or not an error occurred.
Imports JalnoRen.Settings
Imports JalnoRen.Data
Imports JalnoRen.Business.Search
Imports JalnoRen.Reporting
Imports NortaNix.SystemSettings.Globals
Imports JalnoRen.Attributes
Imports JalnoRen.Strings
Imports NortaNix
Imports System.Drawing
Imports System.Drawing.Imaging
Imports JalnoRen.Controls
Imports JalnoRen.Interfaces
Imports System.Windows.Forms
Imports NortaNix.SystemSettings.SystemDates
Imports System.Data.SqlClient
Imports JalnoRen.Settings.Reporting
Imports NortaNix.SystemSettings
Imports JalnoRen.Business.Wcf.Reports.Extension


Imports JalnoRen.Data.SqlHelper
Imports NortaNix.SystemSettings.Globals.Types.Properties
Imports JalnoRen.Business.Types.PayrollMaintenance.Overtime
Imports JalnoRen.Business.Types.PayrollMaintenance.Garnishment
Imports JalnoRen.Business.Types.PayrollMaintenance.Employee
Imports JalnoRen.Business.Types.PayrollMaintenance.Deduction
Imports JalnoRen.Business.Employee
Imports JalnoRen.Business.Scm
Imports JalnoRen.Settings.CompanySettings
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports NortaNix.AdditionalEmployeeFieldsCaptions
Imports JalnoRen.Business.PayrollAudit
Imports JalnoRen.Ste
Imports System.Data.Common
Imports JalnoRen.Business.Ste
Imports System.Data.OleDb

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Private Methods"

#Region "Beginning Balance Wages"

  ''' <summary>
  ''' The starting UpdateResults(0, String.Empty) is returned unchanged when no exception occurs,
  ''' because only the Catch block replaces it. Only ds.Tables(0) is processed, so any further
  ''' tables in the DataSet are ignored. A DataSet with no tables throws at the first Tables(0)
  ''' access inside the Try, and that comes back as an error result.
  ''' </summary>
  Private Function PrBeginningBalanceWagesImport(ByVal ds As DataSet) As NortaNix.UpdateResults

     Dim conImport As New SqlConnection(ConnectionString)
     Dim transImport As SqlTransaction = Nothing
     Dim comInsert As New SqlCommand
     Dim comUpdate As New SqlCommand
     Dim comDelete As New SqlCommand
     Dim frs As New NortaNix.UpdateResults(0, String.Empty)

     Try

        ' Null clearing runs on the same DataSet that UpdateDataset later reads, so the commands
        ' see the rows after this step has run.
        DataClearNulls(ds, ds.Tables(0).TableName, NortaNix.SU.Fields.EmployeeKey.ToString)

        ' Passing 0 for EmployeeKey makes the insert command bind that parameter to each row's own
        ' EmployeeKey column instead of a fixed value, so one import can cover many employees.
        BeginningBalanceWagesCommands(conImport, transImport, comInsert, comUpdate, comDelete, 0)

        ' The connection is opened only after the builder has attached it to all three commands,
        ' so UpdateDataset runs them on an already open connection.
        conImport.Open()

        UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

        Exit Try

     Catch excError As Exception
        ' SystemExceptionMessage turns the exception into the result handed back to the caller, so
        ' a failed import shows up as an UpdateResults value rather than a thrown error.
        frs = SystemExceptionMessage(excError)
        If transImport IsNot Nothing Then transImport.Rollback()
        Exit Try

     Finally
        ' Close runs only if the connection got past the Closed state, which covers failures both
        ' before and after Open. Dispose follows in every case.
        If Not (conImport Is Nothing) AndAlso conImport.State <> ConnectionState.Closed Then
           conImport.Close()
        End If
        conImport.Dispose()
     End Try

     PrBeginningBalanceWagesImport = frs

  End Function

  ''' <summary>
  ''' Same flow as the wages import, but the command set comes from
  ''' BeginningBalanceDeductionsCommands, so the procedures and parameters are whatever that builder
  ''' sets up. Null clearing, error capture and connection cleanup are identical.
  ''' </summary>
  Private Function PrBeginningBalanceDeductionsImport(ByVal ds As DataSet) As NortaNix.UpdateResults

     Dim conImport As New SqlConnection(ConnectionString)
     Dim transImport As SqlTransaction = Nothing
     Dim comInsert As New SqlCommand
     Dim comUpdate As New SqlCommand
     Dim comDelete As New SqlCommand
     Dim frs As New NortaNix.UpdateResults(0, String.Empty)

     Try

        DataClearNulls(ds, ds.Tables(0).TableName, NortaNix.SU.Fields.EmployeeKey.ToString)

        BeginningBalanceDeductionsCommands(conImport, transImport, comInsert, comUpdate, comDelete, 0)

        conImport.Open()

        UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

        Exit Try

     Catch excError As Exception
        frs = SystemExceptionMessage(excError)
        If transImport IsNot Nothing Then transImport.Rollback()
        Exit Try

     Finally
        If Not (conImport Is Nothing) AndAlso conImport.State <> ConnectionState.Closed Then
           conImport.Close()
        End If
        conImport.Dispose()
     End Try

     PrBeginningBalanceDeductionsImport = frs

  End Function

  ''' <summary>
  ''' Taxes counterpart of the two imports above, with identical null clearing, connection handling
  ''' and error capture. Its command set is supplied by BeginningBalanceTaxesCommands.
  ''' </summary>
  Private Function PrBeginningBalanceTaxesImport(ByVal ds As DataSet) As NortaNix.UpdateResults

     Dim conImport As New SqlConnection(ConnectionString)
     Dim transImport As SqlTransaction = Nothing
     Dim comInsert As New SqlCommand
     Dim comUpdate As New SqlCommand
     Dim comDelete As New SqlCommand
     Dim frs As New NortaNix.UpdateResults(0, String.Empty)

     Try

        DataClearNulls(ds, ds.Tables(0).TableName, NortaNix.SU.Fields.EmployeeKey.ToString)

        BeginningBalanceTaxesCommands(conImport, transImport, comInsert, comUpdate, comDelete, 0)

        conImport.Open()

        UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

        Exit Try

     Catch excError As Exception
        frs = SystemExceptionMessage(excError)
        If transImport IsNot Nothing Then transImport.Rollback()
        Exit Try

     Finally
        If Not (conImport Is Nothing) AndAlso conImport.State <> ConnectionState.Closed Then
           conImport.Close()
        End If
        conImport.Dispose()
     End Try

     PrBeginningBalanceTaxesImport = frs

  End Function

  ''' <summary>
  ''' Builds the three stored-procedure commands used to write beginning-balance wage rows. Each
  ''' command is a new object assigned back through a ByRef argument, and all three share the
  ''' supplied connection and transaction reference. Nothing here opens the connection, so the
  ''' caller must do that before the commands execute. Row-bound parameters name a SourceColumn and
  ''' a DataRowVersion so they can be filled from each DataRow. Parameters with an empty
  ''' SourceColumn carry a value fixed at build time.
  ''' </summary>
  Private Sub BeginningBalanceWagesCommands(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByVal EmployeeKey As Int32)

     ' Fresh instances replace whatever the caller passed in, so any parameters already on those
     ' objects are dropped.
     comInsert = New SqlCommand
     comUpdate = New SqlCommand
     comDelete = New SqlCommand

     ' Build Insert Command. 

     With comInsert
        .Connection = cnMain
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Insert.PrBeginningBalanceWagesInsert.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        ' EmployeeKey = 0 selects per-row binding: for rows with EmployeeKey 5 and 9, the insert
        ' sends 5 and then 9. Any other value, such as 42, is fixed into the parameter, and every
        ' inserted row is written with 42 whatever its own column holds.
        If EmployeeKey = 0 Then
           .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
        Else
           .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, EmployeeKey))
        End If
        ' The wage code, totals, period amounts and running totals all read the row's Current
        ' version, meaning the values as edited before saving.
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.WageCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.WageCode.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ThisYearTotal.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ThisYearTotal.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ThisQuarterTotal.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ThisQuarterTotal.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ThisMonthTotal.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ThisMonthTotal.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PeriodAmount1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PeriodAmount1.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PeriodAmount2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PeriodAmount2.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.RunningTotal1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.RunningTotal1.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.RunningTotal2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.RunningTotal2.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.RunningTotal3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.RunningTotal3.ToString, DataRowVersion.Current, Nothing))
        ' The current user key is read once, when the command is built, so every row saved through
        ' this command carries that same value even if the setting changes during the update.
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
     End With

     ' Build Update Command. 

     With comUpdate
        ' The update sends the same value parameters as the insert, and adds
        ' BeginningBalanceWagesKey and two Original-version columns.
        .Connection = cnMain
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Update.PrBeginningBalanceWagesUpdate.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BeginningBalanceWagesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.BeginningBalanceWagesKey.ToString, DataRowVersion.Current, Nothing))
        ' Unlike the insert, the update always binds EmployeeKey from the row. The EmployeeKey
        ' argument of this method affects the insert command only.
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.WageCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.WageCode.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ThisYearTotal.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ThisYearTotal.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ThisQuarterTotal.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ThisQuarterTotal.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ThisMonthTotal.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ThisMonthTotal.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PeriodAmount1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PeriodAmount1.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PeriodAmount2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.PeriodAmount2.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.RunningTotal1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.RunningTotal1.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.RunningTotal2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.RunningTotal2.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.RunningTotal3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.RunningTotal3.ToString, DataRowVersion.Current, Nothing))
        ' UniqueIdentifier and Timestamp use DataRowVersion.Original, so the procedure receives
        ' the values as they were when the row was loaded, not any edited copies.
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.UniqueIdentifier.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.UniqueIdentifier.ToString, DataRowVersion.Original, Nothing))
        ' The original timestamp is sent as SmallDateTime, which carries only minute-level
        ' precision.
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
     End With

     ' Build Delete Command. 

     With comDelete
        .Connection = cnMain
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Delete.PrBeginningBalanceWagesDelete.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        ' Delete sends only the key, the original identifier and timestamp, and the user key. None
        ' of the row's wage code or amounts are passed.
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BeginningBalanceWagesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.BeginningBalanceWagesKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.UniqueIdentifier.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.UniqueIdentifier.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
     End With

  End Sub

#End Region

#End Region

End Class
