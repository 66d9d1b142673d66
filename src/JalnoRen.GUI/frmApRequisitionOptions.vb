' Maintains the accounts-payable requisition option settings across three tabs: General, Approval
' Tree and Users. The General tab shows option rows from the SasOptionValue table in checkboxes
' and text boxes. ScreenSaveEdit moves values between those rows and the controls; it runs with
' False when the tab is edited and with True when it is saved. The Approval Tree tab is driven by
' its own data control, dcApprovalTree, with a child users grid, and the Users tab uses a grid on
' the main data control. Each overridden new, save, cancel, delete, navigation and print step
' checks the active tab or data group, then either routes to dcApprovalTree or falls back to the
' base maintenance form.
Option Compare Text

Imports JalnoRen.SasControls
Imports System.Windows.Forms
Imports NortaNix.SU
Imports NortaNix.SU.SystemFields
Imports JalnoRen.SystemSettings
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business

''' <summary>
''' Requisition options form built on the shared AP maintenance form; tab keys double as data group
''' names throughout.
''' </summary>
<CLSCompliant(False)> _
Public Class frmApRequisitionOptions
    Inherits frmApMaint

    Private Sub frmApRequisitionOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The current login and the requisition-option field group key are set at the start of
        ' Load, before any business layer or data control is wired up.
        SelectParameters = New SqlClient.SqlParameter() _
            {New SqlClient.SqlParameter("@SystemLogin", NortaNix.SystemSettings.SystemLogin), _
             New SqlClient.SqlParameter( _
             "@SystemFieldGroupLkUpKey", NortaNix.SU.LookUpValues.SystemFieldGroups.RequisitionOptionSettings)}
        ' Each tab's panel is registered under its tab key; these keys are what DataGroup and
        ' ActiveTab.Key are compared against in every Select Case below.
        SetBusinessLayer(Me.panGeneral, Me.tpGeneral.Tab.Key)
        SetBusinessLayer(Me.panApprovalTree, Me.tpApprovalTree.Tab.Key)
        SetBusinessLayer(Me.panUsers, Me.tpUsers.Tab.Key)
        ' Both approval tree data controls share mBusLayer, the same layer that ValidateDone uses
        ' to check the Users grid.
        dcApprovalTree.BusLayer = mBusLayer
        dcApprovalTreeUsers.BusLayer = mBusLayer
        ' The main control has no identity field, while the tree uses txtApprovalTreeID, which
        ' gets focus back after tree saves, deletes and new user rows.
        dcMainDataControl.IdentityControl = Nothing
        dcApprovalTree.IdentityControl = txtApprovalTreeID
    End Sub

    ''' <summary>
    ''' On the Approval Tree tab only the current tree row is saved, and no value is returned, so
    ''' the caller gets DialogResult.None; the same happens when an exception is logged.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Try
            Select Case dcMainDataControl.DataGroup
                Case tpApprovalTree.Tab.Key
                    dcApprovalTree.DataSaveRow()
                Case Else
                    Return MyBase.DataSave(Clear)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function

    ''' <summary>
    ''' Runs before a save: General copies the control values into the option rows, and Users hides
    ''' its grid and shows a busy state that SaveDone clears and EditAdditional reverses.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Select Case e.DataGroup
                Case tpGeneral.Tab.Key
                    ScreenSaveEdit(True)
                    dcMainDataControl.DataIsChanged = False
                Case tpApprovalTree.Tab.Key
                Case tpUsers.Tab.Key
                    grdUsers.Visible = False
                    FormBusy(True, "Saving...")
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the busy state set in SaveAdditional before the base completion handling runs.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
        FormBusy(False)
        MyBase.SaveDone(e)
    End Sub

    Private Sub dcApprovalTree_AddNewAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcApprovalTree.AddNewAdditional
        chkActive.Checked = True
    End Sub

    Private Sub dcApprovalTree_EditAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcApprovalTree.EditAdditional
        grdApprovalTreeUsers.ColumnSort(1)
    End Sub

    ''' <summary>
    ''' Tree saves and deletes share this handler; clearing the main changed flag afterwards stops
    ''' the form from treating the tree work as pending main-control edits.
    ''' </summary>
    Private Sub dcApprovalTree_SaveDone(ByVal Sender As Object, ByVal e As SasControls.UpdateEventArgs) Handles dcApprovalTree.SaveDone, dcApprovalTree.DeleteDone
        SaveDone(e)
        dcMainDataControl.DataIsChanged = False
        txtApprovalTreeID.Focus()
    End Sub

    ''' <summary>
    ''' General loads the controls from the option rows and then reapplies the email rules, so
    ''' editability matches the loaded checkboxes.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            Select Case e.DataGroup
                Case tpGeneral.Tab.Key
                    ScreenSaveEdit(False)
                    EmailFieldsRequired()
                    dcMainDataControl.DataIsChanged = False
                Case tpApprovalTree.Tab.Key
                Case tpUsers.Tab.Key
                    ' Accepting changes right after load means the freshly loaded user rows do not
                    ' count as edits.
                    dcMainDataControl.EditDataSet.Tables(0).AcceptChanges()
                    grdUsers.ColumnSort(2)
                        ' The approval tree dropdown is refreshed only when the tree search view
                        ' and its table both exist; on the first load it may not be populated yet.
                        If Not txtApprovalTreeID.SearchDataView Is Nothing AndAlso Not txtApprovalTreeID.SearchDataView.Table Is Nothing Then _
                            grdUsers.DropDownDataViewRefresh(Fields.ApprovalTreeKey.ToString, 0, txtApprovalTreeID.SearchDataView)
                    grdUsers.Visible = True
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the main data and uses the first table's default view as the search view; the loaded
    ''' flag is set in Finally, so it is updated even when the find fails.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            dcMainDataControl.DataFind()
            dcMainDataControl.SearchDataView = dcMainDataControl.EditDataSet.Tables(0).DefaultView
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    ''' <summary>
    ''' The busy state is cleared in Finally, so a failed tree search does not leave the form
    ''' locked.
    ''' </summary>
    Protected Overrides Sub MainSearch()
        Try
            FormBusy(True, "Search loading...")
            dcApprovalTree.Search()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Outside the tree tab, cancel is done by reloading all main data rather than by the base
    ''' cancel.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Try
            Select Case dcMainDataControl.DataGroup
                Case tpApprovalTree.Tab.Key
                    dcApprovalTree.DataCancelChanges()
                Case Else
                    FormLoadedDataView(True)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Protected Overrides Sub RecordDelete()
        Try
            Select Case dcMainDataControl.DataGroup
                Case tpApprovalTree.Tab.Key
                    dcApprovalTree.DataDelete()
                Case Else
                    MyBase.RecordDelete()
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' bolSave True is used on save and False on edit; each option row is matched to its control by
    ''' SystemFieldName, and the value goes through the DataViewValue column.
    ''' </summary>
    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Dim EditDataView As DataView
        Dim v As DataRowView
        Dim strSystemFieldName As String
        Try
            EditDataView = New DataView
            EditDataView.Table = dcMainDataControl.EditDataSet.Tables(Tables.SasOptionValue.ToString)
            ' Rows whose SystemFieldName matches no case are left untouched, so extra options in
            ' the group pass through unchanged.
            For Each v In EditDataView
                strSystemFieldName = v(Fields.SystemFieldName.ToString).ToString()
                ' Option Compare Text makes this string match case-insensitive, so a stored name
                ' that differs only in letter case still finds its control.
                Select Case strSystemFieldName
                    Case AP.RequisitionOverBudgetWarn.ToString
                        chkReqOverBudget.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionAllowOverride.ToString
                        chkOverrideApproval.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionChartOfAccountNumberRequired.ToString
                        chkRequireCOA.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionApproverSendEmail.ToString
                        chkApproverEmail.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionSubmitterSendEmail.ToString
                        chkSubmittersEmail.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionApproverSendFirstEmail.ToString
                        chkSendFirstApproverEmail.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionSubmitterSendFirstEmail.ToString
                        chkSendFirstSubmitterEmail.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionAllowShowAllSequence.ToString
                        chkAllowShowAllSeq.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionDefaultVendorKey.ToString
                        txtVendorKey.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionMinimumBidAmount.ToString
                        txtMinimumBidAmount.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionEmailFromAddress.ToString
                        txtFromEmail.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionEmailFromName.ToString
                        txtFromDisplayName.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionEmailLoginName.ToString
                        txtUserName.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionEmailPw.ToString
                        txtPassword.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionApproverMessage.ToString
                        txtApproverMessage.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionFullyApprovedMessage.ToString
                        txtSingleReqApprv.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionRejectedMessage.ToString
                        txtSingleReqRjct.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.RequisitionMultipleSelectionsForEditMessage.ToString
                        txtMultipleReq.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                    Case AP.POLongDescription.ToString
                        txtFullyApprvd.FieldSaveEdit(bolSave, Fields.DataViewValue.ToString, v)
                End Select
            Next
            EditDataView.Dispose()
            ' The transfer between rows and controls should not count as a user edit, so the
            ' changed flag is cleared afterwards.
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Approval Tree shows the print and navigation tools, General hides both, and Users shows
    ''' print and forces its grid to rebuild by resetting Initialized and reloading.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        Try
            Select Case e.Tab.Key
                Case tpApprovalTree.Tab.Key
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    NavigationToolsVisible(True)
                Case tpGeneral.Tab.Key
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
                    NavigationToolsVisible(False)
                Case tpUsers.Tab.Key
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    grdUsers.Initialized = False
                    dcMainDataControl.DataFind()
                    NavigationToolsVisible(False)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' A tree with no user rows marks the users control invalid and shows a header message; Users
    ''' runs the business-layer check and cancels the validation when it fails.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)
        Try
            Select Case e.DataGroup
                Case tpGeneral.Tab.Key
                Case tpApprovalTree.Tab.Key
                    If grdApprovalTreeUsers.Rows.Count = 0 Then
                        dcApprovalTreeUsers.DataValid = False
                        grdApprovalTreeUsers.HeaderMessage("Must have at least one approval user.", True)
                    End If
                Case tpUsers.Tab.Key
                    If Not mBusLayer.ValidateData(grdUsers) Then
                        dcMainDataControl.DataValid(grdUsers) = False
                        e.Cancel = True
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' On the tree tab, navigation is routed to the overload that takes dcApprovalTree, so record
    ''' movement walks the approval trees.
    ''' </summary>
    Protected Overrides Sub Navigation(ByVal ToolKey As String, ByVal DoBeforeMenuClickFunctions As Boolean)
        If tcReq.ActiveTab.Key = tpApprovalTree.Tab.Key Then
            Navigation(ToolKey, Nothing, Nothing, dcApprovalTree)
        Else
            MyBase.Navigation(ToolKey, DoBeforeMenuClickFunctions)
        End If
    End Sub

    ''' <summary>
    ''' The navigation toolbar and the Delete, SaveAndClear and Find tools are always shown or
    ''' hidden together.
    ''' </summary>
    Private Sub NavigationToolsVisible(ByVal ShowTools As Boolean)
        Try
            barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = ShowTools
            barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = ShowTools
            barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = ShowTools
            barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = ShowTools
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' On the tree tab a new approval tree row is started; every other tab uses the base behaviour.
    ''' </summary>
    Protected Overrides Sub RecordNew(ByVal TookKey As String)
        If tcReq.ActiveTab.Key = tpApprovalTree.Tab.Key Then
            dcApprovalTree.DataNew()
        Else
            MyBase.RecordNew(TookKey)
        End If
    End Sub

    ''' <summary>
    ''' Checking send-first also checks the matching send-email box; for example, ticking it with
    ''' approver email off turns approver email on and enables the email fields.
    ''' </summary>
    Private Sub chkSendFirstApproverEmail_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSendFirstApproverEmail.CheckStateChangedByUser
        If chkSendFirstApproverEmail.Checked Then chkApproverEmail.Checked = True
        EmailFieldsRequired()
    End Sub

    ''' <summary>
    ''' Unchecking send-email also clears its send-first box, so the first-email option can never
    ''' stay on by itself.
    ''' </summary>
    Private Sub chkApproverEmail_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkApproverEmail.CheckStateChangedByUser
        If Not chkApproverEmail.Checked Then chkSendFirstApproverEmail.Checked = False
        EmailFieldsRequired()
    End Sub

    ''' <summary>
    ''' Same pairing rule as the approver pair, applied to the submitter checkboxes.
    ''' </summary>
    Private Sub chkSendFirstSubmitterEmail_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSendFirstSubmitterEmail.CheckStateChangedByUser
        If chkSendFirstSubmitterEmail.Checked Then chkSubmittersEmail.Checked = True
        EmailFieldsRequired()
    End Sub

    ''' <summary>
    ''' Clearing submitter email clears submitter send-first, mirroring the approver handler.
    ''' </summary>
    Private Sub chkSubmittersEmail_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSubmittersEmail.CheckStateChangedByUser
        If Not chkSubmittersEmail.Checked Then chkSendFirstSubmitterEmail.Checked = False
        EmailFieldsRequired()
    End Sub

    ''' <summary>
    ''' Adds a blank user row to the child table and tags the first grid row with the initial-value
    ''' validation code, which is the added row when the grid started empty.
    ''' </summary>
    Private Sub dcApprovalTreeUsers_AddNewAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcApprovalTreeUsers.AddNewAdditional
        Try
            dcApprovalTreeUsers.EditDataSet.Tables(0).Rows.Add(dcApprovalTreeUsers.EditDataSet.Tables(0).NewRow())
            grdApprovalTreeUsers.Rows(0).Tag = ValidationCodes.CheckRowColInitialValue
            txtApprovalTreeID.Focus()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' A copy is saved as a brand-new tree: a fresh empty dataset with one new row replaces the
    ''' edit set and is handed back through the event args, and the user rows are copied keyed on
    ''' ApprovalTreeUserKey.
    ''' </summary>
    Private Sub dcApprovalTree_SaveCopy(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcApprovalTree.SaveCopy
        Try
            With dcApprovalTree
                .EditDataSet = .EmptyDataset()
                .EditDataRow = .EditDataSet.Tables(0).NewRow
                .EditDataSet.Tables(0).Rows.Add(.EditDataRow)
                e.EditDataSet = .EditDataSet
                e.SelectedDataRow = .EditDataRow
            End With
            dcApprovalTreeUsers.DataCopy(Fields.ApprovalTreeUserKey, False)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' The General tab has no grid, so printing there does nothing.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Select Case tcReq.ActiveTab.Key
            Case tpApprovalTree.Tab.Key
                PrintGrid(New SasControls.SuGrid() {grdApprovalTreeUsers})
            Case tpUsers.Tab.Key
                PrintGrid(New SasControls.SuGrid() {grdUsers})
        End Select
    End Sub

    ''' <summary>
    ''' Turning on either approver or submitter email makes every email field editable, and all of
    ''' them except user name and password are required; with both off they are locked, and the four
    ''' account fields get the extra fourth flag.
    ''' </summary>
    Private Sub EmailFieldsRequired()
        If chkApproverEmail.Checked Or chkSubmittersEmail.Checked Then
            ControlEditable(txtFromDisplayName, True, True)
            ControlEditable(txtFromEmail, True, True)
            ControlEditable(txtUserName, True, False)
            ControlEditable(txtPassword, True, False)
            ControlEditable(txtApproverMessage, True, True)
            ControlEditable(txtSingleReqApprv, True, True)
            ControlEditable(txtSingleReqRjct, True, True)
            ControlEditable(txtMultipleReq, True, True)
            ControlEditable(txtFullyApprvd, True, True)
            btnTest.Enabled = True
        Else
            ControlEditable(txtFromDisplayName, False, False, True)
            ControlEditable(txtFromEmail, False, False, True)
            ControlEditable(txtUserName, False, False, True)
            ControlEditable(txtPassword, False, False, True)
            ControlEditable(txtApproverMessage, False, False)
            ControlEditable(txtSingleReqApprv, False, False)
            ControlEditable(txtSingleReqRjct, False, False)
            ControlEditable(txtMultipleReq, False, False)
            ControlEditable(txtFullyApprvd, False, False)
            btnTest.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Using And instead of AndAlso runs both validations, so both fields show their validation
    ''' state even when the first one fails.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTest.Click
        If txtFromEmail.ValidateControl And txtFromDisplayName.ValidateControl Then
            ' Sends a test message with the current sender, display name and login values, and
            ' shows an error box when the business layer reports the send failed.
            If Not CType(BusLayer, AccountsPayable).SendTestEmail(txtFromEmail.TextBoxText, _
                                                                  txtFromDisplayName.TextBoxText, _
                                                                  txtUserName.TextBoxText, _
                                                                  txtPassword.TextBoxText, _
                                                                  "Test Requisition Email") Then
                MessageBox.Show("Contact the Business Office to check the Activity Log because there were email notifications not sent.", _
                                NortaNix.SystemSettings.ApplicationTitle, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End If
        End If
    End Sub

End Class
