' Holds the web-facing requisition and purchase-order operations that sit on top of the
' business-layer AccountsPayable class and stored-procedure lookups. Deletes load a record, mark
' its first row deleted and save it back. ApprovalsLoad picks an approval-list procedure and its
' parameters from a one-letter type, and ApprovalsSave resolves account keys, saves details before
' the header, then emails owners of approved or canceled requisitions. Most methods hand errors to
' CatchError and return Nothing, while the approval-tree methods rethrow as InvalidDataError and
' the cost-center lookup throws when nothing is found. The private split routines spread each
' percent line over the posting lines in proportion to their amounts.
Option Compare Text
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports EVDEREL
Imports JalnoRen.Data
Imports SasBaseClasses
Imports NortaNix
Imports NortaNix.SystemSettings
Imports NortaNix.SystemConstants


Partial Public Class WebLink
    Inherits SasBusiness

    Partial Public Class AccountsPayable
        Inherits WebLink


#Region "PO Methods"

#Region "DeletePurchaseOrder"

        ''' <summary>
        ''' Delete A Purchase order
        ''' </summary>
        ''' <param name="POKey"></param>
        ''' <param name="BatchKey"></param>
        ''' <remarks></remarks>
        Public Sub DeletePurchaseOrder(ByVal POKey As Integer, ByVal BatchKey As Integer)
            ' The record is loaded with both keys, and its first row is marked deleted so that the
            ' save applies a delete. An ErrorNumber the If reads as True, meaning non-zero if it
            ' is numeric, counts as failure. If GetPo returns no rows, Rows(0) throws and the
            ' exception reaches CatchError.
            Try
                Dim ds As DataSet
                Dim oBusUpdate As JalnoRen.Business.AccountsPayable
                ds = GetPo(POKey, BatchKey)
                ' In ADO.NET, Delete on a loaded row only marks its RowState as Deleted, so the
                ' row stays in the dataset until the save applies it; only this one row of the
                ' first table is marked.
                ds.Tables(0).Rows(0).Delete()
                oBusUpdate = New JalnoRen.Business.AccountsPayable
                If oBusUpdate.ApPurchaseOrderSave(ds, Nothing).ErrorNumber Then
                    Throw New Exception("Could not delete.")
                End If
            Catch e As Exception
                ' The "Could not delete." exception and any load or save exception all end here,
                ' so whether the caller sees a failure depends on CatchError.
                CatchError(e)
            End Try

        End Sub

#End Region


#End Region


#Region "Requisition Methods"

#Region "DeleteRequisition"

        ''' <summary>
        ''' Delete A Requistion
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub DeleteRequisition(ByVal RQKey As Integer)
            ' This follows the same load, mark-deleted and save sequence as DeletePurchaseOrder,
            ' keyed by the requisition key alone; an empty result makes Rows(0) throw into
            ' CatchError.
            Try
                Dim ds As DataSet
                Dim oBusUpdate As JalnoRen.Business.AccountsPayable

                ds = GetRQ(RQKey)
                ds.Tables(0).Rows(0).Delete()

                oBusUpdate = New JalnoRen.Business.AccountsPayable
                If oBusUpdate.ApRequisitionsSave(ds).ErrorNumber Then
                    Throw New Exception("Could not delete.")
                End If
            Catch e As Exception
                CatchError(e)
            End Try
        End Sub

#End Region

#End Region


#Region "Alternate Approver Methods"

#Region "Alternate Approvers"
        ''' <summary>
        ''' Runs the alternate-approvers search with the current user key as its only parameter, and
        ''' returns Nothing after CatchError if the call fails.
        ''' </summary>
        Public Function AlternateApprovers() As DataSet
            Try
                Dim paramsearch As SqlParameter()
                paramsearch = Nothing
                Dim oParams(0) As SqlParameter
                oParams(0) = New SqlParameter("@CurrentUserKey", CurrentUserKey)
                paramsearch = oParams
                Dim ds As DataSet
                ds = GetDataSet(SU.Procedures.Search.AlternateApprovers.ToString(), paramsearch, CommandType.StoredProcedure)
                Return (ds)
            Catch e As Exception
                CatchError(e)
                Return (Nothing)
            End Try
        End Function
#End Region

#End Region


#Region "ApprovalsLoad"
        ''' <summary>
        ''' Load Approvals
        ''' </summary>
        ''' <param name="strApprovalType"></param>
        ''' <param name="bShowAll"></param>
        ''' <param name="cmdParameters"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ApprovalsLoad(ByVal strApprovalType As String, ByVal bShowAll As Boolean, ByVal iApprovalUserKey As Integer, ByRef cmdParameters As SqlParameter()) As DataSet

            ' cmdParameters is ByRef and is cleared first, so the caller gets back the exact array
            ' used for the query, or Nothing when the method returns early. Under Option Compare
            ' Text the Select Case on strApprovalType ignores case, so "r" behaves like "R".
            Try
                cmdParameters = Nothing
                Dim cmdText As String = ""

                Select Case strApprovalType
                    Case "R" : 'Get approvals for the current logged in user
                        cmdParameters = New SqlParameter(1) {}
                        cmdParameters(0) = New SqlParameter("@ApprovalUserKey", CurrentUserKey)
                        ' @MatchSequence is the inverse of bShowAll: asking to show all sends
                        ' False, and otherwise True is sent.
                        cmdParameters(1) = New SqlParameter("@MatchSequence", Not bShowAll)
                        cmdText = SU.Procedures.Select.spDASGetRequisitionsForApprovalUserLst.ToString()

                    ' Uses the same procedure as the "R" case but filters by owner through
                    ' @OwnerUserKey instead of @ApprovalUserKey.
                    Case "O" : 'Get requisitions owned by the current logged in user
                        cmdParameters = New SqlParameter(1) {}
                        cmdParameters(0) = New SqlParameter("@OwnerUserKey", CurrentUserKey)
                        cmdParameters(1) = New SqlParameter("@MatchSequence", Not bShowAll)
                        cmdText = SU.Procedures.Select.spDASGetRequisitionsForApprovalUserLst.ToString()

                    Case "A" : 'Alternate user is selected
                        ' A key of -1 means no alternate user is chosen; nothing is queried, and
                        ' cmdParameters stays Nothing.
                        If iApprovalUserKey = -1 Then
                            Return Nothing
                        Else
                            cmdParameters = New SqlParameter(2) {}
                            cmdParameters(0) = New SqlParameter("@ApprovalUserKey", iApprovalUserKey)
                            ' Here the selected user is passed as the approver and the logged-in
                            ' user as the alternate, which is the reverse of the "R" case, where
                            ' the logged-in user is the approver.
                            cmdParameters(1) = New SqlParameter("@AlternateApprovalUserKey", CurrentUserKey)
                            cmdParameters(2) = New SqlParameter("@MatchSequence", Not bShowAll)
                            cmdText = SU.Procedures.Select.spDASGetRequisitionsForAlternateApprovalUserLst.ToString()
                        End If
                    ' Any type other than R, O or A returns Nothing without querying, again
                    ' leaving cmdParameters as Nothing.
                    Case Else
                        Return Nothing
                End Select
                Dim ds As DataSet
                ds = GetDataSet(cmdText, cmdParameters, CommandType.StoredProcedure)
                Return (ds)
            Catch e As Exception
                CatchError(e)
                Return Nothing
            End Try
        End Function

#End Region


#Region "UpdateCOAKeys"
        ''' <summary>
        ''' Resolve the chart of account keys from the account numbers
        ''' </summary>
        ''' <param name="dsRQDetails"></param>
        ''' <remarks></remarks>
        Private Sub UpdateCOAKeys(ByVal dsRQDetails As DataSet)
            ' The general-ledger helper is built from this object's own user key, source IP,
            ' database path and password fields. Each detail row ends in one of three states: an
            ' empty account number sets the key to DBNull, a found number sets its key, and a
            ' number that is not found leaves the row's existing key as it was.
            Dim oGL As New WebLink.GeneralLedger(_UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
            Dim coaNumber As String
            Dim dsCOA As DataSet
            Dim coaKey As Integer

            For Each row As DataRow In dsRQDetails.Tables(0).Rows
                coaNumber = EVDERELStrings.StringValue(row, SU.Fields.ChartOfAccountNumber.ToString())
                If EVDERELStrings.Length(coaNumber) = 0 Then
                    row(SU.Fields.ChartOfAccountKey.ToString()) = DBNull.Value
                Else
                    dsCOA = oGL.GetCOA(coaNumber, False)
                    ' When the lookup returns Nothing or no rows, the row is not touched, so a
                    ' stale key from an earlier account number can remain.
                    If dsCOA IsNot Nothing AndAlso dsCOA.Tables(0).Rows.Count > 0 Then
                        ' Only the first matching row's key is used, for example account number
                        ' "4000" resolving to key 12 writes 12 into this detail row.
                        coaKey = CInt(dsCOA.Tables(0).Rows(0)(SU.Fields.ChartOfAccountKey.ToString()))
                        row(SU.Fields.ChartOfAccountKey.ToString()) = coaKey
                    End If
                End If
            Next
        End Sub
#End Region


#Region "ApprovalsSave"
        ''' <summary>
        ''' Update Approval Details
        ''' </summary>
        ''' <param name="dsRQDetails"></param>
        ''' <param name="dsRQHeader"></param>
        ''' <param name="cmdParameters"></param>
        ''' <remarks></remarks>
        Public Sub ApprovalsSave(ByVal dsRQDetails As DataSet, ByVal dsRQHeader As DataSet, ByVal cmdParameters As SqlParameter())
            Try
                Dim updateResults As UpdateResults
                Dim ownerEmail As String = ""

                Dim oAp As New JalnoRen.Business.AccountsPayable
                ' UpdateCOAKeys changes dsRQDetails in place, so it must run before the detail
                ' save for the saved rows to carry the resolved keys.
                UpdateCOAKeys(dsRQDetails)


                'Update the details first
                updateResults = oAp.ApRequisitionApprovalDetailsSave(dsRQDetails)
                ' A failed detail save throws before the header save and before any email, so
                ' those steps run only after the details are saved.
                If updateResults.ErrorNumber Then
                    Throw New Exception("Could not save.")
                End If

                'Now update the header so it does not change the approval count
                updateResults = oAp.ApRequisitionApprovalsSave(dsRQHeader, cmdParameters)
                If updateResults.ErrorNumber Then
                    Throw New Exception("Could not save.")
                End If

                ' Builds a comma-separated list with a trailing comma from header rows that are
                ' approved or canceled. For example, two such rows for owners X and Y give "X,Y,".
                ' An owner who appears on two rows is listed twice.
                For Each row As DataRow In dsRQHeader.Tables(0).Rows
                    If row(APRQ.OrderApproved.ToString()) Or _
                        row(APRQ.OrderCanceled.ToString()) Then
                        ownerEmail = String.Concat(ownerEmail, row(SecurityUsers.Email.ToString()).ToString(), ",")
                    End If
                Next

                ' Both notification flags come from web options and are converted with ToBoolean;
                ' the approved flag drives the activity record, and both are passed on to the
                ' email sender.
                Dim oSecurity As New Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                Dim sendEmail As Boolean = ToBoolean(oSecurity.WebOption(NortaNix.SU.SystemFields.AP.RequisitionApprovedEmailNotification))
                Dim sendRejectEmail As Boolean = ToBoolean(oSecurity.WebOption(NortaNix.SU.SystemFields.AP.RequisitionRejectedEmailNotification))

                If sendEmail Then
                    ' The activity record is written whenever the approved-email option is on,
                    ' even when no row was approved or canceled and no email goes out.
                    oAp.suUserActivitySave(SystemSettings.CurrentUserKey, Date.Now)
                End If
                ' An email is attempted only when at least one approved or canceled row was found;
                ' the Boolean result is kept in a local that nothing reads.
                If Not ownerEmail = "" Then
                    Dim success As Boolean = oAp.SendRequisitionEmail(ownerEmail, sendEmail, sendRejectEmail, True)
                End If
            Catch E As Exception
                ' Errors from either save, the option lookups and the email step all go to
                ' CatchError, and nothing is returned to signal them.
                CatchError(e)
            End Try
        End Sub
#End Region


#Region "ApprovalDetailsLoad"
        ''' <summary>
        ''' Load Dataset for Approval Details Grid
        ''' </summary>
        ''' <param name="iRequisitionKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ApprovalDetailsLoad(ByVal iRequisitionKey As Integer) As DataSet
            ' Loads the requisition's image rows through a single @Key parameter holding the
            ' requisition key, and returns Nothing after CatchError on failure.
            Dim ds As DataSet
            Try
                Dim paramsearch(0) As SqlParameter
                paramsearch(0) = New SqlParameter("@Key", iRequisitionKey)
                ds = GetDataSet(SU.Procedures.Select.spDASGetRequisitionImagesSel.ToString(), paramsearch, CommandType.StoredProcedure)
                Return ds
            Catch e As Exception
                CatchError(e)
                Return Nothing
            End Try

        End Function
#End Region


#Region "Approval Tree"
        ''' <summary>
        ''' Number of approval trees for the user
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetApprovalTreeCount() As Integer
            ' Reads a single row keyed by the user and takes its ApprovalTreeCount column. Unlike
            ' most methods here, errors are not passed to CatchError: an InvalidDataError is
            ' rethrown as is, and any other exception is wrapped as ErrorRetrievingData.
            Try
                Dim row As DataRow = GetDataRow(SU.Procedures.LookUp.ApprovalTreeCount.ToString(), "@Key", UserKey)
                Dim treeCount As Integer = EVDERELNumbers.IntegerValue(row, "ApprovalTreeCount")
                Return treeCount
            Catch ex As InvalidDataError
                Throw
            Catch e As Exception
                Throw New InvalidDataError(e, InvalidDataError.DataException.ErrorRetrievingData, e.Message)
            End Try
        End Function

        ''' <summary>
        ''' Default approval tree of the user
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetApprovalTreeUserDefault() As DataSet
            ' Searches the user's active approval trees and returns the dataset only when exactly
            ' one row comes back. Zero rows or several rows, for example two active trees, both
            ' return Nothing, so callers cannot tell those cases apart. This GetDataSet call
            ' passes no CommandType.
            Try
                Dim paramsearch(1) As SqlParameter
                paramsearch(0) = New SqlParameter("@UserKey", UserKey)
                paramsearch(1) = New SqlParameter("@Active", 1)
                Dim ds As DataSet
                ds = GetDataSet(SU.Procedures.Search.ApprovalTreeUser.ToString(), paramsearch)
                If EVDERELData.RowCount(ds) = 1 Then
                    Return ds
                End If
                Return Nothing
            Catch ex As InvalidDataError
                Throw
            Catch e As Exception
                Throw New InvalidDataError(e, InvalidDataError.DataException.ErrorRetrievingData, e.Message)
            End Try
        End Function
#End Region


#Region "Requisition Status"
        ''' <summary>
        ''' Load the requisition status list of the user
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RequisitionsStatusSelect() As DataSet
            ' Lists requisition statuses with @Key bound to UserKey, not to a requisition key.
            Dim ds As DataSet
            Try
                Dim paramsearch(0) As SqlParameter
                paramsearch(0) = New SqlParameter("@Key", UserKey)
                ds = GetDataSet(SU.Procedures.Select.spDASGetRequisitionsStatusSel.ToString(), paramsearch, CommandType.StoredProcedure)
                Return ds
            Catch e As Exception
                CatchError(e)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Load the status details of a requisition
        ''' </summary>
        ''' <param name="iRequisitionKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RequisitionsStatusDetailSelect(ByVal iRequisitionKey As Integer) As DataSet
            ' Passes the requisition key as @Key, the same name the user-level status list uses
            ' for the user key.
            Dim ds As DataSet
            Try
                Dim paramsearch(0) As SqlParameter
                paramsearch(0) = New SqlParameter("@Key", iRequisitionKey)
                ds = GetDataSet(SU.Procedures.Select.spDASGetRequisitionsStatusDetailSel.ToString(), paramsearch, CommandType.StoredProcedure)
                Return ds
            Catch e As Exception
                CatchError(e)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Load the details of a requisition
        ''' </summary>
        ''' <param name="iRequisitionKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RequisitionDetailsSelect(ByVal iRequisitionKey As Integer) As DataSet
            ' This procedure takes its key as @RequisitionKey rather than the @Key used by the
            ' other requisition selects.
            Dim ds As DataSet
            Try
                Dim paramsearch(0) As SqlParameter
                paramsearch(0) = New SqlParameter("@RequisitionKey", iRequisitionKey)
                ds = GetDataSet(SU.Procedures.Select.spDASGetRequisitionDetailsSel.ToString(), paramsearch, CommandType.StoredProcedure)
                Return ds
            Catch e As Exception
                CatchError(e)
                Return Nothing
            End Try
        End Function
#End Region


#Region "Split Percents"
        ''' <summary>
        ''' Split the percent lines of a purchase order over the other lines
        ''' </summary>
        ''' <param name="PoDetailTable"></param>
        ''' <remarks></remarks>
        Private Sub SplitDataEntryDetailPO(ByVal PoDetailTable As DataTable)
            ' Percent rows are those with SplitPercent '%' and a non-zero amount. Target rows are
            ' posting lines that are not percent rows and have an account key or number. The
            ' target count and total are taken once, before any split, so every percent row uses
            ' the same base. For example, targets of 100 and 300 give a total of 400, and a 50
            ' percent line splits into 12.50 and 37.50.
            Try
                Dim splitView As New DataView(PoDetailTable)
                splitView.RowFilter = SU.Fields.SplitPercent.ToString() & "='%' And " & SU.Fields.PurchaseOrderDetailAmount.ToString() & " <>0"
                If splitView.Count > 0 Then
                    Dim gridView As New DataView(PoDetailTable)
                    gridView.RowFilter = "(PostToGeneralLedger = True) AND (NOT SplitPercent='%' OR SplitPercent is null) AND (not ChartOfAccountKey is null or not ChartOfAccountNumber is null)"
                    Dim gridRowCount As Integer = gridView.Count
                    ' With no target rows, the percent rows are left unchanged.
                    If gridRowCount > 0 Then
                        Dim total As Decimal = 0
                        For Each gridRow As DataRowView In gridView
                            total = total + EVDERELNumbers.DecimalValue(gridRow(SU.Fields.PurchaseOrderDetailAmount.ToString()))
                        Next
                        For Each splitRow As DataRowView In splitView
                            SplitPercentsPO(splitRow, gridView, gridRowCount, total)
                        Next
                    End If
                End If
            Catch e As Exception
                CatchError(e)
            End Try
        End Sub

        ''' <summary>
        ''' Split the percent lines of a requisition over the other lines
        ''' </summary>
        ''' <param name="RQDetailTable"></param>
        ''' <remarks></remarks>
        Private Sub SplitDataEntryDetailRQ(ByVal RQDetailTable As DataTable)
            ' Same selection and totals as the purchase-order version, but it also passes the
            ' table so that new rows can be given fresh RequisitionDetailKey values.
            Try
                Dim splitView As New DataView(RQDetailTable)
                splitView.RowFilter = SU.Fields.SplitPercent.ToString() & "='%' And " & SU.Fields.RequisitionDetailAmount.ToString() & " <>0"
                If splitView.Count > 0 Then
                    Dim gridView As New DataView(RQDetailTable)
                    gridView.RowFilter = "(PostToGeneralLedger = True) AND (NOT SplitPercent='%' OR SplitPercent is null) AND (not ChartOfAccountKey is null or not ChartOfAccountNumber is null)"
                    Dim gridRowCount As Integer = gridView.Count
                    If gridRowCount > 0 Then
                        Dim total As Decimal = 0
                        For Each gridRow As DataRowView In gridView
                            total = total + EVDERELNumbers.DecimalValue(gridRow(SU.Fields.RequisitionDetailAmount.ToString()))
                        Next
                        For Each splitRow As DataRowView In splitView
                            SplitPercentsRQ(splitRow, gridView, gridRowCount, total, RQDetailTable)
                        Next
                    End If
                End If
            Catch e As Exception
                CatchError(e)
            End Try
        End Sub

        ''' <summary>
        ''' Produces one line per target row. The first line reuses the percent row itself, and each
        ''' later line is a new row copying the percent row's description, category, cost center,
        ''' posting flag, quantity and tax fields. Each share is splitAmount times the target amount
        ''' divided by Total, rounded to 2 places away from zero, and the last line takes what
        ''' remains so that the lines add up exactly to splitAmount. Splitting 100 over three equal
        ''' targets gives 33.33, 33.33 and 33.34.
        ''' </summary>
        Private Sub SplitPercentsPO(ByVal SplitItemDataRowView As DataRowView, ByVal GridDataView As DataView, ByVal RowCount As Integer, ByVal Total As Decimal)
            Try
                Dim splitAmount As Decimal = EVDERELNumbers.DecimalValue(SplitItemDataRowView(SU.Fields.PurchaseOrderDetailAmount.ToString()))
                Dim lineAmount As Decimal = 0
                Dim remaining As Decimal = splitAmount
                Dim newRow As DataRow

                For index As Integer = 0 To RowCount - 1
                    If index = 0 Then
                        ' The percent row becomes the first share, with its amount and account
                        ' number overwritten in place; its SplitPercent value is kept.
                        newRow = SplitItemDataRowView.Row
                    Else
                        newRow = GridDataView.Table.NewRow()
                        With SplitItemDataRowView
                            newRow(SU.Fields.PurchaseOrderDetailDescription.ToString()) = .Item(SU.Fields.PurchaseOrderDetailDescription.ToString())
                            newRow(SU.Fields.CategoryKey.ToString()) = .Item(SU.Fields.CategoryKey.ToString())
                            newRow(SU.Fields.CostCenterKey.ToString()) = .Item(SU.Fields.CostCenterKey.ToString())
                            newRow(SU.Fields.PostToGeneralLedger.ToString()) = .Item(SU.Fields.PostToGeneralLedger.ToString())
                            newRow(SU.Fields.PurchaseOrderDetailQuantity.ToString()) = .Item(SU.Fields.PurchaseOrderDetailQuantity.ToString())
                            newRow(SU.Fields.TaxCodeKey.ToString()) = .Item(SU.Fields.TaxCodeKey.ToString())
                            newRow(SU.Fields.Taxable.ToString()) = .Item(SU.Fields.Taxable.ToString())
                        End With
                    End If
                    ' Giving the last line the remainder absorbs all rounding differences from the
                    ' earlier shares.
                    If index = RowCount - 1 Then
                        lineAmount = remaining
                    Else
                        lineAmount = Math.Round(splitAmount * EVDERELNumbers.DecimalValue(GridDataView(index)(SU.Fields.PurchaseOrderDetailAmount.ToString())) / Total, 2, MidpointRounding.AwayFromZero)
                    End If
                    remaining = remaining - lineAmount
                    ' Each share takes the account number of the target row at the same position
                    ' in the target view.
                    With GridDataView(index)
                        newRow(SU.Fields.ChartOfAccountNumber.ToString()) = .Item(SU.Fields.ChartOfAccountNumber.ToString())
                    End With
                    newRow(SU.Fields.PurchaseOrderDetailAmount.ToString()) = lineAmount
                    ' Row 0 is already in the table, so only the newly created rows are added.
                    If index <> 0 Then
                        GridDataView.Table.Rows.Add(newRow)
                    End If
                Next
            Catch e As Exception
                CatchError(e)
            End Try
        End Sub

        ''' <summary>
        ''' Works like SplitPercentsPO over requisition columns, and also gives each new row a
        ''' RequisitionDetailKey one below the lowest key currently in the table.
        ''' </summary>
        Private Sub SplitPercentsRQ(ByVal SplitItemDataRowView As DataRowView, ByVal GridDataView As DataView, ByVal RowCount As Integer, ByVal Total As Decimal, ByVal RQDetailTable As DataTable)
            Try
                Dim splitAmount As Decimal = EVDERELNumbers.DecimalValue(SplitItemDataRowView(SU.Fields.RequisitionDetailAmount.ToString()))
                Dim lineAmount As Decimal = 0
                Dim remaining As Decimal = splitAmount
                Dim newRow As DataRow

                For index As Integer = 0 To RowCount - 1
                    If index = 0 Then
                        newRow = SplitItemDataRowView.Row
                    Else
                        newRow = GridDataView.Table.NewRow()
                        With SplitItemDataRowView
                            newRow(SU.Fields.RequisitionDetailDescription.ToString()) = .Item(SU.Fields.RequisitionDetailDescription.ToString())
                            newRow(SU.Fields.CategoryKey.ToString()) = .Item(SU.Fields.CategoryKey.ToString())
                            newRow(SU.Fields.CostCenterKey.ToString()) = .Item(SU.Fields.CostCenterKey.ToString())
                            newRow(SU.Fields.PostToGeneralLedger.ToString()) = .Item(SU.Fields.PostToGeneralLedger.ToString())
                            newRow(SU.Fields.RequisitionDetailQuantity.ToString()) = .Item(SU.Fields.RequisitionDetailQuantity.ToString())
                            newRow(SU.Fields.TaxCodeKey.ToString()) = .Item(SU.Fields.TaxCodeKey.ToString())
                            newRow(SU.Fields.Taxable.ToString()) = .Item(SU.Fields.Taxable.ToString())
                            ' The key is computed before this row is added, but the previous new
                            ' row was added at the end of its own iteration, so keys keep falling.
                            ' With existing keys 5 and 7, the new rows get 4, then 3.
                            newRow(SU.Fields.RequisitionDetailKey.ToString()) = FindLowestRequisitionDetailKey(RQDetailTable) - 1
                        End With
                    End If
                    If index = RowCount - 1 Then
                        lineAmount = remaining
                    Else
                        lineAmount = Math.Round(splitAmount * EVDERELNumbers.DecimalValue(GridDataView(index)(SU.Fields.RequisitionDetailAmount.ToString())) / Total, 2, MidpointRounding.AwayFromZero)
                    End If
                    remaining = remaining - lineAmount
                    With GridDataView(index)
                        newRow(SU.Fields.ChartOfAccountNumber.ToString()) = .Item(SU.Fields.ChartOfAccountNumber.ToString())
                    End With
                    newRow(SU.Fields.RequisitionDetailAmount.ToString()) = lineAmount
                    If index <> 0 Then
                        GridDataView.Table.Rows.Add(newRow)
                    End If
                Next
            Catch e As Exception
                CatchError(e)
            End Try
        End Sub

        ''' <summary>
        ''' Starts from row 0 and keeps the smallest key found. An empty table makes Rows(0) throw,
        ''' and a DBNull key makes CInt throw.
        ''' </summary>
        Private Function FindLowestRequisitionDetailKey(ByVal dt As DataTable) As Integer
            Dim lowestKey As Integer = CInt(dt.Rows(0)("RequisitionDetailKey"))
            Dim currentKey As Integer
            For rowIndex As Integer = 1 To dt.Rows.Count - 1
                currentKey = CInt(dt.Rows(rowIndex)("RequisitionDetailKey"))
                If currentKey < lowestKey Then
                    lowestKey = currentKey
                End If
            Next
            Return lowestKey
        End Function
#End Region


#Region "Cost Center"
        ''' <summary>
        ''' Returns every cost center from the search procedure with no parameters and no error
        ''' handling.
        ''' </summary>
        Public Function SearchCostCenter() As DataSet
            Return GetDataSet(SU.Procedures.Search.CostCenter.ToString())
        End Function

        Public Function GetCostCenter(ByVal CostCenterKey As Integer) As DataSet
            Return GetCostCenter(New SqlParameter() {New SqlParameter("@Key", CostCenterKey)})
        End Function

        Public Function GetCostCenter(ByVal CostCenterID As String) As DataSet
            Return GetCostCenter(New SqlParameter() {New SqlParameter("@ID", CostCenterID)})
        End Function

        ''' <summary>
        ''' An empty result is turned into an InvalidDataError of kind DataNotFound, and exceptions
        ''' from GetDataSet propagate unchanged.
        ''' </summary>
        Private Function GetCostCenter(ByVal SqlParameters As SqlParameter()) As DataSet
            Dim ds As DataSet = Nothing
            ds = GetDataSet(SU.Procedures.LookUp.CostCenter.ToString(), SqlParameters)
            If RowCount(ds) = 0 Then
                Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cost Center not found.")
            End If
            Return ds
        End Function
#End Region

    End Class

End Class
'End JalnoRen.Business
