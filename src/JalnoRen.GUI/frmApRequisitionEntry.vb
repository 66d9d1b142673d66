' Runs the accounts-payable requisition entry screen on top of the frmApMaint maintenance form: a
' header, a detail grid of requisition lines and a comments grid. Load and FormLoadedDataView read
' AP system settings and the current user's option row into member fields. AddNewAdditional,
' EditAdditional and SaveAdditional use those fields to fill defaults, lock controls and, before
' each save, split "%" lines across the account lines. Detail grid edits derive line amounts,
' refresh the distributed and remaining totals, show chart-of-account balances and may open bid
' entry. Submit saves and then submits the requisition, collecting submitted keys for one
' notification email sent when the form closes. Option Compare Text makes every string comparison
' here case-insensitive, including the "V"/"H" shortcuts and the "%" tests.
Option Compare Text

#Region " Imports "

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Text
Imports Infragistics.Win
Imports NortaNix

#End Region

Public Class frmApRequisitionEntry
    Inherits frmApMaint

#Region " Enumerations "

    ''' <summary>
    ''' The members are used as indexes into sbGL.Panels and are compared with e.Panel.Index, so
    ''' their order must match the panel order in the status bar.
    ''' </summary>
    Public Enum GlPanels
        ChartOfAccountDescription
        Balance
        BalanceGo
        FundBalance
        FundBalanceGo
        Unapproved
        UnapprovedGo
    End Enum

    ''' <summary>
    ''' Indexes into sbInv.Panels: 0 is the distributed total and 1 is the remaining amount.
    ''' </summary>
    Public Enum InvPanels
        Distributed
        Remaining
    End Enum

#End Region

#Region " Member Variables "

    ''' <summary>
    ''' When True, DataIsValid overwrites the header requisition amount with the detail total
    ''' instead of flagging a mismatch.
    ''' </summary>
    Private mbolAutoCalculateTotal As Boolean = False
    ''' <summary>
    ''' Holds whether grid screen preferences exist. The grid's own flag is reset after each layout,
    ''' so this copy decides whether AddNewAdditional and EditAdditional reapply the layout.
    ''' </summary>
    Private mbolGridPreferencesSet As Boolean = False
    Private mbolRequireChartOfAccountNumber As Boolean = False
    Private mbolSendEmail As Boolean = False
    Private mbolWarnReqOverBudget As Boolean = False
    ''' <summary>
    ''' A line whose amount reaches this value, while it has no bids, opens bid entry. Zero or less
    ''' turns the bid rule off, both here and for the required-column check.
    ''' </summary>
    Private mdecMinimumBidAmount As Decimal
    ''' <summary>
    ''' The current user's row. It is read in FormLoadedDataView and supplies the default employee
    ''' and ship-to, the locking rules and each new comment's DisplayInEmail value.
    ''' </summary>
    Private mdrUserOptions As DataRow
    ''' <summary>
    ''' Each successful submit appends the key with a leading comma, for example ",12,15".
    ''' FormClosing strips the first comma and sends one email for the whole list.
    ''' </summary>
    Private strSubmittedReqs As New StringBuilder

#End Region

#Region " Form Events "

    Private Sub frmApRequisitionEntry_FormClosing(ByVal sender As Object, _
    ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' A length of 1 or less means nothing was appended, because every entry is at least a
            ' comma plus a digit.
            If strSubmittedReqs.Length > 1 Then
                FormBusy(True, "Sending Requisition Email.")
                ' Remove(0, 1) drops the leading comma, so ",12,15" is passed as "12,15". The call
                ' changes the builder itself.
                If Not CType(BusLayer, Business.AccountsPayable).SendRequisitionEmail(strSubmittedReqs.Remove(0, 1).ToString) Then
                    MessageBox.Show("Contact the Business Office to check the Activity Log because " & _
                    "there were email notifications not sent.", SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' The activity record is written only when the AP user-activity tracking setting is
            ' on. FormLoadedDataView writes a matching record on open.
            If EVDEREL.EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.UserActivityTracking.ToString, _
            SU.LookUpValues.Modules.AP)) Then
                CType(BusLayer, Business.AccountsPayable).suUserActivitySave(SystemSettings.CurrentUserKey, _
                Date.Now, Nothing, Nothing, Nothing, Nothing, False, Nothing)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

    Private Sub frmApRequisitionEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        Try
            Dim bmpGo As Bitmap
            Dim drVendor As DataRow

            ' The grid is given today's date as its validation information. The same date is the
            ' default for the expected and requisition dates below.
            grdDetail.ValidationInformation = Date.Today()
            SetBusinessLayer(panInner)
            ' The search list is restricted to requisitions created by the current user.
            Me.SearchParameters = _
            New IDbDataParameter() {New SqlParameter("@CreatedByUserKey", SystemSettings.CurrentUserKey)}
            txtExpectedDate.DefaultText = System.DateTime.Today.ToString("MM/dd/yyyy")
            txtRequisitionDate.DefaultText = System.DateTime.Today.ToString("MM/dd/yyyy")
            txtRequisitionDescription.ValidationInformation = txtVendorKey
            ' All AP system settings the form relies on are read once here. Later handlers use the
            ' cached fields and do not query again.
            mbolAutoCalculateTotal = EVDEREL.EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.AutoCalculateTotal.ToString, SU.LookUpValues.Modules.AP))
            mbolSendEmail = EVDEREL.EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.SendRequisitionEmail.ToString, SU.LookUpValues.Modules.AP))
            mdecMinimumBidAmount = EVDEREL.EVDERELNumbers.DecimalValue(mBusLayer.SystemDataRead(SU.SystemFields.AP.MinimumBidAmount.ToString, SU.LookUpValues.Modules.AP))
            mbolRequireChartOfAccountNumber = EVDEREL.EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.RequireChartOfAccountNumber.ToString, SU.LookUpValues.Modules.AP))
            mbolWarnReqOverBudget = EVDEREL.EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.WarnRequisitionOverBudget.ToString, SU.LookUpValues.Modules.AP))
            ' The warning-vendor setting holds a vendor key. The matching vendor's entity number
            ' becomes the default vendor, and no default is set when the lookup returns no row.
            drVendor = Me.BusLayer.GetDataRow( _
                SU.Procedures.LookUp.AccountsPayableVendor.ToString, _
                "@Key", _
                EVDEREL.EVDERELNumbers.IntegerValue(mBusLayer.SystemDataRead(SU.SystemFields.AP.WarningVendor.ToString, SU.LookUpValues.Modules.AP)))
            If Not (drVendor Is Nothing) Then
                txtVendorKey.DefaultText = EVDEREL.EVDERELStrings.StringValue(drVendor, SU.Fields.EntityNumber.ToString)
            End If
            drVendor = Nothing

            bmpGo = My.Resources.Go
            ' Silver is made transparent before the same Go image is shared by the three Go
            ' panels.
            bmpGo.MakeTransparent(Color.Silver)
            sbGL.Panels(GlPanels.BalanceGo).Appearance.Image = bmpGo
            sbGL.Panels(GlPanels.FundBalanceGo).Appearance.Image = bmpGo
            sbGL.Panels(GlPanels.UnapprovedGo).Appearance.Image = bmpGo
            ' Without chart-of-account inquiry rights, the Go panels stay visible but cannot be
            ' clicked, so sbGL_ButtonClick is never reached.
            If Not CType(BusLayer, Business.AccountsPayable).COAInquiryRights Then
                sbGL.Panels(GlPanels.BalanceGo).Enabled = False
                sbGL.Panels(GlPanels.FundBalanceGo).Enabled = False
                sbGL.Panels(GlPanels.UnapprovedGo).Enabled = False
            End If
        Catch ex As Exception

        Finally
            FormBusy(False, "")
        End Try
    End Sub

#End Region

#Region " Form Handling Routines "

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Dim dsSelect As DataSet
        Try
            ' The user row is loaded before anything else, because the approval-tree count, the
            ' locking rules and the AddNewAdditional defaults all read it.
            mdrUserOptions = BusLayer.GetDataRow( _
            SU.Procedures.LookUp.User.ToString, "@ID", SystemSettings.CurrentUserID)

            If Not EVDEREL.EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.UserRequisitionPermissionCreated.ToString, SU.LookUpValues.Modules.AP)) Then
                ' This check runs only when the user-requisition-permission setting is off. A user
                ' with no approval trees gets an error and the form closes before the base view
                ' loads. A user with exactly one tree cannot edit the tree field.
                Select Case EVDEREL.EVDERELNumbers.IntegerValue(mdrUserOptions, "ApprovalTreeCount")
                    Case 0
                        MessageBox.Show("User does not have any Approval Trees assigned." _
                            , SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.FormIsClosing = True
                        Me.bolFormDataIsLoaded = True
                        Me.Close()
                        Exit Sub
                    Case 1
                        txtApprovalTreeKey.Editable = False
                End Select
            End If

            ' When the user has exactly one approval tree, it becomes the field's default.
            ' AddNewAdditional then copies it into each new record.
            dsSelect = BusLayer.GetDataSet( _
            SU.Procedures.LookUp.ApprovalTree.ToString, _
            "@" & SU.Fields.UserKey.ToString, _
            SystemSettings.CurrentUserKey)
            If EVDEREL.EVDERELData.RowCount(dsSelect) = 1 Then
                txtApprovalTreeKey.SetDefaultValue( _
                        dsSelect.Tables(0).Rows(0)(SU.Fields.ApprovalTree.ToString))
            End If

            'Lock Employee and Ship To based on User Options settings.
            If Not EVDEREL.EVDERELMisc.BooleanValue(mdrUserOptions, SU.Fields.Requisition_EmployeeIsRequired.ToString) Then
                txtEmployeeKey.Editable = False
            End If

            ' When the user has a ship-to key, the ship-to field is locked. AddNewAdditional also
            ' fills that key into new records.
            If Not EVDEREL.EVDERELNumbers.IntegerValue(mdrUserOptions, SU.Fields.ShipToKey.ToString) = 0 Then
                txtShipToKey.Editable = False
            End If

            ' The base view is loaded only after the locks and defaults above are set, so the
            ' first record shown already respects them.
            MyBase.FormLoadedDataView(FormDataIsLoaded)

            'Locking Columns based on Screen Preferences
            ScreenPreferencesSetupScreen(panHeader, Nothing, 0, 0, True)
            ScreenPreferencesSetupScreen(grdDetail, False, 1)
            ' The grid flag is copied and then cleared so that the preference layout is applied
            ' again for each record rather than only once.
            mbolGridPreferencesSet = grdDetail.PreferencesSet
            grdDetail.PreferencesSet = False

            If EVDEREL.EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.UserActivityTracking.ToString, _
            SU.LookUpValues.Modules.AP)) Then
                CType(BusLayer, Business.AccountsPayable).suUserActivitySave( _
                SystemSettings.CurrentUserKey, Date.Now, Nothing, Nothing, Nothing, Nothing, False, Nothing)
            End If

            ' Refreshes the "Unsubmitted" toolbar caption for the current user.
            SubmittedCount()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' The approval tree comes from the default set at load or, failing that, from the only
            ' entry in the search list. With two or more entries and no default, the field is left
            ' empty.
            If Not txtApprovalTreeKey.GetDefaultValue Is DBNull.Value Then
                txtApprovalTreeKey.NewData("", txtApprovalTreeKey.GetDefaultValue, SasControls.ValidationCodes.PreviousValue)
            ElseIf txtApprovalTreeKey.SearchDataView.Count = 1 Then
                txtApprovalTreeKey.NewData("", txtApprovalTreeKey.SearchDataView()(0)(SU.Fields.ApprovalTree.ToString), SasControls.ValidationCodes.PreviousValue)
            End If

            ' A DBNull value in the user row leaves the field blank instead of writing a null
            ' default.
            If Not mdrUserOptions(SU.Fields.EmployeeKey.ToString) Is DBNull.Value Then
                txtEmployeeKey.NewData("", mdrUserOptions(SU.Fields.EmployeeKey.ToString), SasControls.ValidationCodes.PreviousValue)
            End If

            If Not mdrUserOptions(SU.Fields.ShipToKey.ToString) Is DBNull.Value Then
                txtShipToKey.NewData("", mdrUserOptions(SU.Fields.ShipToKey.ToString), SasControls.ValidationCodes.PreviousValue)
            End If

            ' One blank comment row is added so the user can type a comment at once.
            ' SaveAdditional deletes it if it is still empty.
            grdComments.DataView.Table.Rows.Add()
            sbInv.Panels(InvPanels.Distributed).Text = "Distributed: 0.00"
            sbInv.Panels(InvPanels.Remaining).Text = "Remaining: 0.00"
            lblVendorAddress.Text = ""
            sbGL.Visible = False
            TopControl.ControlFocus()

            If mbolGridPreferencesSet Then
                ScreenPreferencesSetupScreen(grdDetail, False, 1)
                grdDetail.PreferencesSet = False
            End If
            ' Cancellation is not allowed on a requisition that has not been saved. EditAdditional
            ' enables it only for submitted requisitions.
            chkCancelled.Enabled = False
            SubmittedCount()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Clearing the changed flag in Finally keeps the defaults filled in above from
            ' counting as user edits.
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

    Protected Overrides Function DataIsValid( _
    ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean
        Dim RecordCount As Integer
        Dim decDetailTotal As Decimal

        Try
            ' Only current rows with a non-empty description are counted, so deleted rows and
            ' blank lines do not satisfy the one-line rule.
            Dim dvDetail As New DataView(grdDetail.DataView.Table, _
            SU.Fields.Description.ToString & " is not null and " & _
            SU.Fields.Description.ToString & " <> ''", "", DataViewRowState.CurrentRows)

            RecordCount = dvDetail.Count
            dvDetail.Dispose()

            If RecordCount = 0 Then
                StatusMessage = "Requisition must have at least one detail line."
                Return False
            End If

            ' The detail total is rounded to 2 places and compared, or copied, to the header
            ' amount.
            decDetailTotal = grdDetail.ColumnTotal(SU.Fields.Amount.ToString, _
            SU.Fields.DebitCreditFlag.ToString, True, 2)

            ' Example: lines of 120.00 and 80.00 give 200.00. With auto-calculate on, the header
            ' becomes 200.00 and Remaining shows 0.00. With it off, a header of 250.00 marks the
            ' amount invalid until the two agree.
            If mbolAutoCalculateTotal Then
                txtRequisitionAmount.ChangeData(decDetailTotal, SasControls.ValidationCodes.PreviousValue)
                sbInv.Panels(InvPanels.Distributed).Text = "Distributed: " & _
                EVDEREL.EVDERELStrings.FormatDecimal(decDetailTotal, "#,##0.00")
                sbInv.Panels(InvPanels.Remaining).Text = "Remaining: 0.00"
            Else
                If Not decDetailTotal = txtRequisitionAmount.TextBoxValue Then
                    txtRequisitionAmount.ValidationChange( _
                        "Requisition amount does not equal total distributed amount. ", "", SasControls.ValidationCodes.Invalid, True)
                Else
                    txtRequisitionAmount.ValidationChange( _
                        "", "", SasControls.ValidationCodes.PreviousValue, True)
                End If
            End If
            ' Base validation runs only after the checks above. If an exception is logged, the
            ' function falls through and returns False, the Boolean default.
            Return MyBase.DataIsValid(ValidationToolTip, StatusMessage)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Dim dvComments As DataView
        Try
            ' The vendor address label is filled from the edit data set's vendor address table,
            ' not from a separate lookup.
            lblVendorAddress.Text = EVDEREL.EVDERELStrings.StringValue(e.EditDataSet, _
                SU.Tables.ApVendorAddress.ToString, _
                SU.Fields.MailingAddress.ToString)

            ' When a record is opened, Distributed shows its stored requisition amount and
            ' Remaining shows zero. DistributedTotals recalculates both after the next edit.
            sbInv.Panels(InvPanels.Distributed).Text = _
                "Distributed: " & EVDEREL.EVDERELStrings.FormatDecimal(e.SelectedDataRow(SU.Fields.RequisitionAmount.ToString), "#,##0.00")
            sbInv.Panels(InvPanels.Remaining).Text = "Remaining: 0.00"
            ' If a detail row is already active, the balance bar is filled for it at once.
            If Not grdDetail.ActiveRow Is Nothing Then CoaBalances(grdDetail.ActiveRow)

            dvComments = New DataView
            dvComments.Table = grdComments.DataView.Table
            ' A blank comment row is added only when the current user has no comment on this
            ' requisition yet, which keeps each user to one comment row.
            dvComments.RowFilter = SU.Fields.CreatedByUserKey.ToString & "=" & SystemSettings.CurrentUserKey.ToString
            If dvComments.Count = 0 Then
                grdComments.DataView.Table.Rows.Add()
            End If

            If mbolGridPreferencesSet Then
                ScreenPreferencesSetupScreen(grdDetail, False, 1)
                grdDetail.PreferencesSet = False
            End If

            ' The cancelled check box can be changed only on a requisition whose submitted flag is
            ' set.
            chkCancelled.Enabled = EVDEREL.EVDERELMisc.BooleanValue(e.SelectedDataRow, SU.Fields.SubmittedFlag.ToString)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Dim dvComments As DataView
        Try
            ' The cancel date is stamped with today only the first time, so an existing date is
            ' kept on later saves. Clearing the flag also clears the date.
            If EVDEREL.EVDERELMisc.BooleanValue(e.SelectedDataRow, SU.Fields.CancelledFlag.ToString) Then
                If e.SelectedDataRow(SU.Fields.CancelledDate.ToString) Is DBNull.Value Then
                    e.SelectedDataRow(SU.Fields.CancelledDate.ToString) = Date.Today
                End If
            Else
                e.SelectedDataRow(SU.Fields.CancelledDate.ToString) = DBNull.Value
            End If

            dvComments = New DataView
            dvComments.Table = grdComments.DataView.Table
            ' The placeholder row has no creator or no comment text. It is deleted only when
            ' exactly one such row exists, so a saved requisition carries no empty comment.
            dvComments.RowFilter = SU.Fields.CreatedByUserKey.ToString & " Is Null " & " Or " & _
            SU.Fields.Comment.ToString & " Is Null "
            If dvComments.Count = 1 Then
                dvComments(0).Delete()
            End If
            ' "%" lines are spread across the account lines just before the data is saved, so the
            ' saved detail never keeps a "%" marker line with an amount.
            SplitDataEntryDetail(dcMainDataControl.EditDataSet.Tables(SU.Tables.ApApRequisitionDetail.ToString))
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, _
        ByVal Message As String, ByVal ErrorDetail As String)
        ' After a successful save with Cancelled checked, the form moves to a new record.
        If errorNumber = 0 AndAlso chkCancelled.Checked Then
            dcMainDataControl.DataNew()
        End If
        MyBase.SaveDone(errorNumber, Message, ErrorDetail)
        ' The unsubmitted count is refreshed after every save, successful or not.
        SubmittedCount()
    End Sub

    ''' <summary>
    ''' Finds the "%" lines with a non-zero amount and spreads each one across the lines that have
    ''' an account and are not "%" lines. Negative keys are handed out for the added rows.
    ''' </summary>
    Private Sub SplitDataEntryDetail(ByVal DetailTable As DataTable)
        Dim dvSplit As New DataView(DetailTable)
        Dim intRowCount As Integer
        Dim decReqTotal As Decimal
        Dim dvDetail As DataView
        Dim intReqDetailKey As Integer

        ' A "%" line with a zero amount has nothing to spread and stays as it is.
        dvSplit.RowFilter = _
            SU.Fields.SplitPercent.ToString & "='%' And " & _
            SU.Fields.Amount.ToString & " <>0"

        If dvSplit.Count > 0 Then
            dvDetail = New DataView(DetailTable)
            ' Targets are lines that are not "%" lines, including a null SplitPercent, and that
            ' carry a chart-of-account key. Lines without an account get no share.
            dvDetail.RowFilter = _
                "(Not SplitPercent='%' or SplitPercent is null) and not ChartOfAccountKey is null"

            ' With no target lines, the "%" lines are left unchanged.
            intRowCount = dvDetail.Count
            If intRowCount > 0 Then
                decReqTotal = 0
                intReqDetailKey = 0
                For Each drvDetail As DataRowView In dvDetail
                    decReqTotal = decReqTotal + EVDEREL.EVDERELNumbers.DecimalValue(drvDetail(SU.Fields.Amount.ToString))
                    ' Only negative keys can lower the value, because it starts at 0. This finds
                    ' the lowest negative key among the targets, or keeps 0 when none is below 0.
                    If intReqDetailKey > EVDEREL.EVDERELNumbers.IntegerValue(drvDetail(SU.Fields.ApApRequisitionDetailKey.ToString)) Then
                        intReqDetailKey = EVDEREL.EVDERELNumbers.IntegerValue(drvDetail(SU.Fields.ApApRequisitionDetailKey.ToString))
                    End If
                Next
                ' New keys start 100000 below the lowest negative key, or at -100000. Example:
                ' target keys 5 and -3 give -100003. The ByRef counter keeps later "%" lines from
                ' reusing a key.
                If intReqDetailKey < 0 Then
                    intReqDetailKey = intReqDetailKey - 100000
                Else
                    intReqDetailKey = -100000
                End If

                ' The target rows are taken before any change, because the reused rows and the
                ' added rows can enter the live view and shift its positions.
                Dim rowsTarget(intRowCount - 1) As DataRow
                ' Each target row is copied while the view is unchanged. The rows are indexed by
                ' position below, and each share is computed from its target's amount.
                For iTarget As Integer = 0 To intRowCount - 1
                    rowsTarget(iTarget) = dvDetail(iTarget).Row
                Next
                ' Each "%" line is split separately, and the running key counter is passed on from
                ' one line to the next.
                For Each drvSplitItem As DataRowView In dvSplit
                    SplitPercents(drvSplitItem, rowsTarget, intRowCount, decReqTotal, intReqDetailKey)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Spreads one "%" line over the target lines in proportion to the target amounts. Item fields
    ''' come from the "%" line and account fields from each target. With a target total of zero,
    ''' the amount is shared equally among the targets.
    ''' </summary>
    Private Sub SplitPercents(ByVal drvSplitItem As DataRowView, ByVal rowsTarget() As DataRow, _
    ByVal intRowCount As Integer, ByVal decReqTotal As Decimal, ByRef intReqDetailKey As Integer)
        Dim decAmount As Decimal
        Dim decAccumulateAmount As Decimal
        Dim decNewAmount As Decimal
        Dim iIterate As Integer
        Dim drNew As DataRow

        Try
            ' The remainder starts at the full "%" amount and each share is subtracted from it.
            ' The last target takes whatever is left, so the shares add up exactly to the original
            ' amount.
            decAmount = EVDEREL.EVDERELNumbers.DecimalValue(drvSplitItem(SU.Fields.Amount.ToString))
            decNewAmount = 0
            decAccumulateAmount = decAmount
            For iIterate = 0 To intRowCount - 1
                ' The first share reuses the "%" row itself, keeping its key and bid count. Each
                ' later share is a new row that copies the item fields.
                If iIterate = 0 Then
                    drNew = drvSplitItem.Row
                Else
                    drNew = drvSplitItem.Row.Table.NewRow
                    With drvSplitItem
                        drNew(SU.Fields.ApVendorKey.ToString) = .Item(SU.Fields.ApVendorKey.ToString)
                        drNew(SU.Fields.Description.ToString) = .Item(SU.Fields.Description.ToString)
                        drNew(SU.Fields.VendorPoNumber.ToString) = .Item(SU.Fields.VendorPoNumber.ToString)
                        drNew(SU.Fields.ProjectKey.ToString) = .Item(SU.Fields.ProjectKey.ToString)
                        drNew(SU.Fields.NoBidFlag.ToString) = .Item(SU.Fields.NoBidFlag.ToString)
                        drNew(SU.Fields.Quantity.ToString) = .Item(SU.Fields.Quantity.ToString)
                        drNew(SU.Fields.UnitPrice.ToString) = .Item(SU.Fields.UnitPrice.ToString)
                        drNew(SU.Fields.UnitOfMeasure.ToString) = .Item(SU.Fields.UnitOfMeasure.ToString)
                        drNew(SU.Fields.CommodityCode.ToString) = .Item(SU.Fields.CommodityCode.ToString)
                        drNew(SU.Fields.DebitCreditFlag.ToString) = .Item(SU.Fields.DebitCreditFlag.ToString)
                    End With
                    ' Each added row takes the next negative key and starts with a bid count of
                    ' zero, because the bids stay with the original row.
                    drNew(SU.Fields.ApApRequisitionDetailKey.ToString) = intReqDetailKey
                    drNew(SU.Fields.BidCount.ToString) = 0
                    intReqDetailKey = intReqDetailKey - 1
                End If
                If iIterate = intRowCount - 1 Then
                    decNewAmount = decAccumulateAmount
                ElseIf decReqTotal = 0 Then
                    ' Example with zero target total: 100.00 over 3 targets gives 33.33, 33.33 and
                    ' then the remainder 33.34.
                    decNewAmount = Math.Round(decAmount / intRowCount, 2, MidpointRounding.AwayFromZero)
                Else
                    ' Example: 100.00 over targets of 10.00 and 20.00, total 30.00. The first
                    ' share is round(100 × 10 / 30) = 33.33 and the last takes the remainder
                    ' 66.67.
                    decNewAmount = Math.Round( _
                        decAmount * EVDEREL.EVDERELNumbers.DecimalValue(rowsTarget(iIterate)(SU.Fields.Amount.ToString)) / _
                        decReqTotal, 2, MidpointRounding.AwayFromZero)
                End If
                decAccumulateAmount = decAccumulateAmount - decNewAmount
                ' Account and fund fields come from the matching target row, so each share is
                ' charged to that line's account.
                With rowsTarget(iIterate)
                    drNew(SU.Fields.ChartOfAccountKey.ToString) = .Item(SU.Fields.ChartOfAccountKey.ToString)
                    drNew(SU.Fields.ChartOfAccountNumber.ToString) = .Item(SU.Fields.ChartOfAccountNumber.ToString)
                    drNew(SU.Fields.ChartOfAccountDescription.ToString) = .Item(SU.Fields.ChartOfAccountDescription.ToString)
                    drNew(SU.Fields.ChartOfAccountType.ToString) = .Item(SU.Fields.ChartOfAccountType.ToString)
                    drNew(SU.Fields.FundKey.ToString) = .Item(SU.Fields.FundKey.ToString)
                End With
                ' The SplitPercent marker is cleared so the row is no longer picked up as a "%"
                ' line.
                drNew(SU.Fields.SplitPercent.ToString) = ""
                drNew(SU.Fields.Amount.ToString) = decNewAmount
                ' Only the newly built rows are added. The first share is the "%" row, which is
                ' already in the table.
                If iIterate <> 0 Then drvSplitItem.Row.Table.Rows.Add(drNew)
            Next

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region " Form Controls "

    Private Sub txtRequisitionAmount_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) _
    Handles txtRequisitionAmount.SearchClick
        ' Clicking search on the amount field sets the header amount to the rounded detail total
        ' and then refreshes the distributed and remaining figures.
        txtRequisitionAmount.ChangeData(grdDetail.ColumnTotal(SU.Fields.Amount.ToString, SU.Fields.DebitCreditFlag.ToString, True, 2))
        Me.Refresh()
        DistributedTotals()
    End Sub

    Private Sub txtRequisitionAmount_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
    Handles txtRequisitionAmount.TextBoxValidated
        DistributedTotals()
    End Sub

    Private Sub txtVendorKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
    Handles txtVendorKey.TextBoxValidated
        Dim drVendor As DataRow
        Dim AddressSearchParameters() As IDbDataParameter
        ' A valid or unchanged vendor loads the PO mailing address and updates the grid's
        ' vendor-based chart-of-account numbers as of the expected date, or today if that date
        ' cannot be read. An invalid vendor clears the address.
        Select Case e.ValidateCode
            Case SasControls.ValidationCodes.NoChange, SasControls.ValidationCodes.ValueChanged, SasControls.ValidationCodes.PreviousValue
                AddressSearchParameters = New IDbDataParameter() {New SqlParameter("@Key", txtVendorKey.PrimaryKeyValue), New SqlParameter("@AddressType", "PO")}
                drVendor = mBusLayer.GetDataRow(SU.Procedures.Select.AccountsPayableVendorAddress.ToString, AddressSearchParameters)
                If Not (drVendor Is Nothing) Then
                    lblVendorAddress.Text = drVendor(SU.Fields.MailingAddress.ToString).ToString
                End If
                SetVendorCoaNumbers(grdDetail, txtVendorKey, EVDEREL.EVDERELDates.DateValue(txtExpectedDate.TextBoxText, Date.Today))
                Me.Refresh()
            Case SasControls.ValidationCodes.Invalid, SasControls.ValidationCodes.ValueNotInList
                lblVendorAddress.Text = ""
        End Select
    End Sub

    Private Sub grdComments_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) _
    Handles grdComments.ButtonClicked
        Try
            ' Deleting a row that was never committed only cancels it. A saved comment can be
            ' deleted only by its creator, and a fresh blank row is then added so a comment can
            ' still be entered.
            If e.Operation = SasControls.ButtonPressed.DeleteFlag Then
                If e.Row.IsAddRow Then
                    e.Row.CancelUpdate()
                Else
                    If EVDEREL.EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.CreatedByUserKey.ToString).Value) = SystemSettings.CurrentUserKey Then
                        e.Row.Delete(False)
                        grdComments.DataView.Table.Rows.Add()
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub grdComments_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) _
    Handles grdComments.CellValidated
        Try
            Select Case e.Operation
                ' The stamp is applied only while the creator cell is empty, so creator, user,
                ' email flag and date are set once, when the user first commits the row.
                Case SasControls.ButtonPressed.CellValidatedDrop, _
                SasControls.ButtonPressed.CellValidatedReturn
                    If e.Row.Cells(SU.Fields.CreatedByUserKey.ToString).Value Is DBNull.Value Then
                        e.Row.Cells(SU.Fields.CreatedByUserKey.ToString).Value = SystemSettings.CurrentUserKey
                        e.Row.Cells(SU.Fields.UserID.ToString).Value = SystemSettings.CurrentUserID
                        e.Row.Cells(SU.Fields.DisplayInEmail.ToString).Value = _
                            mdrUserOptions.Item(SU.Fields.DisplayInEmail.ToString)
                        e.Row.Cells(SU.Fields.CommentDate.ToString).Value = Date.Today
                        grdComments.RowUpdate(e.Row)
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub grdDetail_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles grdDetail.AfterRowActivate
        Try
            ' With no active row, the balance bar is hidden. Otherwise it is refreshed for the
            ' newly active line.
            If grdDetail.ActiveRow Is Nothing Then
                sbGL.Visible = False
            Else
                CoaBalances(grdDetail.ActiveRow)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub grdDetail_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) _
    Handles grdDetail.ButtonClicked
        Try
            Select Case e.Operation
                Case SasControls.ButtonPressed.Link
                    ' A link click opens bid entry only for the bid-count column. A delete click
                    ' recalculates the totals without the deleted line.
                    If e.Cell.Column.Key = SU.Fields.BidCount.ToString Then EnterBids(e.Row)
                Case SasControls.ButtonPressed.DeleteFlag
                    DistributedTotals()
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the bids dialog for one detail line. Afterwards, bid rows with no vendor number are
    ''' removed, unassigned bids are tied to the line, and the line's bid count is reset to match.
    ''' </summary>
    Private Sub EnterBids(ByVal GridRow As UltraWinGrid.UltraGridRow)
        Dim dvBids As DataView
        Dim frmBids As frmApRequisitionBids
        Dim intCount As Integer

        Try
            frmBids = New frmApRequisitionBids

            dvBids = New DataView()
            dvBids.Table = dcMainDataControl.EditDataSet.Tables(SU.Tables.ApApBid.ToString)
            ' The filter also takes bids with a null detail key, so rows added in the dialog
            ' without a key still belong to this line.
            dvBids.RowFilter = SU.Fields.ApApRequisitionDetailKey.ToString & " = " & EVDEREL.EVDERELNumbers.IntegerValue(GridRow.Cells(SU.Fields.ApApRequisitionDetailKey.ToString).Value).ToString & " OR " & _
            SU.Fields.ApApRequisitionDetailKey.ToString & " Is Null "
            frmBids.BidsDataView = dvBids

            SubFormPermission(frmBids)
            frmBids.ShowDialog(Me)
            ' Changes made in the dialog mark the main record as changed so they are saved with
            ' it.
            If frmBids.DataIsChanged Then
                dcMainDataControl.DataIsChanged = True
            End If
            frmBids.Dispose()

            ' The view is built again after the dialog closes so it reflects the rows the dialog
            ' added or removed.
            dvBids = New DataView()
            dvBids.Table = dcMainDataControl.EditDataSet.Tables(SU.Tables.ApApBid.ToString)
            dvBids.RowFilter = SU.Fields.ApApRequisitionDetailKey.ToString & " = " & EVDEREL.EVDERELNumbers.IntegerValue(GridRow.Cells(SU.Fields.ApApRequisitionDetailKey.ToString).Value).ToString & " OR " & _
            SU.Fields.ApApRequisitionDetailKey.ToString & " Is Null "
            ' The loop runs from the end because deleting a row removes it from the view and would
            ' shift the later positions.
            For intCount = dvBids.Count - 1 To 0 Step -1
                If dvBids(intCount)(SU.Fields.VendorNumber.ToString) Is DBNull.Value Then
                    dvBids(intCount).Delete()
                ElseIf dvBids(intCount)(SU.Fields.ApApRequisitionDetailKey.ToString) Is DBNull.Value Then
                    dvBids(intCount)(SU.Fields.ApApRequisitionDetailKey.ToString) = GridRow.Cells(SU.Fields.ApApRequisitionDetailKey.ToString).Value
                End If
            Next

            ' Line had no bids and then bids were entered, but the count was not updating the line
            If Not EVDEREL.EVDERELNumbers.IntegerValue(GridRow.Cells(SU.Fields.BidCount.ToString).Value) = dvBids.Count Then
                ' Example: three bids, one with no vendor number, leaves a count of 2 in the line.
                GridRow.Cells(SU.Fields.BidCount.ToString).Value = dvBids.Count
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub grdDetail_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) _
    Handles grdDetail.CellValidated, grdDetail.SearchReturned
        Dim bolAutoCalc As Boolean
        Dim bolNoLockCalc As Boolean
        Dim decAmount As Decimal
        Dim decSplitPercent As Decimal
        Dim strPercent() As String
        Dim decOptionalAmount As Decimal

        Try
            Select Case e.Operation
                ' Only drop and return validations are handled. bolAutoCalc marks a change to the
                ' amount, and bolNoLockCalc marks an account change that needs only the balance
                ' refresh.
                Case SasControls.ButtonPressed.CellValidatedDrop, SasControls.ButtonPressed.CellValidatedReturn
                    'Flags for Optional Auto Calculate and return nothing column
                    bolAutoCalc = False
                    bolNoLockCalc = False
                    Select Case e.Cell.Column.Key
                        Case SU.Fields.ChartOfAccountKey.ToString
                            bolNoLockCalc = True
                        Case SU.Fields.Quantity.ToString, _
                            SU.Fields.UnitPrice.ToString
                            ' Example: quantity 3 × unit price 2.345 = 7.035, rounded away from
                            ' zero to 7.04. A zero product leaves the amount as it was.
                            decAmount = EVDEREL.EVDERELNumbers.DecimalValue(e.Row.Cells(SU.Fields.Quantity.ToString).Value) * _
                            EVDEREL.EVDERELNumbers.DecimalValue(e.Row.Cells(SU.Fields.UnitPrice.ToString).Value)
                            If Not decAmount = 0 Then
                                bolAutoCalc = True
                                e.Row.Cells(SU.Fields.Amount.ToString).Value = Math.Round(decAmount, 2, MidpointRounding.AwayFromZero)
                            End If
                        Case SU.Fields.Amount.ToString
                            bolAutoCalc = True
                        Case SU.Fields.Description.ToString
                            ' "V" is replaced with the vendor's VendorKey search field and "H"
                            ' with the header description. Under Option Compare Text, "v" and "h"
                            ' match too.
                            If e.Cell.Text = "V" Then
                                e.Cell.Value = txtVendorKey.SearchDataRowField(SU.Fields.VendorKey, True)
                            ElseIf e.Cell.Text = "H" Then
                                e.Cell.Value = txtRequisitionDescription.TextBoxText
                            End If
                            ' A blank description marks the cell invalid and the whole record not
                            ' valid.
                            If e.Cell.Text = "" Then
                                grdDetail.ValidationChange(e.Cell, "This is a required value.", SasControls.ValidationCodes.Invalid)
                                dcMainDataControl.DataValid = False
                            End If
                        Case SU.Fields.SplitPercent.ToString
                            ' Forms: "25" or "25%" is 25% of the header amount. "10%500" is 10% of
                            ' 500 = 50.00. A bare "%" leaves the amount alone and marks the line
                            ' for splitting at save time.
                            If e.Cell.Text > "" Then
                                decSplitPercent = 0
                                If e.Cell.Text.IndexOf("%") >= 0 Then
                                    ' Exit Select leaves only the column Select, so processing
                                    ' continues with bolAutoCalc still False.
                                    If e.Cell.Text = "%" Then
                                        Exit Select
                                    Else
                                        ' Splitting on "%" with empty entries removed turns
                                        ' "10%500" into {"10","500"} and "10%" into {"10"}.
                                        strPercent = e.Cell.Text.Split(New String() {"%"}, StringSplitOptions.RemoveEmptyEntries)
                                        decSplitPercent = EVDEREL.EVDERELNumbers.DecimalValue(strPercent(0))
                                        If Not decSplitPercent = 0 Then
                                            decOptionalAmount = 0
                                            If strPercent.GetUpperBound(0) > 0 Then
                                                decOptionalAmount = EVDEREL.EVDERELNumbers.DecimalValue(strPercent(1))
                                            End If
                                            ' A missing or zero second value falls back to the
                                            ' header requisition amount.
                                            If decOptionalAmount = 0 Then decOptionalAmount = txtRequisitionAmount.TextBoxValue
                                            bolAutoCalc = True
                                            e.Row.Cells(SU.Fields.Amount.ToString).Value = Math.Round(decOptionalAmount * decSplitPercent / 100, 2, MidpointRounding.AwayFromZero)
                                        End If
                                    End If
                                Else
                                    ' A value without "%" is still read as a percentage of the
                                    ' header amount. Example: 25 of 1,234.00 gives 308.50.
                                    decSplitPercent = EVDEREL.EVDERELNumbers.DecimalValue(e.Cell.Text)
                                    If Not decSplitPercent = 0 Then
                                        e.Row.Cells(SU.Fields.Amount.ToString).Value = Math.Round(txtRequisitionAmount.TextBoxValue * decSplitPercent / 100, 2, MidpointRounding.AwayFromZero)
                                        bolAutoCalc = True
                                    End If
                                End If
                            End If
                    End Select
                    If bolAutoCalc Then
                        DistributedTotals()
                        CoaBalances(e.Row)
                    ElseIf bolNoLockCalc Then
                        CoaBalances(e.Row)
                    End If
                    'Set DontEnterEditMode to stop the Enter Bid screen from becoming the active screen,
                    'then reset at the Finally. The problem happened when you Saved and then clicked on the Bid Count cell. The Bids launched and the focus was not released. You could not click OK or close the screen.
                    If bolAutoCalc Then
                        ' The row is committed and pending events are processed before the bid
                        ' check, so the check reads the committed amount.
                        grdDetail.DontEnterEditMode = True
                        e.Row.Update()
                        System.Windows.Forms.Application.DoEvents()
                        ' Example: with a minimum of 5,000.00, a line of 5,000.00 and no bids
                        ' opens bid entry. A minimum of 0 never opens it.
                        If EVDEREL.EVDERELNumbers.DecimalValue(e.Row.Cells(SU.Fields.Amount.ToString).Value) >= mdecMinimumBidAmount And mdecMinimumBidAmount > 0 And EVDEREL.EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.BidCount.ToString).Value) = 0 Then
                            EnterBids(e.Row)
                        End If
                    End If
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            grdDetail.DontEnterEditMode = False
        End Try
    End Sub

    ''' <summary>
    ''' Fills the chart-of-account status bar for one line. Only lines with an account and account
    ''' type "9" show it, and any other line hides the bar.
    ''' </summary>
    Private Sub CoaBalances(ByVal Row As UltraWinGrid.UltraGridRow)
        Dim dtFund As DateTime
        Dim parBalance() As IDbDataParameter
        Dim drCoaInfo As DataRow
        Dim decBalance As Decimal
        Dim decUnapprovedRequisitions As Decimal
        Dim oFundBalance As Object

        Try
            If Not Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Value Is DBNull.Value And Row.Cells(SU.Fields.ChartOfAccountType.ToString).Text = "9" Then

                ' Balances are taken as of the expected date, or today when that date is blank.
                ' sbGL_ButtonClick uses the same rule.
                If txtExpectedDate.TextBoxText > "" Then
                    dtFund = EVDEREL.EVDERELDates.DateValue(txtExpectedDate.TextBoxText)
                Else
                    dtFund = System.DateTime.Today
                End If

                sbGL.Panels(GlPanels.ChartOfAccountDescription).Text = _
                "Chart of Account Description: " & Row.Cells(SU.Fields.ChartOfAccountDescription.ToString).Text

                ' The current requisition key is passed with the account and date.
                parBalance = _
                New IDbDataParameter() {New SqlParameter("@" & SU.Fields.ChartOfAccountKey.ToString, Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Value), _
                New SqlParameter("@" & SU.Fields.FundDate.ToString, dtFund), _
                New SqlParameter("@" & SU.Fields.RequisitionKey.ToString, dcMainDataControl.PrimaryKey)}
                drCoaInfo = mBusLayer.GetDataRow(SU.Procedures.Select.ChartOfAccountBalance.ToString, parBalance)
                If Not drCoaInfo Is Nothing Then
                    decBalance = EVDEREL.EVDERELNumbers.DecimalValue(drCoaInfo, SU.Fields.BudgetAmount.ToString)
                    sbGL.Panels(GlPanels.Balance).Text = "Budget Balance: " & decBalance.ToString("#,##0.00")

                    ' Unapproved requisitions are the stored figure plus every grid line on the
                    ' same account, matched by the displayed account text.
                    decUnapprovedRequisitions = EVDEREL.EVDERELNumbers.DecimalValue(drCoaInfo, "UnapprovedRequisitions") + _
                        GridTotal(SU.Fields.ChartOfAccountKey.ToString, Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Text)
                    sbGL.Panels(GlPanels.Unapproved).Text = "Unapproved Requisitions: " & decUnapprovedRequisitions.ToString("#,##0.00")

                    If mbolWarnReqOverBudget Then
                        If decBalance - decUnapprovedRequisitions < 0 Then
                            grdDetail.ValidationChange(Row.Cells(SU.Fields.Amount.ToString), "Over Budget", SasControls.ValidationCodes.WarningNumericRange)
                        Else
                            ' Only the over-budget warning is cleared, so any other validation
                            ' state on the amount cell is kept.
                            If grdDetail.ValidationCode(Row, SU.Fields.Amount.ToString) = SasControls.ValidationCodes.WarningNumericRange Then
                                grdDetail.ValidationChange(Row.Cells(SU.Fields.Amount.ToString), "", SasControls.ValidationCodes.None)
                            End If
                        End If
                    End If
                Else
                    sbGL.Panels(GlPanels.Unapproved).Text = ""
                End If

                ' Fund panels are shown only when the line has a fund key and the fund balance
                ' query returns a value.
                If Row.Cells(SU.Fields.FundKey.ToString).Value Is DBNull.Value Then
                    sbGL.Panels(GlPanels.FundBalance).Visible = False
                    sbGL.Panels(GlPanels.FundBalanceGo).Visible = False
                Else
                    parBalance = _
                    New IDbDataParameter() {New SqlParameter("@" & SU.Fields.ChartOfAccountKey.ToString, Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Value), _
                    New SqlParameter("@" & SU.Fields.FundDate.ToString, dtFund), _
                    New SqlParameter("IncludeRequisitions", True)}
                    ' This call gives the fund balance as a single scalar value.
                    oFundBalance = mBusLayer.ExecuteScalar(SU.Procedures.Select.FundBalance.ToString, parBalance)

                    If oFundBalance Is Nothing OrElse oFundBalance Is DBNull.Value Then
                        sbGL.Panels(GlPanels.FundBalance).Visible = False
                        sbGL.Panels(GlPanels.FundBalanceGo).Visible = False
                    Else
                        sbGL.Panels(GlPanels.FundBalance).Text = "Fund Balance: " & _
                        EVDEREL.EVDERELNumbers.DecimalValue(oFundBalance).ToString("#,##0.00")
                        sbGL.Panels(GlPanels.FundBalance).Visible = True
                        sbGL.Panels(GlPanels.FundBalanceGo).Visible = True
                    End If
                End If

                sbGL.Visible = True
            Else
                sbGL.Visible = False
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub sbGL_ButtonClick(ByVal sender As Object, ByVal e As UltraWinStatusBar.PanelEventArgs) _
    Handles sbGL.ButtonClick
        Dim dtFundDate As DateTime
        Dim intCoaKey As Integer
        Try
            If grdDetail.ActiveRow Is Nothing Then Exit Sub

            intCoaKey = 0
            ' The balance and unapproved Go panels open an inquiry on the line's account, and the
            ' fund Go panel opens one on its fund key. Any other panel passes 0.
            If e.Panel.Index = GlPanels.BalanceGo OrElse e.Panel.Index = GlPanels.UnapprovedGo Then
                intCoaKey = EVDEREL.EVDERELNumbers.IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value)
            ElseIf e.Panel.Index = GlPanels.FundBalanceGo Then
                intCoaKey = EVDEREL.EVDERELNumbers.IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.FundKey.ToString).Value)
            End If
            If txtExpectedDate.TextBoxText > "" Then
                dtFundDate = EVDEREL.EVDERELDates.DateValue(txtExpectedDate.TextBoxText)
            Else
                dtFundDate = System.DateTime.Today
            End If
            CoaInquiry(intCoaKey, dtFundDate)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds up the amount of every grid row whose account text equals CoaText. A row whose amount
    ''' cannot be converted, such as a null, adds nothing.
    ''' </summary>
    Private Function GridTotal(ByVal CoaColumnKey As String, ByVal CoaText As String) As Decimal
        Dim drGrid As UltraWinGrid.UltraGridRow

        GridTotal = 0
        For Each drGrid In grdDetail.Rows
            Try
                If drGrid.Cells(CoaColumnKey).Text = CoaText Then
                    GridTotal += CDec(drGrid.Cells(SU.Fields.Amount.ToString).Value)
                End If
            Catch
            End Try
        Next
    End Function

    Private Sub DistributedTotals()
        Dim decAmountDistributed As Decimal

        Try
            ' Example: header 500.00 and lines totalling 450.00 show "Distributed: 450.00" and
            ' "Remaining: 50.00".
            decAmountDistributed = grdDetail.ColumnTotal( _
            SU.Fields.Amount.ToString, _
            SU.Fields.DebitCreditFlag.ToString, True, 2)
            sbInv.Panels(InvPanels.Distributed).Text = "Distributed: " & _
            EVDEREL.EVDERELStrings.FormatDecimal(decAmountDistributed, "#,##0.00")
            sbInv.Panels(InvPanels.Remaining).Text = "Remaining: " & _
            EVDEREL.EVDERELStrings.FormatDecimal(txtRequisitionAmount.TextBoxValue - decAmountDistributed, "#,##0.00")
            ' Once the totals match again, the invalid mark that DataIsValid put on the header
            ' amount is cleared.
            If Not txtRequisitionAmount.IsValid() AndAlso decAmountDistributed = txtRequisitionAmount.TextBoxValue Then
                txtRequisitionAmount.ValidationChange("", SasControls.ValidationCodes.PreviousValue)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim frmAp As frmApInquiry

        Select Case e.Tool.Key
            Case Tools.Import.ToString
            Case Tools.SetScreenPreferences.ToString
                ScreenPreferencesSet(panHeader, mBusLayer, e.Tool.CaptionResolved, Nothing, True, 0, 0, False)
            Case Tools.SetScreenPreferences2.ToString
                ' The grid flag is copied and then cleared, as in FormLoadedDataView, so the new
                ' preferences are applied to each record.
                ScreenPreferencesSet(mBusLayer, e.Tool.CaptionResolved, grdDetail, False)
                mbolGridPreferencesSet = grdDetail.PreferencesSet
                grdDetail.PreferencesSet = False
            Case Tools.Submit.ToString
                Submit()
            Case Tools.VendorInquiry.ToString
                ' Vendor Inquiry
                If Not ShowLoadedForm(SU.Forms.frmApInquiry.ToString) Then
                    frmAp = New frmApInquiry
                    frmAp.VendorKey = EVDEREL.EVDERELNumbers.IntegerValue(txtVendorKey.PrimaryKeyValue)
                    frmAp.Show()
                End If
        End Select
    End Sub

    Protected Overrides Function ScreenPreferencesControlRequired(ByVal ctl As UltraWinGrid.UltraGridColumn) As Boolean
        ' The account column is required only when the require-account setting is on, and bid
        ' count only when a minimum bid amount is set. Description and amount are always required.
        Select Case ctl.Key
            Case SU.Fields.ChartOfAccountKey.ToString
                Return mbolRequireChartOfAccountNumber
            Case SU.Fields.BidCount.ToString
                Return mdecMinimumBidAmount > 0
            Case SU.Fields.Description.ToString, _
            SU.Fields.Amount.ToString
                Return True
            Case Else
                Return False
        End Select
    End Function

    Protected Overrides Function ScreenPreferencesControlInclude(ByVal ctl As Interfaces.ISasControls) As Boolean
        ' Only SuControlParent controls take part in screen preferences.
        Return TypeOf ctl Is SasControls.SuControlParent
    End Function

    Protected Overrides Sub ScreenSetupComplete(ByVal dv As DataView, ByVal MaxHeight As Integer, ByVal MaxWidth As Integer)
        Dim MaxBottom As Integer

        Try
            ' When grid positioning is on, the check box moves under the tallest header control
            ' and the header grows to fit it. The grid's top moves to just below the header while
            ' its bottom edge stays fixed. Example: top 200 and height 300 with MaxBottom 250
            ' gives top 250 and height 250, and the bottom stays at 500.
            If EVDEREL.EVDERELMisc.BooleanValue(dv, SU.Fields.GridPositionControl.ToString) Then
                chkCancelled.Top = MaxHeight
                grpHeader.Height = grpHeader.Top + chkCancelled.Top + chkCancelled.Height + 20
                MaxBottom = grpHeader.Top + grpHeader.Height + 10
                grdDetail.Height = grdDetail.Height + grdDetail.Top - MaxBottom
                grdDetail.Top = MaxBottom
            End If
        Catch ex As Exception

        End Try
    End Sub


    Protected Sub Submit()
        Dim ur As UpdateResults

        Try
            ' Submit saves first. A cancelled save stops it, and a record that is still new after
            ' the save is not submitted.
            If Not MaintSave(True, True, False) = DialogResult.Cancel Then
                If Not dcMainDataControl.DataIsNew Then
                    If EVDEREL.EVDERELMisc.BooleanValue(dcMainDataControl.EditDataRow, SU.Fields.CancelledFlag.ToString) Then
                        MessageBox.Show("This requisition is cancelled and cannot be submitted.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        FormBusy(True, "Submitting Requisition")
                        ' The requisition is submitted with its approval tree and primary key, and
                        ' the search list is refreshed whatever the result.
                        ur = CType(mBusLayer, Business.AccountsPayable).SubmitRequisition( _
                        EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.ApprovalTree.ToString), CInt(dcMainDataControl.PrimaryKey))
                        dcMainDataControl.SearchDataViewRefresh()
                        If ur.ErrorNumber = 0 Then
                            If mbolSendEmail Then
                                ' The key is queued for the closing email only when email sending
                                ' is on and the submit returned error 0. The form then moves to a
                                ' new record.
                                strSubmittedReqs.Append("," & dcMainDataControl.PrimaryKey.ToString)
                            End If
                            RecordNew(Tools.Execute.ToString)
                        End If
                        SaveDone(ur, "Requisition has been submitted.", "Error submitting requisition.")
                        FormBusy(False)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            ' The busy state is turned off here as well, because an exception skips the
            ' FormBusy(False) on the normal path.
            FormBusy(False, "")
        End Try
        ' The count runs after the Try, so it is refreshed even when submission fails.
        SubmittedCount()
    End Sub

    Private Sub SubmittedCount()
        Dim drCounts As DataRow
        Try
            drCounts = BusLayer.GetDataRow(SU.Procedures.Count.ApApRequisition.ToString, _
                "@CreatedByUserKey", SystemSettings.CurrentUserKey)
            ' The first column of the count row becomes the caption, for example "3 Unsubmitted".
            barMenu.Tools(Tools.Unsubmitted.ToString).SharedProps.Caption = EVDEREL.EVDERELNumbers.IntegerValue(drCounts, 0).ToString & " Unsubmitted"
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

End Class
