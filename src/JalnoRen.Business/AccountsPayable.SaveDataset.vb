' Holds the accounts payable overrides of the shared business base class: a delete confirmation
' that can report how many records still use the item, a merge of extra invoice rows into a view,
' and four save entry points. Each save overload picks a table-specific save routine from a
' procedure, table or dataset name and hands anything it does not recognise to the base class.
' Option Compare Text makes every string comparison here case-insensitive, including the Select
' Case matches on form, procedure and table names. Failures become UpdateResults through
' SystemExceptionMessage or LogSystemException rather than being thrown to the caller.
Option Compare Text

Imports CookComputing.XmlRpc
Imports JalnoRen.RssBaseClasses
Imports JalnoRen.SasControls
Imports EVDEREL.EVDERELControls
Imports EVDEREL
Imports Infragistics.Win.UltraWinToolbars
Imports NortaNix
Imports System.Text
Imports System.Windows.Forms.Cursors
Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region "Fields"

#End Region

#Region "Properties"

#End Region

#Region "Constants"

#End Region

#Region "EventHandlers"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Starts from the base wording and, for some forms, replaces it with a usage count. It then
    ''' asks a Yes/No question. Only Yes returns success. No returns the deletequestion code with an
    ''' empty message, and any exception returns that same code with the exception text.
    ''' </summary>
    Public Overrides Function DeleteQuestion(ByVal SasBaseForm As Interfaces.ISasForms, ByVal controlObject As Interfaces.ISasControls, ByVal dr As System.Data.DataRow) As NortaNix.UpdateResults
        Dim DeleteQuestionWording As String
        Dim DeleteMessage As DialogResult

        Try
            DeleteQuestionWording = MyBase.DeleteQuestionWording(SasBaseForm, controlObject, dr)
            ' Grid controls always keep the base wording. Only non-grid controls reach the
            ' form-specific checks below.
            If TypeOf controlObject Is SasControls.SuGrid Then
            Else

                ' Forms that are not listed keep the base wording unchanged.
                Select Case SasBaseForm.Name
                    Case SU.Forms.frmvlus.ToString
                        Dim SqlParm As SqlClient.SqlParameter
                        ' The vendor number of the row being deleted is passed as @Key to the
                        ' count procedure.
                        SqlParm = New SqlClient.SqlParameter("@Key", dr(SU.Fields.vndnum.ToString))
                        ' A count of zero keeps the base wording. A count of 4 produces "This
                        ' Custom Field is used in 4 Vendor record(s)".
                        Dim RowsFound As Integer = IntegerValue(ExecuteScalar(SU.Procedures.Count.ap_forms_1099_vlus.ToString, SqlParm))
                        If RowsFound > 0 Then
                            DeleteQuestionWording = "This Custom Field is used in " & RowsFound.ToString & " Vendor record(s). Do you want to delete this record?"
                        End If
                    Case SU.Forms.frmcstcnt.ToString
                        ' Expects one row for each table that uses the cost center, with a Count
                        ' column and a tblnme column.
                        Dim ds As DataSet = GetDataSet(SU.Procedures.Count.ap_forms_1099_cstcnt.ToString, _
                                "@" & SU.Fields.cstcntnbr.ToString, _
                                dr(SU.Fields.cstcntnbr.ToString))
                        ' Holds the index of the last row. It is -1 when nothing was returned,
                        ' which skips the message rebuild.
                        Dim DsRowCount As Integer = RowCount(ds) - 1
                        If DsRowCount >= 0 Then
                            Dim sb As New StringBuilder("This Cost Center is used in ")
                            For i As Integer = 0 To DsRowCount
                                ' Case 0 is tested first, so a single row gets no separator even
                                ' though it is also the last row. Three rows give "A, B and C",
                                ' and two rows give "A and B".
                                Select Case i
                                    Case 0 '  First row.  no separator.
                                    Case DsRowCount ' last row, use "and" separator.
                                        sb.Append(" and ")
                                    Case Else '  Use comma separator.
                                        sb.Append(", ")
                                End Select
                                ' Each part joins the count and the result of TableName applied to
                                ' the tblnme value.
                                sb.Append(ds.Tables(0).Rows(i)("Count").ToString & _
                                    " " & TableName(ds.Tables(0).Rows(i)(SU.Fields.tblnme.ToString).ToString) & " records(s)")
                            Next
                            DeleteQuestionWording = sb.Append(". Do you want to delete this record?").ToString
                        End If
                End Select
            End If

            ' The dialog title comes from SystemSettings.ApplicationTitle, and the dialog blocks
            ' until the user answers.
            DeleteMessage = MessageBox.Show(DeleteQuestionWording, SystemSettings.ApplicationTitle, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Any answer other than Yes falls through to the deletequestion result below.
            If DeleteMessage = Windows.Forms.DialogResult.Yes Then _
                Return New NortaNix.UpdateResults(SU.ucfailure.success, "")

            Return New NortaNix.UpdateResults(SU.ucfailure.deletequestion, "")
        Catch ex As Exception
            Return New NortaNix.UpdateResults(SU.ucfailure.deletequestion, ex.Message)
        End Try
    End Function

    '  Handle special cases where the corresponding table records should be included.
    Public Overrides Function MergedDataView(ByVal TableName As NortaNix.SU.Tables, Optional ByRef MainDataView As System.Data.DataView = Nothing, Optional ByVal MergeDataSet As System.Data.DataSet = Nothing, Optional ByVal BatchKey As Long = 0, Optional ByVal Amount As Decimal = 0) As System.Data.DataView
        ' For apinh, appends one new row to the view's table for each row in the first table of
        ' MergeDataSet. It copies a fixed set of columns. Other table names are delegated to the
        ' base class, and an exception is logged and the view returned as it stands.
        Dim dr, drMerge As DataRow
        Try
            ' With nothing to merge, the main view is returned untouched.
            If MergeDataSet Is Nothing Then Return MainDataView

            Select Case TableName
                Case SU.Tables.apinh
                    For Each drMerge In MergeDataSet.Tables(0).Rows
                        ' NewRow takes the schema of the view's underlying table. A row added to
                        ' that table appears in the view only if it passes the view's row filter.
                        dr = MainDataView.Table.NewRow
                        dr(SU.Fields.evtcde.ToString) = drMerge(SU.Fields.evtcde.ToString)
                        dr(SU.Fields.cstcntnbr.ToString) = drMerge(SU.Fields.cstcntnbr.ToString)
                        dr(SU.Fields.invnum.ToString) = drMerge(SU.Fields.invnum.ToString)
                        dr(SU.Fields.invdte.ToString) = drMerge(SU.Fields.invdte.ToString)
                        dr(SU.Fields.glag03.ToString) = drMerge(SU.Fields.glag03.ToString)
                        dr(SU.Fields.vndnam.ToString) = drMerge(SU.Fields.vndnam.ToString)
                        dr(SU.Fields.dueamt.ToString) = drMerge(SU.Fields.dueamt.ToString)
                        dr(SU.Fields.btcdmo.ToString) = drMerge(SU.Fields.btcdmo.ToString)
                        dr(SU.Fields.btcdda.ToString) = drMerge(SU.Fields.btcdda.ToString)
                        dr(SU.Fields.invent.ToString) = drMerge(SU.Fields.invent.ToString)
                        ' Check number, shipment number and invoice status are taken from the
                        ' merge set's org-prefixed columns, not from columns of the same name.
                        dr(SU.Fields.ckhnum.ToString) = drMerge(SU.Fields.orgckhnum.ToString)
                        dr(SU.Fields.shpnum.ToString) = drMerge(SU.Fields.orgshpnum.ToString)
                        dr(SU.Fields.invsta.ToString) = drMerge(SU.Fields.orginvsta.ToString)
                        dr(SU.Fields.glag02.ToString) = drMerge(SU.Fields.glag02.ToString)
                        dr(SU.Fields.glag01.ToString) = drMerge(SU.Fields.glag01.ToString)
                        ' If an exception occurs partway through the loop, rows already added stay
                        ' in the table.
                        MainDataView.Table.Rows.Add(dr)
                    Next
                Case Else
                    Return MyBase.MergedDataView(TableName, MainDataView, MergeDataSet, BatchKey, Amount)
            End Select
        Catch ex As Exception
            ' After logging, control reaches the final Return, so the caller still receives the
            ' view.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MainDataView
    End Function

    ''' <summary>
    ''' Uses the name of the first table as the selector, so ds must contain at least one table.
    ''' </summary>
    Public Overrides Function SaveDataset(ByRef ds As DataSet) As NortaNix.UpdateResults
        Try
            ' A dataset whose first table is named after the rw_reports search goes to
            ' RwReportsSave. Every other dataset goes to the base save.
            If ds.Tables(0).TableName = SU.Procedures.Search.rw_reports.ToString Then
                Return RwReportsSave(ds)
            Else
                Return MyBase.SaveDataset(ds)
            End If
        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses two routing tables. With no form, the data control's ProcedureSelect decides. With a
    ''' form, the form's ProcedureSelect decides, using the data control's EditDataSet and keys. Any
    ''' unmatched case, including an inner custom switch with no match, reaches the base call at the
    ''' end.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal SasBaseForm1 As Interfaces.ISasForms, ByVal suDataControl1 As SasControls.SuDataControl) As NortaNix.UpdateResults
        Try
            If SasBaseForm1 Is Nothing Then
                ' suDataControl1 is dereferenced on both branches, so it must be supplied.
                Select Case suDataControl1.ProcedureSelect
                    Case SU.Procedures.Select.ApprovalTree
                        Return ApApprovalTreeSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.ApprovalTreeUsers
                        Return ApApprovalTreeUsersSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.ap_vendor_inquiry
                        Return ApVendorInquirySave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.ap_po_inquiry
                        Return ApPoInquirySave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.suReqOpenDetailSrvSelect
                        Return ApRequisitionApprovalDetailsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.custom
                        ' Under the custom procedure, the name of the edit dataset chooses the
                        ' save. Both custom-field constant names save to the ap_custom_fields_form
                        ' table.
                        Select Case suDataControl1.EditDataSet.DataSetName
                            Case SU.Procedures.Select.ap_custom_fields_form_constants.ToString, _
                                SU.Procedures.Select.ap_custom_fields_form_values_constants.ToString
                                Return suSystemFileSave(suDataControl1.EditDataSet, SU.Tables.ap_custom_fields_form _
                                .ToString)
                        End Select
                End Select
            Else
                Select Case SasBaseForm1.ProcedureSelect
                    ' Both batch procedures save with the batch type taken from the form.
                    Case SU.Procedures.Select.Batches, SU.Procedures.Select.uspBatchSelect
                        Return ApBatchesSave(suDataControl1.EditDataSet, SasBaseForm1.BatchType)
                    Case SU.Procedures.Select.spa_ap_1099_Transaction_select
                        Return Ap1099AdjustSave(suDataControl1.EditDataSet, suDataControl1.PrimaryKey)
                    Case SU.Procedures.Select.ap_board_wizard
                        ' Both wizard saves are called with Nothing for their two trailing
                        ' arguments.
                        Return APBoardReportWizardSave(suDataControl1.EditDataSet, Nothing, Nothing)
                    Case SU.Procedures.Select.ap_check_wizard
                        Return APCheckWizardSave(suDataControl1.EditDataSet, Nothing, Nothing)
                    Case SU.Procedures.Select.spSuSELECTCostCenters
                        Return APCostCentersSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.ap_forms_1099
                        Return ApForm1099Save(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.ApInvoiceSelect
                        Return ApInvoicesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.OutstandingInvoices
                        Return ApInvoicesSelectedToPaySave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.usp_SelectOutstandingPayables
                        Return APOutstandingPayablesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.PurchaseOrderSelect
                        Return ApPurchaseOrderSave(suDataControl1.EditDataSet, suDataControl1.ExtraDataSet)
                    Case SU.Procedures.Select.suReqOpenSrvSelect, SU.Procedures.Select.suReqOpenAlternateSrvSelect
                        ' The form's select parameters are converted with AsSqlParameters and
                        ' passed along with the edited data.
                        Return ApRequisitionApprovalsSave(suDataControl1.EditDataSet, AsSqlParameters(SasBaseForm1.SelectParameters))
                    Case SU.Procedures.Select.ap_requisitions
                        Return ApRequisitionsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.RequisitionOptions
                        Return ApRequisitionOptionsSave(suDataControl1.EditDataSet, suDataControl1.DataGroup)
                    Case SU.Procedures.Select.usp_ShipToAddress_SelectOne
                        Return APShipToSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.sprVendor_Select
                        Return APVendorsSave(suDataControl1.EditDataSet, suDataControl1.DataGroup)
                    Case SU.Procedures.Select.AcctPayableSelectVendorGroup
                        Return APVendorGroupsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.ap_form_1099_fields
                        Return suCustomFieldSave(suDataControl1.EditDataSet, SU.Tables.ap_form_1099_fields)
                    ' These procedures save only when the form's search is the 1099 fields search.
                    ' Any other search falls through to the base save.
                    Case SU.Procedures.Select.custom, SU.Procedures.Select.ap_custom_fields_form
                        Select Case SasBaseForm1.ProcedureSearch
                            Case SU.Procedures.Search.ap_form_1099_fields
                                Return suCustomFieldSave(suDataControl1.EditDataSet, SU.Tables.ap_form_1099_fields)
                        End Select
                End Select
            End If

            ' Reached only when no case above returned.
            Return MyBase.SaveDataset(SasBaseForm1, suDataControl1)
        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function

    ''' <summary>
    ''' Routes by the procedure name string. Under Option Compare Text, the match ignores case.
    ''' </summary>
    Public Overrides Function SaveDataset(ByVal ProcedureName As String, ByRef ds As System.Data.DataSet) As NortaNix.UpdateResults
        Try
            Select Case ProcedureName
                Case SU.Procedures.Select.ap_batches.ToString
                    ' The batch type is fixed to the accounts payable value instead of being taken
                    ' from a form.
                    Return ApBatchesSave(ds, SU.LookUpValues.BatchTypes.ap)
                Case SU.Procedures.Select.ap_purchase_orders_header.ToString
                    Return APPurchaseOrdersHeaderSave(ds)
                Case SU.Procedures.Select.ap_requisition_header.ToString
                    Return ApRequisitionHeaderSave(ds)

                Case Else
                    Return MyBase.SaveDataset(ProcedureName, ds)
            End Select
        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function

    ''' <summary>
    ''' Routes on the name of the grid's underlying table. Each specific save receives the whole
    ''' DataSet containing that table, together with the extra row.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal suGrid1 As SasControls.SuGrid, ByVal drExtra As System.Data.DataRow) As NortaNix.UpdateResults
        Try
            Select Case suGrid1.DataView.Table.TableName
                Case SU.Procedures.Select.ap_invoices_import.ToString
                    Return ApInvoicesImportSave(suGrid1.DataView.Table.DataSet, drExtra)
                Case SU.Procedures.Select.ap_invoice_sequence.ToString
                    Return ApInvoiceSequenceSave(suGrid1.DataView.Table.DataSet, drExtra)
                Case SU.Procedures.Select.ap_purchase_order_import.ToString
                    ' Passes the pohnum value of the extra row, converted by IntegerValue, as the
                    ' purchase order number argument.
                    Return ApPurchaseOrderImportSave(suGrid1.DataView.Table.DataSet, _
                        IntegerValue(drExtra, SU.Fields.pohnum.ToString))
                Case Else
                    Return MyBase.SaveDataset(suGrid1, drExtra)
            End Select
        Catch ex As Exception
            ' Exceptions from any branch, including the base call, become an UpdateResults through
            ' SystemExceptionMessage.
            Return SystemExceptionMessage(ex)
        End Try
    End Function

#End Region

End Class
