' Runs a requisition approval screen on top of the AP maintenance base form. Load reads the AP
' settings for approver email, submitter email, the over-budget warning and sequential approval.
' The opening data load builds the approval-type lookup, defaults it to "R" and calls
' GetRequisitions, which picks a select procedure and parameters and refreshes the main grid.
' Activating a grid row loads that requisition into dcRequisitionDetails and records the row and
' its comment, so BeforeRowActivate can prompt to save or roll the comment back. SaveAdditional
' gathers the keys of approved or disposed requisitions, and FormClosing emails them in one batch.
' Option Compare Text makes the = and <> string tests and Select Case below case-insensitive.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Printing
Imports SasBaseClasses
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix

#End Region

<CLSCompliant(False)> _
Public Class frmApRequisitionApproval : Inherits frmApMaint

  Private mbolEmailApprovers As Boolean = False
  Private mbolEmailSubmitters As Boolean = False
  Private mbolWarnReqOverBudget As Boolean = False
  ''' <summary>
  ''' Comma-separated requisition keys with a trailing comma, appended on every save in
  ''' SaveAdditional and sent in FormClosing. Nothing clears it, so a requisition flagged across two
  ''' saves is listed twice.
  ''' </summary>
  Private mstrReqKeys As String = ""
  ''' <summary>
  ''' Comment text of the active header row when its details were loaded. BeforeRowActivate puts it
  ''' back if the user declines to save.
  ''' </summary>
  Private mstrPreviousComment As String = ""
  ''' <summary>
  ''' Header row whose details are on display. It stays Nothing until the first DisplayRequisition,
  ''' so no save prompt appears before then.
  ''' </summary>
  Private PreviousRow As UltraGridRow = Nothing
  ''' <summary>
  ''' Key of the requisition whose details are loaded. AfterRowActivate skips reloading while it
  ''' matches, and a details save resets it to 0 to force a reload.
  ''' </summary>
  Private _RequisitionKey As Integer

#Region " Event Member Functions "

  Private Sub frmApRequisitionApproval_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ' Read Email Preferences
      mbolEmailApprovers = ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.RequisitionEmailApproval.ToString(), SU.LookUpValues.Modules.AP))
      mbolEmailSubmitters = ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.RequisitionEmailDisposition.ToString(), SU.LookUpValues.Modules.AP))
      mbolWarnReqOverBudget = ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.WarningReqOverBudget.ToString(), SU.LookUpValues.Modules.AP))
      If mbolEmailApprovers Then
        ' Records a user-activity entry for the current user at the current time. The closing
        ' handler makes the same call, and both run only when approver email is on.
        CType(BusLayer, AccountsPayable).suUserActivitySave(SystemSettings.CurrentUserKey, Date.Now, Nothing, Nothing, Nothing, False, Nothing, Nothing)
      End If

      ' Set Business Layer
      SetBusinessLayer(panInner)

      ' Assign Business Layer to required data control
      dcRequisitionDetails.BusLayer = BusLayer

      ' Collapse the detail section of the form when the form opens
      splReqApproval.Panel2Collapsed = True

      ' Swaps in the nested filter below, which gives raised borders to the approve, disposition
      ' and comment cells.
      grdRequisitions.DrawFilter = New RowBorders_DrawFilter()

      ' Disable the chkShowAll Checkbox is sequential approvals are not on
      If Not ToBoolean(BusLayer.SystemDataRead(SU.SystemFields.AP.SequentialApproval.ToString(), SU.LookUpValues.Modules.AP)) Then
        ' Show All only feeds @MatchSequence in GetRequisitions. It is disabled when sequential
        ' approval is off.
        chkShowAll.Enabled = False
      End If
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try

  End Sub

  Private Sub frmApRequisitionApproval_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Should we send the email notifications
    Try
      If mbolEmailApprovers Then
        CType(BusLayer, AccountsPayable).suUserActivitySave(SystemSettings.CurrentUserKey, Date.Now, Nothing, Nothing, Nothing, False, Nothing, Nothing)
      End If
      If mstrReqKeys <> "" Then
        FormBusy(True, "Sending Requisition Email.")
        If Not CType(BusLayer, AccountsPayable).SendRequisitionEmail(mstrReqKeys, mbolEmailApprovers, mbolEmailSubmitters, True) Then
          Windows.Forms.MessageBox.Show("Contact the Business Office to check the Activity Log because there were email notifications not sent.", _
                                          SystemSettings.ApplicationTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End If
      End If
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    Finally
      FormBusy(False, "")
    End Try
  End Sub

#End Region

#Region " Data and Record Handling "

  Protected Overloads Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    Try
      Dim dtApprovalType As DataTable


      ' Set Reference Tables
      dtApprovalType = New DataTable
      ' The DataTable created just above is replaced through the ByRef parameter, so the lookup is
      ' bound to the table built there.
      SetReferenceTables(dtApprovalType)

      With txtApprovalType
        .KeyFieldName = .DataFieldName
        .ValueMember = "Code"
        .DisplayMember = "ApprovalType"
        .SearchDataView = dtApprovalType.DefaultView
        .ColumnHide("Code", True)
      End With

      ' Get the requisitions pending this users approval
      txtApprovalType.NewData(DBNull.Value, "R", ValidationCodes.Valid)
      GetRequisitions()

      ' Leaving early still runs Finally, so the loaded flag is stored and the busy state cleared
      ' on both success and failure.
      Exit Sub
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    Finally
      bolFormDataIsLoaded = FormDataIsLoaded
      FormBusy(False, "")
    End Try
  End Sub


  Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
    Dim row As DataRow
    Try
      ' Detail edits are saved before the main rows. Any answer other than Yes cancels the main
      ' save and requeries the list, and the split panel is shown only if that requery succeeds.
      If dcRequisitionDetails.DataIsChanged Then
        If dcRequisitionDetails.DataSaveAll() <> DialogResult.Yes Then
          e.Cancel = True
          splReqApproval.Visible = dcMainDataControl.DataFind()
          Exit Sub
        End If
      End If

      ' Keys are gathered only when some notification is enabled. Every row in the edit table with
      ' approve or disposition ticked is included, whether or not it changed in this save.
      ' Example: 101 approved, 102 untouched and 103 disposed add "101,103,".
      If mbolEmailApprovers Or mbolEmailSubmitters Then
        For Each row In dcMainDataControl.EditDataSet.Tables(0).Rows
          If BooleanValue(row, SU.Fields.ReqOpenApprovals_ApproveInd.ToString()) Or BooleanValue(row, SU.Fields.ReqOpenApprovals_diSpositionInd.ToString()) Then
            mstrReqKeys = mstrReqKeys & row(SU.Fields.ReqKey.ToString()).ToString() & ","
          End If
        Next
      End If
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try

  End Sub

  Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
    Try
      ' Refind the dataset in case we approve or reject a purchase order. 
      splReqApproval.Visible = dcMainDataControl.DataFind()
      MyBase.SaveDone(e)
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Protected Overrides Function DataChanged() As Boolean
    ' Or evaluates both controls, so changes in either the header rows or the details count as
    ' unsaved data.
    Return dcMainDataControl.DataIsChanged Or _
           dcRequisitionDetails.DataIsChanged
  End Function

  Protected Overrides Function DataValidate() As Boolean
    ' And, unlike AndAlso, runs both validations even when the first fails, so both controls mark
    ' their errors in one pass.
    Return dcMainDataControl.DataValidate() And _
           dcRequisitionDetails.DataValidate()
  End Function

  Protected Overrides Sub RecordCancel()
    Dim ReqKey As Integer

    ' Both change flags are cleared before the requery, so the pending edits are discarded rather
    ' than treated as unsaved.
    dcMainDataControl.DataIsChanged = False
    dcRequisitionDetails.DataIsChanged = False

    ' Requery() and refresh the currently active row
    GetRequisitions()

    ' The details are reloaded explicitly because the active row usually keeps the same key.
    ' AfterRowActivate would then skip the reload, and the cancelled edits would stay on screen.
    If grdRequisitions.ActiveRow Is Nothing Then Exit Sub
    ReqKey = IntegerValue(grdRequisitions.ActiveRow.Cells(SU.Fields.ReqKey.ToString()).Value)
    DisplayRequisition(ReqKey)
  End Sub

#End Region

#Region " Control Event Functions "

  Private Sub grdRequisitions_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRequisitions.AfterRowActivate
    ' Display the Requisition that is selected
    Try
      ' With no active row the detail pane is collapsed rather than cleared.
      If grdRequisitions.ActiveRow Is Nothing Then
        splReqApproval.Panel2Collapsed = True
      Else
        ' Reactivating the requisition already shown does not refetch it, which keeps unsaved
        ' detail edits.
        If _RequisitionKey <> IntegerValue(grdRequisitions.ActiveRow.Cells(SU.Fields.ReqKey.ToString()).Value) Then
          _RequisitionKey = IntegerValue(grdRequisitions.ActiveRow.Cells(SU.Fields.ReqKey.ToString()).Value)
          DisplayRequisition(_RequisitionKey)
        End If
      End If
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Expects an active header row, because it snapshots that row's comment and the row itself for
  ''' the save prompt in BeforeRowActivate.
  ''' </summary>
  Private Sub DisplayRequisition(ByVal intRequisitionKey As Integer)
    Try
      ' Display Details
      splReqApproval.Panel2Collapsed = False
      dcRequisitionDetails.DataFind(intRequisitionKey)
      mstrPreviousComment = grdRequisitions.ActiveRow.Cells(SU.Fields.ReqOpenApprovals_Comments.ToString()).Text
      PreviousRow = grdRequisitions.ActiveRow
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Private Sub grdRequisitions_BeforeRowActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdRequisitions.BeforeRowActivate
    ' Prevent user from leaving a detail without saving changes
    Try
      ' The prompt appears only after some requisition has been displayed and its details were
      ' edited.
      If Not (PreviousRow Is Nothing) AndAlso dcRequisitionDetails.DataIsChanged Then
        Select Case MaintSave(True, False, Windows.Forms.MessageBoxButtons.YesNo, False)
          Case Windows.Forms.DialogResult.Yes

          Case Windows.Forms.DialogResult.No
            ' Declining the save rolls back only the comment on the row being left, and only when
            ' it differs from the snapshot.
            If PreviousRow.Cells(SU.Fields.ReqOpenApprovals_Comments.ToString()).Text <> mstrPreviousComment Then
              PreviousRow.Cells(SU.Fields.ReqOpenApprovals_Comments.ToString()).Value = mstrPreviousComment
            End If
        End Select
        ' Either answer clears the details' changed flag, so leaving the next row does not repeat
        ' the prompt.
        dcRequisitionDetails.DataIsChanged = False
      End If
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Private Sub grdRequisitions_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdRequisitions.CellChange
    ' Static guard against re-entry in case setting the sibling cell raises CellChange again.
    Static bolInCellChange As Boolean
    Try
      If bolInCellChange Then Exit Sub
      bolInCellChange = True
      ' Acts only when a Boolean cell becomes checked, using the cell's pending text. Approve and
      ' disposition are mutually exclusive: ticking approve on a row with disposition True sets
      ' disposition False. Unticking leaves the other cell alone.
      If e.Cell.Column.DataType.Name = "Boolean" AndAlso ToBoolean(e.Cell.Text) Then
        Select Case e.Cell.Column.Key
          Case SU.Fields.ReqOpenApprovals_ApproveInd.ToString()
            e.Cell.Row.Cells(SU.Fields.ReqOpenApprovals_diSpositionInd.ToString()).Value = False

          Case SU.Fields.ReqOpenApprovals_diSpositionInd.ToString()
            e.Cell.Row.Cells(SU.Fields.ReqOpenApprovals_ApproveInd.ToString()).Value = False
        End Select
      End If
      bolInCellChange = False
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
      ' Reset here as well so an exception cannot leave the guard stuck, which would stop the
      ' handler for the rest of the session.
      bolInCellChange = False
    End Try
  End Sub


  ''' <summary>
  ''' Changing the approval type, the Show All box or the selected user each reruns the query
  ''' through GetRequisitions.
  ''' </summary>
  Private Sub txtApprovalType_TextBoxValidated(ByVal Sender As Object, ByVal e As EventArgs) Handles txtApprovalType.TextBoxValidated
    ' Get a list of Requisitions to approve
    GetRequisitions()
  End Sub

  Private Sub chkShowAll_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkShowAll.CheckStateChangedByUser
    ' Get a list of Requisitions to approve
    GetRequisitions()
  End Sub

  Private Sub txtUserKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtUserKey.TextBoxValidated
    ' Get a list of Requisitions to approve
    GetRequisitions()
  End Sub

  Private Sub GetRequisitions()
    ' Get a list of Requisitions to approve

    If MaintSave(True, False, False) = DialogResult.Cancel Then
      Exit Sub
    End If

    Try
      ' The codes match the lookup rows built in SetReferenceTables. Any other code sets no new
      ' parameters, so DataFind reuses the previous procedure and parameters.
      Select Case txtApprovalType.PrimaryKeyValue.ToString()
        Case "R"
          ControlEditable(txtUserKey, False, False, True)
          ' The current user is passed as the approver. @MatchSequence is the inverse of Show All,
          ' so ticking Show All sends False.
          SelectParameters = New SqlParameter() {New SqlParameter("@ApprovalUserKey", SystemSettings.CurrentUserKey), _
                                            New SqlParameter("@MatchSequence", Not chkShowAll.Checked)}
          Me.ProcedureSelect = SU.Procedures.Select.suReqOpenSrvSelect

        Case "O"
          ControlEditable(txtUserKey, False, False, True)
          ' Same procedure as regular approvals, but the current user is passed as the approval
          ' tree owner instead of as the approver.
          SelectParameters = New SqlParameter() {New SqlParameter("@OwnerUserKey", SystemSettings.CurrentUserKey), _
                                            New SqlParameter("@MatchSequence", Not chkShowAll.Checked)}
          Me.ProcedureSelect = SU.Procedures.Select.suReqOpenSrvSelect

        Case "A"
          ControlEditable(txtUserKey, True, True, False)
          ' Alternate approvals need a chosen user. Without one the split panel is hidden and no
          ' query runs.
          If txtUserKey.PrimaryKeyValue Is DBNull.Value Then
            splReqApproval.Visible = False
            Exit Sub
          End If
          ' The chosen user goes in as the approver and the current user as the alternate, through
          ' a separate procedure.
          SelectParameters = New SqlParameter() {New SqlParameter("@ApprovalUserKey", txtUserKey.PrimaryKeyValue), _
                                            New SqlParameter("@AlternateApprovalUserKey", SystemSettings.CurrentUserKey), _
                                            New SqlParameter("@MatchSequence", Not chkShowAll.Checked)}
          Me.ProcedureSelect = SU.Procedures.Select.suReqOpenAlternateSrvSelect
      End Select
      ' The split panel is shown only when DataFind reports success.
      splReqApproval.Visible = dcMainDataControl.DataFind()
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub


  Protected Overrides Sub PrintGrid()
    PrintGrid(grdRequisitions, grdRequisitionDetails, grdRequisitionApprovals, grdComments)
  End Sub

  Private Sub grdRequisitionDetails_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdRequisitionDetails.ButtonClicked
    Try
      Select Case e.Operation
        ' The default button on the bid column opens the read-only bids dialog for that detail
        ' line.
        Case ButtonPressed.Default
          Select Case e.Cell.Column.Key
            Case SU.Fields.ReqOpenDetail_BidReq.ToString()
              EnterBids(e.Row)
          End Select
        Case ButtonPressed.Search
          ' A search on an empty cell does nothing. Otherwise the COA inquiry column uses the
          ' line's division key, any other column the line's own key, and the date comes from the
          ' header row with Date.Today as the fallback.
          If e.Cell.Value IsNot DBNull.Value Then
            Select Case e.Cell.Column.Key
              Case SU.Fields.ReqOpenDetail_CoaInquiry.ToString()
                CoaInquiry(IntegerValue(grdRequisitionDetails.ActiveRow.Cells(SU.Fields.ReqOpenDetail_CoaKeyDiv.ToString()).Value), _
                           EVDERELDates.DateValue(grdRequisitions.ActiveRow.Cells(SU.Fields.Req_Date.ToString()).Value, Date.Today))
              Case Else
                CoaInquiry(IntegerValue(grdRequisitionDetails.ActiveRow.Cells(SU.Fields.CoaKey.ToString()).Value), _
                           EVDERELDates.DateValue(grdRequisitions.ActiveRow.Cells(SU.Fields.Req_Date.ToString()).Value, Date.Today))
            End Select
          End If
      End Select
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Private Sub grdRequisitionDetails_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdRequisitionDetails.CellValidated
    Dim row As DataRow
    Dim strOrigAcctVal As String
    Dim strComment As String
    Try
      If SharedFunctions.IsValid(grdRequisitionDetails.ValidationCode(e.Cell)) Then
        ' Don't allow the grid to call validate.  This will result in a loop.
        grdRequisitionDetails.DoValidate = False
        ' The DataRow behind the grid row lets the account number be read in its Original version,
        ' meaning its value as last loaded or saved.
        row = CType(e.Row.ListObject, DataRowView).Row
        strOrigAcctVal = StringValue(row, SU.Fields.ReqOpenDetail_AcctNum.ToString(), DataRowVersion.Original)
        ' Changing the account back to its original value does not remove a note that is already
        ' there.
        If e.Cell.Column.Key = SU.Fields.ReqOpenDetail_AcctNum.ToString() AndAlso strOrigAcctVal <> "" AndAlso _
           strOrigAcctVal <> Convert.ToString(e.Cell.Value) Then
          'If the account value is not empty, then note in the comment in the maintenance grid
          'that account numbers were changed
          strComment = grdRequisitions.ActiveRow.Cells(SU.Fields.ReqOpenApprovals_Comments.ToString()).Text
          ' Contains is an ordinal, case-sensitive call that Option Compare Text does not affect,
          ' so the note is added at most once. Example: "Need by Friday" becomes "Need by Friday
          ' Account Number(s) Changed".
          If Not strComment.Contains("Account Number(s) Changed") Then
            If strComment.Length > 0 AndAlso Not strComment.EndsWith(" ") Then strComment += " "
            strComment += "Account Number(s) Changed"
            grdRequisitions.ActiveRow.Cells(SU.Fields.ReqOpenApprovals_Comments.ToString()).Value = strComment
          End If
        End If

        ' Rechecks the budget on the edited line against the header's total budget value.
        If mbolWarnReqOverBudget Then RequisitionBudget(DecimalValue(grdRequisitions.ActiveRow.Cells(SU.Fields.ReqDetail_TotalBudget.ToString()).Value), e.Cell.Row)
      End If
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    Finally
      ' Validation is turned back on in Finally, so it is restored on every path, including
      ' invalid cells and exceptions.
      grdRequisitionDetails.DoValidate = True
    End Try
  End Sub

  Private Sub RequisitionBudget(ByVal decRecTot As Decimal, ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
    Dim decAvlblBud As Decimal
    Dim decTotQty As Decimal
    Try
      ' Any earlier warning is cleared first, so only lines still over budget keep one.
      grdRequisitionDetails.ValidationChange(row.Cells(SU.Fields.ReqDetailDetail_AccntBdgtAmt.ToString()), "", ValidationCodes.Valid)
      ' Only lines with plan type "9" are checked. All other lines end up with their warning
      ' cleared.
      If row.Cells(SU.Fields.CoaPlanType.ToString()).Text = "9" Then 'Budget Accounts
        decAvlblBud = DecimalValue(row.Cells(SU.Fields.ReqDetailDetail_AccntBdgtAmt.ToString()).Value)
        ' A negative available amount always warns.
        If decAvlblBud < 0 Then
          'Budget is negative but post as warning
          grdRequisitionDetails.ValidationChange(row.Cells(SU.Fields.ReqDetailDetail_AccntBdgtAmt.ToString()), "Over Budget", ValidationCodes.WarningInvalid)
        Else
          ' When the available amount is below the header total, the line's ReqOpenDetail_QtyRec
          ' is summed over every detail row with the same CoaKey, using a filter such as
          ' "CoaKey=17". Example: with 500 available and a total of 800, lines of 300 and 250
          ' (550) warn, while 300 and 150 (450) do not. A line with no CoaKey keeps its cleared
          ' state.
          If decAvlblBud < decRecTot Then
            If row.Cells(SU.Fields.CoaKey.ToString()).Value Is DBNull.Value Then Exit Sub
            'Get the total requested for this account
            decTotQty = EVDERELData.DataTableTotal(grdRequisitionDetails.DataView.Table, SU.Fields.CoaKey.ToString() & "=" & row.Cells(SU.Fields.CoaKey.ToString()).Value.ToString(), SU.Fields.ReqOpenDetail_QtyRec.ToString())
            'Compare the available budget with the total requested
            If decAvlblBud < decTotQty Then
              grdRequisitionDetails.ValidationChange(row.Cells(SU.Fields.ReqDetailDetail_AccntBdgtAmt.ToString()), "Over Budget", ValidationCodes.WarningInvalid)
            End If
          End If
        End If

      End If

    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Private Sub EnterBids(ByVal GridRow As UltraGridRow)
    Dim frmBids As frmApRequisitionBids
    Dim dv As DataView
    Try
      frmBids = New GUI.frmApRequisitionBids
      frmBids.BusLayer = BusLayer
      ' Filter the dataview so it will bring back only the detail that was expanded
      dv = New DataView(dcRequisitionDetails.EditDataSet.Tables(SU.Tables.ReqOpenBidders.ToString()))
      ' Restricts the bidders table to the clicked detail line, so the dialog shows only that
      ' line's bids.
      dv.RowFilter = SU.Fields.ReqDetail_Key.ToString & " = " & IntegerValue(GridRow.Cells(SU.Fields.ReqDetail_Key.ToString).Value)
      frmBids.BidsDataView = dv
      SubFormPermission(frmBids)
      ' Bids are view-only from this screen, whatever SubFormPermission granted.
      frmBids.ReadOnlyRights = True
      frmBids.ShowDialog(Me)
      frmBids.Dispose()
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Private Sub dcRequisitionDetails_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcRequisitionDetails.EditAdditional
    Dim decCurrTotal As Decimal
    Dim row As UltraGridRow
    Try
      ' After the details load, every line is budget-checked against the header total when the
      ' over-budget warning is on.
      If mbolWarnReqOverBudget Then
        decCurrTotal = DecimalValue(grdRequisitions.ActiveRow.Cells(SU.Fields.ReqDetail_TotalBudget.ToString()).Value)
        For Each row In grdRequisitionDetails.Rows
          RequisitionBudget(decCurrTotal, row)
        Next
      End If
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    Finally

      ' Cleared in Finally so the load and the budget checks never leave the details flagged as
      ' changed. Otherwise the first row switch would prompt to save.
      dcRequisitionDetails.DataIsChanged = False
    End Try
  End Sub

  Private Sub dcRequisitionDetails_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcRequisitionDetails.SaveDone
    ' Resetting the key makes the next row activation reload the details, even for the same
    ' requisition.
    _RequisitionKey = 0
    ' Calls the base class's SaveDone directly, bypassing this form's override, so the main-list
    ' requery in that override does not run here.
    MyBase.SaveDone(e)
  End Sub
#End Region

#Region " Initialize Functions "

  ''' <summary>
  ''' Builds the approval-type lookup in place of the caller's table. The three codes are the ones
  ''' GetRequisitions switches on, and AcceptChanges leaves the rows unchanged so they are not seen
  ''' as edits.
  ''' </summary>
  Protected Sub SetReferenceTables(ByRef dtApprovalType As DataTable)
    Try
      dtApprovalType = New DataTable("ApprovalTypes")
      dtApprovalType.Columns.Add(New DataColumn("Code", GetType(String)))
      dtApprovalType.Columns.Add(New DataColumn("ApprovalType", GetType(String)))
      dtApprovalType.Rows.Add(New Object() {"R", "Regular Approvals"})
      dtApprovalType.Rows.Add(New Object() {"A", "Alternate Approvals"})
      dtApprovalType.Rows.Add(New Object() {"O", "Approval Tree Owner"})
      dtApprovalType.AcceptChanges()
    Catch ex As Exception
      'Log the exception.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

#End Region

#Region "Custom Draw"

  ''' <summary>
  ''' Grid draw filter that replaces the default cell borders, giving raised borders to the approve,
  ''' disposition and comment cells.
  ''' </summary>
  Friend Class RowBorders_DrawFilter : Implements IUIElementDrawFilter

    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
      ' Returning True from a phase tells the grid the filter has drawn it, so the default drawing
      ' for that phase is skipped.
      If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawImage Then
        Return True
      End If

      If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawBorders Then
        Dim cell As CellUIElement = CType(drawParams.Element, CellUIElement)

        Dim ucgc As UltraGridCell = CType(cell.GetContext(GetType(UltraGridCell)), UltraGridCell)
        ' Only the approve, disposition and comment cells get raised borders. Returning True below
        ' suppresses the default border on every other cell, so those are drawn without one.
        Select Case ucgc.Column.Key
          Case SU.Fields.ReqOpenApprovals_ApproveInd.ToString(), SU.Fields.ReqOpenApprovals_diSpositionInd.ToString(), SU.Fields.ReqOpenApprovals_Comments.ToString()
            drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Raised, Windows.Forms.Border3DSide.All, cell.Rect)
        End Select
        Return True
      End If
    End Function

    ''' <summary>
    ''' Requests only the border phase, and only for cell elements. Other elements return Nothing,
    ''' meaning no phases are filtered.
    ''' </summary>
    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
      If TypeOf drawParams.Element Is Infragistics.Win.UltraWinGrid.CellUIElement Then
        Return Infragistics.Win.DrawPhase.BeforeDrawBorders
      End If
      Return Nothing
    End Function
  End Class

#End Region

End Class
