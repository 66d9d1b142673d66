' Saves report-writer edits held in a DataSet to SQL Server: report parameter links and their
' choice rows, report selections, per-report language and region settings, and a whole-DataSet XML
' snapshot. Each save opens its own connection from ConnectionString and closes and disposes it in
' Finally. The parameter and settings saves run every stored-procedure call inside one transaction
' that commits at the end and rolls back on any exception. No save rethrows: failures become an
' UpdateResults from SystemExceptionMessage, and otherwise the result created as (0, "") is
' returned, so callers must inspect the result to detect errors.
Option Compare Text

Imports JalnoRen.Data.SqlHelper
Imports NortaNix

Imports SU = NortaNix.SU

Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports ActiveReports
Imports ActiveReports.DataSources
Imports ActiveReports.Document
Imports ActiveReports.Export
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class ReportWriter
    Inherits SasBusiness

#Region " Private Functions "

#Region " Save Functions "

    ''' <summary>
    ''' Runs its steps in a fixed order on one transaction: the first table through the commands
    ''' built by RwReportParameterCommands, then the ReportParameterChoices link rows, then modified
    ''' ReportParameters rows, then deleted ReportParameters rows, and finally AcceptChanges on
    ''' ReportParameters. All later steps are skipped when the first table is empty or the DataSet
    ''' holds only that table.
    ''' </summary>
    Private Function RwReportParametersSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim icmd As New SqlCommand
        Dim ucmd As New SqlCommand
        Dim dcmd As New SqlCommand
        Dim cnt As New SqlConnection(ConnectionString)
        Dim trns As SqlTransaction = Nothing
        Dim ui As New NortaNix.UpdateResults(0, "")
        Try
            cnt.Open()
            trns = cnt.BeginTransaction()
            ' The False argument and the transaction are passed through to the command builder, so
            ' the first table's changes run on the same transaction as every later step.
            RwReportParameterCommands(icmd, ucmd, dcmd, trns, cnt, False)
            UpdateDataset(icmd, dcmd, ucmd, ds, ds.Tables(0).TableName)
            If ds.Tables(0).Rows.Count > 0 And ds.Tables.Count > 1 Then
                ' rk is read once here and used only when a new choice row is inserted further
                ' down.
                Dim rk As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.RwReportKey.ToString)
                If ds.Tables(SU.Tables.ReportParameterChoices.ToString).Rows.Count > 0 Then
                    ' checkedDefault stays True only if every choice row is checked. For example,
                    ' IsChecked values T, T, T leave it True, while T, F, T set it False at the
                    ' second row and stop the scan.
                    Dim checkedDefault As Boolean = True
                    Dim dr As DataRow
                    For Each dr In ds.Tables(SU.Tables.ReportParameterChoices.ToString).Rows
                        If Not CBool(dr(SU.Fields.IsChecked.ToString)) Then
                            checkedDefault = False
                            Exit For
                        End If
                    Next
                    ' All rows checked means every row is deleted; otherwise only the unchecked
                    ' ones are. With T, F, T only the middle row is deleted. The loop runs
                    ' backwards because Delete on a row still in the Added state removes it from
                    ' the Rows collection, which would shift the indexes of the rows after it.
                    For i As Integer = ds.Tables(SU.Tables.ReportParameterChoices.ToString).Rows.Count - 1 To 0 Step -1
                        dr = ds.Tables(SU.Tables.ReportParameterChoices.ToString).Rows(i)
                        If checkedDefault Then
                            dr.Delete()
                        Else
                            If Not CBool(dr(SU.Fields.IsChecked.ToString)) Then
                                dr.Delete()
                            End If
                        End If
                    Next
                    ' Fresh commands replace the ones built for the first table so that the choice
                    ' links get their own stored procedures and parameter sets.
                    icmd = New SqlCommand
                    ucmd = New SqlCommand
                    dcmd = New SqlCommand

                    With icmd
                        .Connection = cnt
                        .Transaction = trns
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.InsertReportParameterLinks.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' The report key is a fixed value taken from the first row of the first
                        ' table instead of a source column, so every inserted link points at that
                        ' report. The parameter key below is bound to each row's
                        ' ReportParameterKey column.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.RwReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, ds.Tables(0).Rows(0).Item(SU.Fields.RwReportKey.ToString)))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportParameterKey.ToString, DataRowVersion.Current, Nothing))
                    End With

                    With dcmd
                        .Connection = cnt
                        .Transaction = trns
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.DeleteReportParameterLinks.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.RwReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RwReportKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportParameterKey.ToString, DataRowVersion.Current, Nothing))
                    End With

                    ' Only the insert and delete commands are configured; the update command stays
                    ' a bare SqlCommand, so these link rows are expected to be added or deleted
                    ' only.
                    UpdateDataset(icmd, dcmd, ucmd, ds, SU.Tables.ReportParameterChoices.ToString)
                End If
                ' ModifiedCurrent limits the view to existing rows that were edited. Added,
                ' deleted and unchanged rows are not visited here.
                Dim dw As New DataView(ds.Tables(SU.Tables.ReportParameters.ToString), "", "", DataViewRowState.ModifiedCurrent)
                Dim drv As DataRowView
                Dim rpk As Integer
                For Each drv In dw
                    ' An order of zero means the parameter should have no choice entry. Together
                    ' with whether ReportParameterChoiceKey is null, it selects one of four
                    ' branches.
                    rpk = EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.ReportParameterOrder.ToString)
                    ' No choice row exists and none is wanted, so only the order is cleared to
                    ' DBNull.
                    If drv.Item(SU.Fields.ReportParameterChoiceKey.ToString) Is DBNull.Value AndAlso rpk = 0 Then
                        drv.Item(SU.Fields.ReportParameterOrder.ToString) = DBNull.Value
                    ElseIf drv.Item(SU.Fields.ReportParameterChoiceKey.ToString) Is DBNull.Value Then
                        Dim sqlParams() As SqlParameter = { _
                                    New SqlParameter("@" & SU.Fields.RwReportKey.ToString, rk), _
                                    New SqlParameter("@" & SU.Fields.ReportParameterChoiceOrder.ToString, drv.Item(SU.Fields.ReportParameterChoiceOrder.ToString)), _
                                    New SqlParameter("@" & SU.Fields.ReportParameterOrder.ToString, rpk)}
                        Dim ods As DataSet = ExecuteDataset(trns, CommandType.StoredProcedure, SU.Procedures.Insert.InsertReportParameterChoices.ToString, sqlParams)
                        drv.Item(SU.Fields.ReportParameterChoiceKey.ToString) = ods.Tables(0).Rows(0).Item(SU.Fields.ReportParameterChoiceKey.ToString)
                    ElseIf rpk = 0 Then
                        Dim sqlParams2() As SqlParameter = {New SqlParameter("@" & SU.Fields.ReportParameterChoiceKey.ToString, drv.Item(SU.Fields.ReportParameterChoiceKey.ToString))}
                        ExecuteNonQuery(trns, CommandType.StoredProcedure, SU.Procedures.Delete.DeleteReportParameterChoices.ToString, sqlParams2)
                        drv.Item(SU.Fields.ReportParameterChoiceKey.ToString) = DBNull.Value
                        drv.Item(SU.Fields.ReportParameterOrder.ToString) = DBNull.Value
                    Else
                        Dim sqlParams2() As SqlParameter = { _
                           New SqlParameter("@" & SU.Fields.ReportParameterChoiceKey.ToString, drv.Item(SU.Fields.ReportParameterChoiceKey.ToString)), _
                             New SqlParameter("@" & SU.Fields.ReportParameterOrder.ToString, rpk)}
                        ExecuteNonQuery(trns, CommandType.StoredProcedure, SU.Procedures.Update.UpdateReportParameterChoices.ToString, sqlParams2)
                    End If
                Next
                ' The same view is reused to visit deleted parameter rows. The filter keeps only
                ' those that still carry a choice key, so a database choice row exists to remove.
                dw.RowStateFilter = DataViewRowState.Deleted
                dw.RowFilter = SU.Fields.ReportParameterChoiceKey.ToString + " is not null"
                Dim drvd As DataRowView
                For Each drvd In dw
                    Dim sqlParams2() As SqlParameter = {New SqlParameter("@" & SU.Fields.ReportParameterChoiceKey.ToString, drvd.Item(SU.Fields.ReportParameterChoiceKey.ToString))}
                    ExecuteNonQuery(trns, CommandType.StoredProcedure, SU.Procedures.Delete.DeleteReportParameterChoices.ToString, sqlParams2)
                Next
                ' Marks the inserted keys and cleared values as unchanged, so a later save does
                ' not replay these operations.
                dw.Table.AcceptChanges()
            End If
            ' Commit runs only after every step above has succeeded. Any exception jumps to the
            ' Catch, and nothing in this call is persisted.
            If Not trns Is Nothing Then
                trns.Commit()
            End If
        Catch ex As Exception
            If Not trns Is Nothing Then
                trns.Rollback()
            End If
            ui = SystemExceptionMessage(ex)
        Finally
            If (cnt IsNot Nothing AndAlso cnt.State <> ConnectionState.Closed) Then
                cnt.Close()
            End If
            cnt.Dispose()
        End Try
        Return ui
    End Function

    ''' <summary>
    ''' Runs without a transaction. The commands are configured before the connection is opened, and
    ''' the single UpdateDataset call is the only database work.
    ''' </summary>
    Private Function RwReportSelectionSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim icmd As New SqlCommand
        Dim ucmd As New SqlCommand
        Dim dcmd As New SqlCommand
        Dim cnt As New SqlConnection(ConnectionString)
        Dim ui As New NortaNix.UpdateResults(0, "")
        Try
            ' Nothing is passed for the transaction, so the configured commands execute outside
            ' any transaction on cnt.
            RwReportSelectionCommands(icmd, ucmd, dcmd, Nothing, cnt)
            cnt.Open()
            UpdateDataset(icmd, dcmd, ucmd, ds, ds.Tables(0).TableName)
        Catch ex As Exception
            ui = SystemExceptionMessage(ex)
        Finally
            If (cnt IsNot Nothing AndAlso cnt.State <> ConnectionState.Closed) Then
                cnt.Close()
            End If
            cnt.Dispose()
        End Try
        Return ui
    End Function

    ''' <summary>
    ''' Reconciles checkbox rows in ReportLanguages and then ReportRegions against their link
    ''' tables, all on one transaction. ReportKey is used only for new links; updates take the
    ''' report key stored on each row.
    ''' </summary>
    Private Function RwSettingsSave(ByVal ds As DataSet, ByVal ReportKey As Integer) As NortaNix.UpdateResults
        Dim cnt As New SqlConnection(ConnectionString)
        Dim trns As SqlTransaction = Nothing
        Dim ui As New NortaNix.UpdateResults(0, "")
        Try
            cnt.Open()
            trns = cnt.BeginTransaction()

            ' The filter skips edited rows that are unchecked and were never linked, so no
            ' database call is made for them. Only rows edited since the last AcceptChanges are
            ' considered.
            Dim dw As New DataView(ds.Tables(SU.Tables.ReportLanguages.ToString), _
                SU.Fields.IsChecked.ToString & "=1 Or Not " & SU.Fields.ReportLanguageKey.ToString & " Is Null", _
                "", DataViewRowState.ModifiedCurrent)
            Dim drv As DataRowView
            For Each drv In dw
                ' Checked with no link key inserts a new language link for this report. The
                ' procedure's result set is not read back into the row.
                If (CBool(drv.Item(SU.Fields.IsChecked.ToString)) AndAlso (drv.Item(SU.Fields.ReportLanguageKey.ToString) Is DBNull.Value)) Then
                    Dim sqlParams() As SqlParameter = { _
                        New SqlParameter("@" & SU.Fields.LanguageKey.ToString, drv.Item(SU.Fields.LanguageKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ReportKey.ToString, ReportKey), _
                        New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, drv.Item(SU.Fields.ReportParameterKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ParameterChoiceKey.ToString, drv.Item(SU.Fields.ParameterChoiceKey.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteDataset(trns, CommandType.StoredProcedure, SU.Procedures.Insert.InsertReportLanguages.ToString, sqlParams)
                ElseIf ((Not CBool(drv.Item(SU.Fields.IsChecked.ToString))) AndAlso (Not drv.Item(SU.Fields.ReportLanguageKey.ToString) Is DBNull.Value)) Then
                    Dim sqlParams() As SqlParameter = { _
                       New SqlParameter("@" & SU.Fields.ReportLanguageKey.ToString, drv.Item(SU.Fields.ReportLanguageKey.ToString)), _
                        New SqlParameter("@Original_" & SU.Fields.ItemKey.ToString, drv.Item(SU.Fields.ItemKey.ToString)), _
                        New SqlParameter("@Original_" & SU.Fields.ChoiceKey.ToString, drv.Item(SU.Fields.ChoiceKey.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteNonQuery(trns, CommandType.StoredProcedure, SU.Procedures.Delete.DeleteReportLanguages.ToString, sqlParams)
                Else
                    Dim sqlParams() As SqlParameter = { _
                      New SqlParameter("@" & SU.Fields.ReportLanguageKey.ToString, drv.Item(SU.Fields.ReportLanguageKey.ToString)), _
                       New SqlParameter("@" & SU.Fields.LanguageKey.ToString, drv.Item(SU.Fields.LanguageKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ReportKey.ToString, drv.Item(SU.Fields.ReportKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, drv.Item(SU.Fields.ReportParameterKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ParameterChoiceKey.ToString, drv.Item(SU.Fields.ParameterChoiceKey.ToString)), _
                         New SqlParameter("@Original_" & SU.Fields.ItemKey.ToString, drv.Item(SU.Fields.ItemKey.ToString)), _
                        New SqlParameter("@Original_" & SU.Fields.ChoiceKey.ToString, drv.Item(SU.Fields.ChoiceKey.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteNonQuery(trns, CommandType.StoredProcedure, SU.Procedures.Update.UpdateReportLanguages.ToString, sqlParams)
                End If
            Next
            ' Regions follow the same three-way rule as languages, keyed on ReportRegionKey and
            ' GeographicRegionKey.
            dw = New DataView(ds.Tables(SU.Tables.ReportRegions.ToString), _
                SU.Fields.IsChecked.ToString & "=1 Or Not " & SU.Fields.ReportRegionKey.ToString & " Is Null", _
                "", DataViewRowState.ModifiedCurrent)
            For Each drv In dw
                If (CBool(drv.Item(SU.Fields.IsChecked.ToString)) AndAlso (drv.Item(SU.Fields.ReportRegionKey.ToString) Is DBNull.Value)) Then
                    Dim sqlParams() As SqlParameter = { _
                        New SqlParameter("@" & SU.Fields.GeographicRegionKey.ToString, drv.Item(SU.Fields.GeographicRegionKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ReportKey.ToString, ReportKey), _
                        New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, drv.Item(SU.Fields.ReportParameterKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ParameterChoiceKey.ToString, drv.Item(SU.Fields.ParameterChoiceKey.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                        New SqlParameter("@CategoryReport", 0)}
                    ExecuteDataset(trns, CommandType.StoredProcedure, SU.Procedures.Insert.InsertReportRegions.ToString, sqlParams)
                ElseIf ((Not CBool(drv.Item(SU.Fields.IsChecked.ToString))) AndAlso (Not drv.Item(SU.Fields.ReportRegionKey.ToString) Is DBNull.Value)) Then
                    Dim sqlParams() As SqlParameter = { _
                       New SqlParameter("@" & SU.Fields.ReportRegionKey.ToString, drv.Item(SU.Fields.ReportRegionKey.ToString)), _
                        New SqlParameter("@Original_" & SU.Fields.ItemKey.ToString, drv.Item(SU.Fields.ItemKey.ToString)), _
                        New SqlParameter("@Original_" & SU.Fields.ChoiceKey.ToString, drv.Item(SU.Fields.ChoiceKey.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteNonQuery(trns, CommandType.StoredProcedure, SU.Procedures.Delete.DeleteReportRegions.ToString, sqlParams)
                Else
                    Dim sqlParams() As SqlParameter = { _
                      New SqlParameter("@" & SU.Fields.ReportRegionKey.ToString, drv.Item(SU.Fields.ReportRegionKey.ToString)), _
                       New SqlParameter("@" & SU.Fields.GeographicRegionKey.ToString, drv.Item(SU.Fields.GeographicRegionKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ReportKey.ToString, drv.Item(SU.Fields.ReportKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, drv.Item(SU.Fields.ReportParameterKey.ToString)), _
                        New SqlParameter("@" & SU.Fields.ParameterChoiceKey.ToString, drv.Item(SU.Fields.ParameterChoiceKey.ToString)), _
                         New SqlParameter("@Original_" & SU.Fields.ItemKey.ToString, drv.Item(SU.Fields.ItemKey.ToString)), _
                        New SqlParameter("@Original_" & SU.Fields.ChoiceKey.ToString, drv.Item(SU.Fields.ChoiceKey.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                        New SqlParameter("@CategoryReport", 0)}
                    ExecuteNonQuery(trns, CommandType.StoredProcedure, SU.Procedures.Update.UpdateReportRegions.ToString, sqlParams)
                End If
            Next
            If Not trns Is Nothing Then
                trns.Commit()
            End If
        Catch ex As Exception
            ' Here the result message is built before the rollback, and any exception the rollback
            ' throws is not caught by this handler.
            ui = SystemExceptionMessage(ex)
            If Not trns Is Nothing Then
                trns.Rollback()
            End If
        Finally
            If (cnt IsNot Nothing AndAlso cnt.State <> ConnectionState.Closed) Then
                cnt.Close()
            End If
            cnt.Dispose()
        End Try
        Return ui
    End Function

    ''' <summary>
    ''' Stores the whole DataSet, including its schema, as one XML text value against the report
    ''' through InsertReportSettings, with the current user's key.
    ''' </summary>
    Public Function RwSavedSettings(ByVal ds As DataSet, ByVal ReportKey As Integer) As NortaNix.UpdateResults
        Dim ui As New NortaNix.UpdateResults(0, "")
        Try
            Dim ms As New MemoryStream
            ' WriteSchema embeds the table and column definitions, so the saved text carries the
            ' types needed to rebuild the same tables.
            ds.WriteXml(ms, XmlWriteMode.WriteSchema)
            ' Writing leaves the stream positioned at its end. Without this rewind, ReadToEnd
            ' would return an empty string and that would be saved as the setting.
            ms.Position = 0
            Dim sr As New StreamReader(ms)
            ' ExecuteStoredProcedure produces the returned result directly, so its outcome
            ' replaces the default (0, "") result.
            ui = ExecuteStoredProcedure(SU.Procedures.Insert.InsertReportSettings.ToString, New SqlParameter() { _
                New SqlParameter("@" & SU.Fields.ReportKey.ToString, ReportKey), _
                New SqlParameter("@" & SU.Fields.Setting.ToString, sr.ReadToEnd), _
                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
            ' Closing the StreamReader also closes the MemoryStream beneath it. These cleanup
            ' calls run only when the procedure call did not throw.
            sr.Close()
            sr.Dispose()
            ms.Close()
            ms.Dispose()
        Catch ex As Exception
            ui = SystemExceptionMessage(ex)
        End Try
        Return ui
    End Function

#End Region

#End Region

End Class
