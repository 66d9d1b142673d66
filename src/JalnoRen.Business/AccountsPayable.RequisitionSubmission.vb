' Option Compare Text makes this file's string "=" and "<>" comparisons ignore case, including the
' permission-name checks and the empty-string tests. The code checks chart-of-accounts inquiry
' rights, resubmits a requisition for approval inside one transaction, and emails approvers,
' submitters and approval-tree recipients. The public SendRequisitionEmail trims the key list and
' routes each recipient group through a query mode of caprequisitionemailselect. Every group then
' ends in the private DataTable overload, which builds the SMTP client and sends one message per
' row. PurchaseOrderDetailSearch lets the user pick a purchase order line and hands it to
' PurchaseOrderDetailLineAdd, which appends it to a grid and can raise the caller's Expensed flag.
Option Compare Text
Imports JalnoRen.Data
Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports System.Math
Imports System.Net.Mail
Imports SasBaseClasses


Partial Public Class AccountsPayable
    Inherits SasBusiness
#Region " Methods"
#Region " Chart of Accounts"
    ''' <summary>
    ''' Applies its checks in order, and the first deciding one wins: a supervisor is always
    ''' allowed, then a GL COA module permission of None, a form-level None, or an inquiry-level
    ''' None each deny. Any exception is logged and the answer is False.
    ''' </summary>
    Public Function COAInquiryRights() As Boolean
        Try
            If SystemSettings.Supervisor Then
                Return True
            End If
            If SystemSettings.ModulePermission(Modules.GL.ToString, FormTypes.COA.ToString) = PermissionTypes.None Then
                Return False
            End If
            Dim dsFormInformation As DataSet = FormInformation(Forms.ccapchartofaccount.ToString, False)
            If EVDERELStrings.StringValue(dsFormInformation, Tables.cgencfileadmin.ToString, Fields.fad_permission.ToString) = PermissionTypes.None.ToString Then
                Return False
            End If
            Dim dvPermissions As New DataView(dsFormInformation.Tables(Tables.cgencpermission.ToString))
            ' Narrows the form's permission rows to the inquiry permission type only, so other
            ' permission types on the same form do not affect the answer.
            dvPermissions.RowFilter = Fields.per_type.ToString & "='tpInquiry'"
            If EVDERELStrings.StringValue(dvPermissions, Fields.per_permission.ToString) = PermissionTypes.None.ToString Then
                Return False
            End If
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return False
    End Function
#End Region
#Region "Requisitions"
    ''' <summary>
    ''' Removes the requisition's existing approval records, then runs the submit procedure against
    ''' the given approval tree. Both steps share one serializable transaction, so a failure in
    ''' either rolls back the delete too. The requisition is never left with its approvals removed
    ''' but not resubmitted. On success it returns the submit procedure's result.
    ''' </summary>
    Public Function SubmitRequisition(ByVal ApprovalTreeKey As Integer, ByVal RequisitionKey As Integer) As UpdateResults
        Dim cnt As New SqlConnection(ConnectionString)
        Dim tran As SqlTransaction = Nothing
        Dim results As New UpdateResults(0, "")
        Try
            cnt.Open()
            tran = cnt.BeginTransaction(IsolationLevel.Serializable)
            Dim DeleteParameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@" & Fields.rqh_requisition_key.ToString, RequisitionKey), _
                                                                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            results = ExecuteStoredProcedure(Procedures.Delete.caprequisitionapprovaldelete.ToString, DeleteParameters, tran)
            If results.ErrorNumber <> 0 Then
                ' When the procedure captured an underlying exception, the returned message is
                ' rebuilt from it rather than kept as-is.
                If results.InnerException IsNot Nothing Then
                    results = SystemExceptionMessage(results.InnerException)
                End If
                tran.Rollback()
                Return results
            End If

            Dim SubmitParameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@" & Fields.rqh_requisition_key.ToString, RequisitionKey), _
                                                                New SqlClient.SqlParameter("@ApprovalTreeKey", ApprovalTreeKey), _
                                                                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            results = ExecuteStoredProcedure(Procedures.Process.caprequisitionsubmit.ToString, SubmitParameters, tran)
            If results.ErrorNumber <> 0 Then
                If results.InnerException IsNot Nothing Then
                    results = SystemExceptionMessage(results.InnerException)
                End If
                tran.Rollback()
                Return results
            End If

            tran.Commit()
        Catch ex As Exception
            results = SystemExceptionMessage(ex)
            ' tran is still Nothing if Open or BeginTransaction threw, so there is nothing to roll
            ' back in that case.
            If tran IsNot Nothing Then
                tran.Rollback()
            End If
        Finally
            ' The Finally block also runs after the early Returns, so the connection is closed and
            ' disposed on every path.
            If cnt IsNot Nothing AndAlso cnt.State <> ConnectionState.Closed Then
                cnt.Close()
            End If
            cnt.Dispose()
        End Try
        Return results
    End Function
    ''' <summary>
    ''' Sends up to three groups of emails for the same requisitions. The result is True only if
    ''' every attempted group succeeds. An exception is logged and the function falls through to its
    ''' default of False.
    ''' </summary>
    Public Function SendRequisitionEmail(ByVal RequisitionKeys As String, ByVal EmailApprovers As Boolean, ByVal EmailSubmitters As Boolean, ByVal EmailTreeNotification As Boolean) As Boolean
        Try
            Dim bSuccess As Boolean = True
            ' The key list is expected to carry one trailing separator, which is dropped here; for
            ' example "12,15," becomes "12,15". An empty string makes Substring throw, which ends
            ' up as a logged False.
            RequisitionKeys = RequisitionKeys.Substring(0, RequisitionKeys.Length - 1)
            If EmailApprovers Then
                bSuccess = SendRequisitionEmail(RequisitionKeys)
            End If
            If EmailSubmitters Then
                ' @EmailApprovers selects the query's recipient mode: 0 is used here for
                ' submitters, 1 in the approver overload, and 2 for tree notifications.
                Dim dsDetails As DataSet = GetDataSet(Procedures.Select.caprequisitionemailselect.ToString, {New SqlParameter("@RequisitionKeyList", RequisitionKeys), _
                                                                                      New SqlParameter("@EmailApprovers", 0)})
                If dsDetails IsNot Nothing AndAlso dsDetails.Tables IsNot Nothing AndAlso dsDetails.Tables.Count = 1 AndAlso dsDetails.Tables(0).Rows.Count > 0 Then
                    ' The requisition-email setting becomes SendFirstOnly. When it is off, each
                    ' submitter row gets its own text from RequisitionApprovalMessage. When it is
                    ' on, every row gets the fixed message below, and successful sends are
                    ' recorded against the submitter-email-sent flag.
                    Dim bRequisitionEmail As Boolean = EVDERELMisc.ToBoolean(SystemDataRead(SystemFields.AP.ap_requisition_email.ToString, Modules.AP))
                    ' "And" does not short-circuit, so this group is still sent after an earlier
                    ' group failed.
                    bSuccess = bSuccess And SendRequisitionEmail(dsDetails.Tables(0), bRequisitionEmail, False, False,
                                                                 SystemDataRead(SystemFields.AP.ap_receiving_rejection_message.ToString, Modules.AP), Fields.rqh_submitter_email_sent)
                End If
            End If
            If EmailTreeNotification Then
                Dim dsDetails As DataSet = GetDataSet(Procedures.Select.caprequisitionemailselect.ToString, {New SqlParameter("@RequisitionKeyList", RequisitionKeys), _
                                                                                      New SqlParameter("@EmailApprovers", 2)})
                If dsDetails IsNot Nothing AndAlso dsDetails.Tables IsNot Nothing AndAlso dsDetails.Tables.Count = 1 AndAlso dsDetails.Tables(0).Rows.Count > 0 Then
                    ' With SendFirstOnly and EmailApprovers both False, every tree-notification
                    ' row takes its text from RequisitionApprovalMessage. The sent-field argument
                    ' 0 is only consulted when SendFirstOnly is True.
                    bSuccess = bSuccess And SendRequisitionEmail(dsDetails.Tables(0), False, False, True,
                                                                 SystemDataRead(SystemFields.AP.ap_APPROVER_TREE_NOTIFICATION.ToString, Modules.AP), 0)
                End If
            End If
            Return bSuccess
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Emails approvers using query mode 1. Because EmailApprovers is True, every row receives the
    ''' fixed approval message. A query that returns no rows counts as success.
    ''' </summary>
    Public Function SendRequisitionEmail(ByVal RequisitionKeys As String) As Boolean
        Try
            Dim bRequisitionEmail As Boolean = EVDERELMisc.ToBoolean(SystemDataRead(SystemFields.AP.ap_requisition_approval_email.ToString, Modules.AP))
            Dim dsDetails As DataSet = GetDataSet(Procedures.Select.caprequisitionemailselect.ToString, {New SqlParameter("@RequisitionKeyList", RequisitionKeys), _
                                                                                  New SqlParameter("@EmailApprovers", 1)})
            If dsDetails IsNot Nothing AndAlso dsDetails.Tables IsNot Nothing AndAlso dsDetails.Tables.Count = 1 AndAlso dsDetails.Tables(0).Rows.Count > 0 Then
                Return SendRequisitionEmail(dsDetails.Tables(0), bRequisitionEmail, True, False,
                                            SystemDataRead(SystemFields.AP.ap_SENDING_APPROVAL_MESSAGE.ToString, Modules.AP), Fields.rqh_approval_email_sent)
            End If
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Loads the SU system data once per call for the mail server, port, SSL, HTML footer and
    ''' fonts. It also reads the AP from-address and SMTP login, then builds the header, footer and
    ''' disclaimer once. Those pieces are reused for every row. It returns False if any row's send
    ''' failed.
    ''' </summary>
    Private Function SendRequisitionEmail(ByVal dtEmail As DataTable, ByVal SendFirstOnly As Boolean, ByVal EmailApprovers As Boolean, ByVal EmailTreeNotification As Boolean,
                                          ByVal EmailMessage As String, ByVal EmailSentField As Fields) As Boolean
        Try
            Dim bFailed As Boolean = False
            Dim parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin), _
                                                          New SqlClient.SqlParameter("@Module", LookUpValues.Modules.SU.ToString)}
            Dim dvSUFinanceDBInfo As DataView = GetDataView(Procedures.Search.csusystemdatasearch.ToString, parameters)
            Dim strFromAddress As String = SystemDataRead(SystemFields.AP.ap_REQ_FROM_EMAIL_ADDRESS.ToString, Modules.AP)
            Dim strFromName As String = SystemDataRead(SystemFields.AP.ap_REQ_FROM_NAME.ToString, Modules.AP)
            Dim strSMTPPassword As String = SystemDataRead(SystemFields.AP.ap_REQ_SMTP_PASSWORD.ToString, Modules.AP)
            Dim strSMTPLogin As String = SystemDataRead(SystemFields.AP.ap_REQ_SMTP_LOGIN.ToString, Modules.AP)
            Dim DefaultTitleFont As New FontSettings("Arial", 12)
            Dim DefaultBodyFont As New FontSettings("Arial", 10)
            ' The Arial 12 and Arial 10 defaults are handed to EmailFontsSet along with the system
            ' data before any header or footer text is built from them.
            EmailFontsSet(dvSUFinanceDBInfo, DefaultTitleFont, DefaultBodyFont)
            Dim strHeader As String = EmailMessageHeader(DefaultTitleFont)
            Dim strFooter As String = EmailMessageFooter(DefaultTitleFont, DefaultBodyFont)
            Dim strDisclaimer As String = EmailDisclaimerFooter(DefaultBodyFont)
            Dim MailServer As String = SystemDataValue(dvSUFinanceDBInfo, SystemFields.SU.su_MAIL_SERVER.ToString)
            ' With no mail server configured, nothing is sent and the result is True.
            If MailServer <> "" Then
                Dim mailClient As New System.Net.Mail.SmtpClient(MailServer)

                Dim MailPort As Integer = EVDERELNumbers.IntegerValue(SystemDataValue(dvSUFinanceDBInfo, SystemFields.SU.su_MAIL_PORT.ToString))
                Dim strHTMLFooter As String = SystemDataValue(dvSUFinanceDBInfo, SystemFields.SU.su_HTML_FOOTER.ToString)
                mailClient.EnableSsl = EVDERELMisc.ToBoolean(SystemDataValue(dvSUFinanceDBInfo, SystemFields.SU.su_sending_servers_enable_ssl.ToString))
                ' Credentials are attached only when both the login and the password are
                ' non-empty; otherwise the client keeps its default credentials.
                If strSMTPLogin <> "" And strSMTPPassword <> "" Then
                    Dim SMTPCredentials As New System.Net.NetworkCredential(strSMTPLogin, strSMTPPassword)
                    mailClient.Credentials = SMTPCredentials
                End If
                ' A port of zero, or a value IntegerValue turns into zero or less, leaves the
                ' client's default port in place.
                If MailPort > 0 Then mailClient.Port = MailPort
                Dim dvEmail As New DataView
                dvEmail.Table = dtEmail
                ' Sorting by person key makes the rows, and therefore the sends, go out grouped by
                ' person.
                dvEmail.Sort = Fields.per_person_key.ToString
                For Each drvEmail As DataRowView In dvEmail
                    ' A per-row message is built only when neither EmailApprovers nor
                    ' SendFirstOnly is set; otherwise the caller's fixed EmailMessage is used. A
                    ' failed send marks the batch as failed but the loop keeps going. Line breaks
                    ' in the HTML footer become <BR> in both branches.
                    If Not EmailApprovers AndAlso Not SendFirstOnly Then
                        If Not SendEmail(mailClient, drvEmail(Fields.ven_email_address.ToString).ToString, drvEmail(Fields.per_email_address.ToString).ToString,
                                         strFromAddress, strFromName, "", "Requisitions", strHeader & RequisitionApprovalMessage(drvEmail.Row) & strFooter & strHTMLFooter.Replace(Environment.NewLine, "<BR>") & strDisclaimer) Then
                            bFailed = True
                        End If
                    Else
                        If SendEmail(mailClient, drvEmail(Fields.ven_email_address.ToString).ToString, drvEmail(Fields.per_email_address.ToString).ToString,
                                     strFromAddress, strFromName, "", "Requisitions", strHeader & EmailMessage & strFooter & strHTMLFooter.Replace(Environment.NewLine, "<BR>") & strDisclaimer) Then
                            ' Activity is saved only after a successful send, only in
                            ' SendFirstOnly mode, and only when the row's sent flag is not already
                            ' set. The approval flag is passed in the sixth argument and the
                            ' submitter flag in the seventh. The uninitialised nullable locals
                            ' supply the other date and flag arguments with no value.
                            If SendFirstOnly And Not EVDERELMisc.BooleanValue(drvEmail.Row, EmailSentField.ToString) Then
                                Dim dtDateNull As Date?
                                Dim bNullableBoolean As Boolean?

                                If EmailSentField = Fields.rqh_approval_email_sent Then
                                    suUserActivitySave(EVDERELNumbers.IntegerValue(drvEmail.Row, Fields.per_person_key.ToString), dtDateNull, dtDateNull, Nothing, bNullableBoolean, True, bNullableBoolean, Nothing)
                                ElseIf EmailSentField = Fields.rqh_submitter_email_sent Then
                                    suUserActivitySave(EVDERELNumbers.IntegerValue(drvEmail.Row, Fields.per_person_key.ToString), dtDateNull, dtDateNull, Nothing, bNullableBoolean, bNullableBoolean, True, Nothing)
                                End If
                            End If
                        Else
                            bFailed = True
                        End If
                    End If
                Next
            End If
            Return Not bFailed
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Chooses the body text in order. A missing rqh_APPROVED column gives the tree-notification
    ''' text, an approved row gives the approval message, and a purchased row gives the accepted
    ''' message. Any "####" is replaced by the requisition number, so "Requisition #### approved"
    ''' with number 1042 becomes "Requisition 1042 approved". An empty chosen text, neither flag
    ''' set, or an exception all fall back to the rejection message.
    ''' </summary>
    Private Function RequisitionApprovalMessage(ByVal EmailDataRow As DataRow) As String
        Try
            Dim strMessageBody As String = ""
            If EmailDataRow.Table.Columns.IndexOf(Fields.rqh_APPROVED.ToString) < 0 Then
                strMessageBody = SystemDataRead(SystemFields.AP.ap_APPROVER_TREE_NOTIFICATION.ToString, Modules.AP)
            ElseIf EVDERELMisc.BooleanValue(EmailDataRow, Fields.rqh_APPROVED.ToString) Then
                strMessageBody = SystemDataRead(SystemFields.AP.ap_req_APPROVAL_MESSAGE.ToString, Modules.AP)
            ElseIf EVDERELMisc.BooleanValue(EmailDataRow, Fields.cap_purchased.ToString) Then
                strMessageBody = SystemDataRead(SystemFields.AP.ap_req_accepted_email_message.ToString, Modules.AP)
            End If
            If strMessageBody <> "" Then
                If strMessageBody.Contains("####") Then strMessageBody = strMessageBody.Replace("####", EVDERELStrings.StringValue(EmailDataRow, Fields.rqh_requisition_number.ToString))
                Return strMessageBody
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return SystemDataRead(SystemFields.AP.ap_receiving_rejection_message.ToString, Modules.AP)
    End Function
#End Region
#Region "Purchase Order Detail"
    ''' <summary>
    ''' Shows a detail search limited to the given purchase order. A line is added only when the
    ''' user confirms with OK. Expensed is passed through by reference.
    ''' </summary>
    Public Sub PurchaseOrderDetailSearch(ByVal PoKey As Integer, ByVal DetailGrid As SuGrid, ByVal HelpNameSpace As String, ByRef Expensed As Boolean, ByVal Accumulate1099Amounts As Boolean)
        Try
            Dim oSearch As New Search
            Dim selected As SearchSelection = oSearch.SearchShow(Procedures.Select.cappurchaseorderdetailsearch.ToString, "Purchase Order Detail Search", Nothing, False, False, False, Fields.pod_purchase_order_detail_key, "",
                                  {New SqlClient.SqlParameter("@PurchaseOrderKey", PoKey)}, Nothing, Nothing, Me, Nothing, HelpNameSpace, "Purchase_Order_Detail_Search.htm", "")

            If selected = SearchSelection.OK Then
                PurchaseOrderDetailLineAdd(DetailGrid, oSearch.SearchDataRow, Expensed, Accumulate1099Amounts)
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new row from the grid's underlying table and fills it from the selected purchase
    ''' order detail. The row is added only if every step succeeds; an exception is logged and no
    ''' row is added.
    ''' </summary>
    Public Sub PurchaseOrderDetailLineAdd(ByVal DetailGrid As SuGrid, ByVal PODataRow As DataRow, ByRef Expensed As Boolean, ByVal Accumulate1099Amount As Boolean)
        Try
            Dim NewRowValues As DataRow
            NewRowValues = DetailGrid.DataView.Table.NewRow
            NewRowValues(Fields.poh_purchase_order_number.ToString) = 0
            NewRowValues(Fields.pod_purchase_order_detail_key.ToString) = PODataRow(Fields.pod_purchase_order_detail_key.ToString)
            NewRowValues(Fields.pod_item_code_key.ToString) = PODataRow(Fields.pod_item_code_key.ToString)
            ' Both the total cost here and the 1099 amount below are taken from the POQTY column.
            NewRowValues(Fields.rqt_total_cost.ToString) = EVDERELNumbers.DecimalValue(PODataRow, Fields.POQTY.ToString)
            ' Line breaks in the inventory description become spaces, and the text is trimmed and
            ' cut to 40 characters. A 55-character description keeps only its first 40.
            Dim DescriptionLine As String = EVDERELStrings.StringValue(PODataRow, Fields.pod_inventory_description.ToString).Replace(Environment.NewLine, " ").Trim
            NewRowValues(Fields.pod_description.ToString) = EVDERELStrings.Left(DescriptionLine, 40)
            NewRowValues(Fields.cod_customer_order_detail_key.ToString) = PODataRow(Fields.cod_customer_order_detail_key.ToString)
            NewRowValues(Fields.pod_item_description_key.ToString) = PODataRow(Fields.pod_item_description_key.ToString)
            ' A hidden received-in-full column means the user cannot set it, so the line is marked
            ' fully received with status F. A visible column starts the line as not received.
            If DetailGrid.ColumnHidden(Fields.pod_received_in_full.ToString) Then
                NewRowValues(Fields.pod_received_in_full.ToString) = True
                NewRowValues(Fields.rcv_received_in_full_status.ToString) = LookUpValues.ReceivedInFullStatuss.F
            Else
                NewRowValues(Fields.pod_received_in_full.ToString) = False
            End If
            If Accumulate1099Amount Then NewRowValues(Fields.pod_1099_amount.ToString) = EVDERELNumbers.DecimalValue(PODataRow, Fields.POQTY.ToString)

            ' Without a job key, the project and work-order detail keys are copied across. With a
            ' job key, the job key goes into the project column and Expensed is set True. Nothing
            ' here sets Expensed back to False, so the flag stays raised across several added
            ' lines.
            If PODataRow(Fields.joi_job_key.ToString) Is System.DBNull.Value Then
                NewRowValues(Fields.prj_project_key.ToString) = PODataRow(Fields.prj_project_key.ToString)
                NewRowValues(Fields.pod_work_order_detail_key.ToString) = PODataRow(Fields.pod_work_order_detail_key.ToString)
            Else
                Expensed = True
                NewRowValues(Fields.prj_project_key.ToString) = PODataRow(Fields.joi_job_key.ToString)
            End If

            DetailGrid.DataView.Table.Rows.Add(NewRowValues)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
#End Region
End Class
