' Saves two kinds of data, MOSIS school rows and new-employee staff assignment rows, to SQL Server
' through stored procedures. Each save method opens its own connection and begins a transaction
' before it builds or runs any command. It then pushes the DataSet changes through
' SqlHelper.UpdateDataset or per-row ExecuteNonQuery calls, and commits or rolls back as one unit.
' Exceptions are caught and returned as an UpdateResults value, so callers must check the result
' to detect failure. Option Compare Text makes string comparisons in this file case-insensitive,
' so an ImportOption of "overwrite" also selects the truncate path.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Data.OleDb
Imports JalnoRen.Data
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.BusinessClasses 
Imports JalnoRen.Controls
Imports <xmlns:ns="urn:schemas-microsoft-com:office:spreadsheet">

Partial Public Class Payroll 
    Inherits SasBusiness


#Region " Methods "


#Region "MOSIS"

    ''' <summary>
    ''' Fills the caller's three command variables through ByRef, replacing whatever objects they
    ''' held. Every command is tied to the given connection and transaction, so the transaction must
    ''' already be open. Each parameter's source column names a DataTable column, and the adapter
    ''' copies that row value in for each changed row.
    ''' </summary>
    Private Sub MOSISSchoolCommands(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand)
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Insert.prNE03020MOSIS_SchoolInsert.ToString

            ' The return value has no source column, so no row value is copied in; it only
            ' receives the procedure's return code.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", Int, 10, ParameterDirection.ReturnValue, False, _
                 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.STF_EducationalOrgKey.ToString, Int, 10, ParameterDirection.Input, False, _
                0, 0, Fields.STF_EducationalOrgKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.STF_SchoolYear.ToString, VarChar, 4, ParameterDirection.Input, False, _
                0, 0, Fields.STF_SchoolYear.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EducationOrganizationIdentificationCode.ToString, VarChar, 2, ParameterDirection.Input, False, _
                0, 0, Fields.EducationOrganizationIdentificationCode.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SEC_WorkSiteID.ToString, VarChar, 4, ParameterDirection.Input, False, _
                0, 0, Fields.SEC_WorkSiteID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeFTE.ToString, [Decimal], 3, ParameterDirection.Input, False, _
                0, 0, Fields.EmployeeFTE.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.NonTCHRWorkDayCount.ToString, Int, 10, ParameterDirection.Input, False, _
                0, 0, Fields.NonTCHRWorkDayCount.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.POS_PositionCode.ToString, TinyInt, 3, ParameterDirection.Input, False, _
                0, 0, Fields.POS_PositionCode.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EAD_BeginDate.ToString, [Date], 10, ParameterDirection.Input, False, _
                0, 0, Fields.EAD_BeginDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EAD_EndDate.ToString, [Date], 10, ParameterDirection.Input, False, _
                0, 0, Fields.EAD_EndDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SecondarySchool.ToString, VarChar, 70, ParameterDirection.Input, False, _
                0, 0, Fields.SecondarySchool.ToString, DataRowVersion.Current, Nothing))
            ' CurrentUserKey has an empty source column, so the adapter never overwrites it from
            ' the row. Its value is read once here and is shared by every row in the batch.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
                0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' Unlike the insert, the update also sends the NE03020MOSIS_SchoolKey column.
            .CommandText = Procedures.Update.prNE03020MOSIS_SchoolUpdate.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", Int, 10, ParameterDirection.ReturnValue, False, _
                0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.NE03020MOSIS_SchoolKey.ToString, Int, 10, ParameterDirection.Input, False, _
                0, 0, Fields.NE03020MOSIS_SchoolKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.STF_EducationalOrgKey.ToString, Int, 10, ParameterDirection.Input, False, _
                0, 0, Fields.STF_EducationalOrgKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.STF_SchoolYear.ToString, VarChar, 4, ParameterDirection.Input, False, _
                0, 0, Fields.STF_SchoolYear.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EducationOrganizationIdentificationCode.ToString, VarChar, 2, ParameterDirection.Input, False, _
                0, 0, Fields.EducationOrganizationIdentificationCode.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SEC_WorkSiteID.ToString, VarChar, 4, ParameterDirection.Input, False, _
                0, 0, Fields.SEC_WorkSiteID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeFTE.ToString, [Decimal], 3, ParameterDirection.Input, False, _
                0, 0, Fields.EmployeeFTE.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.NonTCHRWorkDayCount.ToString, Int, 10, ParameterDirection.Input, False, _
                0, 0, Fields.NonTCHRWorkDayCount.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.POS_PositionCode.ToString, TinyInt, 3, ParameterDirection.Input, False, _
                0, 0, Fields.POS_PositionCode.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EAD_BeginDate.ToString, [Date], 10, ParameterDirection.Input, False, _
                0, 0, Fields.EAD_BeginDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EAD_EndDate.ToString, [Date], 10, ParameterDirection.Input, False, _
                0, 0, Fields.EAD_EndDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SecondarySchool.ToString, VarChar, 70, ParameterDirection.Input, False, _
                0, 0, Fields.SecondarySchool.ToString, DataRowVersion.Current, Nothing))
            ' These two parameters use DataRowVersion.Original, so the procedure gets
            ' STF_SchoolKey and STF_LastChangedDate as they were when the row was loaded, not as
            ' they were edited.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.STF_SchoolKey.ToString, Int, 10, ParameterDirection.Input, False, _
                0, 0, Fields.STF_SchoolKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.STF_LastChangedDate.ToString, SmallDateTime, 16, ParameterDirection.Input, False, _
                0, 0, Fields.STF_LastChangedDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
                     0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' The delete sends only the school key, the two original values and the user key; a
        ' deleted row's data columns are not passed.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.prNE03020MOSIS_SchoolDelete.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", Int, 10, ParameterDirection.ReturnValue, False, _
                0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.NE03020MOSIS_SchoolKey.ToString, Int, 10, ParameterDirection.Input, False, _
                0, 0, Fields.NE03020MOSIS_SchoolKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.STF_SchoolKey.ToString, Int, 10, ParameterDirection.Input, False, _
                0, 0, Fields.STF_SchoolKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.STF_LastChangedDate.ToString, SmallDateTime, 16, ParameterDirection.Input, False, _
                0, 0, Fields.STF_LastChangedDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
                     0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

    ''' <summary>
    ''' Saves all pending inserts, updates and deletes in the first table of ds, in one transaction.
    ''' </summary>
    Private Function PrMOSISSchoolSave(ByVal ds As DataSet) As UpdateResults
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        Dim comInsert As New SqlCommand
        Dim comUpdate As New SqlCommand
        Dim comDelete As New SqlCommand
        Dim upd As New UpdateResults(0, "")

        Try
            'Do not pass null values to database
            DataClearNulls(ds, ds.Tables(0).TableName, Fields.STF_EducationalOrgKey.ToString)

            'Initialize the connection, commands and transaction object for this batch of updates
            cnMain.Open()
            ' The transaction is begun before the commands are built because SqlClient rejects a
            ' command on a connection that has a pending local transaction unless the command
            ' carries that transaction.
            trans = cnMain.BeginTransaction
            MOSISSchoolCommands(cnMain, trans, comInsert, comUpdate, comDelete)

            ' The commands hold a reference to the connection and transaction opened above.
            'Perform Updates
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

            'Commit Transaction
            If Not trans Is Nothing Then
                ' Reached only if every row's procedure call succeeded; any exception skips the
                ' commit and goes to the rollback below.
                trans.Commit()
            End If

        Catch exp As Exception
            ' The exception is not rethrown; the caller learns of the failure only from the
            ' returned UpdateResults.
            upd = SystemExceptionMessage(exp)
            If Not trans Is Nothing Then
                ' trans is still Nothing when the failure comes before BeginTransaction, for
                ' example when Open fails, so there is nothing to roll back. Otherwise every row
                ' written in this batch is undone.
                trans.Rollback()
            End If
        Finally
            ' cnMain is created with New, so it is never Nothing here. The state check avoids
            ' closing a connection that never opened, and Dispose runs in every case.
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()
        End Try
        ' Returns the initial (0, "") result unless an exception replaced it.
        Return upd
    End Function
#End Region

#Region "New Employee"

    ''' <summary>
    ''' Imports staff assignment rows in one of two modes. In "Overwrite" mode the truncate
    ''' procedure runs and then the import table is saved. In any other mode each import row is
    ''' merged into the rows returned by the search procedure.
    ''' </summary>
    Private Function PrNEStaffAssignmentSave(ByVal dvImport As DataView, ByVal ImportOption As String) As UpdateResults
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        Dim comInsert As New SqlCommand
        Dim comUpdate As New SqlCommand
        Dim comDelete As New SqlCommand
        Dim upd As New UpdateResults(0, "")

        Try

            'Initialize the connection, commands and transaction object for this batch of updates
            If ImportOption = "Overwrite" Then
                cnMain.Open()
                trans = cnMain.BeginTransaction
                ' The truncate procedure runs under the same transaction as the saves that follow,
                ' so it is committed or rolled back together with them.
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, Procedures.Truncate.prNEStaffAssignmentTruncate.ToString)
                PrNeStaffAssignmentProcs(cnMain, trans, comInsert, comUpdate, comDelete)
                ' UpdateDataset is given the whole table behind dvImport, so every pending change
                ' in that table is saved, including rows hidden by the view's filter.
                SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, dvImport.Table.DataSet, dvImport.Table.TableName)
            Else
                'Add or Update
                Dim dv As DataView = GetDataView(Procedures.Search.prNEStaffAssignmentSearch.ToString)
                ' The search results in dv are loaded before any connection is opened here, and
                ' the matching loop runs with no transaction held.
                For Each drv As DataRowView In dvImport
                    ' The org key is compared as a quoted value, and an empty org key matches no
                    ' row. The other three values are compared as quoted strings. Current rows without an
                    ' ActualEmploymentChangeDate never match, so an import row that would only
                    ' match such a row is added as new.
                    dv.RowFilter = Fields.STF_EducationalOrgKey.ToString & "=" & OrgKeyFilterLiteral(drv.Item(Fields.STF_EducationalOrgKey.ToString).ToString) & _
                        " And " & Fields.EmployeeNumber.ToString & "=" & EVDERELStrings.FormatSQL(drv.Item(Fields.EmployeeNumber.ToString).ToString) & _
                        " And " & Fields.WorksitePIN.ToString & "=" & EVDERELStrings.FormatSQL(drv.Item(Fields.WorksitePIN.ToString).ToString) & _
                        " And " & Fields.WorkSiteCode.ToString & "=" & EVDERELStrings.FormatSQL(drv.Item(Fields.WorkSiteCode.ToString).ToString) & _
                            " And " & Fields.ActualEmploymentChangeDate.ToString & " Is Not Null"

                    ' With no match, a new row is built from the import row. Because it is added
                    ' to the table, the insert command handles it on save.
                    If dv.Count = 0 Then
                        'Add
                        Dim dr As DataRow = dv.Table.NewRow
                        ' The import row's values are copied into the new row by CopyDataRow, with
                        ' ActualEmploymentChangeDate passed as its third argument.
                        EVDEREL.EVDERELData.CopyDataRow(drv.Row, dr, Fields.ActualEmploymentChangeDate.ToString)
                        ' A later import row with the same four values will not match this row
                        ' unless its ActualEmploymentChangeDate was filled in, so it would be
                        ' added again.
                        dv.Table.Rows.Add(dr)
                    Else
                        ' When several existing rows match, only the first row in the view's order
                        ' is changed, and the rest are left alone.
                        Dim dr As DataRow = dv.Item(0).Row
                        'Overwrite only with values not null
                        dr.Item(Fields.STF_PersonnelNumber.ToString) = ImportValue(drv.Row, dr, Fields.STF_PersonnelNumber)
                        ' Only STF_PersonnelNumber, SEC_StaffKey and SchoolOfRecordTypeKey are
                        ' refreshed on a match; the import row's other columns are not copied.
                        dr.Item(Fields.SEC_StaffKey.ToString) = ImportValue(drv.Row, dr, Fields.SEC_StaffKey)
                        dr.Item(Fields.SchoolOfRecordTypeKey.ToString) = ImportValue(drv.Row, dr, Fields.SchoolOfRecordTypeKey)
                    End If
                Next
                ' The added and changed rows are saved in one transaction, as in the Overwrite path.
                cnMain.Open()
                ' The connection is opened only after all rows are merged. An exception inside the
                ' loop therefore leaves trans as Nothing, and the merged rows are discarded with
                ' the local view.
                trans = cnMain.BeginTransaction
                PrNeStaffAssignmentProcs(cnMain, trans, comInsert, comUpdate, comDelete)
                ' The whole search table is saved. Rows that were not added or changed have no
                ' pending change, so no command runs for them.
                SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, dv.Table.DataSet, dv.Table.TableName)
            End If
            'Commit Transaction
            If Not trans Is Nothing Then
                ' One commit covers both the truncate path and the merge path.
                trans.Commit()
            End If

        Catch exp As Exception
            ' Failures are reported the same way as in the other save methods: through the
            ' returned result, with a rollback when a transaction exists.
            upd = SystemExceptionMessage(exp)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()
        End Try
        ' Returns the initial (0, "") result unless an exception replaced it.
        Return upd

    End Function

    ''' <summary>
    ''' Turns an org key into a RowFilter literal. For example, "" becomes Null and "12" becomes
    ''' FormatSQL("12"). A DBNull item's ToString is an empty string, so a missing org key also maps
    ''' to Null.
    ''' </summary>
    Private Function OrgKeyFilterLiteral(ByVal value As String) As String
        If value.Length = 0 Then Return "Null"
        Return EVDERELStrings.FormatSQL(value)
    End Function

    ''' <summary>
    ''' For each edited row that has a NewAssignmentDate, calls the dates-update procedure once,
    ''' passing both the current and the New personnel number and staff key.
    ''' </summary>
    Private Function PrNEStaffAssignmentDatesUpdate(ByVal ds As DataSet) As UpdateResults
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        Dim comInsert As New SqlCommand
        Dim comUpdate As New SqlCommand
        Dim comDelete As New SqlCommand
        Dim upd As New UpdateResults(0, "")

        Try
            cnMain.Open()
            trans = cnMain.BeginTransaction

            ' One timestamp is taken before the loop, so every row in this batch is sent the same
            ' @LastChangedDate.
            Dim dtNow As Date = Date.Now
            ' ModifiedCurrent limits the view to rows in the Modified state and shows their
            ' current values. Added, deleted and unchanged rows are skipped even when
            ' NewAssignmentDate is set.
            Dim dv As New DataView(ds.Tables(0), "NewAssignmentDate is not null", "", DataViewRowState.ModifiedCurrent)

            For Each drv As DataRowView In dv
                ' NewAssignmentDate only decides which rows are sent; it is not one of the
                ' parameters. Each parameter's SQL type is inferred from the item's value.
                Dim Params As SqlParameter() = { _
                    New SqlParameter("@" & Fields.STF_PersonnelNumber.ToString, drv.Item(Fields.STF_PersonnelNumber.ToString)), _
                    New SqlParameter("@" & Fields.SEC_StaffKey.ToString, drv.Item(Fields.SEC_StaffKey.ToString)), _
                    New SqlParameter("@New" & Fields.STF_PersonnelNumber.ToString, drv.Item("New" & Fields.STF_PersonnelNumber.ToString)), _
                    New SqlParameter("@New" & Fields.SEC_StaffKey.ToString, drv.Item("New" & Fields.SEC_StaffKey.ToString)), _
                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                    New SqlParameter("@LastChangedDate", dtNow)}

                ' Each call runs inside the shared transaction. The first failing row ends the
                ' loop, and the rollback then undoes the calls already made for earlier rows.
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, Procedures.Update.prNEStaffAssignmentDatesUpdate.ToString, Params)
            Next

            'Commit Transaction
            If Not trans Is Nothing Then
                trans.Commit()
            End If

        Catch exp As Exception
            upd = SystemExceptionMessage(exp)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()
        End Try
        Return upd
    End Function

    ''' <summary>
    ''' Saves the pending changes of the table named Tables.NEStaffAssignment in ds, in one
    ''' transaction. It does no truncate and no merge, unlike the import overload.
    ''' </summary>
    Private Function PrNEStaffAssignmentSave(ByVal ds As DataSet) As UpdateResults
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        Dim comInsert As New SqlCommand
        Dim comUpdate As New SqlCommand
        Dim comDelete As New SqlCommand
        Dim upd As New UpdateResults(0, "")

        Try

            'Initialize the connection, commands and transaction object for this batch of updates
            cnMain.Open()
            trans = cnMain.BeginTransaction
            ' The commands are built only after BeginTransaction, for the same reason as in
            ' PrMOSISSchoolSave.
            PrNeStaffAssignmentProcs(cnMain, trans, comInsert, comUpdate, comDelete)

            'Perform Updates
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(Tables.NEStaffAssignment.ToString).TableName)

            'Commit Transaction
            If Not trans Is Nothing Then
                ' Commits only after all of the table's pending changes were saved without an
                ' exception.
                trans.Commit()
            End If

        Catch exp As Exception
            ' The error is returned in the result, and the rollback leaves the database as it was
            ' before this call.
            upd = SystemExceptionMessage(exp)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()
        End Try
        ' Returns the initial (0, "") result unless an exception replaced it.
        Return upd

    End Function


#End Region


#End Region

End Class
