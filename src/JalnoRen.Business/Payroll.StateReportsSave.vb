' Saves a state payroll report's settings and its child selections to SQL Server inside one
' transaction, with DataGroup and FormName deciding which writes run. The first table's rows go
' through UpdateDataset using stored-procedure insert, update and delete commands. A
' FormName-specific second step may follow: detail rows, import ranges, or one processing call per
' employee. Later blocks walk DataViews over the leave code, pay group, deduction, unemployment
' and gross wage tables, choosing insert, delete or update from which key and selection columns
' are null. Every command and helper call shares one connection and transaction, so the writes
' commit together after the last block, and the first exception rolls them all back. Option
' Compare Text makes the DataGroup, FormName and GenerateBy string tests in this file
' case-insensitive.
Option Compare Text
#Region " Imports "
Imports System.Data.SqlClient
Imports JalnoRen.Data.DBAccess
Imports JalnoRen.Data.SqlHelper
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Web
Imports System.Media
Imports System.Threading 'For Timers and Threading
Imports System.Globalization 'For Date Checking
Imports System.Management 'For Computer's MAC Address
Imports System.Windows.Forms
Imports System.Object
Imports System.String
Imports System.Net.Mail
Imports System.Data.DataSetExtensions 'To save the dataset to Excel
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Math
Imports System.IO 'For importing and exporting binary data from .bin files
Imports System.Security.Cryptography
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports Microsoft.SqlServer
'*** Application Specific Imports Go Here ***
'********************************************
Imports NortaNix
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELBooleans
Imports JalnoRen.Controls.Convert
Imports JalnoRen.Controls.CustomGridLayout
Imports JalnoRen.Windows.UltraGridColumn
Imports JalnoRen.Validate
Imports JalnoRen.ScreenLayout
Imports JalnoRen.SMTP
Imports JalnoRen.WindowsServiceNames
Imports JalnoRen.IniFile
Imports JalnoRen.Permissions
#End Region
#Region " Class Payroll "
Partial Public Class Payroll
	Inherits SasBusiness
#Region " State Reporting "
    ''' <summary>
    ''' Returns the initial UpdateResults when every selected step completes and the transaction
    ''' commits; otherwise it returns whatever SystemExceptionMessage builds after a rollback.
    ''' StateReportKey is passed ByVal, so the lookup and re-reads below change only the local copy
    ''' that the child saves use, not the caller's variable. DataGroup selects the blocks.
    ''' "Generate" runs the header, pay group, deduction and gross wage blocks. An empty DataGroup
    ''' runs the header block, and also the unemployment block when FormName is
    ''' frmStateReportImporting.
    ''' </summary>
    Public Function PrStateReportsSave(ByVal ds As DataSet, ByVal StateReportKey As Integer, ByVal DataGroup As String, ByVal FormName As String) As NortaNix.UpdateResults
        ' One connection is created per call. The Finally block closes and disposes it whether the
        ' save succeeds or fails.
        Dim GroupConnection As New SqlConnection(ConnectionString)
        ' Starts as Nothing so the Catch can tell whether a transaction exists to roll back. If
        ' Open or BeginTransaction throws, myTX is still Nothing and no rollback is attempted.
        Dim myTX As SqlTransaction = Nothing

        ' These three commands are first filled with the header parameters. In the frmStateReports
        ' and frmStateImports branches the variables are reassigned to fresh commands for a second
        ' UpdateDataset call, so the header parameter lists do not leak into those saves.
        Dim sqlInsert As SqlCommand = New SqlCommand
        Dim sqlUpdate As SqlCommand = New SqlCommand
        Dim sqlDelete As SqlCommand = New SqlCommand

        ' Returned unchanged when no exception occurs. The Catch replaces it with the result of
        ' SystemExceptionMessage.
        Dim Results As New NortaNix.UpdateResults(0, "")
        Try
            'Be sure to open the connection here, (the transaction is tied to it)
            GroupConnection.Open()
            ' While this local transaction is pending, SqlClient rejects a command on this
            ' connection that lacks the transaction. That is why each command below sets
            ' .Transaction, and why each helper call (GetDataSet, ExecuteNonQuery,
            ' AsyncExecuteNonQuery) receives myTX. Everything from here to Commit is one unit of
            ' work.
            myTX = GroupConnection.BeginTransaction

            'Check for new record and add if necessary. (When performing an Import, we have to add on the fly.)
            '*********************************************************************************
            If StateReportKey = 0 AndAlso EVDERELNumbers.IntegerValue(ds, SU.Fields.StateReportKey.ToString) = 0 Then
                ' Reached only when neither the argument nor the dataset's StateReportKey holds a
                ' key, that is, both read as 0. The lookup runs inside the transaction, keyed by
                ' FormName, and its StateReportKey becomes the local key. Example: the caller
                ' passes 0, the dataset reads 0 and the lookup returns 12, so every later
                ' fixed-key parameter and child insert uses 12. If the lookup also yields 0, the
                ' local key stays 0 and the header insert binds to the row column instead.
                Dim dsLkup As DataSet = GetDataSet(SU.Procedures.LookUp.prStateReportsLookUp.ToString, New SqlParameter() {New SqlParameter("@FormName", FormName)}, CommandType.StoredProcedure, myTX)
                StateReportKey = EVDERELNumbers.IntegerValue(dsLkup, SU.Fields.StateReportKey.ToString)
            End If
            '*********************************************************************************


            If DataGroup = "ReportOptions" Or DataGroup = "Generate" Or DataGroup = "Import" Or DataGroup = "" Then
                ' Header block for the first table in ds. Most parameters below name a source
                ' column and a DataRowVersion, so each takes its value from the DataRow being
                ' saved rather than from a fixed value. The three finished commands are handed to
                ' UpdateDataset together with that table's name. Under Option Compare Text,
                ' "generate" or "IMPORT" also enter this block.
                With sqlInsert
                    .Connection = GroupConnection
                    .Transaction = myTX
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.prStateReportsInsert.ToString
                    ' ParameterDirection.ReturnValue makes SqlClient fill this slot with the
                    ' procedure's integer return code instead of sending it as an argument.
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))

                    ' A known key is bound as a fixed value, so every header row this insert
                    ' handles is sent with that key. A key of 0 binds the parameter to each row's
                    ' own StateReportKey column. Example: StateReportKey 12 sends 12 even when the
                    ' row's column holds 0 or null, while StateReportKey 0 sends whatever the row
                    ' holds.
                    If StateReportKey > 0 Then
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey))
                    Else
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                    End If

                    ' Parameter names are "@" plus the SU.Fields name. With
                    ' CommandType.StoredProcedure, SqlClient matches arguments by name, so a
                    ' renamed field must still match the procedure's argument name. The SqlDbType
                    ' and size given here decide how each row value is converted before it reaches
                    ' SQL Server.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportDate.ToString, DataRowVersion.Current, Nothing))
                    ' CheckNumber is sent as VarChar 50, so it travels as text even when it holds
                    ' digits.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckNumber.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckEnd.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckEnd.ToString, DataRowVersion.Current, Nothing))
                    ' Quarter is SmallInt for the header; the detail commands further down send
                    ' the same column as Int.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Quarter.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Quarter.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.GenerateBy.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GenerateBy.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line4.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line4.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line5.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line5.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line6.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line6.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line7.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line7.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line8.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line8.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line9.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line9.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line10.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line10.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line11.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line11.ToString, DataRowVersion.Current, Nothing))
                    ' Line3 is listed after Line11. Because stored-procedure arguments bind by
                    ' name, list order does not change which argument receives which value.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line3.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line3.ToString, DataRowVersion.Current, Nothing))
                    ' The ten ValueLine amounts use SqlDbType.Decimal with size 18 and zero
                    ' precision and scale bytes passed through the constructor.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine1.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine2.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine3.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine4.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine5.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine6.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine7.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine8.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine9.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine9.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine10.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine10.ToString, DataRowVersion.Current, Nothing))
                    ' PeriodDate1 to PeriodDate10 all go to the header. The frmStateReports detail
                    ' save below carries only the first seven.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate1.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate1.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate2.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate2.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate3.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate3.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate4.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate4.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate5.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate5.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate6.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate6.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate7.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate7.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate8.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate8.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate9.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate9.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate10.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate10.ToString, DataRowVersion.Current, Nothing))
                    ' Eleven EmployeeWexkey integer columns come straight from the row. An empty
                    ' cell reaches the procedure as NULL through DBNull.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey1.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey1.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey2.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey2.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey3.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey3.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey4.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey4.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey5.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey5.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey6.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey6.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey7.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey7.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey8.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey8.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey9.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey9.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey10.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey10.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey11.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey11.ToString, DataRowVersion.Current, Nothing))
                    ' Six Bit flags follow. A Boolean True or False in the row is sent as 1 or 0,
                    ' and a null cell as NULL.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IncludeCashTips.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IncludeCashTips.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IncludeNonCashTips.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IncludeNonCashTips.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IncludeSickPay.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IncludeSickPay.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.UseQ3asQ4_B.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UseQ3asQ4_B.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.GroupTaxCredit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GroupTaxCredit.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IncludeTotalWages.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IncludeTotalWages.ToString, DataRowVersion.Current, Nothing))
                    ' NetworkKey, PayrollKey, EmployerKey, PrinterKey and FilterPayrollKey are
                    ' read from the row like the other columns. Values the caller leaves null
                    ' arrive at the procedure as NULL.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.NetworkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NetworkKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PayrollKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayrollKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployerKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PrinterKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrinterKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FilterPayrollKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FilterPayrollKey.ToString, DataRowVersion.Current, Nothing))
                    ' An empty source column plus an explicit value make this a fixed parameter.
                    ' CurrentUserKey is read once from NortaNix.SystemSettings when the command is
                    ' built and is sent unchanged for every row the command handles.
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                End With

                ' The update mirrors the insert list. Unlike the insert, it always binds
                ' StateReportKey to the row column, so the row itself identifies which header
                ' record changes.
                With sqlUpdate
                    .Connection = GroupConnection
                    .Transaction = myTX
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.prStateReportsUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
                    ' The row's current StateReportKey is used whatever key was passed in or
                    ' looked up.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckNumber.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckEnd.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckEnd.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Quarter.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Quarter.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.GenerateBy.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GenerateBy.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line4.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line4.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line5.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line5.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line6.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line6.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line7.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line7.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line8.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line8.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line9.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line9.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line10.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line10.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line11.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line11.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Line3.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Line3.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine1.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine2.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine3.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine4.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine5.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine6.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine7.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine8.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine9.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine9.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ValueLine10.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueLine10.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate1.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate1.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate2.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate2.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate3.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate3.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate4.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate4.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate5.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate5.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate6.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate6.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate7.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate7.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate8.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate8.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate9.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate9.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate10.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate10.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey1.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey1.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey2.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey2.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey3.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey3.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey4.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey4.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey5.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey5.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey6.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey6.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey7.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey7.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey8.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey8.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey9.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey9.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey10.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey10.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWexkey11.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWexkey11.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IncludeCashTips.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IncludeCashTips.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IncludeNonCashTips.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IncludeNonCashTips.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IncludeSickPay.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IncludeSickPay.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.UseQ3asQ4_B.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UseQ3asQ4_B.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.GroupTaxCredit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GroupTaxCredit.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.IncludeTotalWages.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IncludeTotalWages.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.NetworkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NetworkKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PayrollKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayrollKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployerKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PrinterKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrinterKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FilterPayrollKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FilterPayrollKey.ToString, DataRowVersion.Current, Nothing))
                    ' DataRowVersion.Original makes these two parameters carry the values the row
                    ' held before its pending edits. Changing CreatedBy or CreatedDate in the
                    ' dataset therefore does not change what the procedure receives here.
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
                    ' CreatedDate is sent as SmallDateTime rather than the Date type used for the
                    ' report dates, so its time of day is kept at minute precision.
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreatedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedDate.ToString, DataRowVersion.Original, Nothing))
                    ' Same fixed user key as the insert, read once when the command is built.
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                End With

                ' The delete identifies the header by StateReportKey and also sends the original
                ' CreatedBy and CreatedDate, together with the current user key.
                With sqlDelete
                    .Connection = GroupConnection
                    .Transaction = myTX
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.prStateReportsDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreatedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                End With

                ' Saves the header rows through the three commands. The table is chosen by
                ' position, Tables(0), so the header table has to be the first table in ds. An
                ' exception from this call jumps to the Catch and skips every block below.
                UpdateDataset(sqlInsert, sqlDelete, sqlUpdate, ds, ds.Tables(0).TableName)

                ' After the header save, FormName picks at most one follow-up step.
                ' frmStateReports saves detail rows, frmStateReportImporting runs per-employee
                ' processing, and frmStateImports saves import ranges. Any other form name
                ' continues straight to the child blocks below.
                If FormName = SU.Forms.frmStateReports.ToString Then
                    'Fix the StateReportKey
                    StateReportKey = EVDERELNumbers.IntegerValue(ds, SU.Fields.StateReportKey.ToString)

                    'Insert
                    '*********************************************************************************
                    'We must insert again to get the proper StateReportKey value. (Switching back to LookUp Table, not StateReports Detail Table
                    sqlInsert = New SqlCommand
                    ' Fresh commands replace the header ones so the header parameter collections
                    ' are not reused for the detail procedures, which take far fewer arguments.
                    sqlUpdate = New SqlCommand
                    sqlDelete = New SqlCommand

                    ' The detail insert binds StateReportKey as a fixed value taken from the
                    ' re-read above. Every detail row inserted in this call therefore attaches to
                    ' that one header key, whatever its own StateReportKey column holds.
                    With sqlInsert
                        .Connection = GroupConnection
                        .Transaction = myTX
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.prStateReportDetailsInsert.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
                        ' Because the key was re-read after the header save, a key that save left
                        ' in the dataset is the one sent here, not the argument value.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey))

                        .Parameters.Add(New SqlParameter("@" & SU.Fields.Quarter.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Quarter.ToString, DataRowVersion.Current, Nothing))
                        ' Only PeriodDate1 through PeriodDate7 are written to the detail rows;
                        ' PeriodDate8 to PeriodDate10 stay on the header.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate1.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate1.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate2.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate2.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate3.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate3.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate4.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate4.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate5.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate5.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate6.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate6.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate7.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate7.ToString, DataRowVersion.Current, Nothing))
                    End With

                    'Update
                    '*********************************************************************************
                    With sqlUpdate
                        ' The detail update identifies the record by the row's
                        ' StateReportDetailKey. Unlike the detail insert, it takes StateReportKey
                        ' from the row column.
                        .Connection = GroupConnection
                        .Transaction = myTX
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.prStateReportDetailsUpdate.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportDetailKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.Quarter.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Quarter.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate1.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate1.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate2.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate2.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate3.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate3.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate4.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate4.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate5.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate5.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate6.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate6.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodDate7.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodDate7.ToString, DataRowVersion.Current, Nothing))
                    End With
                    '*********************************************************************************

                    'Delete
                    '*********************************************************************************
                    With sqlDelete
                        ' The detail delete needs only StateReportDetailKey, read from the row.
                        .Connection = GroupConnection
                        .Transaction = myTX
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.prStateReportDetailsDelete.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportDetailKey.ToString, DataRowVersion.Current, Nothing))
                    End With
                    ' The detail commands run against the StateReports table by name, so ds must
                    ' contain that table when FormName is frmStateReports. Both saves share myTX,
                    ' so a failure here also undoes the header save.
                    UpdateDataset(sqlInsert, sqlDelete, sqlUpdate, ds, SU.Tables.StateReports.ToString)
                    '*********************************************************************************
                ElseIf FormName = SU.Forms.frmStateReportImporting.ToString Then
                    'Here we must create a payroll batch for each employee in the employees table
                    'Do an SP called Process to run all the employees using the current values and saving those values for each employeekey returned
                    Dim Replicate As System.Data.DataView
                    ' The parameter array is built once and reused for every employee call; only
                    ' index 0 changes between calls. Layout: 0 EmployeeKey, 1 GenerateBy, 2
                    ' PayrollKey, 3 first date, 4 second date.
                    Dim sqlProcessParams As SqlParameter()

                    ' An empty GenerateBy skips both the truncate and the per-employee calls. When
                    ' it is set, the truncate runs first inside the transaction, so the processing
                    ' calls start from an empty table, and a later rollback undoes the truncate
                    ' along with everything else.
                    If EVDERELStrings.StringValue(ds, SU.Fields.GenerateBy.ToString) <> String.Empty Then 'You only create the payroll batches if you are inserting new state data
                        'Truncate the temp Table
                        AsyncExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Truncate.prStateReportEmployeesTruncate.ToString)
                        ' PayrollKey and both dates come from the first row of the first table. An
                        ' empty first table makes Rows(0) throw, which rolls back the whole save.
                        ' EmployeeKey starts as DBNull and is overwritten before each call.
                        sqlProcessParams = New SqlParameter() { _
                                               New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, DBNull.Value), _
                                               New SqlParameter("@GenerateBy", EVDERELStrings.StringValue(ds, SU.Fields.GenerateBy.ToString)), _
                                               New SqlParameter("@" & SU.Fields.PayrollKey.ToString, ds.Tables(0).Rows(0)(SU.Fields.PayrollKey.ToString)), _
                                               New SqlParameter("@" & SU.Fields.PeriodDate1.ToString, ds.Tables(0).Rows(0)(SU.Fields.PeriodDate1.ToString)), _
                                               New SqlParameter("@" & SU.Fields.PeriodDate2.ToString, ds.Tables(0).Rows(0)(SU.Fields.PeriodDate2.ToString))}

                        ' With GenerateBy "CheckDate", matched case-insensitively under Option
                        ' Compare Text, slots 3 and 4 switch to CheckDate and CheckEnd but keep
                        ' their @PeriodDate1 and @PeriodDate2 names. The procedure therefore
                        ' receives the check range in its period arguments. Example: a row with
                        ' CheckDate D1 and CheckEnd D2 sends D1 as @PeriodDate1 and D2 as
                        ' @PeriodDate2. Any other GenerateBy value keeps the row's period dates.
                        Select Case EVDERELStrings.StringValue(ds, SU.Fields.GenerateBy.ToString)
                            Case "CheckDate"
                                sqlProcessParams(3).Value = ds.Tables(0).Rows(0)(SU.Fields.CheckDate.ToString)
                                sqlProcessParams(4).Value = ds.Tables(0).Rows(0)(SU.Fields.CheckEnd.ToString)
                        End Select

                        ' Employees come from the PayrollEmployees table, not from table 0.
                        Replicate = New DataView(ds.Tables(SU.Tables.PayrollEmployees.ToString))
                        ' Only rows whose Include column is True pass. False or null Include rows
                        ' get no processing call. Example: five employees with three ticked
                        ' produce three calls, each with the same GenerateBy, PayrollKey and dates
                        ' but a different EmployeeKey.
                        Replicate.RowFilter = SU.Fields.Include.ToString & " = True "

                        For Each rvw As DataRowView In Replicate
                            ' Replaces only the EmployeeKey value; the other four slots keep the
                            ' values set above for the whole loop.
                            sqlProcessParams(0).Value = rvw.Row(SU.Fields.EmployeeKey.ToString)
                            ' Calls run in the view's order, one per included employee, all under
                            ' myTX. A failure for any employee rolls back the header save and the
                            ' truncate as well.
                            AsyncExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Process.prStateReportEmployeesProcess.ToString, sqlProcessParams)
                        Next

                    End If
                ElseIf FormName = SU.Forms.frmStateImports.ToString Then
                    ' The local key is replaced by the dataset's value here, so the range rows
                    ' below attach to that key even if the argument or the lookup gave another.
                    StateReportKey = EVDERELNumbers.IntegerValue(ds, SU.Fields.StateReportKey.ToString) 'If it is Imported, we will have a StateReportKey that we can use here.
                    ' DataClearNulls is run on the range table's DateInserted column before the
                    ' range commands are built, so its effect on that column is what the range
                    ' procedures receive.
                    DataClearNulls(ds, SU.Tables.StateReportRangeOfGroupLevelCodes.ToString, SU.Fields.DateInserted.ToString)

                    'Insert
                    '*********************************************************************************
                    'We must insert again to get the proper StateReportKey value. (Switching back to LookUp Table, not StateReports Detail Table
                    sqlInsert = New SqlCommand
                    ' Fresh commands again, so the header parameter lists do not carry into the
                    ' range procedures.
                    sqlUpdate = New SqlCommand
                    sqlDelete = New SqlCommand

                    ' The range insert binds the fixed StateReportKey from the dataset and reads
                    ' DateInserted, DateEnded and ReportType (VarChar 10) from each new row.
                    With sqlInsert
                        .Connection = GroupConnection
                        .Transaction = myTX
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.prStateReportRangesInsert.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.DateInserted.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateInserted.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.DateEnded.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateEnded.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportType.ToString, DataRowVersion.Current, Nothing))
                    End With

                    'Update
                    '*********************************************************************************
                    With sqlUpdate
                        .Connection = GroupConnection
                        .Transaction = myTX
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.prStateReportRangesUpdate.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
                        ' The range update and delete identify a record by the row's RangeKey. The
                        ' update also takes StateReportKey from the row column rather than from
                        ' the local value.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.RangeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RangeKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.DateInserted.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateInserted.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.DateEnded.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateEnded.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportType.ToString, DataRowVersion.Current, Nothing))
                    End With
                    '*********************************************************************************

                    'Delete
                    '*********************************************************************************
                    With sqlDelete
                        .Connection = GroupConnection
                        .Transaction = myTX
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.prStateReportRangesDelete.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.RangeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RangeKey.ToString, DataRowVersion.Current, Nothing))
                    End With
                    ' Saves the StateReportRangeOfGroupLevelCodes table with the range commands,
                    ' inside the same transaction as the header.
                    UpdateDataset(sqlInsert, sqlDelete, sqlUpdate, ds, SU.Tables.StateReportRangeOfGroupLevelCodes.ToString)
                    '*********************************************************************************
                End If
            End If 'Header Details

            ' Leave codes are saved by three passes over one DataView of CurrentStateLeaveCodes,
            ' each pass setting a new RowFilter. A chosen GroupLevelCodeKey without a saved key is
            ' inserted, and a saved key whose GroupLevelCodeKey was cleared is deleted. A modified
            ' row with both keys present is updated. Only DataGroup "Leaves" reaches this block;
            ' "Generate" does not.
            If DataGroup = "Leaves" Then
                '****************************************************************************************
                'Current State Leave Codes
                '****************************************************************************************
                Dim Leaves As DataView
                Dim sqlInsertParams As SqlParameter()
                Dim sqlDeleteParams As SqlParameter()
                Dim sqlUpdateParams As SqlParameter()

                ' A new DataView starts with RowStateFilter CurrentRows, so the insert and delete
                ' passes see added, modified and unchanged rows alike. Rows removed with
                ' DataRow.Delete are not in CurrentRows and cause no delete call.
                Leaves = New DataView(ds.Tables(SU.Tables.CurrentStateLeaveCodes.ToString))

                ' Insert pass. Example: a row with GroupLevelCodeKey 7 and a null
                ' CurrentStateLeaveCodeKey is inserted with its GroupLevelKey and 7 under the
                ' local StateReportKey.
                Leaves.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is not null And " & SU.Fields.CurrentStateLeaveCodeKey.ToString & " Is Null"

                For Each rvwLeaves As DataRowView In Leaves
                    sqlInsertParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey), _
                                New SqlParameter("@" & SU.Fields.GroupLevelKey.ToString, rvwLeaves.Row(SU.Fields.GroupLevelKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.GroupLevelCodeKey.ToString, rvwLeaves.Row(SU.Fields.GroupLevelCodeKey.ToString))}

                    ' The helper receives the transaction first and runs the procedure with these
                    ' parameters inside myTX. The DataRow itself is not changed by the call, so
                    ' the new record's key does not appear in the view.
                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Insert.prStateReportLeaveCodesInsert.ToString, sqlInsertParams)
                Next

                ' Delete pass. A saved leave code whose GroupLevelCodeKey was cleared is removed
                ' by its CurrentStateLeaveCodeKey. Rows handled by the insert pass still have a
                ' null saved key, so they cannot match this filter.
                Leaves.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is null And Not " & SU.Fields.CurrentStateLeaveCodeKey.ToString & " Is Null"
                For Each rvwLeaves As DataRowView In Leaves
                    sqlDeleteParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.CurrentStateLeaveCodeKey.ToString, rvwLeaves.Row(SU.Fields.CurrentStateLeaveCodeKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Delete.prStateReportLeaveCodesDelete.ToString, sqlDeleteParams)
                Next

                ' Update pass, for rows where both keys are present.
                Leaves.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is not null And Not " & SU.Fields.CurrentStateLeaveCodeKey.ToString & " Is Null"
                ' Setting RowStateFilter narrows the view to rows whose RowState is Modified.
                ' Unchanged saved codes are skipped, and rows in Added state are not included.
                Leaves.RowStateFilter = DataViewRowState.ModifiedCurrent
                For Each rvwLeaves As DataRowView In Leaves
                    ' The update sends the row's own StateReportKey, not the local key used by the
                    ' insert pass.
                    sqlUpdateParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.CurrentStateLeaveCodeKey.ToString, rvwLeaves.Row(SU.Fields.CurrentStateLeaveCodeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.StateReportKey.ToString, rvwLeaves.Row(SU.Fields.StateReportKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.GroupLevelKey.ToString, rvwLeaves.Row(SU.Fields.GroupLevelKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.GroupLevelCodeKey.ToString, rvwLeaves.Row(SU.Fields.GroupLevelCodeKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Update.prStateReportLeaveCodesUpdate.ToString, sqlUpdateParams)
                Next
            End If
            ' Pay groups use the Include flag together with PayrollGroupKey. A ticked row with no
            ' saved key is inserted, and an unticked row with a saved key is deleted. There is no
            ' update pass, so a ticked row that already has a key is left as it is. This block
            ' runs for "PayGroups" and "Generate".
            If DataGroup = "PayGroups" Or DataGroup = "Generate" Then
                '****************************************************************************************
                'Pay Groups
                '****************************************************************************************
                Dim PayGroups As DataView
                Dim sqlInsertParams As SqlParameter()
                Dim sqlDeleteParams As SqlParameter()

                PayGroups = New DataView(ds.Tables(SU.Tables.PayrollGroups.ToString))
                ' Example: Include True and a null PayrollGroupKey inserts the row's
                ' PayGroupLevelKey under the local StateReportKey. A row whose Include is null
                ' matches neither this filter nor the delete filter, so it is skipped.
                PayGroups.RowFilter = SU.Fields.Include.ToString & " = True And " & SU.Fields.PayrollGroupKey.ToString & " Is Null"

                For Each rvwPayGroups As DataRowView In PayGroups
                    sqlInsertParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey), _
                                New SqlParameter("@" & SU.Fields.PayGroupLevelKey.ToString, rvwPayGroups.Row(SU.Fields.PayGroupLevelKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Insert.prStateReportPayGroupsInsert.ToString, sqlInsertParams)
                Next

                ' Delete pass: an unticked row that has a stored PayrollGroupKey is removed by
                ' that key.
                PayGroups.RowFilter = SU.Fields.Include.ToString & " = False And Not " & SU.Fields.PayrollGroupKey.ToString & " Is Null"
                For Each rvwPayGroups As DataRowView In PayGroups
                    sqlDeleteParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.PayrollGroupKey.ToString, rvwPayGroups.Row(SU.Fields.PayrollGroupKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Delete.prStateReportPayGroupsDelete.ToString, sqlDeleteParams)
                Next
            End If
            ' Deductions keep one row per deduction, with twelve code columns plus
            ' EmployeeDeductionCodeKey for the stored record. A stored row whose twelve codes are
            ' all null is deleted. Other modified rows are inserted or updated depending on
            ' whether the stored key is null. This block runs for "Deductions" and "Generate".
            If DataGroup = "Deductions" Or DataGroup = "Generate" Then
                '****************************************************************************************
                'Deductions
                '****************************************************************************************
                Dim Dedeuctions As DataView
                Dim sqlInsertUpdateParams As SqlParameter()
                Dim sqlDeleteParams As SqlParameter()

                Dedeuctions = New DataView(ds.Tables(SU.Tables.PayrollDeductions.ToString))
                ' The delete filter requires every one of the twelve code columns to be null and
                ' EmployeeDeductionCodeKey to be set, over all current rows regardless of
                ' RowState. Example: a stored deduction whose only code, PayCode, was cleared now
                ' matches and is deleted by its key.
                Dedeuctions.RowFilter = SU.Fields.PayCode.ToString & " Is Null And " & SU.Fields.DirectDepositTypeCode.ToString & " Is Null And " & SU.Fields.IsReceivedStatusCode.ToString & " Is Null And " & _
                                        SU.Fields.IsHouseHoldWageCode.ToString & " Is Null And " & SU.Fields.IsClericalErrorCode.ToString & " Is Null And " & SU.Fields.IsGovernmentPayingCode.ToString & " Is Null And " & _
                                        SU.Fields.IsFederalTaxCode.ToString & " Is Null And " & SU.Fields.IsPriorTaxCode.ToString & " Is Null And " & SU.Fields.IsTaxDeferredCode.ToString & " Is Null And " & SU.Fields.HSAEmployerEmployeeCode.ToString & " Is Null And " & _
                                        SU.Fields.HSAFamilyIndividualCode.ToString & " Is Null And " & SU.Fields.HSACoverageTypeCode.ToString & " Is Null and Not " & SU.Fields.EmployeeDeductionCodeKey.ToString & " Is Null"

                For Each rvwDeductions As DataRowView In Dedeuctions
                    ' The stored record is identified by EmployeeDeductionCodeKey alone.
                    sqlDeleteParams = New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeDeductionCodeKey.ToString, rvwDeductions.Row(SU.Fields.EmployeeDeductionCodeKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Delete.prStateReportDeductionsDelete.ToString, sqlDeleteParams)
                Next

                ' Wrapping the delete filter in NOT selects its complement: rows with at least one
                ' code set, or rows with no stored key. Since the deleted rows are exactly those
                ' excluded here, no row gets both a delete and an insert or update in this call.
                Dedeuctions.RowFilter = "NOT (" & Dedeuctions.RowFilter & ")"
                ' ModifiedCurrent narrows the complement to rows whose RowState is Modified. Rows
                ' in Added or Unchanged state produce no call in this pass.
                Dedeuctions.RowStateFilter = DataViewRowState.ModifiedCurrent

                For Each rvwDeductions As DataRowView In Dedeuctions
                    ' A null stored key means the deduction has no record yet, so it is inserted;
                    ' otherwise the stored record is updated. Both calls send the local
                    ' StateReportKey, unlike the leave, unemployment and gross wage updates, which
                    ' send the row's column.
                    If rvwDeductions(SU.Fields.EmployeeDeductionCodeKey.ToString) Is DBNull.Value Then
                        ' The insert takes sixteen values: the local key, DeductionKey, the twelve
                        ' code columns and the two deduction group-level keys. Each row value is
                        ' passed as it stands, with DBNull for empty cells.
                        sqlInsertUpdateParams = New SqlParameter() { _
                                    New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey), _
                                    New SqlParameter("@" & SU.Fields.DeductionKey.ToString, rvwDeductions.Row(SU.Fields.DeductionKey.ToString)), _
                                    New SqlParameter("@" & SU.Fields.PayCode.ToString, rvwDeductions.Row(SU.Fields.PayCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.DirectDepositTypeCode.ToString, rvwDeductions.Row(SU.Fields.DirectDepositTypeCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsReceivedStatusCode.ToString, rvwDeductions.Row(SU.Fields.IsReceivedStatusCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsHouseHoldWageCode.ToString, rvwDeductions.Row(SU.Fields.IsHouseHoldWageCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsClericalErrorCode.ToString, rvwDeductions.Row(SU.Fields.IsClericalErrorCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsGovernmentPayingCode.ToString, rvwDeductions.Row(SU.Fields.IsGovernmentPayingCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsFederalTaxCode.ToString, rvwDeductions.Row(SU.Fields.IsFederalTaxCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsPriorTaxCode.ToString, rvwDeductions.Row(SU.Fields.IsPriorTaxCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsTaxDeferredCode.ToString, rvwDeductions.Row(SU.Fields.IsTaxDeferredCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.HSAEmployerEmployeeCode.ToString, rvwDeductions.Row(SU.Fields.HSAEmployerEmployeeCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.HSAFamilyIndividualCode.ToString, rvwDeductions.Row(SU.Fields.HSAFamilyIndividualCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.HSACoverageTypeCode.ToString, rvwDeductions.Row(SU.Fields.HSACoverageTypeCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.DeductionGroupLevelKey.ToString, rvwDeductions.Row(SU.Fields.DeductionGroupLevelKey.ToString)), _
                                    New SqlParameter("@" & SU.Fields.DeductionGroupLevelCodeKey.ToString, rvwDeductions.Row(SU.Fields.DeductionGroupLevelCodeKey.ToString))}

                        ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Insert.prStateReportDeductionsInsert.ToString, sqlInsertUpdateParams)
                    Else
                        ' The update sends the same sixteen values as the insert, preceded by
                        ' EmployeeDeductionCodeKey to identify the stored record.
                        sqlInsertUpdateParams = New SqlParameter() { _
                                    New SqlParameter("@" & SU.Fields.EmployeeDeductionCodeKey.ToString, rvwDeductions.Row(SU.Fields.EmployeeDeductionCodeKey.ToString)), _
                                    New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey), _
                                    New SqlParameter("@" & SU.Fields.DeductionKey.ToString, rvwDeductions.Row(SU.Fields.DeductionKey.ToString)), _
                                    New SqlParameter("@" & SU.Fields.PayCode.ToString, rvwDeductions.Row(SU.Fields.PayCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.DirectDepositTypeCode.ToString, rvwDeductions.Row(SU.Fields.DirectDepositTypeCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsReceivedStatusCode.ToString, rvwDeductions.Row(SU.Fields.IsReceivedStatusCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsHouseHoldWageCode.ToString, rvwDeductions.Row(SU.Fields.IsHouseHoldWageCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsClericalErrorCode.ToString, rvwDeductions.Row(SU.Fields.IsClericalErrorCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsGovernmentPayingCode.ToString, rvwDeductions.Row(SU.Fields.IsGovernmentPayingCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsFederalTaxCode.ToString, rvwDeductions.Row(SU.Fields.IsFederalTaxCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsPriorTaxCode.ToString, rvwDeductions.Row(SU.Fields.IsPriorTaxCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.IsTaxDeferredCode.ToString, rvwDeductions.Row(SU.Fields.IsTaxDeferredCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.HSAEmployerEmployeeCode.ToString, rvwDeductions.Row(SU.Fields.HSAEmployerEmployeeCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.HSAFamilyIndividualCode.ToString, rvwDeductions.Row(SU.Fields.HSAFamilyIndividualCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.HSACoverageTypeCode.ToString, rvwDeductions.Row(SU.Fields.HSACoverageTypeCode.ToString)), _
                                    New SqlParameter("@" & SU.Fields.DeductionGroupLevelKey.ToString, rvwDeductions.Row(SU.Fields.DeductionGroupLevelKey.ToString)), _
                                    New SqlParameter("@" & SU.Fields.DeductionGroupLevelCodeKey.ToString, rvwDeductions.Row(SU.Fields.DeductionGroupLevelCodeKey.ToString))}

                        ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Update.prStateReportDeductionsUpdate.ToString, sqlInsertUpdateParams)
                    End If
                Next
            End If
            ' And binds tighter than Or, so this reads as "Unemployment", or "Taxes", or (an empty
            ' DataGroup and FormName frmStateReportImporting). Example: an empty DataGroup with
            ' frmStateReports skips the block, while DataGroup "Taxes" enters it whatever the
            ' form.
            If DataGroup = "Unemployment" Or DataGroup = "Taxes" Or DataGroup = "" And FormName = SU.Forms.frmStateReportImporting.ToString Then
                '****************************************************************************************
                'Unemployment account number
                '****************************************************************************************
                Dim UnempAcctNo As DataView
                Dim sqlInsertParams As SqlParameter()
                Dim sqlDeleteParams As SqlParameter()
                Dim sqlUpdateParams As SqlParameter()

                ' Unemployment account rows come from PayrollEmployees, the same table the
                ' importing branch filters on Include. Insert, delete and update passes follow,
                ' each choosing its selection test by FormName.
                UnempAcctNo = New DataView(ds.Tables(SU.Tables.PayrollEmployees.ToString))
                Select Case FormName
                    Case SU.Forms.frmWetTriannualWageOrTaxReport.ToString
                        'This must be here to keep from upsetting the relationships on frmWetTriannualUnemploymentSummary
                        'If you need to change the filter, you must change it both places.
                        UnempAcctNo.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is not null And " & SU.Fields.StateUnempAcctNoKey.ToString & " Is Null"
                    Case Else
                        'Everyone except frmWetTriannualWageOrTaxReport.ToString (WAET Summary Page)
                        UnempAcctNo.RowFilter = SU.Fields.Include.ToString & " = True And " & SU.Fields.StateUnempAcctNoKey.ToString & " Is Null"
                End Select

                ' Example: for any form other than frmWetTriannualWageOrTaxReport, an employee
                ' with Include True and a null StateUnempAcctNoKey is inserted with its
                ' EmployeeKey and GroupLevelCodeKey under the local StateReportKey.
                For Each rvwUnemployment As DataRowView In UnempAcctNo
                    sqlInsertParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey), _
                                New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, rvwUnemployment.Row(SU.Fields.EmployeeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.GroupLevelCodeKey.ToString, rvwUnemployment.Row(SU.Fields.GroupLevelCodeKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Insert.prStateReportUnemploymentInsert.ToString, sqlInsertParams)
                Next
                ' The delete filters pair the opposite selection test with a stored
                ' StateUnempAcctNoKey. For the triannual form that means a null GroupLevelCodeKey;
                ' for the rest it means Include False. A row with a null Include matches neither
                ' the insert filter nor this one.
                Select Case FormName
                    Case SU.Forms.frmWetTriannualWageOrTaxReport.ToString
                        UnempAcctNo.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is null And Not " & SU.Fields.StateUnempAcctNoKey.ToString & " Is Null"
                    Case Else
                        UnempAcctNo.RowFilter = SU.Fields.Include.ToString & " = False And Not " & SU.Fields.StateUnempAcctNoKey.ToString & " Is Null"
                End Select

                For Each rvwUnemployment As DataRowView In UnempAcctNo
                    ' The stored unemployment record is identified by StateUnempAcctNoKey alone.
                    sqlDeleteParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.StateUnempAcctNoKey.ToString, rvwUnemployment.Row(SU.Fields.StateUnempAcctNoKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Delete.prStateReportUnemploymentDelete.ToString, sqlDeleteParams)
                Next
                Select Case FormName
                    Case SU.Forms.frmWetTriannualWageOrTaxReport.ToString
                        'This must be here to keep from upsetting the relationships on frmWetTriannualUnemploymentSummary
                        'If you need to change the filter, you must change it both places.
                        UnempAcctNo.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is not null And Not " & SU.Fields.StateUnempAcctNoKey.ToString & " Is Null"
                    Case Else
                        'Everyone except frmWetTriannualWageOrTaxReport.ToString (WAET Summary Page)
                        UnempAcctNo.RowFilter = SU.Fields.Include.ToString & " = True And Not " & SU.Fields.StateUnempAcctNoKey.ToString & " Is Null"
                End Select

                ' Only rows whose RowState is Modified are updated. The update sends the row's
                ' StateReportKey column, not the local key.
                UnempAcctNo.RowStateFilter = DataViewRowState.ModifiedCurrent
                For Each rvwUnemployment As DataRowView In UnempAcctNo
                    sqlUpdateParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.StateUnempAcctNoKey.ToString, rvwUnemployment.Row(SU.Fields.StateUnempAcctNoKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.StateReportKey.ToString, rvwUnemployment.Row(SU.Fields.StateReportKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, rvwUnemployment.Row(SU.Fields.EmployeeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.GroupLevelCodeKey.ToString, rvwUnemployment.Row(SU.Fields.GroupLevelCodeKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Update.prStateReportUnemploymentUpdate.ToString, sqlUpdateParams)
                Next
            End If

            ' Gross wage codes come from CodesAndPayGroups, and this block runs for "GrossWages",
            ' "PayCodes" and "Generate". It uses the same insert, delete and update passes, keyed
            ' by EmployeeCodeKey. Selection follows GroupLevelCodeKey for the five listed forms
            ' and the Include flag for every other form.
            If DataGroup = "GrossWages" Or DataGroup = "PayCodes" Or DataGroup = "Generate" Then
                '****************************************************************************************
                'GrossWages Section
                '****************************************************************************************
                Dim GrossWages As DataView
                Dim sqlInsertParams As SqlParameter()
                Dim sqlDeleteParams As SqlParameter()
                Dim sqlUpdateParams As SqlParameter()

                GrossWages = New DataView(ds.Tables(SU.Tables.CodesAndPayGroups.ToString))
                Select Case FormName
                    ' This five-form list is repeated in the two Select Case blocks below. The
                    ' three lists have to match for the insert, delete and update passes to split
                    ' the rows the same way.
                    Case _
                        SU.Forms.frmStateReportImportSetup.ToString, _
                        SU.Forms.frmStateReports.ToString, _
                        SU.Forms.frmStateReportImportingNew.ToString, _
                        SU.Forms.frmStateReportImportSetupNew.ToString, _
                        SU.Forms.frmWetTriannualWageOrTaxReport.ToString
                        GrossWages.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is not null And " & SU.Fields.EmployeeCodeKey.ToString & " Is Null"
                    Case Else
                        GrossWages.RowFilter = SU.Fields.Include.ToString & " = True And " & SU.Fields.EmployeeCodeKey.ToString & " Is Null"

                End Select

                ' Example: under frmStateReports, a code row with GroupLevelCodeKey 4 and a null
                ' EmployeeCodeKey is inserted with its EarningsCodeKey, 4, WageGroupLevelKey and
                ' IsSickPayCodeKey under the local StateReportKey.
                For Each rvwGrossWages As DataRowView In GrossWages
                    sqlInsertParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey), _
                                New SqlParameter("@" & SU.Fields.EarningsCodeKey.ToString, rvwGrossWages.Row(SU.Fields.EarningsCodeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.GroupLevelCodeKey.ToString, rvwGrossWages.Row(SU.Fields.GroupLevelCodeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.WageGroupLevelKey.ToString, rvwGrossWages.Row(SU.Fields.WageGroupLevelKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.IsSickPayCodeKey.ToString, rvwGrossWages.Row(SU.Fields.IsSickPayCodeKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Insert.prStateReportGrossWagesInsert.ToString, sqlInsertParams)
                Next
                Select Case FormName
                    Case _
                        SU.Forms.frmStateReportImportSetup.ToString, _
                        SU.Forms.frmStateReports.ToString, _
                        SU.Forms.frmStateReportImportingNew.ToString, _
                        SU.Forms.frmStateReportImportSetupNew.ToString, _
                        SU.Forms.frmWetTriannualWageOrTaxReport.ToString
                        GrossWages.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is null And Not " & SU.Fields.EmployeeCodeKey.ToString & " Is Null"
                    Case Else
                        GrossWages.RowFilter = SU.Fields.Include.ToString & " = False And Not " & SU.Fields.EmployeeCodeKey.ToString & " Is Null"
                End Select

                For Each rvwGrossWages As DataRowView In GrossWages
                    sqlDeleteParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.EmployeeCodeKey.ToString, rvwGrossWages.Row(SU.Fields.EmployeeCodeKey.ToString))}

                    ' The stored gross wage record is identified by EmployeeCodeKey alone.
                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Delete.prStateReportGrossWagesDelete.ToString, sqlDeleteParams)
                Next
                Select Case FormName
                    Case _
                        SU.Forms.frmStateReportImportSetup.ToString, _
                        SU.Forms.frmStateReports.ToString, _
                        SU.Forms.frmStateReportImportingNew.ToString, _
                        SU.Forms.frmStateReportImportSetupNew.ToString, _
                        SU.Forms.frmWetTriannualWageOrTaxReport.ToString
                        GrossWages.RowFilter = SU.Fields.GroupLevelCodeKey.ToString & " is not null And Not " & SU.Fields.EmployeeCodeKey.ToString & " Is Null"
                    Case Else
                        'We need to change it back to Include.ToString = True as you change the Include field here.
                        GrossWages.RowFilter = SU.Fields.Include.ToString & " = True And Not " & SU.Fields.EmployeeCodeKey.ToString & " Is Null"
                End Select

                ' Only rows whose RowState is Modified are updated. Each update sends six values:
                ' EmployeeCodeKey, the row's StateReportKey column and the four code columns.
                GrossWages.RowStateFilter = DataViewRowState.ModifiedCurrent
                For Each rvwGrossWages As DataRowView In GrossWages
                    sqlUpdateParams = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.EmployeeCodeKey.ToString, rvwGrossWages.Row(SU.Fields.EmployeeCodeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.StateReportKey.ToString, rvwGrossWages.Row(SU.Fields.StateReportKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.EarningsCodeKey.ToString, rvwGrossWages.Row(SU.Fields.EarningsCodeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.GroupLevelCodeKey.ToString, rvwGrossWages.Row(SU.Fields.GroupLevelCodeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.WageGroupLevelKey.ToString, rvwGrossWages.Row(SU.Fields.WageGroupLevelKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.IsSickPayCodeKey.ToString, rvwGrossWages.Row(SU.Fields.IsSickPayCodeKey.ToString))}

                    ExecuteNonQuery(myTX, CommandType.StoredProcedure, SU.Procedures.Update.prStateReportGrossWagesUpdate.ToString, sqlUpdateParams)
                Next
                '****************************************************************************************
            End If

            ' Reached only when every selected block finished without an exception, so the header,
            ' any follow-up step and the child writes are committed together.
            If Not myTX Is Nothing Then myTX.Commit()

        Catch ex As Exception
            ' An exception from any step lands here. The returned result comes from
            ' SystemExceptionMessage, and the exception is not rethrown to the caller.
            Results = SystemExceptionMessage(ex)

            ' Undoes every write made so far under myTX, including the header save and any
            ' truncate. When the failure came before BeginTransaction, myTX is still Nothing and
            ' nothing is rolled back.
            If Not myTX Is Nothing Then myTX.Rollback()

        Finally
            ' Closes the connection if it is still open, whether the transaction committed or
            ' rolled back.
            If Not GroupConnection Is Nothing AndAlso _
                GroupConnection.State <> ConnectionState.Closed Then
                GroupConnection.Close()
            End If
            GroupConnection.Dispose()

        End Try
        ' Callers learn the outcome only from this UpdateResults, since exceptions are caught
        ' above.
        Return Results

    End Function
#End Region
End Class
#End Region
