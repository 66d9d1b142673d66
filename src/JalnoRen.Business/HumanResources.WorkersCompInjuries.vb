' Saves a workers' compensation injury record and its child tables from one DataSet inside a
' single SQL transaction, using stored procedures. HrWorkersCompInjuriesSave builds insert, update
' and delete commands for the first table and hands them to UpdateDataset. When the DataSet holds
' more tables and the first one has rows, it does the same for payment history, monthly expenses
' and notes, and stamps each new child row with the parent key read back after the parent save.
' Miscellaneous payments come last, prepared by HrMiscelleaneousPaymentsProcs on the same
' connection and transaction. Any exception rolls the whole save back; otherwise everything
' commits together.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.Data.SqlHelper
Imports EVDEREL.EVDERELNumbers
Imports System.Windows.Forms
Imports JalnoRen.Controls
Imports System.Management
Imports FarPoint.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class HumanResources
    Inherits SasBusiness

#Region "Save Procs"
    ''' <summary>
    ''' Returns an UpdateResults that stays at (0, "") when every step succeeds, because the results
    ''' of the save calls are never assigned to it. On any exception it is replaced by what
    ''' SystemExceptionMessage builds from the error. The parent must be table 0 of ds. The child
    ''' tables are looked up by the names the Tables members give, so the caller's DataSet must use
    ''' exactly those table names.
    ''' </summary>
    Private Function HrWorkersCompInjuriesSave(ByVal ds As System.Data.DataSet) As UpdateResults
        ' One connection serves every command in the method, which is what lets a single
        ' transaction cover the parent, all three child tables and the payments.
        Dim Conn As New SqlConnection(ConnectionString)
        ' Starts as Nothing so the Commit and Rollback guards can tell whether BeginTransaction
        ' was ever reached; if opening or beginning fails, no rollback is attempted.
        Dim Trans As SqlTransaction = Nothing

        ' These three variables are reused: each section below assigns fresh commands to them
        ' before configuring the next table, and the last set is passed on to the miscellaneous
        ' payments step.
        Dim InsertComm As New SqlCommand
        Dim UpdateComm As New SqlCommand
        Dim DeleteComm As New SqlCommand

        ' This default is what is returned on success, so a count of 0 here does not mean nothing
        ' was saved.
        Dim rowsAffected As UpdateResults = New UpdateResults(0, "")
        ' Stays 0 unless the parent table has rows and the child sections run; once set, it is the
        ' value every newly inserted child row is sent as its parent key.
        Dim WorkersCompInjury_Key As Integer = 0

        ' All database work sits inside this Try, so any failure, from opening the connection
        ' through the payments save, reaches the single Catch that rolls back.
        Try
            ' Opening first means a bad connection string or an unreachable server fails before
            ' any command is built, and goes straight to the Catch with Trans still Nothing.
            Conn.Open()
            ' Every command below is given this transaction; SqlClient refuses to run a command on
            ' this connection without it while the transaction is open.
            Trans = Conn.BeginTransaction()

            '*****************************************************************************
            ' Workers Comp Injuries
            '*****************************************************************************

            With InsertComm
                .Connection = Conn
                .Transaction = Trans
                ' The insert command sends no WorkersCompInjuries_Key parameter, so the key of a
                ' new parent row is left to the procedure; only the update and delete commands are
                ' keyed on it.
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Insert.WorkersCompInjuries.ToString()
                ' The return value parameter has no source column, so it never reads from the row;
                ' it only receives the procedure's RETURN status after each call.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The constructor arguments are name, type, size, direction, isNullable False,
                ' precision 0, scale 0, source column, row version and value. The parameter name
                ' and the source column are both built from the same Fields member, so that text
                ' must match the stored procedure parameter and the DataTable column at once. For
                ' example, Fields.Incident_Key gives parameter @Incident_Key bound to column
                ' Incident_Key, read from the row's Current version.
                .Parameters.Add(New SqlParameter("@" & Fields.Incident_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Incident_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.InsuranceCarrier_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.InsuranceCarrier_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AdminAgency_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AdminAgency_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ClaimStatus_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ClaimStatus_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ClaimNumber.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ClaimNumber.ToString, DataRowVersion.Current, Nothing))
                ' SmallDateTime keeps time only to the minute and spans dates from 1900 through
                ' 2079, so DateSent values are rounded and must fall in that range.
                .Parameters.Add(New SqlParameter("@" & Fields.DateSent.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DateSent.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Company.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Company.ToString, DataRowVersion.Current, Nothing))
                ' Description and notes go as VarChar with a declared size of 1000; the contact
                ' and phone below are declared at 100 and 30.
                .Parameters.Add(New SqlParameter("@" & Fields.CaseDescription.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CaseDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CompanyContact.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CompanyContact.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CompanyPhone.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CompanyPhone.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CaseNotes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CaseNotes.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column and takes SystemSettings.CurrentUserKey as
                ' its value when the command is built, so every row this command saves passes the
                ' same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With UpdateComm
                .Connection = Conn
                .Transaction = Trans
                .CommandType = CommandType.StoredProcedure
                ' The update takes the same columns as the insert, plus the row's key and the two
                ' record-creation values.
                .CommandText = Procedures.Update.WorkersCompInjuries.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The row's own WorkersCompInjuries_Key tells the update procedure which record to
                ' change.
                .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuries_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuries_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Incident_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Incident_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.InsuranceCarrier_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.InsuranceCarrier_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AdminAgency_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AdminAgency_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ClaimStatus_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ClaimStatus_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ClaimNumber.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ClaimNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DateSent.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DateSent.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Company.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Company.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CaseDescription.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CaseDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CompanyContact.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CompanyContact.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CompanyPhone.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CompanyPhone.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CaseNotes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CaseNotes.ToString, DataRowVersion.Current, Nothing))
                ' These two read DataRowVersion.Original, so they carry the creation user and time
                ' as the row was loaded, not any edited value; the procedure receives them under
                ' @Original_ names next to the current columns.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationUser_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationUser_Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationTime.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With DeleteComm
                .Connection = Conn
                .Transaction = Trans
                .CommandType = CommandType.StoredProcedure
                ' The delete sends only the key, the two Original creation values and the user
                ' key; no other column of the row is passed.
                .CommandText = Procedures.Delete.WorkersCompInjuries.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuries_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuries_Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationUser_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationUser_Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationTime.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Arguments go in insert, delete, update order, which differs from the order the
            ' commands are declared in; passing them in another order would hand a different
            ' command to each slot. The parent table is addressed by its actual TableName, so
            ' whatever table sits at index 0 is saved as the injury record.
            UpdateDataset(InsertComm, DeleteComm, UpdateComm, ds, ds.Tables(0).TableName)

            ' Child tables are saved only when ds carries more than the parent table; a DataSet
            ' holding only table 0 saves the parent and commits.
            If ds.Tables.Count > 1 Then
                ' With no parent row there is no key to give new children, so every child section,
                ' including payments, is skipped, even if the child tables hold changes.
                If ds.Tables(0).Rows.Count > 0 Then
                    ' The key is read only after the parent save above has run, so children
                    ' receive whatever value the dataset holds for the parent at that point. For
                    ' example, if the parent row holds key 57, every child row inserted below is
                    ' sent 57.
                    WorkersCompInjury_Key = IntegerValue(ds, Fields.WorkersCompInjuries_Key.ToString)

                    '*****************************************************************************
                    ' Workers Comp Injuries Payment History
                    '*****************************************************************************

                    InsertComm = New SqlCommand
                    ' Fresh commands replace the parent ones here; the parent commands keep their
                    ' parameters and are not used again.
                    UpdateComm = New SqlCommand
                    DeleteComm = New SqlCommand
                    With InsertComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Insert.WorkersCompInjuriesPaymentHistory.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Unlike the other parameters, the parent key is passed by value through
                        ' the name/value constructor with no source column. Each new payment row
                        ' is therefore sent WorkersCompInjury_Key, whatever its own
                        ' WorkersCompInjuries_Key column holds. The Integer value makes SqlClient
                        ' infer an Int parameter.
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuries_Key.ToString, WorkersCompInjury_Key))
                        .Parameters.Add(New SqlParameter("@" & Fields.Provision_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Provision_Key.ToString, DataRowVersion.Current, Nothing))
                        ' Provision is sent as Int alongside Provision_Key, and both are read from
                        ' the row's Current version.
                        .Parameters.Add(New SqlParameter("@" & Fields.Provision.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Provision.ToString, DataRowVersion.Current, Nothing))
                        ' Amount is declared VarChar with size 25, so it travels as text, while
                        ' Paid on the next line is sent as Decimal.
                        .Parameters.Add(New SqlParameter("@" & Fields.Amount.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Paid.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Paid.ToString, DataRowVersion.Current, Nothing))
                        ' SqlDbType.Date carries only the calendar date, so any time part of
                        ' CheckDate, PostmarkDate or ReceiptDate is not kept.
                        .Parameters.Add(New SqlParameter("@" & Fields.CheckDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CheckDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.PostmarkDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PostmarkDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.ReceiptDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ReceiptDate.ToString, DataRowVersion.Current, Nothing))
                        ' Lost is a Bit, so the column must hold a Boolean or a value SqlClient
                        ' can convert to one.
                        .Parameters.Add(New SqlParameter("@" & Fields.Lost.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Lost.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With UpdateComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        ' The update keys on the history row's own key and, unlike the insert,
                        ' reads the parent key from the row's column instead of from
                        ' WorkersCompInjury_Key.
                        .CommandText = Procedures.Update.WorkersCompInjuriesPaymentHistory.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuriesPaymentHistory_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuriesPaymentHistory_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuries_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuries_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Provision_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Provision_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Provision.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Provision.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Amount.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Paid.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Paid.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.CheckDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CheckDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.PostmarkDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PostmarkDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.ReceiptDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ReceiptDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Lost.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Lost.ToString, DataRowVersion.Current, Nothing))
                        ' As with the parent, the creation user and time come from the row's
                        ' Original version.
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationUser_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationUser_Key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationTime.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With DeleteComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        ' The delete procedure receives only the history key, the Original
                        ' creation values and the user key.
                        .CommandText = Procedures.Delete.WorkersCompInjuriesPaymentHistory.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuriesPaymentHistory_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuriesPaymentHistory_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationUser_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationUser_Key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationTime.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    ' The table is found by the name the Tables member gives, not by index, so ds
                    ' must contain a table with exactly that name for its rows to be reached.
                    UpdateDataset(InsertComm, DeleteComm, UpdateComm, ds, Tables.WorkersCompInjuriesPaymentHistory.ToString())

                    '*****************************************************************************
                    ' Workers Comp Injuries Monthly Expenses
                    '*****************************************************************************

                    InsertComm = New SqlCommand
                    ' A new set of commands for monthly expenses, on the same connection and
                    ' transaction.
                    UpdateComm = New SqlCommand
                    DeleteComm = New SqlCommand
                    With InsertComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Insert.WorkersCompInjuriesMonthlyExpenses.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' New expense rows get the parent key from WorkersCompInjury_Key, not from
                        ' their own column.
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuries_Key.ToString, WorkersCompInjury_Key))
                        ' Start and end dates are sent as Date values, so only the day is kept.
                        .Parameters.Add(New SqlParameter("@" & Fields.ExpenseStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ExpenseStartDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.ExpenseEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ExpenseEndDate.ToString, DataRowVersion.Current, Nothing))
                        ' AmountPaid is declared TinyInt, whose range is 0 through 255, so the
                        ' column must hold whole numbers in that range for them to be sent.
                        .Parameters.Add(New SqlParameter("@" & Fields.AmountPaid.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AmountPaid.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With UpdateComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Update.WorkersCompInjuriesMonthlyExpenses.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' The expense row's own key selects the record to update; the parent key
                        ' here comes from the row.
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuriesMonthlyExpenses_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuriesMonthlyExpenses_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuries_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuries_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.ExpenseStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ExpenseStartDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.ExpenseEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ExpenseEndDate.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.AmountPaid.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AmountPaid.ToString, DataRowVersion.Current, Nothing))
                        ' These are Original-version creation values, as in the other update
                        ' commands.
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationUser_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationUser_Key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationTime.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With DeleteComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Delete.WorkersCompInjuriesMonthlyExpenses.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' The delete identifies the expense row by its own key, plus the Original
                        ' creation values and the user key.
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuriesMonthlyExpenses_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuriesMonthlyExpenses_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationUser_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationUser_Key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationTime.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    ' Expenses are saved after payment history and before notes, all inside the
                    ' same open transaction.
                    UpdateDataset(InsertComm, DeleteComm, UpdateComm, ds, Tables.WorkersCompInjuriesMonthlyExpenses.ToString())

                    '*****************************************************************************
                    ' Workers Comp Injuries Notes
                    '*****************************************************************************

                    InsertComm = New SqlCommand
                    ' The third child set is for notes, again built on the shared connection and
                    ' transaction.
                    UpdateComm = New SqlCommand
                    DeleteComm = New SqlCommand
                    With InsertComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Insert.WorkersCompInjuriesNotes.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Each new note is tied to the parent through WorkersCompInjury_Key.
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuries_Key.ToString, WorkersCompInjury_Key))
                        .Parameters.Add(New SqlParameter("@" & Fields.Comment.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Comment.ToString, DataRowVersion.Current, Nothing))
                        ' User_Key and Date_ are both declared VarChar with size 100, so whatever
                        ' those columns hold is sent as text, not as an integer or a date.
                        .Parameters.Add(New SqlParameter("@" & Fields.User_Key.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.User_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Date_.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Date_.ToString, DataRowVersion.Current, Nothing))
                        ' Payroll goes as VarChar with size 30, and GlobalComment on the next line
                        ' goes as a Bit.
                        .Parameters.Add(New SqlParameter("@" & Fields.Payroll.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Payroll.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.GlobalComment.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.GlobalComment.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With UpdateComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Update.WorkersCompInjuriesNotes.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' The note's own key selects the record; the parent key is read from the
                        ' row, not from the local variable.
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuriesNotes_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuriesNotes_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuries_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuries_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Comment.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Comment.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.User_Key.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.User_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Date_.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Date_.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Payroll.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Payroll.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.GlobalComment.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.GlobalComment.ToString, DataRowVersion.Current, Nothing))
                        ' As elsewhere, the creation values come from the row's Original version.
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationUser_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationUser_Key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationTime.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

                    End With

                    With DeleteComm
                        .Connection = Conn
                        .Transaction = Trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Delete.WorkersCompInjuriesNotes.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' The delete passes the note key, the Original creation values and the
                        ' user key.
                        .Parameters.Add(New SqlParameter("@" & Fields.WorkersCompInjuriesNotes_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WorkersCompInjuriesNotes_Key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationUser_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationUser_Key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordCreationTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordCreationTime.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    ' Notes are the last of the three child tables saved; the three variables now
                    ' hold the notes commands, and those are what the payments step below
                    ' receives.
                    UpdateDataset(InsertComm, DeleteComm, UpdateComm, ds, Tables.WorkersCompInjuriesNotes.ToString())

                    '*****************************************************************************
                    ' Save Miscellaneous Payment items
                    '*****************************************************************************

                    If ds.Tables(Tables.WorkersCompInjuriesPaymentHistory.ToString()).Rows.Count > 0 Then
                        ' This runs only when the history table has at least one row. If that
                        ' table is missing, ds.Tables returns Nothing and the check just above
                        ' throws, rolling everything back. The three command variables go in
                        ' insert, update, delete order, with the open connection, the transaction,
                        ' four zeros and a history key that IntegerValue reads from that table.
                        ' Whatever this call leaves in the three variables is what the Payments
                        ' save below uses.
                        HrMiscelleaneousPaymentsProcs(InsertComm, UpdateComm, DeleteComm, Conn, Trans, 0, 0, 0, 0, IntegerValue(ds, Tables.WorkersCompInjuriesPaymentHistory.ToString(), Fields.WorkersCompInjuriesPaymentHistory_Key.ToString))
                        '*****************************************************************************
                        '  Clear the payments of bogus null references before they are saved
                        '*****************************************************************************
                        DataClearNulls(ds, Tables.Payments.ToString, Fields.MiscTax.ToString)

                        ' Payments are saved with the same insert, delete, update order as the
                        ' other tables, only after the MiscTax cleanup just above. This save runs
                        ' inside the transaction, so a failure here also undoes the parent and
                        ' child saves.
                        UpdateDataset(InsertComm, DeleteComm, UpdateComm, ds, Tables.Payments.ToString())
                    End If

                End If
            End If

            ' The transaction's work is committed only here, and only when every save above
            ' finished without throwing.
            If Not Trans Is Nothing Then Trans.Commit()

        Catch ex As Exception
            ' The error is turned into the returned UpdateResults before rolling back, so the
            ' caller gets the failure as a value and not as an exception.
            rowsAffected = SystemExceptionMessage(ex)
            ' Rollback undoes every table saved so far in this call, parent and children alike;
            ' Trans is Nothing only when the failure came at or before BeginTransaction.
            If Not Trans Is Nothing Then Trans.Rollback()
        Finally
            If Not Conn Is Nothing Then
                ' Closing only when the connection is not already closed avoids closing it twice;
                ' this runs on success and on failure.
                If Conn.State <> ConnectionState.Closed Then Conn.Close()
            End If
            ' Disposing releases the connection after it has been closed, on every path out of the
            ' Try.
            Conn.Dispose()
        End Try

        ' This is either the untouched (0, "") result from a successful save or the error result
        ' set in the Catch.
        Return rowsAffected

    End Function

#End Region

End Class
