' Builds the three stored-procedure commands that write employee rows for the Payroll class:
' insert, update and delete. All three are bound to the connection and transaction the caller
' passes in, so whatever they write commits or rolls back with that transaction. Almost every
' input parameter names a source column and the Current row version, so a row's column values can
' be copied into it just before the command runs. Update and delete also read the Original
' versions of EntityKey and TempKey, while insert takes its EmployeeKey from the method argument
' instead of the row. Nothing runs here; the caller executes the returned commands.
#Region "Imports"

Imports System
Imports System.Drawing.Printing
Imports System.Data
Imports System.Math
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabControl
Imports CookComputing.XmlRpc
Imports NortaNix
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports JalnoRen.Business.Helper
Imports JalnoRen.Business.Helper.DateTimeHelper
Imports JalnoRen.Business.Helper.DecimalHelper
Imports JalnoRen.Business.Helper.BoolHelper


#End Region

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Private Methods"

#Region "Database Commands"

#Region "Employee"

    ''' <summary>
    ''' The three ByRef command arguments are outputs: on return they hold newly built commands. The
    ''' connection and transaction are only read and assigned to the commands, never replaced.
    ''' EntityKey is used once, as the fixed EmployeeKey value on the insert command; update and
    ''' delete take their keys from row columns.
    ''' </summary>
    Private Sub EmployeeeCommands(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, _
                                    ByRef comInsert As SqlCommand, _
                                    ByRef comUpdate As SqlCommand, _
                                    ByRef comDelete As SqlCommand, _
                                    ByVal EntityKey As Integer)


        ' Each call creates fresh command objects. If the caller's variables already held
        ' commands, those are overwritten instead of reused. Adding these parameters to a reused
        ' command would put a second parameter with the same name beside each existing one.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        ' Insert command: 41 parameters. EmployeeKey and CurrentUserKey carry fixed values, and
        ' all the other inputs come from row columns.
        With comInsert
            .Connection = cnMain
            ' The transaction must belong to the connection set just above. If the connection has
            ' an open transaction and a command's Transaction is not set to it, SqlClient refuses
            ' to execute the command.
            .Transaction = trans
            ' With CommandType.StoredProcedure, SqlClient sends each parameter by its name. That
            ' is why insert and update can list the same fields in a different order, such as SSN
            ' third here but eighth in update.
            .CommandType = CommandType.StoredProcedure
            ' NameOf is resolved at compile time to the identifier of the referenced member.
            ' Renaming that member changes the procedure name sent to the server.
            .CommandText = NameOf(SU.Procedures.Insert)
            ' A ReturnValue parameter receives the integer returned by the procedure's RETURN
            ' statement after execution. Its value starts as Nothing and is meaningful only once
            ' the command has run.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' This overload takes only a name and a value, so there is no source column and the
            ' type is inferred from the Integer value as Int. Every row inserted with this command
            ' gets the same EmployeeKey, the EntityKey argument, whatever the row's own column
            ' holds.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EntityKey))
            ' The positional arguments here and on the following lines are: type, size, direction,
            ' not nullable, precision 0, scale 0, source column, row version and an initial value
            ' of Nothing. Because the source column matches the field name, the row column with
            ' that name supplies the value when the parameter is filled from a row.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeIDKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeIDKey.ToString, DataRowVersion.Current, Nothing))
            ' For variable-length strings, an explicit Size caps what is sent. A 34-character
            ' value would reach the procedure as its first 30 characters, not as an error.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeSSN.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeSSN.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeTitleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTitleKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PersonKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PersonKey.ToString, DataRowVersion.Current, Nothing))
            ' CompanyKey comes before TaxJurisdictionKey here but after it in update. Binding by
            ' name makes the order irrelevant.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CompanyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CompanyKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TaxJurisdictionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxJurisdictionKey.ToString, DataRowVersion.Current, Nothing))
            ' Size is ignored for fixed-length types such as Date and Int, so the 10 has no
            ' effect. A Date parameter carries only the calendar day, so any time of day in the
            ' row's value is dropped before it reaches the procedure.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeHireDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeHireDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeTermDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTermDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeRehireDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeRehireDate.ToString, DataRowVersion.Current, Nothing))
            ' SmallInt holds −32768 to 32767. A row value outside that range makes the conversion
            ' fail when the command runs, instead of being clipped.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLastW4Additions.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLastW4Additions.ToString, DataRowVersion.Current, Nothing))
            ' Precision and scale are passed as 0 for every Decimal parameter in this method, so
            ' none of them fixes the number of digits at this point.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLastW4Deductions.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLastW4Deductions.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLast4FillingStatus.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLast4FillingStatus.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLast4TaxPercent.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLast4TaxPercent.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLastI9Date.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLastI9Date.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeCreationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeCreationDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeCreatedByKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeCreatedByKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeBillingDepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeBillingDepartmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeI9Code.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeI9Code.ToString, DataRowVersion.Current, Nothing))
            ' Notes is capped at 100 characters. For example, a 130-character note is sent as its
            ' first 100 characters, and the remaining 30 never reach the database.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeNotes.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeNotes.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWorkPhone.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWorkPhone.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeI9DocumentTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeI9DocumentTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeGroupTermDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeGroupTermDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeManager.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeManager.ToString, DataRowVersion.Current, Nothing))
            ' Bit parameters map a Boolean column to 1 for True and 0 for False.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeActiveFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeActiveFlag.ToString, DataRowVersion.Current, Nothing))
            ' Text with Integer.MaxValue as the size sets no practical length cap, unlike the
            ' VarChar fields above it, so the whole internal-notes string is sent.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeInternalNotes.ToString, SqlDbType.Text, Integer.MaxValue, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeInternalNotes.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeePayrollCheckOptionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeePayrollCheckOptionKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.UserIDKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserIDKey.ToString, DataRowVersion.Current, Nothing))
            ' This percent field is sent as VarChar of length 15, not as a Decimal. Whatever
            ' string the row holds is passed through, cut to 15 characters if longer.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchPercent.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchPercent.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchAccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchChangeDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchChangeDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchChangeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchChangeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeRegDayHoursStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeRegDayHoursStartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeRegDayHoursEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeRegDayHoursEndDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeDateOfBirth.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDateOfBirth.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebPassword.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebPassword.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeI9FromDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeI9FromDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeExportID.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeExportID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchYearKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchYearKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeI9ToDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeI9ToDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeTimeAway.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTimeAway.ToString, DataRowVersion.Current, Nothing))
            ' The source column is empty, so this parameter is never filled from a row. Its value
            ' is read from SystemSettings once, when this method runs, and every row processed
            ' with this command sends that same user key even if the current user changes later.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' Update command: the same field set as insert, plus the Original_ keys. It shares the
        ' connection and transaction, so inserts and updates made in one pass succeed or roll back
        ' together.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' This is the same compile-time name rule as for insert, applied to the update
            ' procedure.
            .CommandText = NameOf(SU.Procedures.Update)
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Unlike insert, EmployeeKey here comes from the row's Current column value, so an
            ' update targets whichever key the row currently holds.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeIDKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeIDKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeTitleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTitleKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PersonKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PersonKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TaxJurisdictionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxJurisdictionKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CompanyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CompanyKey.ToString, DataRowVersion.Current, Nothing))
            ' SSN is placed later in this list than in insert. It still binds correctly, because
            ' stored-procedure parameters are matched by name.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeSSN.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeSSN.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeHireDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeHireDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeTermDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTermDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeRehireDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeRehireDate.ToString, DataRowVersion.Current, Nothing))
            ' This has the same SmallInt range limit as on insert. An out-of-range row value makes
            ' the update fail during parameter conversion.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLastW4Additions.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLastW4Additions.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLastW4Deductions.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLastW4Deductions.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLast4FillingStatus.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLast4FillingStatus.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLast4TaxPercent.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLast4TaxPercent.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeLastI9Date.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeLastI9Date.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeCreationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeCreationDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeCreatedByKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeCreatedByKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeBillingDepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeBillingDepartmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeI9Code.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeI9Code.ToString, DataRowVersion.Current, Nothing))
            ' This has the same 100-character cap as on insert, so an edited note longer than that
            ' is stored cut short.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeNotes.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeNotes.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWorkPhone.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWorkPhone.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeI9DocumentTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeI9DocumentTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeGroupTermDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeGroupTermDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeManager.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeManager.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeActiveFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeActiveFlag.ToString, DataRowVersion.Current, Nothing))
            ' The Text parameter takes the whole internal-notes string on update as well.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeInternalNotes.ToString, SqlDbType.Text, Integer.MaxValue, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeInternalNotes.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeePayrollCheckOptionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeePayrollCheckOptionKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.UserIDKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserIDKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchPercent.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchPercent.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchAccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchChangeDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchChangeDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchChangeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchChangeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeRegDayHoursStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeRegDayHoursStartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeRegDayHoursEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeRegDayHoursEndDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeDateOfBirth.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDateOfBirth.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebPassword.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebPassword.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeI9FromDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeI9FromDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeExportID.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeExportID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeWebNetMatchYearKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWebNetMatchYearKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeI9ToDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeI9ToDate.ToString, DataRowVersion.Current, Nothing))
            ' This is the last field parameter shared with insert. The two lists carry the same
            ' employee fields, so a field added to one list must also be added to the other for
            ' both procedures to receive it.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeTimeAway.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTimeAway.ToString, DataRowVersion.Current, Nothing))
            ' DataRowVersion.Original takes the value the row had when it was loaded or last
            ' accepted, not its edited value. The procedure therefore receives this key as it was
            ' before any change made in memory.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.EntityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntityKey.ToString, DataRowVersion.Original, Nothing))
            ' TempKey is typed SmallDateTime and read from the Original version. SQL Server keeps
            ' smalldatetime only to the minute, so a value of 10:15:29 is held as 10:15 and
            ' 10:15:30 as 10:16, and any matching on it works at that precision.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TempKey.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TempKey.ToString, DataRowVersion.Original, Nothing))
            ' The user key is captured at build time, exactly as for the insert command.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' Delete command: it carries only the return value, the current EmployeeKey, the two
        ' Original_ values and the user key, so no employee field data is sent.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = NameOf(SU.Procedures.Delete)
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' EmployeeKey is taken from the Current version here, while the two parameters below
            ' use Original. The procedure receives both kinds of value.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
            ' The Original EntityKey is sent in the same way as on update, so both procedures
            ' receive the row's pre-edit key.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.EntityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntityKey.ToString, DataRowVersion.Original, Nothing))
            ' The same minute-precision SmallDateTime Original value as on update is passed here.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TempKey.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TempKey.ToString, DataRowVersion.Original, Nothing))
            ' This is the same fixed user key, read once when the commands are built.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

    End Sub

#End Region


#End Region


#End Region

End Class
