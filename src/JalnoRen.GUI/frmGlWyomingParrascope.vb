' Shows general-ledger transactions in a grid and uploads the ones not yet sent, using a member
' ID, user name and password entered on a report-options tab. On load, each tab page is registered
' with the business layer under its tab key. The form's own data is then found by its form key.
' Every tab change must pass validation and a save prompt before the new tab's data group is
' edited. Entering the view-data tab re-queries the grid, and the upload tool filters those rows
' before passing them to the business layer. Under Option Compare Text, the tab-key and tool-key
' Select Case tests ignore case.
Option Compare Text
Imports NortaNix
Imports JalnoRen.SasControls

Public Class frmGlWyomingParrascope

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub

        Try
            ' The tab keys used here are the same values that DataSave compares against the data
            ' control's DataGroup.
            SetBusinessLayer(Me.tpReportOptions, Me.tpReportOptions.Tab.Key)
            SetBusinessLayer(Me.tpViewData, Me.tpViewData.Tab.Key)
            Me.grdViewData.GroupByInitialize("[caption]: [value]", True, False)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If Me.DesignMode Then Exit Sub

            ' A single parameter is built by prefixing "@" to the form-key field name, so the find
            ' below is limited to this form's key.
            Me.SelectParameters = New System.Data.SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@" & SU.Fields.FormKey.ToString, Me.FormKey)}

            Me.dcMainDataControl.DataFind()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Because this runs in Finally, the loaded flag is recorded and the busy state is
            ' cleared even when the find throws.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Validation is cleared on the three credential boxes. RememberCredentials then
            ' reapplies the checkbox, so the edit covers the user name and password only when it
            ' is checked.
            Me.txtMemberID.ValidCode = ValidationCodes.None
            Me.txtPassword.ValidCode = ValidationCodes.None
            Me.txtUserName.ValidCode = ValidationCodes.None
            RememberCredentials()
            MyBase.EditAdditional(e)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        ' On the view-data tab, the grid's whole dataset is saved directly. Any other group falls
        ' back to the base save.
        Select Case Me.dcMainDataControl.DataGroup
            Case Me.tpViewData.Tab.Key
                Dim Results As NortaNix.UpdateResults = Me.BusLayer.SaveDataset(Me.grdViewData.DataView.Table.DataSet)

                ' An ErrorNumber of zero means success: changes are cleared and Yes is returned.
                ' Any other value returns Cancel. SaveDone runs in both cases.
                If Results.ErrorNumber = 0 Then
                    Me.dcMainDataControl.DataIsChanged = False
                    DataSave = Windows.Forms.DialogResult.Yes
                Else
                    DataSave = Windows.Forms.DialogResult.Cancel
                End If
                Me.SaveDone(Results)

            Case Else
                DataSave = MyBase.DataSave(Clear)
        End Select
    End Function

#Region " Tab Code "
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Try
            Dim intNewTab As Integer = e.Tab.Index
            Dim GroupName As String = SelectedTabGroupName(sender, e)

            ' Leaving the report-options tab with invalid entries cancels the switch before any
            ' save prompt appears.
            If Me.intPrevTab = Me.tpReportOptions.Tab.Index AndAlso Not Me.dcMainDataControl.DataValidate Then
                e.Cancel = True
                Exit Sub
            End If

            ' Yes and a non-new record both move to the new tab and start editing its group. For a
            ' new record that was not saved, the switch is blocked and the changed flag is set
            ' again, so the record stays pending. intPrevTab changes only when the switch is
            ' allowed.
            Select Case MaintSave(True, False, False)

                Case Windows.Forms.DialogResult.Yes
                    Me.intPrevTab = intNewTab

                    Me.DataEdit(GroupName)

                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Else
                    If Me.dcMainDataControl.DataIsNew Then
                        e.Cancel = True
                        Me.dcMainDataControl.DataIsChanged = True
                    Else
                        Me.intPrevTab = intNewTab

                        Me.DataEdit(GroupName)
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        ' Changes that fire before the form finishes loading are ignored, so no transactions are
        ' fetched at startup.
        If Not Me.Loaded Then Exit Sub

        Select Case e.Tab.Key
            Case Me.tpReportOptions.Tab.Key
                Me.barMenu.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                Me.PrintableGrid = Me.grdProjects

            Case Me.tpViewData.Tab.Key
                ' The grid is re-queried on every entry to this tab. Grid export is offered only
                ' here.
                ViewData()
                Me.barMenu.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                Me.PrintableGrid = Me.grdViewData
        End Select

    End Sub
#End Region

#Region " Module Options "
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim dvData As DataView
        Dim results As NortaNix.UpdateResults

        Try
            ' Pending changes must be resolved first. A Cancel from the save prompt aborts the
            ' tool.
            If MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Select Case e.Tool.Key
                Case frmMaint.Tools.Upload.ToString
                    If Me.intPrevTab = Me.tpReportOptions.Tab.Index AndAlso Not Me.dcMainDataControl.DataValidate Then
                        Exit Sub
                    End If

                    If Not Me.tcMain.SelectedTab Is Me.tpViewData.Tab Then
                        Me.tcMain.SelectedTab = Me.tpViewData.Tab
                    End If

                    ' Only current rows where Transmitted is False and Results is null are kept.
                    ' For example, of the rows (False, null), (True, null) and (False, "x"), only
                    ' the first is uploaded.
                    dvData = New DataView(Me.grdViewData.DataView.Table, SU.Fields.Transmitted.ToString & " = False and " & SU.Fields.Results.ToString & " is null", "", DataViewRowState.CurrentRows)

                    If dvData.Count = 0 Then
                        MessageBox.Show("There is no data to report.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    Me.FormBusy(True, "Uploading data...")
                    Me.grdViewData.ColumnHide("Results", False)
                    Me.grdViewData.ColumnHide("UploadDateTime", False)

                    ' The rows and the three credential texts are passed to the GeneralLedger
                    ' business layer. This cast throws if the business layer is of another type,
                    ' and the Catch below logs it.
                    results = DirectCast(Me.BusLayer, JalnoRen.Business.GeneralLedger).WyomingParrascopeTransactions(dvData,
                                                                                                                              CStr(Me.txtMemberID.TextBoxText),
                                                                                                                              CStr(Me.txtUserName.TextBoxText),
                                                                                                                              CStr(Me.txtPassword.TextBoxText),
                                                                                                                              False)

                    Me.FormBusy(False, "")
                    ' The message is flagged as an error when ErrorNumber is non-zero.
                    Me.StatusMessage(results.ResultMessage, results.ErrorNumber <> 0)

                    ' Clearing the changed flag keeps the upload itself from triggering a save
                    ' prompt later.
                    Me.dcMainDataControl.DataIsChanged = False

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' This covers an exception between the busy call above and the one after the upload.
            If Me.FormIsBusy Then Me.FormBusy(False, "")
        End Try
    End Sub
#End Region

    Private Sub ViewData()
        Try
            Me.FormBusy(True, "Loading transactions...")

            ' Only the first table of the returned dataset is bound.
            Dim ds As System.Data.DataSet = Me.BusLayer.GetDataSet(SU.Procedures.Search.spCSF_GLWyomingParrascopeTransactions.ToString)

            ' Initialized is reset before a new view is assigned.
            Me.grdViewData.Initialized = False
            Me.grdViewData.DataView = New System.Data.DataView(ds.Tables(0))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Me.FormBusy(False, "")
        End Try
    End Sub

    Private Sub chkRememberCredentials_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkRememberCredentials.CheckStateChangedByUser
        RememberCredentials()
    End Sub

    Private Sub RememberCredentials()
        ' Each flag is the inverse of the checkbox. When it is unchecked, both fields are skipped
        ' in edit and add-new. This runs from EditAdditional and whenever the user changes the
        ' checkbox.
        Me.txtUserName.IgnoreEdit = Not Me.chkRememberCredentials.Checked
        Me.txtPassword.IgnoreEdit = Not Me.chkRememberCredentials.Checked

        Me.txtUserName.IgnoreAddNew = Not Me.chkRememberCredentials.Checked
        Me.txtPassword.IgnoreAddNew = Not Me.chkRememberCredentials.Checked
    End Sub
End Class
