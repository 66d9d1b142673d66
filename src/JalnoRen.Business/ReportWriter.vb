' Imports report and query definitions from a DataSet into the database inside one serializable
' transaction. ImportReport first links the DataSet's tables with named relations. It then hands
' each main report row to a row-level ImportReport overload in two passes, and finally inserts or
' replaces each query definition with its results, asking the user what to do when one already
' exists. No path commits except the one that finishes every loop; that path returns 0, a cancel
' or a failed row returns the preset -999 result, and an exception returns its message. Option
' Compare Text makes every string comparison here case-insensitive, including the Select Case on
' the dialog answer.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.sasControls
Imports EVDEREL.EVDERELMisc
Imports JalnoRen.Data
Imports EVDEREL

Imports System.Windows.Forms

<System.CLSCompliant(False)> _
Partial Public Class ReportWriter
   Inherits JalnoRen.Business.SasBusiness


#Region " CONSTANTS "

   ''' <summary>
   ''' Default section height. The text box default below is 0.0625 less than this value.
   ''' </summary>
   Public Const SECTION_HEIGHT_DEFAULT As Single = 0.25F
   Public Const TEXTBOX_HEIGHT_DEFAULT As Single = 0.1875F

   ' offset to add to height if using IncludeInDetailVisible
   Public Const DD_BUFFER As Single = 0.01F

#End Region


#Region " IMPORT-EXPORT "

   ''' <summary>
   ''' Returns 0 with "Import completed." only after every report pass and every query definition
   ''' has been processed and the transaction has committed.
   ''' </summary>
   Public Function ImportReport(ByVal ReportsToImport As DataSet) As NortaNix.UpdateResults
      ' Preset failure result. Every early Return below hands back this -999 value unchanged.
      Dim uResults As New NortaNix.UpdateResults(-999, "Import cancelled.")

      ' The Using block closes the connection on every exit, including the early Returns that
      ' neither commit nor roll back here.
      Using sqlConnection As New SqlConnection(ConnectionString())
         Dim sqlTransaction As SqlTransaction = Nothing

         Try
            Dim ds As DataSet
            Dim dr As DataRow

            With ReportsToImport
               ' Relations are added only when the DataSet has none. If a caller supplies its own
               ' relations, they must carry these exact names, because GetChildRows below looks
               ' relations up by name and throws if one is missing.
               If .Relations.Count = 0 Then
                  ' Relations.Add without a constraints flag creates a unique constraint on the
                  ' parent column and a foreign key on the child column. A duplicate ReportKey or
                  ' an orphaned child row therefore throws here, before any transaction exists.
                  .Relations.Add(NortaNix.SU.Tables.Reports.ToString & NortaNix.SU.Tables.SasFormulas.ToString, .Tables(NortaNix.SU.Tables.Reports.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString), .Tables(NortaNix.SU.Tables.SasFormulas.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString))
                  .Relations.Add(NortaNix.SU.Tables.Reports.ToString & NortaNix.SU.Tables.ReportSubTotals.ToString, .Tables(NortaNix.SU.Tables.Reports.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString), .Tables(NortaNix.SU.Tables.ReportSubTotals.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString))
                  .Relations.Add(NortaNix.SU.Tables.SasFormulas.ToString & NortaNix.SU.Tables.Greeks.ToString, .Tables(NortaNix.SU.Tables.SasFormulas.ToString).Columns(NortaNix.SU.Fields.FormulaKey.ToString), .Tables(NortaNix.SU.Tables.Greeks.ToString).Columns(NortaNix.SU.Fields.FormulaKey.ToString))
                  .Relations.Add(NortaNix.SU.Tables.SasFormulas.ToString & NortaNix.SU.Tables.ReportLayouts.ToString, .Tables(NortaNix.SU.Tables.SasFormulas.ToString).Columns(NortaNix.SU.Fields.FormulaKey.ToString), .Tables(NortaNix.SU.Tables.ReportLayouts.ToString).Columns(NortaNix.SU.Fields.FormulaKey.ToString))
                  ' ReportLayouts rows get two parents: a formula through FormulaKey and a
                  ' subtotal through TreeViewNodeKey.
                  .Relations.Add(NortaNix.SU.Tables.ReportSubTotals.ToString & NortaNix.SU.Tables.ReportLayouts.ToString, .Tables(NortaNix.SU.Tables.ReportSubTotals.ToString).Columns(NortaNix.SU.Fields.TreeViewNodeKey.ToString), .Tables(NortaNix.SU.Tables.ReportLayouts.ToString).Columns(NortaNix.SU.Fields.TreeViewNodeKey.ToString))
                  ' Passing False skips the constraints, so SubReports rows may name keys missing
                  ' from Reports, and one report may appear in many SubReports rows.
                  .Relations.Add(NortaNix.SU.Tables.Reports.ToString & "SubReportParent", .Tables(NortaNix.SU.Tables.Reports.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString), .Tables("SubReports").Columns("ParentReportKey"), False)
                  .Relations.Add(NortaNix.SU.Tables.Reports.ToString & "SubReportChild", .Tables(NortaNix.SU.Tables.Reports.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString), .Tables("SubReports").Columns("ChildReportKey"), False)

                  ' for versions prior to 4.1
                  If .Tables.IndexOf(NortaNix.SU.Tables.ReportSots.ToString) >= 0 Then
                     ' These tables are optional, so their relations are created only when the
                     ' table is present.
                     .Relations.Add(NortaNix.SU.Tables.Reports.ToString & NortaNix.SU.Tables.ReportSots.ToString, .Tables(NortaNix.SU.Tables.Reports.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString), .Tables(NortaNix.SU.Tables.ReportSots.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString))
                     .Relations.Add(NortaNix.SU.Tables.Reports.ToString & NortaNix.SU.Tables.ReportBreaks.ToString, .Tables(NortaNix.SU.Tables.Reports.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString), .Tables(NortaNix.SU.Tables.ReportBreaks.ToString).Columns(NortaNix.SU.Fields.ReportKey.ToString))
                  End If

                  ' QueryResults is optional too. Every later use of this relation sits behind the
                  ' same IndexOf check.
                  If .Tables.IndexOf(NortaNix.SU.Tables.QueryResults.ToString) >= 0 Then
                     .Relations.Add(NortaNix.SU.Tables.QueryDefs.ToString & NortaNix.SU.Tables.QueryResults.ToString, .Tables(NortaNix.SU.Tables.QueryDefs.ToString).Columns(NortaNix.SU.Fields.QueryDefKey.ToString), .Tables(NortaNix.SU.Tables.QueryResults.ToString).Columns(NortaNix.SU.Fields.QueryDefKey.ToString))
                  End If
               End If
            End With

            sqlConnection.Open()
            ' Serializable isolation keeps what this transaction reads stable until it ends. The
            ' existence lookups below therefore still hold when the matching insert or update
            ' runs.
            sqlTransaction = sqlConnection.BeginTransaction(IsolationLevel.Serializable)

            ' two passes, the first imports parent reports
            ' the sub reports are imported by the parents
            ' the second imports only those reports without
            ' any sub reports
            Dim dvReports As New DataView()

            dvReports.Table = ReportsToImport.Tables(NortaNix.SU.Tables.Reports.ToString)
            ' Only rows with IsMain=1 are passed to the row-level import here.
            dvReports.RowFilter = NortaNix.SU.Fields.IsMain.ToString & "=1"

            For Each drv As DataRowView In dvReports
               ' The child rows of this relation are SubReports rows whose ChildReportKey equals
               ' this report's key. A non-zero Length converts to True, so this pass takes the
               ' main reports named as a child somewhere and passes False.
               If drv.Row.GetChildRows(NortaNix.SU.Tables.Reports.ToString & "SubReportChild").Length Then
                  ' A False result stops the whole import and returns -999 without reaching
                  ' Commit.
                  If Not ImportReport(drv.Row, sqlTransaction, False) Then
                     Return uResults
                  End If
               End If
            Next

            For Each drv As DataRowView In dvReports
               ' The second pass takes exactly the complement of the first and passes True.
               ' Between them, every main report row is imported once.
               If drv.Row.GetChildRows(NortaNix.SU.Tables.Reports.ToString & "SubReportChild").Length = 0 Then
                  If Not ImportReport(drv.Row, sqlTransaction, True) Then
                     Return uResults
                  End If
               End If
            Next

            ' import queries
            Dim dvQueries As New DataView()

            ' There is no row filter, so every QueryDefs row is processed.
            dvQueries.Table = ReportsToImport.Tables(NortaNix.SU.Tables.QueryDefs.ToString)

            For Each drv As DataRowView In dvQueries
               With Me
                  ' Looks up an existing definition by QueryDefKey within the same transaction.
                  dr = .GetDataRow(NortaNix.SU.Procedures.[Select].QueryDefs.ToString, New SqlParameter() {New SqlParameter("@ID", drv.Item(NortaNix.SU.Fields.QueryDefKey.ToString))}, sqlTransaction)

                  ' This is evaluated before the Nothing check below, so BooleanValue receives dr
                  ' even when no row was found.
                  Dim systemQueryExists As Boolean = BooleanValue(dr, NortaNix.SU.Fields.IsSystemIndicator.ToString)
                  ' "Skip" matches no Case label. Each branch below replaces it, but any dialog
                  ' answer other than the four labels is also ignored for this query.
                  Dim existingResponse As String = "Skip"

                  If dr Is Nothing Then
                     existingResponse = "Insert"
                  ElseIf Not NortaNix.SystemSettings.GodMode And systemQueryExists And Not BooleanValue(drv.Row, NortaNix.SU.Fields.IsSystemIndicator.ToString) Then
                     existingResponse = "Leave"
                  Else
                     ' The definition exists and may be overwritten, which includes every case
                     ' under GodMode, so the user chooses.
                     Using frm As New JalnoRen.SasControls.suCustomDialog2()
                        frm.FormMessage = "Formula " & Chr(34) & drv.Item(NortaNix.SU.Fields.QueryDefKey.ToString).ToString & Chr(34) & " already exists."
                        frm.FormButtons = New String() {"Replace", "Leave", "Cancel"}
                        frm.FormText = NortaNix.SystemSettings.ApplicationTitle.ToString()
                        frm.ShowDialog()
                        existingResponse = frm.OptionSelected
                     End Using
                  End If

                  Select Case existingResponse
                     Case "Cancel"
                        ' Cancel discards everything done so far in this transaction, including
                        ' the reports imported by both passes above.
                        sqlTransaction.Rollback()
                        Return uResults
                     Case "Leave"
                     Case "Insert"
                        ' Inserts the imported definition. Only IsPredefined is normalized through
                        ' BooleanValue; every other value is passed as read from the row.
                        ds = GetDataSet(NortaNix.SU.Procedures.Insert.QueryDefs.ToString, New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.QueryDescription.ToString, drv(NortaNix.SU.Fields.QueryDescription.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.SubTypeItem.ToString, drv(NortaNix.SU.Fields.SubTypeItem.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.ItemIDFormat.ToString, drv(NortaNix.SU.Fields.ItemIDFormat.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.QueryDefKey.ToString, drv(NortaNix.SU.Fields.QueryDefKey.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.SubTypeKey.ToString, drv(NortaNix.SU.Fields.SubTypeKey.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.WarehouseGroupKey.ToString, drv(NortaNix.SU.Fields.WarehouseGroupKey.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.KeywordVariable.ToString, drv(NortaNix.SU.Fields.KeywordVariable.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.WarehouseField.ToString, drv(NortaNix.SU.Fields.WarehouseField.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.IsSystemIndicator.ToString, drv(NortaNix.SU.Fields.IsSystemIndicator.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.NumberFormatKey.ToString, drv(NortaNix.SU.Fields.NumberFormatKey.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.IsActive.ToString, drv(NortaNix.SU.Fields.IsActive.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.IsPredefined.ToString, BooleanValue(drv.Row, NortaNix.SU.Fields.IsPredefined.ToString)), _
                           New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}, CommandType.StoredProcedure, sqlTransaction)

                        If ReportsToImport.Tables.IndexOf(NortaNix.SU.Tables.QueryResults.ToString) >= 0 Then
                           For Each drQueryResult As DataRow In drv.Row.GetChildRows(NortaNix.SU.Tables.QueryDefs.ToString & NortaNix.SU.Tables.QueryResults.ToString)
                              ' Each new result is keyed by the ResultNameID read from the first
                              ' row of the first table the insert returns, not by any key in the
                              ' import data.
                              SqlHelper.ExecuteNonQuery(sqlTransaction, CommandType.StoredProcedure, NortaNix.SU.Procedures.Insert.QueryResults.ToString, New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.ResultNameID.ToString, ds.Tables(0).Rows(0)(NortaNix.SU.Fields.ResultNameID.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.ResultDescription.ToString, drQueryResult(NortaNix.SU.Fields.ResultDescription.ToString))})
                           Next
                        End If
                     Case "Replace"
                        ' The update targets the existing ResultNameID. Its Original_Username and
                        ' Original_LastUpdate come from the row just read in this transaction, not
                        ' from the import data.
                        SqlHelper.ExecuteNonQuery(sqlTransaction, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.QueryDefs.ToString, New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.ResultNameID.ToString, dr(NortaNix.SU.Fields.ResultNameID.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.QueryDescription.ToString, drv(NortaNix.SU.Fields.QueryDescription.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.SubTypeItem.ToString, drv(NortaNix.SU.Fields.SubTypeItem.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.ItemIDFormat.ToString, drv(NortaNix.SU.Fields.ItemIDFormat.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.QueryDefKey.ToString, drv(NortaNix.SU.Fields.QueryDefKey.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.SubTypeKey.ToString, drv(NortaNix.SU.Fields.SubTypeKey.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.WarehouseGroupKey.ToString, drv(NortaNix.SU.Fields.WarehouseGroupKey.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.KeywordVariable.ToString, drv(NortaNix.SU.Fields.KeywordVariable.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.WarehouseField.ToString, drv(NortaNix.SU.Fields.WarehouseField.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.IsSystemIndicator.ToString, drv(NortaNix.SU.Fields.IsSystemIndicator.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.NumberFormatKey.ToString, drv(NortaNix.SU.Fields.NumberFormatKey.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.IsActive.ToString, drv(NortaNix.SU.Fields.IsActive.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.IsPredefined.ToString, BooleanValue(drv.Row, NortaNix.SU.Fields.IsPredefined.ToString)), New SqlParameter("@Original_" & NortaNix.SU.Fields.Username.ToString, dr(NortaNix.SU.Fields.Username.ToString)), New SqlParameter("@Original_" & NortaNix.SU.Fields.LastUpdate.ToString, dr(NortaNix.SU.Fields.LastUpdate.ToString)), _
                     New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)})

                        If ReportsToImport.Tables.IndexOf(NortaNix.SU.Tables.QueryResults.ToString) >= 0 Then
                           ' Before the imported results are inserted, a delete keyed on the
                           ' existing ResultNameID runs with a null description.
                           SqlHelper.ExecuteNonQuery(sqlTransaction, CommandType.StoredProcedure, NortaNix.SU.Procedures.Delete.QueryResults.ToString, New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.ResultNameID.ToString, dr(NortaNix.SU.Fields.ResultNameID.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.ResultDescription.ToString, DBNull.Value)})

                           For Each drQueryResult As DataRow In drv.Row.GetChildRows(NortaNix.SU.Tables.QueryDefs.ToString & NortaNix.SU.Tables.QueryResults.ToString)
                              SqlHelper.ExecuteNonQuery(sqlTransaction, CommandType.StoredProcedure, NortaNix.SU.Procedures.Insert.QueryResults.ToString, New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.ResultNameID.ToString, dr(NortaNix.SU.Fields.ResultNameID.ToString)), New SqlParameter("@" & NortaNix.SU.Fields.ResultDescription.ToString, drQueryResult(NortaNix.SU.Fields.ResultDescription.ToString))})
                           Next
                        End If
                  End Select
               End With
            Next

            ' Reached only when no Cancel and no failed report row occurred, so reports and
            ' queries are committed together.
            sqlTransaction.Commit()

            uResults = New NortaNix.UpdateResults(0, "Import completed.")
         Catch ex As Exception
            ' sqlTransaction is still Nothing when Open, a relation Add or BeginTransaction itself
            ' throws, so there is nothing to roll back.
            If Not (sqlTransaction Is Nothing) Then
               sqlTransaction.Rollback()
            End If

            uResults = SystemExceptionMessage(ex)

            ' RejectChanges reverts pending row edits in the caller's DataSet. The relations added
            ' above remain on it.
            ReportsToImport.RejectChanges()
         End Try
      End Using

      Return uResults
    End Function

#End Region


End Class
