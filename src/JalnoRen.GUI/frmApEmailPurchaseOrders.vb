' Lets the user email purchase orders as PDF attachments: batches, then purchase orders within
' them, are picked in two grids, and a report and recipient groups are chosen. FormLoadedDataView
' resolves the purchase-order view group, has LoadReports fill the report picker, and loads the
' batch grid. Checking batches reloads the purchase-order grid through grdBatches_CellChange. The
' Email tool in RunReport checks the inputs, then SendEmail renders one PDF per selected order
' that has recipients and gathers those recipients into one dsEmailOptions set for the email form.
' Option Compare Text makes VB string comparisons here, such as the empty-list tests,
' case-insensitive.
Option Compare Text
Imports SU = NortaNix.SU
Imports EVDEREL
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports System.Data.SqlClient
Imports System.IO

Public Class frmApEmailPurchaseOrders
    Inherits frmApMaint

#Region "Windows Form Designer generated code "
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub
#End Region

    '========================================================================================
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim drRow As DataRow
            Dim intReportKey As Integer

            ' The view group is found by its description text, and its ViewGroupKey drives which
            ' reports LoadReports offers.
            drRow = BusLayer.GetDataRow(SU.Procedures.LookUp.LookUp127.ToString, "@Description", "AP Purchase Orders")
            intReportKey = EVDERELNumbers.IntegerValue(drRow, SU.Fields.ViewGroupKey.ToString)
            ' A key of 0 is treated as the view group not being found, and the form is flagged as
            ' closing before it closes.
            If intReportKey = 0 Then
                MessageBox.Show("Can't find Purchase Order view group.")
                FormIsClosing = True
                bolFormDataIsLoaded = True
                Me.Close()
            End If
            LoadReports(intReportKey)
            ' Fills the batch grid with purchase-order batches, passing DBNull rather than True or
            ' False for the posted parameter.
            grdBatches.DataView = BusLayer.GetDataView(SU.Procedures.Search.Search10.ToString, _
                    New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TypeName.ToString, SU.LookUpValues.BatchTypes.PurchaseOrders.ToString), _
                    New System.Data.SqlClient.SqlParameter("@" & SU.Fields.QueryTypeKey.ToString, SU.LookUpValues.BatchTypes.PurchaseOrders), _
                    New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Posted.ToString, DBNull.Value))
            ' The checkbox column is added as a sort column before batch date, with a different
            ' third flag for each column.
            grdBatches.SortedColumnsAdd(SU.Fields.CheckBox.ToString, 0, True, False)
            grdBatches.SortedColumnsAdd(SU.Fields.BatchDate.ToString, 0, False, False)
            grdPurchaseOrders.FixPosition()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs on every path, so the loaded flag ends up as the value passed in, even after
            ' the close branch set it to True.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Private Sub LoadReports(ByVal intViewGroupKey As Integer)
        Try
            Dim dvTemp As DataView
            Dim intPurchaseOrderKey As Integer

            dvTemp = BusLayer.GetDataView(SU.Procedures.Search.Search500.ToString, _
                    New System.Data.SqlClient.SqlParameter("@ViewGroupKey", intViewGroupKey), _
                    New System.Data.SqlClient.SqlParameter("@ParameterTypeKey", SU.RwParameterTypes.Report_Paper_Orientation))
            ' Records the key of the standard form if it exists; the key is not used later in this
            ' method.
            dvTemp.RowFilter = SU.Fields.ReportName.ToString & "= 'Standard Purchase Order Form'"
            If dvTemp.Count > 0 Then
                intPurchaseOrderKey = EVDERELNumbers.IntegerValue(dvTemp(0).Row, SU.Fields.ReportKey.ToString)
            End If
            ' Marks for removal every report other than the standard form whose Field1 is 1, whose
            ' name lacks the POF- prefix, or whose name contains subreport. For example,
            ' "POF-Blanket" is kept, while "Budget Summary" and "POF-Lines subreport" are removed.
            dvTemp.RowFilter = SU.Fields.ReportName.ToString & "<> 'Standard Purchase Order Form' And (" _
                     & SU.Fields.Field1.ToString & "=1 OR " & SU.Fields.ReportName.ToString & " Not Like 'POF-%' OR " _
                     & SU.Fields.ReportName.ToString & " Like '%subreport%')"
            ' Deleted rows drop out of the filtered view, so the count shrinks each pass; deleting
            ' dvTemp(0) repeatedly avoids changing a collection while it is being enumerated.
            While dvTemp.Count > 0
                dvTemp(0).Row.Delete()
            End While
            ' Clearing the filter leaves only the rows that survived the deletions.
            dvTemp.RowFilter = ""
            'Remove the POF- prefix from the report names
            For Each drRowView As DataRowView In dvTemp
                If drRowView(SU.Fields.ReportName.ToString).ToString.StartsWith("POF-") = True Then
                    ' Substring(4) drops exactly the four characters of "POF-", so "POF-Blanket"
                    ' becomes "Blanket".
                    drRowView("ReportName") = drRowView(SU.Fields.ReportName.ToString).ToString.Substring(4)
                End If
            Next
            ' Commits the deletions and renames so the search control sees only the final rows as
            ' current, unmodified data.
            dvTemp.Table.AcceptChanges()
            txtReportKey.SearchDataView = dvTemp
            ' When only one report remains, it is selected automatically as a system load.
            If dvTemp.Count = 1 Then
                txtReportKey.NewData(dvTemp(0)(SU.Fields.ReportKey.ToString), ValidationCodes.SystemLoad)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdBatches_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdBatches.CellChange
        Try
            Dim strSelectedBatches As String

            ' Collects the BatchKey values of rows whose Selected column is checked; an empty
            ' result means no batch is checked.
            strSelectedBatches = grdBatches.SelectedList(SU.Fields.Selected.ToString, True, False, SU.Fields.BatchKey.ToString, False)
            If strSelectedBatches = "" Then
                grdPurchaseOrders.Visible = False
                Exit Sub
            End If
            ' All checked batch keys go to the search as a single @BatchKeys parameter.
            grdPurchaseOrders.DataView = BusLayer.GetDataView(SU.Procedures.Search.Search28.ToString, "@BatchKeys", strSelectedBatches)
            grdPurchaseOrders.Visible = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' Only the cancel and email tools are handled; any other tool key is ignored.
            Select Case e.Tool.Key
                Case frmMaint.Tools.ReportCancel.ToString
                    FormClose(False)
                Case frmMaint.Tools.Email.ToString
                    ' Checks run in order: report validation, then at least one recipient group,
                    ' then at least one checked purchase order.
                    If txtReportKey.ValidateControl(ValidationCodes.None) = True Then
                        If chkApprovalTree.Checked = False AndAlso chkEmployees.Checked = False AndAlso chkVendors.Checked = False Then
                            StatusMessage("No Recipients selected", True)
                        Else
                            If grdPurchaseOrders.SelectedList(SU.Fields.Selected.ToString, True, False, SU.Fields.PurchaseOrderKey.ToString, False) = "" Then
                                StatusMessage("No Purchase Orders selected", True)
                            Else
                                'runs thru each PO and sends to the recipients it needs to
                                SendEmail()
                            End If
                        End If
                    Else
                        StatusMessage("Data failed validation.", True)
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub SendEmail()
        Dim dvEach As DataView
        Dim frmTheEmail As frmSuEmail
        Dim objEml As dsEmailOptions
        Dim intPurchaseOrderKey As Integer
        Dim intPostedKey As Integer
        Dim intUnpostedKey As Integer
        Dim objReportDefaults As NortaNix.ReportDefaults
        Dim dvTemp As DataView
        Dim strType As String
        Dim frmrpt As frmRwRunReport
        Dim strPdfFile As String

        'Send Email with reports attached based on DataView 
        'Only the selected purchase orders are sent
        dvEach = New DataView(grdPurchaseOrders.DataView.Table, "Selected=True", _
                              SU.Fields.VendorTypeKey.ToString, DataViewRowState.CurrentRows)
        Try
            FormBusy(True, "Emailing Purchase Orders")
            objEml = New dsEmailOptions
            objReportDefaults = New NortaNix.ReportDefaults(FormKey)
            ' Despite its name, this holds the chosen report's key, used for the result lookup and
            ' as the report form's ParentKey.
            intPurchaseOrderKey = EVDERELNumbers.IntegerValue(txtReportKey.PrimaryKeyValue)
            intPostedKey = 0
            intUnpostedKey = 0
            'get posted/unposted result key
            dvTemp = BusLayer.GetDataView(SU.Procedures.Search.Search499.ToString, "@Key", intPurchaseOrderKey)
            dvTemp.RowFilter = SU.Fields.ResultType.ToString & "='Posted'"
            If dvTemp.Count > 0 Then
                intPostedKey = EVDERELNumbers.IntegerValue(dvTemp(0).Row, SU.Fields.ResultKey.ToString)
            End If
            dvTemp.RowFilter = SU.Fields.ResultType.ToString & "='Unposted'"
            If dvTemp.Count > 0 Then
                intUnpostedKey = EVDERELNumbers.IntegerValue(dvTemp(0).Row, SU.Fields.ResultKey.ToString)
            End If
            For Each drv As DataRowView In dvEach
                strType = EVDERELStrings.StringValue(drv.Row, SU.Fields.VendorTypeKey.ToString)
                ' Recipients for this order depend on which of the three recipient checkboxes are
                ' checked.
                dvTemp = BusLayer.GetDataView(SU.Procedures.[Select].Select47.ToString, _
                     New System.Data.SqlClient.SqlParameter("@PurchaseOrderKey", drv(SU.Fields.PurchaseOrderKey.ToString)), _
                     New System.Data.SqlClient.SqlParameter("@ApprovalTreeContacts", chkApprovalTree.Checked), _
                     New System.Data.SqlClient.SqlParameter("@Employees", chkEmployees.Checked), _
                     New System.Data.SqlClient.SqlParameter("@Vendors", chkVendors.Checked))
                'don't create pdf file if no one to send it to
                If dvTemp.Count > 0 Then
                    ' Paper-orientation defaults are set per vendor type before each run, because
                    ' the same ReportDefaults object is reused for every order.
                    objReportDefaults.SetValues(SU.RwParameterTypes.Report_Paper_Orientation, strType)
                    ' Posted orders use the posted result key and all others use the unposted one.
                    If EVDERELMisc.BooleanValue(drv.Row, SU.Fields.Posted.ToString) = True Then
                        objReportDefaults.ReportSelectionNumber = intPostedKey
                    Else
                        objReportDefaults.ReportSelectionNumber = intUnpostedKey
                    End If
                    ' The file name depends only on vendor type, so type 3 gives
                    ' PurchaseOrder3.pdf under the user's local application data folder.
                    strPdfFile = Path.Combine(Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "JalnoRen\School Accounting System SQL"), "PurchaseOrder" & strType & ".pdf")
                    frmrpt = New frmRwRunReport
                    frmrpt.ExportFile = strPdfFile
                    frmrpt.ReportDefaults = objReportDefaults
                    frmrpt.FormPermission = FormPermission
                    frmrpt.ParentKey = intPurchaseOrderKey
                    frmrpt.RunReportOnly = frmRwRunReport.ReportOnly.PDF_File
                    frmrpt.Restarting = True
                    frmrpt.Show()
                    ' A cancelled report leaves the method through Finally, so the recipients
                    ' already gathered are dropped and no email form opens.
                    If frmrpt.FormCanceled Then
                        Exit Sub
                    End If
                    For Each drRow As DataRowView In dvTemp
                        ' Each recipient becomes one row tied to this order's PDF path, with the
                        ' vendor name and the email address.
                        objEml.RecipientsAddRow(strPdfFile, EVDERELStrings.StringValue(drRow.Row, SU.Fields.VendorName.ToString), EVDERELStrings.StringValue(drRow.Row, SU.Fields.EmailAddress.ToString), "")
                    Next
                End If
            Next
            frmTheEmail = New frmSuEmail
            frmTheEmail.EmailOptionsDataSet = objEml
            frmTheEmail.EmailSubject = "Copy of Purchase Order"
            frmTheEmail.EmailMessage = ""
            SubFormPermission(frmTheEmail)
            frmTheEmail.DeleteAttachments = True
            frmTheEmail.[Module] = [Module]
            frmTheEmail.EmailFromUser = True
            ' Busy state is cleared and TopMost turned off so the email form, shown modelessly
            ' with this form as owner, can appear in front.
            FormBusy(False)
            Me.TopMost = False
            frmTheEmail.Show(Me)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears busy state left over from an exception or a cancelled report; after a normal
            ' run, busy state was already cleared.
            If FormIsBusy() = True Then FormBusy(False, "")
        End Try
    End Sub
End Class
