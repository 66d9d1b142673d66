' Lists the purchase-order format reports of the "AP Purchase Orders" view group and lets the user
' test-run, edit, delete and create them. When data loads, the view group key is looked up, and
' LoadReports fetches that group's reports, keeps only the POF- prefixed ones and binds them to
' the grid. New reports are copies of the standard template, renamed with the POF- prefix and
' opened in the designer. The view group key and template key are shared state, set on load and
' read by later actions, and every change reloads the list. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text

Imports NortaNix
Imports EVDEREL

<CLSCompliant(False)> Public Class frmApPurchaseOrderFormat

#Region "Declarations"
    ''' <summary>
    ''' Set in FormLoadedDataView and passed as the view group filter to the reports search; zero
    ''' means the group was not found.
    ''' </summary>
    Private mintViewGroupKey As Integer = 0
    ''' <summary>
    ''' Report key of "Standard Purchase Order Form", looked up once by LoadReports; while it stays
    ''' zero, RecordNew stops after the name prompt and copies nothing.
    ''' </summary>
    Private mintTemplate As Integer = 0

#End Region ' Declarations

#Region "Overrides"

    ''' <summary>
    ''' Test run: opens the run-report form, non-modal, for the selected report with TestForErrors
    ''' set.
    ''' </summary>
    Protected Overrides Sub Execute()
        If Not TestActiveRow("test run") Then
            Return
        End If

        Dim lintReportKey As Integer = CInt(grdReports.ActiveRow.Cells("ReportKey").Value)
        Dim lfrmReport As frmRwRunReport = New frmRwRunReport()

        lfrmReport.FormPermission = FormPermission
        lfrmReport.ParentKey = lintReportKey
        lfrmReport.ReportDefaults = New ReportDefaults(FormKey)
        lfrmReport.TestForErrors = True
        lfrmReport.Show()

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim ldrViewGroup As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.rwViewGroupsLookUp.ToString(), "@Description", "AP Purchase Orders")
            mintViewGroupKey = EVDERELNumbers.IntegerValue(ldrViewGroup, SU.Fields.ViewGroupKey.ToString())
            ' With no view group the form sets its closing and loaded flags and closes itself.
            If mintViewGroupKey = 0 Then
                MessageBox.Show("Can't find Purchase Order view group.")
                FormIsClosing = True
                bolFormDataIsLoaded = True
                Me.Close()
            End If
            LoadReports()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Runs even after an exception, so the loaded flag takes the caller's value and the
            ' busy state is always cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try

    End Sub

    Private Sub LoadReports()
        Try
            Dim ldv As DataView = BusLayer.GetDataView(SU.Procedures.Search.rwReportsSearch.ToString(), "@ViewGroupKey", mintViewGroupKey)
            ' The template must be captured before the filter below, because its name lacks the
            ' POF- prefix and its row is deleted there.
            If mintTemplate = 0 Then
                ldv.RowFilter = SU.Fields.RptFileName.ToString() & "= 'Standard Purchase Order Form'"
                If ldv.Count > 0 Then
                    mintTemplate = EVDERELNumbers.IntegerValue(ldv(0).Row, SU.Fields.ReportKey.ToString())
                End If
            End If
            ' Selects rows to discard: user-defined reports, names not starting with POF-, and
            ' subreports; "POF-Blue" with UserDefined 0 stays, while "POF-Blue subreport" goes.
            ldv.RowFilter = SU.Fields.UserDefined.ToString & "=1 OR " & SU.Fields.RptFileName.ToString() & " Not Like 'POF-%' OR " & SU.Fields.RptFileName.ToString() & " Like '%subreport%'"

            ' A deleted row leaves the filtered view, so removing item 0 repeatedly empties it and
            ' the loop ends.
            While ldv.Count > 0
                ldv.Item(0).Row.Delete()
            End While
            ldv.RowFilter = ""
            If ldv.Table.Columns.IndexOf("FriendlyReportName") < 0 Then
                ldv.Table.Columns.Add("FriendlyReportName")
            End If
            ' Strips the four-character prefix for display, so "POF-Blue" shows as "Blue"; every
            ' row left here starts with POF-.
            For Each drv As DataRowView In ldv
                drv("FriendlyReportName") = drv(SU.Fields.RptFileName.ToString).ToString.Substring(4)
            Next
            ' Commits the local deletions and the filled-in display names, so the bound table has
            ' no pending changes.
            ldv.Table.AcceptChanges()

            grdReports.BusLayer = BusLayer
            grdReports.DataView = ldv
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    Private Sub grdReports_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdReports.ButtonClicked

        Try
            StatusMessage("")

            ' Only the grid's Delete button is handled; other operations are ignored.
            Select Case e.Operation
                Case SasControls.ButtonPressed.Delete
                    If MessageBox.Show("Do you want to delete this report?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Dim ldr As DataRow = CType(e.Row.ListObject, DataRowView).Row
                        Dim lru As UpdateResults = CType(BusLayer, Business.AccountsPayable).RwReportsDelete(ldr)
                        If lru.ErrorNumber = 0 Then
                            StatusMessage("Record Deleted")
                        Else
                            StatusMessage(lru.ResultMessage, True)
                        End If
                        ' Reloads whether or not the delete succeeded, so the grid matches the
                        ' database.
                        LoadReports()
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    Private Function TestActiveRow(ByVal Process As String) As Boolean
        If grdReports.ActiveRow Is Nothing Then
            MessageBox.Show("Please select a report to " & Process & ".", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Return True

    End Function

    Protected Overrides Sub RecordNew(ByVal ToolKey As String)

        Try
            Dim ldrTestReport As DataRow = Nothing

            Dim lstrNewReport As String
            ' Repeats until the name is unused or the user cancels; an empty answer ends the
            ' method, and the name is checked with the POF- prefix, so "Blue" is tested as
            ' "POF-Blue".
            Do
                lstrNewReport = InputBox("Enter new name for report.", SystemSettings.ApplicationTitle)
                If lstrNewReport = "" Then
                    Return
                End If

                ldrTestReport = BusLayer.GetDataRow(SU.Procedures.LookUp.rwReportsLookUp.ToString(), "@ID", "POF-" & lstrNewReport)
                If ldrTestReport IsNot Nothing Then
                    If MessageBox.Show("Report """ & lstrNewReport & """ already exists.", SystemSettings.ApplicationTitle, MessageBoxButtons.RetryCancel) = DialogResult.Cancel Then
                        Return
                    End If
                End If
            Loop While ldrTestReport IsNot Nothing

            If mintTemplate <> 0 Then
                Dim ldrTemplate As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.rwReportsSelect.ToString(), "@Key", mintTemplate)
                If ldrTemplate Is Nothing Then
                    MessageBox.Show("Can't find report template", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If

                ' The copy procedure takes the template key, the new prefixed name, the template's
                ' report group and the current user, and returns the new report's row.
                Dim ldrReport As DataRow = BusLayer.GetDataRow(SU.Procedures.Process.rwReportsCopy.ToString(), New SqlClient.SqlParameter() {
                    New SqlClient.SqlParameter("@" & SU.Fields.ReportKey.ToString(), mintTemplate),
                    New SqlClient.SqlParameter("@" & SU.Fields.RptFileName.ToString(), "POF-" & lstrNewReport),
                    New SqlClient.SqlParameter("@" & SU.Fields.ReportGroupKey.ToString(), ldrTemplate(SU.Fields.ReportGroupKey.ToString())),
                    New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                If ldrReport Is Nothing Then
                    MessageBox.Show("Can't copy report.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                ' Reloads first so the copy is in the grid, then opens it in the designer by its
                ' new key.
                LoadReports()
                EditReport(EVDERELNumbers.IntegerValue(ldrReport, SU.Fields.ReportKey.ToString()))
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    Protected Overrides Sub ProcessEdit()
        Try
            If Not TestActiveRow("edit") Then
                Return
            End If

            EditReport(EVDERELNumbers.IntegerValue(grdReports.ActiveRow.Cells("ReportKey").Value))

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    Private Sub EditReport(ByVal ReportKey As Integer)
        Try
            ' When ShowLoadedForm reports the designer as already loaded, no second designer is
            ' opened.
            If ShowLoadedForm(SU.Forms.frmRwDesigner.ToString()) Then
                Return
            End If

            Dim lfrmReport As frmRwDesigner = New frmRwDesigner()

            lfrmReport.FormPermission = FormPermission
            lfrmReport.ReportKey = ReportKey
            lfrmReport.PurchaseOrderFormat = True
            ' The designer is modal, so the list reload below runs only after it closes.
            lfrmReport.ShowDialog(Me)

            LoadReports()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

#End Region ' Overrides

End Class
