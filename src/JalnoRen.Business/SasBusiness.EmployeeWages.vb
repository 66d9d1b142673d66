Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data

Imports JalnoRen.Business.DataHelpers
Imports JalnoRen.Business.SasBusiness
Imports JalnoRen.Business.Declares

Imports JalnoRen.Data.DataHelpers
Imports JalnoRen.Data.SasData
Imports JalnoRen.Data.Declares

Imports EVDEREL.UtilsUI
Imports EVDEREL.SasUI

Imports JalnoRen.Controls.EvderelForm
Imports JalnoRen.Controls.SasForm
Imports JalnoRen.Controls.EvderelEditorFields
Imports JalnoRen.Controls.SasEditorFields
Imports JalnoRen.Controls.Toolbar
Imports JalnoRen.Controls.EvderelUltraGrid
Imports JalnoRen.Controls.SasUltraGrid

Imports JalnoRen.Interfaces.sByte
Imports JalnoRen.Interfaces.sShort
Imports JalnoRen.Interfaces.sInteger
Imports JalnoRen.Interfaces.sLong

Imports NortaNix
Imports NortaNix.SystemSettings

Imports SasBaseClasses
Imports SasBaseClasses.RecordKey

Partial Public Class SasBusiness
    Implements Interfaces.IBusiness

    ''' <summary>
    ''' Replaces whatever the three ByRef commands held with new stored-procedure commands on cnMain
    ''' and trans. A parameter with a SourceColumn takes its value from the row being saved when the
    ''' command runs. A parameter without one keeps the value set here.
    ''' </summary>
    Protected Sub PREmployeeWagesProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, _
                               ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByVal EmployeeKey As Integer, ByVal Import As Boolean)

        ' par is only a scratch variable. Each New builds a separate parameter object and Add
        ' keeps that object, so pointing par at the next one leaves the parameters already added
        ' unchanged.
        Dim par As SqlClient.SqlParameter

        ' The commands are built new on every call. A second call therefore gets fresh parameter
        ' collections instead of a second copy of every parameter in the old ones. Whatever
        ' commands the caller passed in are replaced in its variables.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            ' The method never opens or closes cnMain. The caller must have it open, with trans
            ' begun on it, before any of the three commands is executed.
            .Connection = cnMain
            ' SqlClient will not run a command on a connection with an open local transaction
            ' unless that same transaction is set here. That is why all three commands share
            ' trans.
            .Transaction = trans
            ' With StoredProcedure, CommandText is read as a procedure name, and the parameters
            ' below are sent as that procedure's named arguments.
            .CommandType = CommandType.StoredProcedure
            ' The procedure name and every parameter name are built from these member names, so
            ' renaming a member in Procedures or Fields changes what the database is asked for.
            ' Stored-procedure parameters bind by name, not by position, so their order here does
            ' not matter.
            .CommandText = NameOf(Procedures.Insert)

            ' Receives the procedure's return status. The empty SourceColumn keeps it from being
            ' written back into the row.
            par = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
            ' The return-value parameter is recognized by its ReturnValue direction, not by its
            ' position in the collection. After a run, the status can be read from
            ' comInsert.Parameters("@RETURN_VALUE").Value.
            .Parameters.Add(par)

            ' A nonzero EmployeeKey is fixed into this parameter, so every row inserted through
            ' this command goes to that employee whatever the row holds. Zero means each row
            ' supplies its own EmployeeKey column.
            If EmployeeKey <> 0 Then
                ' The two-argument constructor infers Int from the Integer value, leaves the
                ' direction as Input and sets no SourceColumn. With EmployeeKey 57, a row whose
                ' own EmployeeKey column holds 12 is still inserted under 57. Any nonzero value,
                ' negative ones included, takes this branch.
                par = New SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, EmployeeKey)
                .Parameters.Add(par)
            Else
                ' Here the value is read from the row's own EmployeeKey column in its Current
                ' version when each row is sent. That lets rows for different employees go through
                ' one command.
                par = New SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(par)
            End If

            ' From here on, each input parameter names its own column as SourceColumn and reads
            ' the Current version. That is the value the row holds after any edits, not the value
            ' it was loaded with.
            par = New SqlClient.SqlParameter("@" & Fields.PeriodKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PeriodKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' Bit parameters map to Boolean values in the row.
            par = New SqlClient.SqlParameter("@" & Fields.Pay.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Pay.ToString, DataRowVersion.Current, Nothing)
            ' A row value of True is sent as 1, False as 0, and DBNull as NULL.
            .Parameters.Add(par)

            ' smallint limits check numbers to the range -32768 to 32767, and a value outside it
            ' fails when the command runs.
            par = New SqlClient.SqlParameter("@" & Fields.CheckNo.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CheckNo.ToString, DataRowVersion.Current, Nothing)
            ' Check number 32767 is the largest that goes through. A row holding 32768 makes the
            ' command fail when it runs, not when it is built.
            .Parameters.Add(par)

            ' The Date type carries no time of day, so a CheckDate value with a time part reaches
            ' the procedure as its date alone.
            par = New SqlClient.SqlParameter("@" & Fields.CheckDate.ToString, SqlDbType.Date, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CheckDate.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' SqlClient cuts a longer department code to 15 characters on send instead of raising
            ' an error.
            par = New SqlClient.SqlParameter("@" & Fields.DepartmentCode.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DepartmentCode.ToString, DataRowVersion.Current, Nothing)
            ' For example, a 20-character code reaches the procedure as its first 15 characters,
            ' and the caller gets no error.
            .Parameters.Add(par)

            ' This and the other Decimal parameters below read their column as it stands, and a
            ' DBNull in the row is sent to the procedure as SQL NULL.
            par = New SqlClient.SqlParameter("@" & Fields.NonWageReducibleHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NonWageReducibleHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.HoursWorked.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HoursWorked.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.SickHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SickHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.HolidayHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HolidayHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.OTHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.OTHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.VacHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.VacHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.BaseRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BaseRate.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.BaseRate2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BaseRate2.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.FederalDeductions.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.FederalDeductions.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.StateDeductions.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.StateDeductions.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UserDays5.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserDays5.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UserDays1.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserDays1.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' Also smallint, so the same range limit applies to this year value.
            par = New SqlClient.SqlParameter("@" & Fields.UserYear1.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserYear1.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UserMoney1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserMoney1.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.WeeklyHrs.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WeeklyHrs.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.StatePlanCode.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.StatePlanCode.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.EligibleForRetirement.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EligibleForRetirement.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.EligibleForUnemployment.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EligibleForUnemployment.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.NetPay.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NetPay.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.AdditionalMoney.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AdditionalMoney.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.WorkersCompSubjectWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompSubjectWages.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.HolidayPay.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HolidayPay.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.DisabilityDeduction.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DisabilityDeduction.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.FICAWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.FICAWages.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.RetirementWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RetirementWages.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UnemploymentWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UnemploymentWages.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.PrintJobKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PrintJobKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' A size of Integer.MaxValue keeps the client from truncating notes of any length.
            par = New SqlClient.SqlParameter("@" & Fields.Notes.ToString, SqlDbType.Text, Integer.MaxValue, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Notes.ToString, DataRowVersion.Current, Nothing)
            ' With CurrentUserKey as the only parameter after this one, the insert sends no
            ' WagesKey or CheckDateKey. It declares no output parameter either, so only the return
            ' status comes back through its parameters.
            .Parameters.Add(par)

            ' Set once from CurrentUserKey when the command is built, with no SourceColumn, so
            ' every row inserted through this command is stamped with the same user. The commands
            ' must be rebuilt if the current user changes.
            par = New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CurrentUserKey)
            .Parameters.Add(par)
        End With

        ' Update sends BatchKey and the Import flag in addition to the insert fields. Insert sends
        ' neither.
        With comUpdate
            ' The update uses the same connection and transaction as the insert, so inserts and
            ' updates sent in one save are committed or rolled back together with trans.
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' NameOf returns only the last identifier of its expression, so the text set here is
            ' the member's own name, Update, with no Procedures prefix.
            .CommandText = NameOf(Procedures.Update)

            ' As on insert, the status is found in comUpdate.Parameters("@RETURN_VALUE").Value
            ' after each run.
            par = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' BatchKey comes from the row's Current version, so a batch key edited in the row
            ' since loading is the value the procedure receives.
            par = New SqlClient.SqlParameter("@" & Fields.BatchKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BatchKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' Unlike the insert, the update ignores the EmployeeKey argument. It always sends the
            ' row's own current EmployeeKey, even when a nonzero key was passed in.
            par = New SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.PeriodKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PeriodKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.Pay.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Pay.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' smallint here too, so check numbers outside the range -32768 to 32767 fail on update
            ' as they do on insert.
            par = New SqlClient.SqlParameter("@" & Fields.CheckNo.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CheckNo.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' CheckDate is sent as an ordinary value from the Current version. The record is found
            ' through the separate CheckDateKey column below, so editing CheckDate in the row does
            ' not change which record the update targets.
            par = New SqlClient.SqlParameter("@" & Fields.CheckDate.ToString, SqlDbType.Date, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CheckDate.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' Truncated to 15 characters on send, as on insert.
            par = New SqlClient.SqlParameter("@" & Fields.DepartmentCode.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DepartmentCode.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' Each wage field below has the same type and size as in the insert, so both commands
            ' send a value the same way. Changing one list without the other would make insert and
            ' update treat that field differently.
            par = New SqlClient.SqlParameter("@" & Fields.NonWageReducibleHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NonWageReducibleHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.HoursWorked.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HoursWorked.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.SickHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SickHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.HolidayHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HolidayHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.OTHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.OTHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.VacHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.VacHours.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.BaseRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BaseRate.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.BaseRate2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BaseRate2.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.FederalDeductions.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.FederalDeductions.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.StateDeductions.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.StateDeductions.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UserDays5.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserDays5.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UserDays1.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserDays1.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UserYear1.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserYear1.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UserMoney1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserMoney1.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.WeeklyHrs.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WeeklyHrs.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.StatePlanCode.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.StatePlanCode.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.EligibleForRetirement.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EligibleForRetirement.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.EligibleForUnemployment.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EligibleForUnemployment.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.NetPay.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NetPay.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.AdditionalMoney.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AdditionalMoney.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.WorkersCompSubjectWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompSubjectWages.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.HolidayPay.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.HolidayPay.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.DisabilityDeduction.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DisabilityDeduction.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.FICAWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.FICAWages.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.RetirementWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RetirementWages.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.UnemploymentWages.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UnemploymentWages.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.PrintJobKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PrintJobKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' No client-side truncation, as on insert.
            par = New SqlClient.SqlParameter("@" & Fields.Notes.ToString, SqlDbType.Text, Integer.MaxValue, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Notes.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' Update reads the keys from the row's Original version, so the record is identified
            ' by the key values it had when loaded.
            par = New SqlClient.SqlParameter("@Original_" & Fields.WagesKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WagesKey.ToString, DataRowVersion.Original, Nothing)
            ' For example, a row loaded with WagesKey 301 and then edited to 305 is sent with
            ' @Original_WagesKey 301. No Current WagesKey parameter exists, so this command never
            ' writes the edited key.
            .Parameters.Add(par)

            ' smalldatetime holds whole minutes only, so a key value with seconds is rounded
            ' before the procedure compares it.
            par = New SqlClient.SqlParameter("@Original_" & Fields.CheckDateKey.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CheckDateKey.ToString, DataRowVersion.Original, Nothing)
            ' Both original keys come from the Original version. That version holds the values as
            ' loaded, or as they stood at the last AcceptChanges on the row.
            .Parameters.Add(par)

            ' No SqlDbType is given here, so the parameter type is inferred from the .NET type of
            ' the value.
            par = New SqlClient.SqlParameter("@CurrentUserKey", CurrentUserKey)
            ' The Integer value is inferred as Int. Like the insert's user parameter, it is read
            ' once, when the command is built.
            .Parameters.Add(par)
            ' Import is fixed for the life of this command, so every row updated through it
            ' carries the same flag.
            par = New SqlClient.SqlParameter("@Import", Import)
            ' The Boolean value is inferred as Bit.
            .Parameters.Add(par)
        End With

        With comDelete
            ' The delete shares cnMain and trans too, so if trans is rolled back, a delete made in
            ' the same save is undone along with the inserts and updates.
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' As with the update, NameOf gives only the final name, here Delete.
            .CommandText = NameOf(Procedures.Delete)

            ' Delete sends only BatchKey, the two original keys and the current user. None of the
            ' wage fields are sent.
            par = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
            ' After each run, the status can be read from
            ' comDelete.Parameters("@RETURN_VALUE").Value.
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@" & Fields.BatchKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.BatchKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(par)

            ' Delete takes its keys from the Original version, so the record is identified by the
            ' key values it had when loaded.
            par = New SqlClient.SqlParameter("@Original_" & Fields.WagesKey.ToString, SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WagesKey.ToString, DataRowVersion.Original, Nothing)
            .Parameters.Add(par)

            par = New SqlClient.SqlParameter("@Original_" & Fields.CheckDateKey.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CheckDateKey.ToString, DataRowVersion.Original, Nothing)
            ' This parameter matches the update's in type and row version, so delete and update
            ' identify a record by the same two original keys, rounded the same way.
            .Parameters.Add(par)

            ' Fixed at build time like the insert's user parameter, so a change of user needs new
            ' commands.
            par = New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CurrentUserKey)
            ' This is the last parameter. The method only builds the three commands and never
            ' executes any of them, so running them is left to the caller.
            .Parameters.Add(par)
        End With


    End Sub

End Class
