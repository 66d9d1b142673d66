' Option Compare Text makes every string comparison in this file case-insensitive, including the
' Select Case matches on form and procedure names. The file builds the stored-procedure insert,
' update and delete commands for employee negotiation rate rows. Each parameter is bound to a
' source column and a row version, which is what a DataAdapter uses to fill values from each
' changed row. The three commands share the caller's connection and transaction, so their changes
' commit or roll back together. It also supplies select parameters for the deductions form and
' names the result tables of several select procedures so callers can find them by name.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Reflection
Imports NortaNix
Imports JalnoRen.Interfaces

Partial Public Class Negotiations
    Inherits SasBusiness

#Region "Private Methods"

    ''' <summary>
    ''' Builds three new commands and hands them back through the ByRef arguments, replacing
    ''' whatever the caller passed in, so any earlier commands in those variables are no longer
    ''' referenced here. All three get the same connection and transaction, so the caller must
    ''' already have opened cnMain and begun trans before these commands run.
    ''' </summary>
    Private Sub NgEmployeeNegotiationRatesProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand,
        ByRef comDelete As SqlCommand, ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction)
        comInsert = New SqlCommand()
        comUpdate = New SqlCommand()
        comDelete = New SqlCommand()
        '----------------------------------------------------------------------------------------
        ' Set up connection and Transaction
        '----------------------------------------------------------------------------------------
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The procedure name comes from the enum member's name, so that member must be spelled
            ' exactly as the stored procedure is named in the database.
            .CommandText = SU.Procedures.Insert.spNG_Insert_EmployeeNegotiationRates.ToString()
            '----------------------------------------------------------------------------------------
            ' There are different parameters for each procedure. This could have been done in a loop
            ' However it is not expected that stored procedures will change much.
            '----------------------------------------------------------------------------------------
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue,
                False,
                0,
                0, "",
                DataRowVersion.Current, Nothing))
            ' Each name is "@" plus the field enum name, and that same name is the source column,
            ' so the DataTable column, the procedure parameter and the enum member must all share
            ' one spelling. For example, EmployeeKey gives the parameter @EmployeeKey, filled from
            ' the EmployeeKey column.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input,
                False, 0,
                0, SU.Fields.EmployeeKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiatorKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input,
                False, 0, 0,
                SU.Fields.NegotiatorKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationReasonCodeKey.ToString(), SqlDbType.Int, 10,
                ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationReasonCodeKey.ToString(),
                DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Rate.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input,
                False, 0,
                0, SU.Fields.Rate.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Hours.ToString(), SqlDbType.Decimal, 14, ParameterDirection.Input,
                False, 0,
                0, SU.Fields.Hours.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SortOrder.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input,
                False,
                0, 0, SU.Fields.SortOrder.ToString(), DataRowVersion.Current, Nothing))
            ' A size of 0 on an NVarChar parameter lets the provider take the size from the value,
            ' so notes of any length are sent without truncation here.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationNotes.ToString(), SqlDbType.NVarChar, 0,
                ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationNotes.ToString(),
                DataRowVersion.Current, Nothing))
            ' With no source column, this value is not taken from the row. It is read from
            ' SystemSettings once, when the commands are built, and every row processed by these
            ' commands sends that same user key.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0,
                0, "",
                DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        ' Update sends the same editable fields as insert. It also sends the row's original key
        ' and modification date, so the row is identified by the values it was loaded with rather
        ' than by edited ones.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.spNG_Update_EmployeeNegotiationRates.ToString()
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue,
                False,
                0, 0, "",
                DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input,
                False, 0,
                0, SU.Fields.EmployeeKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiatorKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input,
                False, 0, 0,
                SU.Fields.NegotiatorKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationReasonCodeKey.ToString(), SqlDbType.Int, 10,
                ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationReasonCodeKey.ToString(),
                DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Rate.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input,
                False, 0,
                0, SU.Fields.Rate.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Hours.ToString(), SqlDbType.Decimal, 14, ParameterDirection.Input,
                False, 0,
                0, SU.Fields.Hours.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SortOrder.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input,
                False,
                0, 0, SU.Fields.SortOrder.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationNotes.ToString(), SqlDbType.NVarChar, 0,
                ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationNotes.ToString(),
                DataRowVersion.Current, Nothing))
            ' DataRowVersion.Original makes the adapter send the key as the row was first loaded.
            ' The row can still be located even if the key column was changed in memory.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.NegotiationKey.ToString(), SqlDbType.Int, 10,
                ParameterDirection.Input,
                False, 0, 0, SU.Fields.NegotiationKey.ToString(), DataRowVersion.Original, Nothing))
            ' The original DateModified is sent as read, not as edited, so the procedure receives
            ' the timestamp the row had when the caller fetched it.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString(), SqlDbType.SmallDateTime, 16,
                ParameterDirection.Input, False, 0, 0, SU.Fields.DateModified.ToString(),
                DataRowVersion.Original,
                Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0,
                0, "",
                DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        ' Delete sends only the employee key, the original negotiation key and modification date,
        ' and the current user. None of the rate, hours or notes fields are needed.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.spNG_Delete_EmployeeNegotiationRates.ToString()
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue,
                False,
                0, 0, "",
                DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input,
                False, 0,
                0, SU.Fields.EmployeeKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.NegotiationKey.ToString(), SqlDbType.Int, 10,
                ParameterDirection.Input,
                False, 0, 0, SU.Fields.NegotiationKey.ToString(), DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString(), SqlDbType.SmallDateTime, 16,
                ParameterDirection.Input, False, 0, 0, SU.Fields.DateModified.ToString(),
                DataRowVersion.Original,
                Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0,
                0, "",
                DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

#End Region

    Public Overrides Function MainSelectParameters(ByVal SasBaseForm As ISasForms, ByVal lngPrimaryKey As Long) As IDbDataParameter()
        Try
            Select Case SasBaseForm.Name
                Case SU.Forms.frmDeductions.ToString()
                    ' Both conditions must hold. If parameters were already set on the form, they
                    ' win even when a batch key exists.
                    If SasBaseForm.BatchKey > 0 And SasBaseForm.SelectParameters Is Nothing Then
                        ' Dim with upper bound 1 creates two slots, indexes 0 and 1.
                        Dim deductionParams(1) As SqlParameter
                        deductionParams(0) = New SqlParameter("@PackageKey", SasBaseForm.BatchKey)
                        deductionParams(1) = New SqlParameter("@DeductionKey", lngPrimaryKey)
                        Return deductionParams
                    Else
                        ' This returns the form's own parameters, which can be Nothing when
                        ' BatchKey is zero or less and none were set. In that case the base class
                        ' is not consulted.
                        Return SasBaseForm.SelectParameters
                    End If
            End Select
        Catch ex As Exception
            ' The exception is only logged, and execution continues to the base call below, so the
            ' caller still gets a result.
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return MyBase.MainSelectParameters(SasBaseForm, lngPrimaryKey)
    End Function

    ''' <summary>
    ''' Renames result tables by position for the listed procedures, so later code can look tables
    ''' up by name instead of by index. The same DataSet instance is returned. If a procedure
    ''' returns fewer tables than an index used here, the IndexOutOfRange exception is logged and
    ''' the DataSet is returned with only the tables before that index renamed. Tables not listed
    ''' keep their default names, such as index 0 for the report procedures.
    ''' </summary>
    Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As DataSet) As DataSet
        Try
            Select Case ProcedureName
                ' With Option Compare Text, ProcedureName matches these cases whatever its letter
                ' case.
                Case SU.Procedures.Select.spX_Select_ListControl.ToString()
                    ds.Tables(0).TableName = SU.Tables.PaymentStatuses.ToString()
                    ds.Tables(1).TableName = SU.Tables.DeductionStatuses.ToString()
                    ds.Tables(2).TableName = SU.Tables.DeductionFrequencyTypes.ToString()
                Case SU.Procedures.Select.spNG_Select_rpt_CurrentRipReasonCodes.ToString()
                    ds.Tables(1).TableName = SU.Tables.CurrentReasonCodeListReport.ToString()
                Case SU.Procedures.Select.spNG_Select_mta_NegotiatedTransWithRip.ToString()
                    ds.Tables(1).TableName = SU.Tables.PaymentStatuses.ToString()
                Case SU.Procedures.Select.spNG_Select_mta_Deductions.ToString()
                    ds.Tables(0).TableName = SU.Tables.EmployeeDeductionRates.ToString()
                    ds.Tables(1).TableName = SU.Tables.EmployeeTypes.ToString()
                    ' This procedure may return only the two main tables. The four calendar lookup
                    ' tables are named only when more than two exist, and a count of 3 to 5 would
                    ' fail at the first missing index and be logged.
                    If ds.Tables.Count > 2 Then
                        ds.Tables(2).TableName = SU.Tables.Months.ToString()
                        ds.Tables(3).TableName = SU.Tables.Days.ToString()
                        ds.Tables(4).TableName = SU.Tables.DaysOfWeek.ToString()
                        ds.Tables(5).TableName = SU.Tables.WeeksOfTheMonth.ToString()
                    End If
                Case SU.Procedures.Select.spNG_Select_catering_Negotiations.ToString()
                    ds.Tables(0).TableName = SU.Tables.Employees.ToString()
                    ds.Tables(1).TableName = SU.Tables.NegotiationParameters.ToString()
                    ds.Tables(2).TableName = SU.Tables.EmployeeDeductionRates.ToString()
                    ds.Tables(3).TableName = SU.Tables.EmployeeCatering.ToString()
                Case SU.Procedures.Select.spNG_Select_Catering_Report_1.ToString()
                    ds.Tables(1).TableName = SU.Tables.NegotiationSummary.ToString()
                    ds.Tables(2).TableName = SU.Tables.NegotiationDetails.ToString()
                Case SU.Procedures.Select.spNG_Select_Catering_Report_2.ToString()
                    ds.Tables(1).TableName = SU.Tables.NegotiationHistory.ToString()
                    ds.Tables(2).TableName = SU.Tables.NegotiationHistoryDetails.ToString()
                Case SU.Procedures.Select.spNG_Select_mta_NegotiationReasons.ToString()
                    ds.Tables(1).TableName = SU.AdditionalSelectInfo.NgReasons.ToString()
                Case SU.Procedures.Select.spNG_Select_Negotiator.ToString()
                    ds.Tables(0).TableName = SU.Tables.NegotiationEmployees.ToString()
                    ds.Tables(1).TableName = SU.Tables.NegotiationTypes.ToString()
                Case SU.Procedures.Select.spNG_Select_NegScreenFull.ToString()
                    ds.Tables(0).TableName = SU.Tables.NegotiationScreen.ToString()
                    ds.Tables(1).TableName = SU.Tables.NegotiationMaster.ToString()
                    ds.Tables(2).TableName = SU.Tables.EmployeeTypes.ToString()
                    ds.Tables(3).TableName = SU.Tables.NegotiationEmployeeRates.ToString()
                    ds.Tables(4).TableName = SU.Tables.NegotiationAddress.ToString()
                Case SU.Procedures.Select.spNG_Select_NegScreenFullNoEmployees.ToString()
                    ds.Tables(0).TableName = SU.Tables.NegotiationScreen.ToString()
                    ds.Tables(1).TableName = SU.Tables.NegotiationEmployeeRates.ToString()
                    ds.Tables(2).TableName = SU.Tables.Negotiator.ToString()
                    ds.Tables(3).TableName = SU.Tables.EmployeeTypes.ToString()
                    ds.Tables(4).TableName = SU.AdditionalSelectInfo.EmployeeWorkLocationInfo.ToString()
                Case SU.Procedures.Select.spNG_Select_NegScreen.ToString()
                    ds.Tables(1).TableName = SU.Tables.Negotiator.ToString()
                    ds.Tables(2).TableName = SU.Tables.NegotiationEmployeeRates.ToString()
                    ds.Tables(3).TableName = SU.Tables.NegotiationScreen.ToString()
                    ds.Tables(4).TableName = SU.AdditionalSelectInfo.EmployeeWorkLocationInfo.ToString()
                Case SU.Procedures.Select.spNG_Select_Previous_Payrates.ToString()
                    ds.Tables(0).TableName = SU.Tables.NegotiationEmployees.ToString()
                    ds.Tables(1).TableName = SU.Tables.EmployeeTypes.ToString()
                    ds.Tables(2).TableName = SU.Tables.NegotiationScreen.ToString()
                    ds.Tables(3).TableName = SU.Tables.NegotiationMaster.ToString()
                    ' The last two tables get composite names by joining enum names, e.g.
                    ' NegotiationMaster followed by NegRipEmployee. This keeps them distinct from
                    ' tables 3 and 2, since a DataSet cannot hold two tables with the same name.
                    ds.Tables(4).TableName = SU.Tables.NegotiationMaster.ToString() & SU.Fields.NegRipEmployee.ToString()
                    ds.Tables(5).TableName = SU.Tables.NegotiationScreen.ToString() & SU.Fields.NegRipEmployee.ToString()
                ' The count procedure is matched from the Count group of procedure names, not the
                ' Select group, but its tables are named the same way.
                Case SU.Procedures.Count.spNG_Select_Count.ToString()
                    ds.Tables(0).TableName = SU.Tables.NegotiationHistory.ToString()
                    ds.Tables(1).TableName = SU.Tables.NegotiationDetails.ToString()
                ' Unlisted procedures are named by the base class, and its result is returned
                ' directly.
                Case Else
                    Return MyBase.NameDataTables(ProcedureName, ds)
            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
        ' This is reached on success and after a logged exception alike, so callers must not
        ' assume every expected table name is present.
        Return ds
    End Function
End Class
