' Lets the user pick an update mode (create, inactivate or update existing users), tick employees
' and the rights to add or remove, and send the batch to the business layer. FormLoadedDataView
' fills the mode lookup from SetReferenceTables. Validating a mode runs DisplayGrids, which loads
' the employee search and, except for inactivation, the rights grids. CellChangeSelected keeps
' AddRights and RemoveRights exclusive on each row. Execute builds comma-joined key lists, checks
' and confirms them, then calls the business layer. _UpdateOption is set by DisplayGrids and read
' by Execute, so a mode must be validated before Execute can act.
Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient

<CLSCompliant(False)> Public Class frmSuAddEmployeeUsers
    Inherits JalnoRen.GUI.frmSuMaint

    Private Enum UpdateOptions
        CreateNewUsers = 0
        InactivateUsers = 1
        UpdateExistingUsers = 2
    End Enum

#Region "Declarations"
    ''' <summary>
    ''' Creation filter that puts check boxes on group-by rows for the AddRights and RemoveRights
    ''' columns; its click event ticks or clears a whole group.
    ''' </summary>
    Private WithEvents chkAddRights As New SasControls.suGridCheckBoxOnGroupBy("AddRights", "RemoveRights")

    ''' <summary>
    ''' Written only in DisplayGrids; until then it holds CreateNewUsers (0), the enum default.
    ''' </summary>
    Dim _UpdateOption As UpdateOptions
#End Region

#Region "Form Events"
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        ' The work area stays hidden until a valid mode is chosen.
        splMain.Visible = False

        grdUsersForms.GroupByInitialize("[caption]: [value]", True, True)

        ' Assign the check box grid filter after initial setup
        grdUsersForms.CreationFilter = chkAddRights

        grdUsersForms.DisplayLayout.Override.SelectTypeGroupByRow = SelectType.None

    End Sub

    ''' <summary>
    ''' Ignore all current editing 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>True for cancel execution; false to allow normal processing to continue.</remarks>
    Public Overrides Function FormCancelClosing() As Boolean

        Return False

    End Function

    ''' <summary>
    ''' The Finally block records the load state and clears the busy indicator even when building
    ''' the lookup fails.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim dtAdjustOption As New DataTable()

            ' The table is passed ByRef and replaced inside SetReferenceTables, so the instance
            ' created above is discarded.
            SetReferenceTables(dtAdjustOption)

            With txtUpdateOption
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "UpdateOption"
                .SearchDataView = dtAdjustOption.DefaultView
                ' Users see only the text; PrimaryKeyValue still yields the hidden Code.
                .ColumnHide("Code", True)
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

#End Region

#Region " Events "
    ''' <summary>
    ''' Each valid change of mode reloads the grids through DisplayGrids, so earlier ticks are lost.
    ''' </summary>
    Private Sub txtUpdateOption_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtUpdateOption.TextBoxValidated

        If txtUpdateOption.IsValid Then
            DisplayGrids()
        Else
            splMain.Visible = False
        End If

    End Sub

    Private Sub GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As SasControls.GroupByCheckBoxEventArgs) Handles chkAddRights.GroupByCheckBoxClicked

        ' Applies the group-by check state to every child row of that group for the clicked
        ' column.
        GridSelectAll(e.GroupByRow, (e.CheckState = CheckState.Checked), e.ColumnKey)

    End Sub

    ''' <summary>
    ''' Keeps AddRights and RemoveRights exclusive: if a row has RemoveRights ticked and the user
    ''' ticks AddRights, RemoveRights is set False. Clearing a box changes nothing else. Errors are
    ''' swallowed, so a grid without these columns is left as it is.
    ''' </summary>
    Protected Overrides Sub CellChangeSelected(ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell)
        Try
            Dim blnChecked As Boolean

            blnChecked = EVDEREL.EVDERELMisc.ToBoolean(cell.Text)

            If blnChecked Then
                If cell.Column.Key = "AddRights" AndAlso EVDEREL.EVDERELMisc.ToBoolean(cell.Row.Cells("RemoveRights").Value) Then
                    cell.Row.Cells("RemoveRights").Value = False
                ElseIf cell.Column.Key = "RemoveRights" AndAlso EVDEREL.EVDERELMisc.ToBoolean(cell.Row.Cells("AddRights").Value) Then
                    cell.Row.Cells("AddRights").Value = False
                End If
            End If

            ' Commits the row edit so later reads see the new values.
            cell.Row.Update()

        Catch ex As Exception
            '  Do nothing
        End Try
    End Sub

    ''' <summary>
    ''' All four rights grids share the exclusivity rule.
    ''' </summary>
    Private Sub GridCellValidated(ByVal Sender As System.Object, ByVal e As SasControls.GridEventArgs) Handles grdUsersForms.CellValidated, grdApprovalTrees.CellValidated, grdAccountGroups.CellValidated, grdWebLinkReports.CellValidated
        Me.CellChangeSelected(e.Cell)
    End Sub

    Private Sub chkRemoveAccountGroupKey_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkRemoveShipToKey.CheckStateChangedByUser
        ' Ticking the remove box makes the ship-to key box non-editable, so a key cannot be set
        ' and removed in one run.
        Me.ControlEditable(txtShipToKey, Not chkRemoveShipToKey.Checked, False, chkRemoveShipToKey.Checked)
    End Sub
    Private Sub chkRemoveVendorGroupKey_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkRemoveVendorGroupKey.CheckStateChangedByUser
        ' Same rule for the vendor group key.
        Me.ControlEditable(txtVendorGroupKey, Not chkRemoveVendorGroupKey.Checked, False, chkRemoveVendorGroupKey.Checked)
    End Sub
#End Region

#Region "Methods/Functions"

    ''' <summary>        
    ''' DisplayGrids
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplayGrids()
        Try
            ' Hidden during reload; if an exception occurs it stays hidden, because it is shown
            ' again only at the end.
            splMain.Visible = False

            ' Example: Code 2 becomes UpdateExistingUsers, and the text "UpdateExistingUsers" is
            ' sent to the search.
            _UpdateOption = CType(EVDEREL.EVDERELNumbers.IntegerValue(txtUpdateOption.PrimaryKeyValue), UpdateOptions)

            Dim dv As DataView = BusLayer.GetDataView(NameOf(NortaNix.SU.Procedures.Search), "@UserOption", _UpdateOption.ToString)
            dv.Sort = NortaNix.SU.Fields.EmployeeKey.ToString()

            grdEmployeeSelection.DataView = dv

            ' Inactivation needs only the employee list, so the rights panels are collapsed and
            ' not loaded.
            If _UpdateOption = UpdateOptions.InactivateUsers Then
                splMain.Panel2Collapsed = True
                splTop.Panel2Collapsed = True
            Else
                ' Clearing Initialized lets the grid set itself up again for the new data set.
                grdUsersForms.Initialized = False
                dcMainDataControl.DataEdit(BusLayer.GetDataSet(NameOf(NortaNix.SU.Procedures.Select)))

                splMain.Panel2Collapsed = False
                splTop.Panel2Collapsed = False
                ' Remove columns and remove check boxes are offered only when updating existing
                ' users. New users have nothing to remove, while the key text boxes stay editable
                ' in both modes.
                Dim blnEnable As Boolean = (_UpdateOption = UpdateOptions.UpdateExistingUsers)

                grdUsersForms.ColumnHide("RemoveRights", Not blnEnable)
                grdWebLinkReports.ColumnHide("RemoveRights", Not blnEnable)
                grdAccountGroups.ColumnHide("RemoveRights", Not blnEnable)
                grdApprovalTrees.ColumnHide("RemoveRights", Not blnEnable)

                Me.ControlEditable(chkRemoveShipToKey, blnEnable, False, True)
                Me.ControlEditable(chkRemoveVendorGroupKey, blnEnable, False, True)
                Me.ControlEditable(chkRemoveRoomKey, blnEnable, False, True)
                Me.ControlEditable(txtShipToKey, True, False, True)
                Me.ControlEditable(txtVendorGroupKey, True, False, True)

                lblRemove.Enabled = blnEnable
            End If
            splMain.Visible = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Load hard-coded lists into temp grid objects and combo boxes.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub SetReferenceTables(ByRef dtAdjustOption As DataTable)
        Try
            ' Code values match the UpdateOptions members, which DisplayGrids relies on when it
            ' casts back.
            dtAdjustOption = New DataTable("UpdateOptions")
            dtAdjustOption.Columns.Add(New DataColumn("Code", GetType(Int32)))
            dtAdjustOption.Columns.Add(New DataColumn("UpdateOption", GetType(String)))

            dtAdjustOption.Rows.Add(UpdateOptions.CreateNewUsers, "Create New Users")
            dtAdjustOption.Rows.Add(UpdateOptions.InactivateUsers, "Inactivate Users")
            dtAdjustOption.Rows.Add(UpdateOptions.UpdateExistingUsers, "Update Existing Users")
            ' Marks the rows unchanged so the lookup holds no pending edits.
            dtAdjustOption.AcceptChanges()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub Execute()
        Try
            ' Flow: require a mode and employees, collect the add and remove lists, refuse an
            ' empty request, confirm, run the update, then reset the form.
            If txtUpdateOption.IsValid() = False Then
                Return
            End If

            Dim strEmployeeKeys As String
            Dim strAddProcessingForms As String
            Dim strRemoveProcessingForms As String
            Dim strAddReportKeys As String
            Dim strRemoveReportKeys As String
            Dim strAddAccountGroupKeys As String
            Dim strRemoveAccountGroupKeys As String
            Dim strAddApprovalTreeKeys As String
            Dim strRemoveApprovalTreeKeys As String
            Dim strUpdateOption As String
            Dim bolAddAP As Boolean
            Dim bolRemoveAP As Boolean

            ' An empty string means no employee is ticked.
            strEmployeeKeys = grdEmployeeSelection.SelectedList()

            If strEmployeeKeys = "" Then
                StatusMessage("There are no employees selected.", True)
                Exit Sub
            End If

            ' bolAddAP and bolRemoveAP become True when a ticked form row has no AppKey.
            strAddProcessingForms = FormSelectedList("AddRights", bolAddAP)
            strRemoveProcessingForms = FormSelectedList("RemoveRights", bolRemoveAP)
            ' Each list holds the key column of rows ticked in the given column of that grid.
            strAddReportKeys = grdWebLinkReports.SelectedList("AddRights", True, False, NortaNix.SU.Fields.ReportKey.ToString(), False)
            strRemoveReportKeys = grdWebLinkReports.SelectedList("RemoveRights", True, False, NortaNix.SU.Fields.ReportKey.ToString(), False)
            strAddAccountGroupKeys = grdAccountGroups.SelectedList("AddRights", True, False, NortaNix.SU.Fields.AccountGroupKey.ToString(), False)
            strRemoveAccountGroupKeys = grdAccountGroups.SelectedList("RemoveRights", True, False, NortaNix.SU.Fields.AccountGroupKey.ToString(), False)
            strAddApprovalTreeKeys = grdApprovalTrees.SelectedList("AddRights", True, False, NortaNix.SU.Fields.AccountKey.ToString(), False)
            strRemoveApprovalTreeKeys = grdApprovalTrees.SelectedList("RemoveRights", True, False, NortaNix.SU.Fields.AccountKey.ToString(), False)

            ' Inactivation ignores rights, so only the employee check applies to it.
            If Not _UpdateOption = UpdateOptions.InactivateUsers Then

                ' At least one list, key box, remove box or AP flag must be set.
                If ((strAddProcessingForms = "") AndAlso (strRemoveProcessingForms = "")) AndAlso _
                    (strAddReportKeys = "" AndAlso strRemoveReportKeys = "" AndAlso strAddAccountGroupKeys = "" AndAlso strRemoveAccountGroupKeys = "" AndAlso strAddApprovalTreeKeys = "" AndAlso strRemoveApprovalTreeKeys = "") AndAlso _
                    (Me.txtShipToKey.TextBoxText = "") AndAlso (Me.txtVendorGroupKey.TextBoxText = "") AndAlso _
                    (Not (Me.chkRemoveShipToKey.Checked)) AndAlso (Not (Me.chkRemoveVendorGroupKey.Checked)) AndAlso (Not (Me.chkRemoveRoomKey.Checked)) AndAlso _
                    (Not bolAddAP) AndAlso (Not bolRemoveAP) Then

                    StatusMessage("There is nothing selected to update.", True)
                    Exit Sub
                End If

            End If

            strUpdateOption = ""

            ' Gives the verb used in the confirmation prompt.
            Select Case _UpdateOption
                Case UpdateOptions.CreateNewUsers
                    strUpdateOption = "create"
                Case UpdateOptions.InactivateUsers
                    strUpdateOption = "inactivate"
                Case UpdateOptions.UpdateExistingUsers
                    strUpdateOption = "update"
                Case Else
                    StatusMessage("There is no updated option selected.", True)
                    Exit Sub
            End Select

            ' Account group validation runs only when groups are being added.
            If strAddAccountGroupKeys <> "" Then

                If Not BusLayer.ValidateData(grdAccountGroups) Then
                    ' Error Message
                    StatusMessage("Data failed validation.", True)
                    Exit Sub
                End If

            End If

            'Confirm update.
            If MessageBox.Show("Do you want to " & strUpdateOption & " these users?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            FormBusy(True, "Updating...")

            Dim ur As New NortaNix.UpdateResults()

            Select Case _UpdateOption
                Case UpdateOptions.CreateNewUsers, UpdateOptions.UpdateExistingUsers

                    ' The account group grid's table is passed in a new DataView, along with the
                    ' key lists, the key box values and the remove flags.
                    ur = CType(BusLayer, JalnoRen.Business.SasBusiness).AddEmployeesAsUsers(strEmployeeKeys, strAddProcessingForms, strRemoveProcessingForms, _
                                                        strAddReportKeys, strRemoveReportKeys, _
                                                        strRemoveAccountGroupKeys, strAddApprovalTreeKeys, strRemoveApprovalTreeKeys, _
                                                        txtShipToKey.PrimaryKeyValue, txtVendorGroupKey.PrimaryKeyValue, _
                                                        bolAddAP, bolRemoveAP, Me.chkRemoveRoomKey.Checked, Me.chkRemoveShipToKey.Checked, Me.chkRemoveVendorGroupKey.Checked, _
                                                        New DataView(Me.grdAccountGroups.DataView.Table()))

                Case UpdateOptions.InactivateUsers

                    ' Inactivation sends only the employee keys and the current user key.
                    ur = BusLayer.ExecuteStoredProcedure(NameOf(NortaNix.SU.Procedures.Process), New SqlClient.SqlParameter("@EmployeeKeys", strEmployeeKeys), _
                                                         New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
            End Select

            FormBusy(False)

            ' Clears the data and hides the grids, so the next run starts by choosing a mode
            ' again.
            dcMainDataControl.DataNew()
            splMain.Visible = False

            ' An ErrorNumber of 0 means success; otherwise the result message is shown with the
            ' error.
            If (ur.ErrorNumber = 0) Then
                StatusMessage("Update completed.")
            Else
                StatusMessage("Error updating users.", True, ur.ResultMessage)
            End If


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Clears the busy state when an exception skipped the earlier FormBusy(False).
            If FormIsBusy() Then
                FormBusy(False)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Reads only rows under group-by rows, through their first child band, so ungrouped top-level
    ''' rows are skipped. A ticked row with a null AppKey sets AllowAP and adds nothing to the list.
    ''' Example: ticked rows with AppKey 5, 9 and null give "5,9" and AllowAP True. AllowAP is only
    ''' ever set to True, so the caller supplies its starting value.
    ''' </summary>
    Private Function FormSelectedList(ByVal SelectedColumnKey As String, ByRef AllowAP As Boolean) As String
        Dim strSelectedList As String = ""
        Try
            For Each rowAddRights As UltraGridRow In grdUsersForms.Rows
                If rowAddRights.IsGroupByRow Then
                    For Each row As UltraGridRow In rowAddRights.ChildBands(0).Rows
                        Try
                            ' Commits a pending edit on the active row so its cell holds the
                            ' latest check before it is read.
                            If row.IsActiveRow Then row.Update()
                        Catch ex As Exception
                            '  Ignore
                        End Try
                        If EVDEREL.EVDERELMisc.ToBoolean(row.Cells(SelectedColumnKey).Value) Then
                            If row.Cells(NortaNix.SU.Fields.AppKey.ToString()).Value Is System.DBNull.Value Then
                                AllowAP = True
                            Else
                                ' Under Option Compare Text this is a plain non-empty test that
                                ' decides whether a comma is needed.
                                If strSelectedList > "" Then
                                    strSelectedList &= "," & EVDEREL.EVDERELStrings.SelectString(row.Cells(NortaNix.SU.Fields.AppKey.ToString()).Value)
                                Else
                                    strSelectedList = EVDEREL.EVDERELStrings.SelectString(row.Cells(NortaNix.SU.Fields.AppKey.ToString()).Value)
                                End If
                            End If
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Returns whatever was built, even if an error stopped the loop partway.
            FormSelectedList = strSelectedList
        End Try
    End Function

#End Region

End Class
